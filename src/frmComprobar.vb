''' <summary>
''' Checks a list of links in the background and shows each result as an icon in a list view.
''' Setting EnlacesComprobar calls Comprobar, which reuses results from the previous run and starts
''' BackgroundWorker1 for the rest. DoWork checks each remaining link with the first ListaClasesDG
''' entry whose Limpiar accepts it. Each result goes to ProgressChanged on the UI thread. If a new
''' list arrives while a run is busy, the run is cancelled and RunWorkerCompleted restarts it.
''' Meanwhile a timer animates the status label.
''' </summary>
Public Class frmComprobar

    ''' <summary>
    ''' Pairs a link with the outcome of its check; it is passed as UserState to ProgressChanged and
    ''' kept to seed the next run.
    ''' </summary>
    Private Class EnlaceEstado
        Public enlace As String
        Public estado As Boolean
    End Class

    Private _enlacescomprobar As New List(Of String)
    ''' <summary>
    ''' Results collected by DoWork during the current run; Comprobar reads them to pre-fill icons
    ''' before clearing them.
    ''' </summary>
    Private _enlacesprocesados As New List(Of EnlaceEstado)
    ''' <summary>
    ''' Links whose earlier result was reused in this run; DoWork skips them.
    ''' </summary>
    Private _yaprocesados As New List(Of String)
    ''' <summary>
    ''' Set when a new list arrives mid-run, so RunWorkerCompleted restarts Comprobar instead of
    ''' showing the summary.
    ''' </summary>
    Private reiniciar As Boolean = False

    Public WriteOnly Property EnlacesComprobar() As List(Of String)
        Set(ByVal value As List(Of String))
            _enlacescomprobar = value
            Comprobar()
        End Set
    End Property

    Private Sub frmComprobar_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        _enlacesprocesados.Clear()
    End Sub

    Private Sub frmComprobar_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ComprobarLV.Width = Me.ClientSize.Width
        ComprobarLV.Height = Me.ClientSize.Height - 27
        ComprobarLV.Columns(0).Width = ComprobarLV.Width - 20
    End Sub

    Private Sub Comprobar()
        ' A busy worker cannot be started again, so it is cancelled and RunWorkerCompleted calls
        ' back here with the new list.
        If BackgroundWorker1.IsBusy Then
            reiniciar = True
            Me.parar()
        Else
            _yaprocesados.Clear()
            ComprobarLV.Items.Clear()
            Dim estado As Integer
            For n = 0 To _enlacescomprobar.Count - 1
                ' Index -1 shows no icon until a result exists; 1 is success and 0 is failure. For
                ' example, a link stored earlier with False gets icon 0 and is not checked again.
                estado = -1
                For nen = 0 To _enlacesprocesados.Count - 1
                    If _enlacescomprobar.Item(n) = _enlacesprocesados.Item(nen).enlace Then
                        estado = IIf(_enlacesprocesados.Item(nen).estado, 1, 0)
                        Exit For
                    End If
                Next
                ComprobarLV.Items.Add(_enlacescomprobar.Item(n), estado)
                If estado <> -1 Then
                    _yaprocesados.Add(_enlacescomprobar.Item(n))
                End If
            Next
            ' Emptied after the lookup so DoWork fills it with this run's results only.
            _enlacesprocesados.Clear()

            CambiarTextoTM.Enabled = True
            ComprobarLA.Text = DameCadena("Comprobar_Comprobando")

            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim enl As EnlaceEstado
        For Each s As String In _enlacescomprobar
            ' Cancellation is seen only between links, so a check already under way completes
            ' first.
            If BackgroundWorker1.CancellationPending Then
                Return
            End If
            If _yaprocesados.Contains(s) = False Then
                Dim estado As Boolean = False
                ' If no entry's Limpiar returns anything for the link, estado stays False and the
                ' link shows as failed.
                For n = 0 To ListaClasesDG.Count - 1
                    If ListaClasesDG.Item(n).Limpiar(s).Count > 0 Then
                        estado = ListaClasesDG.Item(n).Comprobar(s)
                        Exit For
                    End If
                Next
                enl = New EnlaceEstado
                enl.enlace = s
                enl.estado = estado
                _enlacesprocesados.Add(enl)
                ' The progress percentage is unused; the result travels in UserState.
                BackgroundWorker1.ReportProgress(0, enl)
            End If
        Next
    End Sub

    Public Sub parar()
        BackgroundWorker1.CancelAsync()
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Dim enl As EnlaceEstado = e.UserState
        Dim estado As Integer = IIf(enl.estado, 1, 0)
        ' Every item with matching text is updated, so duplicate links all receive the icon.
        For Each itm As ListViewItem In ComprobarLV.Items
            If itm.Text = enl.enlace Then
                itm.ImageIndex = estado
            End If
        Next
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        CambiarTextoTM.Enabled = False
        If reiniciar Then
            reiniciar = False
            Me.Comprobar()
        Else
            Dim n As Integer = 0
            For Each itm As ListViewItem In ComprobarLV.Items
                ' Only failed items (icon 0) are counted; items still at -1 are not.
                If itm.ImageIndex = 0 Then
                    n = n + 1
                End If
            Next
            If n = 0 Then
                ComprobarLA.Text = String.Format(DameCadena("Comprobar_Disponibles"), _enlacescomprobar.Count)
            Else
                ComprobarLA.Text = String.Format(DameCadena("Comprobar_AlgunError"), n.ToString, _enlacescomprobar.Count)
            End If
        End If
    End Sub

    Private Sub CambiarTextoTM_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CambiarTextoTM.Tick
        ' Appends one dot per tick until five are present, then restarts from the base text.
        If ComprobarLA.Text.IndexOf(".....") > -1 Then
            ComprobarLA.Text = DameCadena("Comprobar_Comprobando")
        Else
            ComprobarLA.Text = ComprobarLA.Text & "."
        End If
    End Sub

    Public Sub Poner_Idioma()
        Try
            ComprobarLV.Columns(0).Text = DameCadena("P_Enlace")
        Catch ex As Exception

        End Try
    End Sub


    Private Sub frmComprobar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Poner_Idioma()
    End Sub
End Class
