''' <summary>
''' Small always-on-top box, shown while the main window is hidden, with what the CI* options
''' select about the running downloads. It can be dragged; its place is kept in CuadroX/CuadroY.
''' </summary>
Public Class CuadroInfo

    Private arrastre As Point

    Private Sub CuadroInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = CIcolorfondo
        Me.ForeColor = CIcolorletras
        InfoLB.BorderStyle = IIf(CI3d, System.Windows.Forms.BorderStyle.Fixed3D, System.Windows.Forms.BorderStyle.None)
        ' Without a stored place the box goes to the bottom right corner of the screen.
        If CuadroX = Nothing OrElse CuadroY = Nothing Then
            actualizar()
            Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
            Me.Location = New Point(area.Right - Me.Width - 10, area.Bottom - Me.Height - 10)
        Else
            Me.Location = New Point(CInt(CuadroX), CInt(CuadroY))
        End If
    End Sub

    Private Sub CuadroInfo_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Timer1.Enabled = Me.Visible
        If Me.Visible Then actualizar()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        actualizar()
    End Sub

    ''' <summary>
    ''' One line per running download (host, state, speed as CIhost, CIestado, CIvelocidad ask),
    ''' then the total speed and the queued links (CIvtotal, CIcola).
    ''' </summary>
    Private Sub actualizar()
        Dim lineas As New List(Of String)
        Dim total As Integer = 0
        Dim cola As Integer = LEnlaces.EnlacesPorEstado(RDHost.DGeneral.ClaseC.EnEspera).Count
        Dim descargas As Integer = 0

        For i As Integer = 0 To drmm.Count - 1
            Dim d As RDHost.DGeneral = drmm(i)
            If d Is Nothing Then Continue For
            descargas += 1
            total += d.Velocidad
            Dim partes As New List(Of String)
            If CIhost Then partes.Add(d.getNombre)
            If CIestado Then
                Dim pos() As Integer = LEnlaces.VerPorId(d.id)
                If pos(0) > -1 Then partes.Add(LEnlaces.EstadoS(pos(0), pos(1)))
            End If
            If CIvelocidad Then partes.Add(d.Velocidad & " KB/s")
            If partes.Count > 0 Then lineas.Add(String.Join(" - ", partes.ToArray))
        Next

        If descargas = 0 AndAlso parado Then
            lineas.Add(DameCadena("CuadroInfo_TodoDet"))
        ElseIf descargas = 0 AndAlso cola = 0 Then
            lineas.Add(DameCadena("CuadroInfo_0cola"))
        Else
            If CIvtotal Then lineas.Add(String.Format(DameCadena("Modulo_VelocidadKB"), total))
            If CIcola Then lineas.Add(DameCadena("EnCola") & ": " & cola)
        End If

        InfoLB.Text = String.Join(vbCrLf, lineas.ToArray)
        Me.ClientSize = InfoLB.Size
    End Sub

    ' The drag works in screen coordinates: where the cursor is, minus where it grabbed the box.
    Private Sub InfoLB_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles InfoLB.MouseDown
        arrastre = New Point(Cursor.Position.X - Me.Left, Cursor.Position.Y - Me.Top)
    End Sub

    Private Sub InfoLB_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles InfoLB.MouseMove
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        Me.Location = New Point(Cursor.Position.X - arrastre.X, Cursor.Position.Y - arrastre.Y)
    End Sub

    Private Sub InfoLB_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles InfoLB.MouseUp
        CuadroX = Me.Left.ToString
        CuadroY = Me.Top.ToString
    End Sub

End Class
