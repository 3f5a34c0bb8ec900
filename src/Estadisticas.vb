''' <summary>
''' Shows download statistics for the entry chosen in estaCB, reading arrays indexed 0 to 2 that are
''' declared outside this form and formatting every label text through DameCadena. Choosing an entry
''' raises SelectedValueChanged, which runs calcular to fill the five labels. Timer1 then refreshes
''' only the busy-time label on each tick, measuring from iniciosesion. The reset button zeroes
''' every array entry, restarts the session clock and saves the counters with guardar_estadisticas.
''' </summary>
Public Class Estadisticas
    ''' <summary>
    ''' Last committed index of estaCB, kept so the timer ignores the item merely highlighted while
    ''' the list is open.
    ''' </summary>
    Dim si As Integer = 0

    Private Sub Estadisticas_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the form's resources once it is closed.
        Dispose()
    End Sub

    Private Sub Estadisticas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim t As Point
        ' Centres the form over Principal, e.g. Principal at X=100, width 800 and this form 400
        ' wide gives X=100+(800-400)/2=300.
        t.X = Principal.Location.X + (Principal.Width - Me.Width) / 2
        t.Y = Principal.Location.Y + (Principal.Height - Me.Height) / 2
        Me.Location = t

        ' Assigning the index already selected raises no change event, so calcular is called
        ' directly in that case.
        If estaCB.SelectedIndex <> 2 Then
            estaCB.SelectedIndex = 2
        Else
            calcular(2)
        End If

        Timer1.Enabled = True

    End Sub


    Private Sub calcular(ByVal i As Integer)
        Dim totefi As Integer
        Dim velrapid As Integer = 0
        If estavelrapid(i) > 0 Then
            ' Average speed per successful link, e.g. a speed sum of 900 over 5 links with 2
            ' errors gives 900/3=300.
            velrapid = estavelrapid(i) / (estaerapid(i) - estaerrrapid(i))
        End If
        Dim velmega As Integer = 0
        If estavelmega(i) > 0 Then
            velmega = estavelmega(i) / (estaemega(i) - estaerrmega(i))
        End If
        Dim velmedia As Integer = 0
        If estavelmedia(i) > 0 Then
            velmedia = estavelmedia(i) / (estaemedia(i) - estaerrmedia(i))
        End If
        ' Successful links across the three groups; the overall speed divides the summed speeds by
        ' this and stays 0 when nothing succeeded.
        totefi = estaemega(i) + estaerapid(i) + estaemedia(i) - (estaerrmega(i) + estaerrrapid(i) + estaerrmedia(i))
        Dim vel As Integer = 0
        If totefi > 0 Then
            vel = ((estavelrapid(i) + estavelmega(i) + estavelmedia(i)) / totefi)
        End If
        t1l.Text = String.Format(DameCadena("Estadisticas_EnlacesDes"), CStr(estaemega(i) + estaerapid(i) + estaemedia(i)))
        t2l.Text = String.Format(DameCadena("Estadisticas_MBDes"), formato_tamaño(estambmega(i) + estambrapid(i) + estambmedia(i), False))
        t3l.Text = String.Format(DameCadena("Estadisticas_EnlacesError"), CStr(estaerrmega(i) + estaerrrapid(i) + estaerrmedia(i)))
        t4l.Text = String.Format(DameCadena("Estadisticas_VelMedia"), CStr(vel))
        ' Entry 0 reports its stored time plus the time held in entry 2.
        If i = 0 Then
            t5l.Text = String.Format(DameCadena("Estadisticas_TiempoOcupado"), pasar_seg_smh(estatiempo(0) + estatiempo(2), False))
        Else
            t5l.Text = String.Format(DameCadena("Estadisticas_TiempoOcupado"), pasar_seg_smh(estatiempo(i), False))
        End If
    End Sub

    Private Sub aceptarBTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aceptarBTN.Click
        Me.Close()
    End Sub

    Private Sub ceroBTN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ceroBTN.Click
        Dim respuesta As DialogResult
        respuesta = MessageBox.Show(DameCadena("Estadisticas_DeseaAcero"), DameCadena("Estadisticas_ACero"), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If respuesta = System.Windows.Forms.DialogResult.Yes Then
            For t As Integer = 0 To 2
                estaerapid(t) = 0
                estaerrrapid(t) = 0
                estambrapid(t) = 0
                estavelrapid(t) = 0
                estatiempo(t) = 0
                estaemega(t) = 0
                estaerrmega(t) = 0
                estambmega(t) = 0
                estavelmega(t) = 0
                estaemedia(t) = 0
                estaerrmedia(t) = 0
                estambmedia(t) = 0
                estavelmedia(t) = 0
            Next
            ' Restarts the session clock so the elapsed time written to estatiempo(2) counts from
            ' zero again.
            iniciosesion = My.Computer.Clock.TickCount
            If estaCB.SelectedIndex <> 0 Then
                estaCB.SelectedIndex = 0
            Else
                calcular(0)
            End If

            guardar_estadisticas()
        End If
    End Sub

    Private Sub actualizar_tiempo(ByVal si As Integer)
        ' TickCount is in milliseconds, so 125400 ms becomes 125 seconds after rounding to
        ' Integer.
        Dim ahora As Integer = (My.Computer.Clock.TickCount - iniciosesion) / 1000
        estatiempo(2) = ahora
        If si = 0 Then
            t5l.Text = String.Format(DameCadena("Estadisticas_TiempoOcupado"), pasar_seg_smh(estatiempo(0) + estatiempo(2), False))
        Else
            t5l.Text = String.Format(DameCadena("Estadisticas_TiempoOcupado"), pasar_seg_smh(estatiempo(si), False))
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' While the list is open the stored index is reused, so the label keeps following the
        ' committed choice.
        If estaCB.DroppedDown Then
            actualizar_tiempo(si)
        Else
            si = estaCB.SelectedIndex
            actualizar_tiempo(si)

        End If
    End Sub

    Private Sub estaCB_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles estaCB.SelectedValueChanged
        calcular(estaCB.SelectedIndex)
    End Sub
End Class
