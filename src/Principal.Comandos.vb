Partial Public Class Principal
    Inherits System.Windows.Forms.Form

#Region "Límite de velocidad"

    ''' <summary>
    ''' Every preset of the menu, of the status-bar drop-down (it shares the menu's items) and of the
    ''' tray carries its limit in KB/s in Tag; "0" is no limit.
    ''' </summary>
    Private Sub SinLimiteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SinLimiteToolStripMenuItem.Click, _
        KbsToolStripMenuItem.Click, KBsToolStripMenuItem1.Click, KBsToolStripMenuItem2.Click, KBsToolStripMenuItem3.Click, KBsToolStripMenuItem4.Click, _
        KBsToolStripMenuItem5.Click, KBsToolStripMenuItem6.Click, KBsToolStripMenuItem7.Click, KBsToolStripMenuItem8.Click, KBsToolStripMenuItem9.Click, _
        KBsToolStripMenuItem10.Click, KBsToolStripMenuItem11.Click, KBsToolStripMenuItem12.Click, KBsToolStripMenuItem13.Click, KBsToolStripMenuItem14.Click, _
        SLTSM3.Click, L10TSM3.Click, L20TSM3.Click, L30TSM3.Click, L40TSM3.Click, L50TSM3.Click, L60TSM3.Click, L70TSM3.Click, L80TSM3.Click, _
        L90TSM3.Click, L100TSM3.Click, L120TSM3.Click, L140TSM3.Click, L160TSM3.Click, L180TSM3.Click, L200TSM3.Click
        poner_limite(CInt(sender.Tag))
    End Sub

    Private Sub ManualSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualSM.Click, MTSM3.Click
        Dim ib As New frmInputBox
        Dim valor As Integer
        ib.Mostrar(DameCadena("LimiteVelocidadSM_Text") & " (KB/s):", DameCadena("P_Manual"), OpcDescarga.LimiteVelocidad.ToString)
        ' Cancel, or a text that is not a whole number of KB/s, leaves the limit as it was.
        If ib.DialogResult = Windows.Forms.DialogResult.OK AndAlso Integer.TryParse(ib.TextBox1.Text.Trim, valor) AndAlso valor >= 0 Then
            poner_limite(valor)
        End If
        ib.Dispose()
    End Sub

    Private Sub poner_limite(ByVal valor As Integer)
        OpcDescarga.LimiteVelocidad = valor
        señalar_limite()
        ' Guardar_opciones rewrites config.dat without the statistics, so they are written again.
        Guardar_opciones()
        guardar_estadisticas()
    End Sub

#End Region

#Region "Captchas manuales"

    Private Sub CapManualSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CapManualSM.Click
        CapManualSM.Checked = Not CapManualSM.Checked
        OpcDescarga.MegaManual = CapManualSM.Checked
    End Sub

    Private Sub CapGManualSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CapGManualSM.Click
        CapGManualSM.Checked = Not CapGManualSM.Checked
        OpcDescarga.GigaManual = CapGManualSM.Checked
    End Sub

    Private Sub CapNManualSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CapNManualSM.Click
        CapNManualSM.Checked = Not CapNManualSM.Checked
        OpcDescarga.NetlManual = CapNManualSM.Checked
    End Sub

    Private Sub CapHManualSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CapHManualSM.Click
        CapHManualSM.Checked = Not CapHManualSM.Checked
        OpcDescarga.HotfManual = CapHManualSM.Checked
    End Sub

#End Region

#Region "Reconector y apagado"

    Private Sub ReconecSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReconecSB.Click, ReconTSM3.Click
        If OpcDescarga.Reconector = "" Then
            ' Without a reconnector program there is nothing to turn on; the options can set one.
            Dim resp = MessageBox.Show(DameCadena("Principal_NoApliHayReconector"), DameCadena("P_Error"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If resp = Windows.Forms.DialogResult.Yes Then
                Me.mostrar()
                Opciones.Tag = 2
                Opciones.ShowDialog()
            End If
            ' Turned on only if a program was set in the options just now.
            OpcDescarga.Reconectar = OpcDescarga.Reconector <> ""
        Else
            OpcDescarga.Reconectar = Not OpcDescarga.Reconectar
        End If
        señalar_reconector()
    End Sub

    ''' <summary>
    ''' Both controls mirror OpcDescarga.Reconectar; their text offers the opposite action.
    ''' </summary>
    Friend Sub señalar_reconector()
        Dim texto As String = DameCadena(IIf(OpcDescarga.Reconectar, "Principal_DesactivarReconector", "Principal_ActivarReconector"))
        ReconecSB.Checked = OpcDescarga.Reconectar
        ReconTSM3.Checked = OpcDescarga.Reconectar
        ReconecSB.ToolTipText = texto
        ReconTSM3.Text = texto
    End Sub

    Private Sub ApagarSigSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApagarSigSB.Click, ApagarSigSM.Click
        ' terminar_descarga and ExtBW_RunWorkerCompleted read ApagarSigSB; the menu item follows it.
        ApagarSigSB.Checked = Not ApagarSigSB.Checked
        ApagarSigSM.Checked = ApagarSigSB.Checked
    End Sub

#End Region

#Region "Estadísticas, icono y ayuda"

    Private Sub EstadisSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EstadisSB.Click, EstadisSM.Click
        Estadisticas.ShowDialog()
    End Sub

    Private Sub MostrarTSM3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MostrarTSM3.Click
        mostrar()
    End Sub

    Private Sub CuadroInfoTSM3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CuadroInfoTSM3.Click
        CuadroInfoTSM3.Checked = Not CuadroInfoTSM3.Checked
        ' The box is only shown while the window is hidden; otherwise the check takes effect at the
        ' next minimise.
        If Not Me.Visible Then
            If CuadroInfoTSM3.Checked Then
                CuadroInfo.Show()
            Else
                CuadroInfo.Close()
            End If
        End If
    End Sub

    Private Sub AcercaSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcercaSM.Click, AcercadeTSM3.Click
        mostrar()
        MessageBox.Show(DameCadena("Acerca_RDescVersion") & " " & Application.ProductVersion & vbCrLf & _
                        DameCadena("Acerca_Memoria") & " " & formato_tamaño(Process.GetCurrentProcess.WorkingSet64, True), _
                        DameCadena("Acerca_Acerca"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub FAQSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FAQSM.Click
        ' Without a browser (or a shell that opens addresses) nothing opens.
        Try
            Process.Start("http://www.descargas.example/faq/")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BuscarSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuscarSB.Click
        ' Silver text is the placeholder, not a search.
        Dim texto As String = TextSB.Text.Trim
        If TextSB.ForeColor = Color.Silver Then texto = ""
        If texto = "" Then
            TextSB.Focus()
            Exit Sub
        End If
        Try
            Process.Start("http://www.descargas.example/buscar/?q=" & Uri.EscapeDataString(texto))
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Historial y cola"

    Private Sub AñadirIniTSM2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AñadirIniTSM2.Click
        añadir_a_lista(False)
    End Sub

    Private Sub CopiComTSM2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopiComTSM2.Click
        copiar(False)
    End Sub

    Private Sub PropiedadesTSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropiedadesTSM.Click
        ' As the double-click on a folder: Propiedades shows the selected folders.
        Propiedades.ShowDialog()
        actualizar_ExtraerLV(-1)
        actualizar_interface()
    End Sub

#End Region

#Region "Portapapeles"

    Private Sub TMonitorP_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMonitorP.Tick
        Dim texto As String = ""
        Try
            texto = My.Computer.Clipboard.GetText
        Catch ex As Exception
        End Try
        ' The text found when the monitor starts, the program's own copy (copiar keeps it in
        ' PortaPAnt) and text already seen are not new.
        If PortaPAnt Is Nothing Then PortaPAnt = texto
        If texto = "" OrElse texto = PortaPAnt Then Exit Sub
        PortaPAnt = texto
        If Añadir.Created Then Exit Sub

        Dim dg As New List(Of RDHost.DGeneral)
        Dim ql As New List(Of RDHost.QGeneral)
        For Each c As RDHost.DGeneral In ListaClasesDG
            If Not c.IgnorarMonitoreo Then dg.Add(c)
        Next
        For Each c As RDHost.QGeneral In ListaClasesQL
            If Not c.IgnorarMonitoreo Then ql.Add(c)
        Next
        Dim enlaces As List(Of String) = New RDHost.LimpiarEnlaces(dg, ql).Limpiar(texto, Nothing)
        If enlaces.Count = 0 Then Exit Sub

        If AutoAñadir Then
            añadir_portapapeles(enlaces)
        Else
            ' The dialog takes these links instead of reading the whole clipboard.
            ImporEnlaces.Clear()
            ImporEnlaces.AddRange(enlaces)
            ImportandoP = True
            AñadirSB_Click(AñadirSB, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Adds the links without the dialog, as one new package in the default folder; links already
    ''' in the queue are left out.
    ''' </summary>
    Private Sub añadir_portapapeles(ByVal enlaces As List(Of String))
        LEnlaces.ClearUltimosId()
        LEnlaces.AddPaquete(My.Computer.Clock.LocalTime.Ticks, PathDefecto, "", False, -1, True, ExtraerDefecto)
        Dim paq As Integer = LEnlaces.CountPaquetes - 1
        For Each enlace As String In enlaces
            If LEnlaces.ExisteEnlace(enlace) Then Continue For
            Dim d As New DatosEnlaces
            d("enlace") = enlace
            d("estado") = ClaseC.esperando
            LEnlaces.AddEnlace(paq, d)
        Next
        limpiar_paquetes_vacios(LEnlaces)
        iniciar_añadidos()
        actualizar_interface()
        ListaVEnlaces.Refresh()
        LEnlaces.Save()
    End Sub

#End Region

#Region "Tareas programadas"

    Private Sub TPTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TPTimer.Tick
        ' The timer ticks twice a minute; horaant (minute of the day) runs each task once.
        Dim ahora As Date = My.Computer.Clock.LocalTime
        Dim minuto As Integer = ahora.Hour * 60 + ahora.Minute
        If minuto = horaant Then Exit Sub
        horaant = minuto

        ' The tasks are taken off the lists before any runs, since a task can open a dialog while
        ' this timer keeps ticking.
        Dim tareas As New List(Of String)
        For i As Integer = TPhora.Count - 1 To 0 Step -1
            If TPhora(i).Hours * 60 + TPhora(i).Minutes = minuto Then
                tareas.Insert(0, TPtarea(i))
                If TPborrar(i) Then
                    TPhora.RemoveAt(i)
                    TPtarea.RemoveAt(i)
                    TPborrar.RemoveAt(i)
                End If
            End If
        Next
        For Each tarea As String In tareas
            ejecutar_tarea(tarea)
        Next
    End Sub

    ''' <summary>
    ''' Runs one of the codes of dame_lista_tareas: IniT, Ini(host), DetT, Det(host), EjeApaTerAct,
    ''' ApaPC.
    ''' </summary>
    Private Sub ejecutar_tarea(ByVal tarea As String)
        Dim detenibles() As ClaseC = {ClaseC.Pausado, ClaseC.Buscando, ClaseC.Parado, ClaseC.EsperandoSlot}
        Select Case tarea
            Case "IniT"
                PlaySB_Click(PlaySB, Nothing)
            Case "DetT"
                ' As Stop, without its question: nobody may be there to answer.
                parado = True
                parar(LEnlaces.EnlacesNOPorEstado(detenibles))
                actualizar_interface()
            Case "EjeApaTerAct"
                ApagarTer = True
                ApagarSB.Checked = True
                ApagarSM.Checked = True
            Case "ApaPC"
                mostrar()
                PararApagado.ShowDialog()
            Case Else
                ' "Ini(name)" or "Det(name)": only the links that host takes.
                If tarea.Length < 5 Then Exit Sub
                Dim host As String = tarea.Substring(4, tarea.Length - 5)
                Dim clase As RDHost.DGeneral = Nothing
                For Each c As RDHost.DGeneral In ListaClasesDG
                    If c.getNombre = host Then clase = c
                Next
                If clase Is Nothing Then Exit Sub
                Dim ids As List(Of Integer)
                If tarea.StartsWith("Ini(") Then
                    ids = LEnlaces.EnlacesPorEstado(New ClaseC() {ClaseC.EnPausa, ClaseC.EnPrep})
                Else
                    ids = LEnlaces.EnlacesNOPorEstado(detenibles)
                End If
                For i As Integer = ids.Count - 1 To 0 Step -1
                    If clase.Limpiar(LEnlaces("enlace", ids(i), False)).Count = 0 Then ids.RemoveAt(i)
                Next
                If tarea.StartsWith("Ini(") Then
                    iniciar(ids)
                Else
                    parar(ids)
                End If
                actualizar_interface()
        End Select
    End Sub

#End Region

#Region "Actualizaciones"

    ''' <summary>
    ''' The site's version.txt holds the newest version on its first line and the address of its
    ''' download on the second. actu: 1 newer version (at direcactu), 0 none, 2 no answer.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            Dim lineas() As String = AñadirUrl.leer_pagina("http://www.descargas.example/version.txt").Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            ' ProductVersion may carry "+build" after the version number.
            If New Version(lineas(0).Trim) > New Version(Application.ProductVersion.Split("+"c)(0)) Then
                direcactu = If(lineas.Length > 1, lineas(1).Trim, "http://www.descargas.example/")
                actu = 1
            Else
                actu = 0
            End If
        Catch ex As Exception
            actu = 2
        End Try
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' The check at start speaks only when there is a new version; the menu one always answers.
        Select Case actu
            Case 1
                If MessageBox.Show(DameCadena("Principal_NuevaActualizacion"), DameCadena("Principal_NuevaActCap"), MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                    Try
                        Process.Start(direcactu)
                    Catch ex As Exception
                    End Try
                End If
            Case 0
                If BuscarActForzado Then MessageBox.Show(DameCadena("Principal_NoHayActua"), DameCadena("P_Actualizacion"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case Else
                If BuscarActForzado Then MessageBox.Show(DameCadena("Principal_NoPudoConectar"), DameCadena("P_Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

#End Region

End Class
