' Handlers on the main form for logging, two download options, the reconnect program and reloading
' a history entry. Log lines are appended with a timestamp to log.txt beside the executable, and
' the file can be trimmed to its last 2000 lines. The reconnect handler marks reconnection active
' and pauses downloads before starting the external program. It can wait for the program to exit
' and then for a set number of seconds, and only afterwards clears the flag and resumes. Errors in
' logging, trimming and waiting are swallowed.
Imports System.IO

Partial Public Class Principal
    Inherits System.Windows.Forms.Form

    'delegados necesarios para hilos
    Public Delegate Sub camapa(id As Integer)
    Public Delegate Sub final(id As Integer)

    Sub insertar_log(texto As String)
        Try
            ' The file is opened in append mode on every call, so each call adds one line of the
            ' form "time-text".
            Dim tw As New StreamWriter(Application.StartupPath + "\log.txt", True)
            ' write a line of text to the file
            tw.WriteLine(My.Computer.Clock.LocalTime & "-" & texto)
            ' close the stream
            tw.Flush()
            tw.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub reducir_log()
        'reduce el cntenido del archivo log dejando las ultimas 2000 lineas
        Try
            Dim archivo = Application.StartupPath & "\log.txt"
            'leer
            Dim sr As New StreamReader(archivo)
            Dim lineas As New Generic.List(Of String)
            While Not sr.EndOfStream
                lineas.Add(sr.ReadLine)
            End While
            sr.Close()
            'reescribir con las últimas 2000
            If lineas.Count > 2000 Then
                ' The writer truncates the file, so every line has to be read into memory first.
                Dim sw As New StreamWriter(archivo, False)
                Dim limite = lineas.Count - 1
                ' With 2500 lines, limite is 2499 and the loop runs from 500 to 2499, which writes
                ' exactly 2000 lines.
                For i = limite - 1999 To limite
                    sw.WriteLine(lineas(i))
                Next
                sw.Flush()
                sw.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CapMegasharesManualSM_Click(sender As System.Object, e As System.EventArgs) Handles CapMegasharesManualSM.Click
        ' Toggling the check mark and copying it into OpcDescarga keeps the menu and the option in
        ' step.
        CapMegasharesManualSM.Checked = Not CapMegasharesManualSM.Checked
        OpcDescarga.MegasharesManual = CapMegasharesManualSM.Checked
    End Sub

    Private Sub CapLetitbitManualSM_Click(sender As System.Object, e As System.EventArgs) Handles CapLetitbitManualSM.Click
        CapLetitbitManualSM.Checked = Not CapLetitbitManualSM.Checked
        OpcDescarga.LetitbitManual = CapLetitbitManualSM.Checked
    End Sub

    Private Sub EjecutarAhoraSB_Click(sender As System.Object, e As System.EventArgs) Handles EjecutarAhoraSB.Click
        'lanza el reconector 
        If OpcDescarga.Reconector = "" Then
            Dim resp = MessageBox.Show(DameCadena("Principal_NoApliHayReconector"), DameCadena("P_Error"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If resp = Windows.Forms.DialogResult.Yes Then
                'ir a opciones
                Me.mostrar()
                ' Tag is set before ShowDialog so the options dialog can read it when it opens.
                Opciones.Tag = 2
                Opciones.ShowDialog()
            End If
        Else
            OpcDescarga.ReconActivo = True
            ' Downloads are paused while the reconnect runs, and are resumed below once the waits
            ' finish.
            Me.PausarIniciar(0, True)
            Dim pro = New Process
            ' The program runs in its own folder: "C:\tools\recon.exe" in "C:\tools".
            pro.StartInfo.WorkingDirectory = IO.Path.GetDirectoryName(OpcDescarga.Reconector)
            pro.StartInfo.FileName = OpcDescarga.Reconector
            pro.StartInfo.Arguments = OpcDescarga.ParamReconec
            pro.Start()
            Try

                If OpcDescarga.EsperarTermino Then
                    ' Polling with DoEvents keeps the form responsive while the program runs.
                    While Not pro.HasExited
                        Application.DoEvents()
                        Threading.Thread.Sleep(100)
                    End While
                End If
                If OpcDescarga.TiemEspReconec > 0 Then
                    'espera
                    Dim tick1 = My.Computer.Clock.TickCount
                    ' With a value of 5, this waits until 5000 ms have passed on the tick count,
                    ' checking every 300 ms.
                    While My.Computer.Clock.TickCount < tick1 + OpcDescarga.TiemEspReconec * 1000
                        Application.DoEvents()
                        Threading.Thread.Sleep(300)
                    End While
                End If
            Catch ex As Exception
            End Try
            pro.Dispose()
            OpcDescarga.ReconActivo = False
            Me.PausarIniciar(0, False)
        End If
    End Sub

    Private Sub dlcTSM2_Click(sender As System.Object, e As System.EventArgs) Handles dlcTSM2.Click
        'usar el dlc para volver a cargar el link
        Dim d = LHistorial.NumPaqEnl(Me.ListaVHistorial.SelectedIndices.Item(0))
        Dim ruta = LHistorial.Destino(d(0))
        ' A trailing backslash is added if missing, so "C:\dl" and "file" join as "C:\dl\file".
        If Not ruta.EndsWith("\") Then ruta = ruta & "\"
        ruta = ruta & LHistorial("archivo", d(0), d(1), False)
        cargar_dlc(ruta)
    End Sub

End Class
