' Reacts to the download engine's events in the main window: progress and end events arrive on
' worker threads and are re-invoked on the UI thread. FinalDescarga hands each ended download to
' terminar_descarga, which records the result, removes the download from drmm and starts what
' comes next. drmm, LEnlaces, LHistorial and LiErrSesion are shared by all these steps. A
' requested exit works through the flag salir: FormClosing stops the downloads and cancels the
' close, and terminar_descarga closes the window once drmm is empty.
Imports RDHost
Partial Public Class Principal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handler for the engine's CambiarEstado event. Off the UI thread it calls itself again
    ''' through the camapa delegate. It then writes nine fields of the download into the link's row,
    ''' using two parallel lists: column names in l and values in ld.
    ''' </summary>
    Private Sub CambioApariencia(ByVal id As Integer)
        If Me.InvokeRequired Then
            Dim d As New camapa(AddressOf CambioApariencia)
            Me.Invoke(d, New Object() {id})
        Else
            ' The event id is not an index; dame_num_drmm turns it into a position in drmm.
            ' FinalDescarga treats -1 as not found.
            Dim nid As Integer = dame_num_drmm(id)
            Dim l As New List(Of String)
            Dim ld As New List(Of String)
            l.Add("estado")
            l.Add("p1")
            l.Add("p2")
            l.Add("archivo")
            l.Add("descargado")
            l.Add("tamaño")
            l.Add("restante")
            l.Add("tiempo")
            l.Add("velocidad")
            ld.Add(drmm(nid).EstadoN)
            ld.Add(drmm(nid).ParamEstado(0))
            ld.Add(drmm(nid).ParamEstado(1))
            ld.Add(drmm(nid).Archivo)
            ld.Add(drmm(nid).BytesDescargados)
            ld.Add(drmm(nid).TamañoArchivo)
            ld.Add(drmm(nid).TiempoRestaDescarga)
            ld.Add(drmm(nid).TiempoTrasDescarga)
            ld.Add(drmm(nid).Velocidad)
            ' Values are matched to columns by position, so l and ld must list their items in the
            ' same order.
            LEnlaces(l, id) = ld
            id = 0
            Try
                Dim sumv As Integer
                ' The status bar shows the sum of Velocidad over all active downloads, so
                ' downloads at 120 and 80 show 200. Any failure is swallowed and the label keeps
                ' its old text.
                For i As Integer = 0 To drmm.Count - 1
                    sumv += drmm(i).Velocidad
                Next
                VelBS.Text = String.Format(DameCadena("Modulo_VelocidadKB"), CStr(sumv))
            Catch ex As Exception
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Handler for the engine's FinDescarga event. It is marshalled like CambioApariencia, copies
    ''' the final state and its two parameters into the row, then passes the id to
    ''' terminar_descarga.
    ''' </summary>
    Private Sub FinalDescarga(ByVal id As Integer)
        If Me.InvokeRequired Then
            Dim d As New final(AddressOf FinalDescarga)
            Me.Invoke(d, New Object() {id})
        Else
            Dim nid As Integer = dame_num_drmm(id)
            ' terminar_descarga removes the download from drmm, so a later end event for the same
            ' id finds -1 and stops here.
            If (drmm.Count = 0 Or nid = -1) Then Exit Sub
            LEnlaces("estado", id, False) = drmm(nid).EstadoN
            LEnlaces("p1", id, False) = drmm(nid).ParamEstado(0)
            LEnlaces("p2", id, False) = drmm(nid).ParamEstado(1)
            terminar_descarga(id)
        End If
    End Sub
    ''' <summary>
    ''' Runs on the UI thread and handles one download. A failure sets state gas_error. A success
    ''' sets Descargado, or Ignorado for a repeated file. A user stop sets EsperaEnCola if paused,
    ''' otherwise EnPausa. It then saves, drops the download from drmm and decides what runs next.
    ''' </summary>
    Private Sub terminar_descarga(ByRef ID As Integer)
        ' Declared outside the Try because both are used after it to abort and remove the
        ' download.
        Dim pos As Integer = 0
        Dim i As Object = Nothing
        Try
            VelBS.Text = DameCadena("Principal_Velocidad0")
            pos = dame_num_drmm(ID)
            i = drmm(pos)
            If (i Is Nothing) Then Exit Sub
            ' False means the engine ended by itself, with an error or a finished file. True means
            ' the user stopped it.
            If (i.PararDescarga = False) Then
                ' A file marked with the "&REPETIDO&" prefix takes the success branch even when an
                ' error name is set.
                If i.NombreError <> "" And Not (i.Archivo.StartsWith("&REPETIDO&")) Then
                    LEnlaces("estado", ID, False) = ClaseC.gas_error
                    LEnlaces("p1", ID, False) = i.NombreError
                    Try
                        ' Row 1 of Sonidos is the error sound: column 1 holds the "True" switch
                        ' and column 0 the file path. Row 0, used below, is the success sound.
                        If Sonidos(1, 1) = "True" AndAlso IO.File.Exists(Sonidos(1, 0)) Then My.Computer.Audio.Play(Sonidos(1, 0), AudioPlayMode.Background)
                    Catch er As Exception

                    End Try
                    ' LiErrSesion toggles per link. A first error adds the id and a second error
                    ' removes it, so a link that fails again after a retry is not retried a third
                    ' time.
                    Dim existeer As Boolean = False
                    For n = 0 To LiErrSesion.Count - 1
                        If ID = LiErrSesion(n) Then
                            LiErrSesion.RemoveAt(n)
                            existeer = True
                            Exit For
                        End If
                    Next
                    If Not existeer Then
                        LiErrSesion.Add(ID)
                    End If

                    estaerapid(0) += 1
                    estaerapid(2) += 1
                    estaerrrapid(0) += 1
                    estaerrrapid(2) += 1
                Else
                    ' A link that ends leaves the retry list, so the retry at the end never looks
                    ' for a link that is no longer in the queue.
                    LiErrSesion.Remove(ID)
                    ' The link's position is read now because RemoveEnlace drops the link further
                    ' down.
                    Dim np As Integer = LEnlaces.VerPorId(ID)(0)
                    If Not (i.Archivo.StartsWith("&REPETIDO&")) Then
                        LEnlaces("estado", ID, False) = ClaseC.Descargado
                        LEnlaces("archivo", ID, False) = i.archivo

                        Try
                            If Sonidos(0, 1) = "True" AndAlso IO.File.Exists(Sonidos(0, 0)) Then My.Computer.Audio.Play(Sonidos(0, 0), AudioPlayMode.Background)
                        Catch er As Exception
                        End Try
                        ' Only .rar files in packages marked for extraction are queued. ExtBW is
                        ' started only when it is idle and ListExt has something to show.
                        If i.archivo.EndsWith(".rar") And LEnlaces.Extraer(np) Then
                            Try
                                Dim archi As New ArchiRar With {.Archivo = i.pathdescarga & i.archivo, .PassEx = LEnlaces.PassEx(np), .TCCarpeta = LEnlaces.TickCount(np), .Visible = False}
                                If ListExt.Add(archi) Then
                                    ListExt.VisiblePartes(archi.Archivo, True)
                                    actualizar_ExtraerLV(-1)
                                    If Not ExtBW.IsBusy AndAlso ListExt.AMostrar.Count > 0 Then
                                        ExtBW.RunWorkerAsync()
                                    End If
                                End If
                                ListExt.Save()
                                actualizar_interface()
                            Catch err As Exception

                            End Try
                        End If
                    Else
                        If i.Archivo.StartsWith("&REPETIDO&") Then
                            LEnlaces("estado", ID, False) = ClaseC.Ignorado
                            ' "&REPETIDO&a.zip" splits on "&" into "", "REPETIDO" and "a.zip", so
                            ' element 2 is the file name.
                            LEnlaces("archivo", ID, False) = i.archivo.split("&")(2)
                        End If
                    End If
                    ListaVEnlaces.SinOrden()

                    ' The history package is matched by the TickCount of the link's package. If
                    ' there is no match, a new package is inserted at the top, so ph becomes 0.
                    Dim ph As Integer = -1
                    Dim id2 As Long = LEnlaces.TickCount(np)
                    For x = 0 To LHistorial.CountPaquetes - 1
                        If LHistorial.TickCount(x) = id2 Then
                            ph = x
                            Exit For
                        End If
                    Next
                    If ph = -1 Then
                        LHistorial.InsertPaquete(0, LEnlaces.Nombre(np), LEnlaces.Destino(np), LEnlaces.Comentario(np), LEnlaces.TickCount(np), True, LEnlaces.Extraer(np), LEnlaces.PassEx(np), LEnlaces.PassDes(np), My.Computer.Clock.LocalTime)
                        ph = 0
                    End If
                    ' The history entry takes the link, size and time from the download, and the
                    ' state and file name from the row just set.
                    Dim d = New DatosEnlaces
                    d("enlace") = i.link
                    d("estado") = LEnlaces("estado", ID, False)
                    d("tamaño") = i.TamañoArchivo
                    d("fecha") = My.Computer.Clock.LocalTime
                    d("archivo") = LEnlaces("archivo", ID, False)
                    LHistorial.InsertEnlace(0, ph, d)
                    Try
                        Dim t = LEnlaces.Comentario(LEnlaces.VerPorId(ID)(0))
                        Dim x = LEnlaces.PassEx(LEnlaces.VerPorId(i.id)(0))
                        ' Adds one line, "link -- file -- password -- comment", to ComentRD.txt in
                        ' the download folder. This happens only when GuardaComent is on and the
                        ' comment or the password is non-empty.
                        If Not (i.Archivo.StartsWith("&REPETIDO&")) AndAlso GuardaComent AndAlso (t <> "" Or x <> "") Then
                            Dim path As String = i.PathDescarga & "ComentRD.txt"
                            Dim sw As New IO.StreamWriter(path, True)
                            sw.WriteLine(i.link & " -- " & i.Archivo & " -- " & x & " -- " & LEnlaces.Comentario(LEnlaces.VerPorId(ID)(0)))
                            sw.Close()
                        End If
                    Catch ex As Exception

                    End Try

                    limitar_historial()

                    If Not (i.Archivo.StartsWith("&REPETIDO&")) Then
                        estaerapid(0) += 1
                        estaerapid(2) += 1
                        estambrapid(0) += (i.TamañoArchivo / 1024)
                        estambrapid(2) += (i.TamañoArchivo / 1024)
                        estavelrapid(0) += i.VelocidadMedia
                        estavelrapid(2) += i.VelocidadMedia
                    End If

                    Try
                        ' The count is taken before RemoveEnlace, so 1 means this was the
                        ' package's last link and the whole package can be extracted now.
                        If LEnlaces.Extraer(np) AndAlso LEnlaces.CountEnlacesPaquete(np) = 1 Then IniciarExtraer(np)
                        actualizar_interface()
                    Catch err As Exception

                    End Try
                    Try
                        LEnlaces.RemoveEnlace(ID)
                    Catch er As Exception

                    End Try
                    limpiar_paquetes_vacios(LEnlaces)

                End If
                ' Statistics are saved after an error or a success, but not after a user stop.
                guardar_estadisticas()
            Else
                ' A paused download goes back to waiting in the queue; a plain stop becomes
                ' EnPausa. The progress columns are blanked so the row shows no old figures.
                If i.pausado Then
                    LEnlaces("estado", ID, False) = ClaseC.EsperaEnCola
                Else
                    LEnlaces("estado", ID, False) = ClaseC.EnPausa
                End If
                LEnlaces("descargado", ID, False) = ""
                LEnlaces("velocidad", ID, False) = ""
                LEnlaces("tiempo", ID, False) = ""
                LEnlaces("restante", ID, False) = ""
            End If
        Catch ex As Exception
        End Try
        ' These saves run even when the Try above failed part way.
        LEnlaces.Save()
        LHistorial.Save()

        ' The flags are read before the download object is removed, because the decisions below
        ' depend on them.
        Dim pau As Boolean = i.pausado
        Dim par As Boolean = i.PararDescarga
        Dim ida As Boolean = ApagarSigSB.Checked
        ' The thread is aborted and the slot removed, so dame_num_drmm no longer finds this id.
        drmm(pos).esteThread.Abort()
        drmm(pos) = Nothing
        drmm.RemoveAt(pos)
        actualizar_interface()

        ' A paused download ends here, without starting anything else.
        If pau = True Then Exit Sub
        ' Links in EnEspera start first. Only with none waiting and no active download does the
        ' window close, retry failed links, or mark itself stopped.
        Dim liste As List(Of Integer) = LEnlaces.EnlacesPorEstado(RDHost.DGeneral.ClaseC.EnEspera)
        If liste.Count > 0 Then
            iniciar(liste)
        Else
            If drmm.Count = 0 Then
                If salir = True Then
                    Close()
                    Exit Sub
                End If
                ' Failed links are retried only when ReintError is on, at least one is listed, and
                ' this end was not a user stop.
                If ReintError = True And LiErrSesion.Count > 0 And par = False Then
                    iniciar(LiErrSesion)
                    actualizar_interface()
                Else
                    parado = True
                    actualizar_interface()
                End If

            End If
            Dim fin As Boolean = True
            For k As Integer = 0 To drmm.Count - 1
                If drmm(k) IsNot Nothing Then fin = False : Exit For
            Next


            ' Shutdown needs ApagarTer or the ApagarSigSB check read above, no active download,
            ' and no user stop. If extraction is running, ListExt.Apagar is set instead of showing
            ' the PararApagado dialog.
            If ApagarTer = True Or ida Then
                If fin Then
                    If par = False Then
                        If ExtBW.IsBusy Then
                            ListExt.Apagar = True
                        Else
                            mostrar()
                            PararApagado.ShowDialog()
                        End If

                    End If
                End If
            End If
        End If

    End Sub
    Private Sub Principal_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Only the list on the visible tab is refreshed.
        If TabControl1.SelectedIndex = 0 Then
            ListaVEnlaces.Refresh()
        Else
            ListaVHistorial.Refresh()
        End If
    End Sub


    Private Sub Principal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' While downloads run, a confirmed exit sets salir and stops them all, then cancels this
        ' close. terminar_descarga calls Close again once the last one has ended.
        If Not parado Then
            If Not NoPregDete Then
                Dim dr As Integer = MsgBox(DameCadena("Principal_DetenerySalir"), MsgBoxStyle.YesNo, DameCadena("P_Salir"))
                If dr = vbYes Then
                    salir = True : PararSB_Click(PararSB, Nothing)
                End If
            Else
                salir = True : PararSB_Click(PararSB, Nothing)
            End If
            ' With nothing left in drmm no FinDescarga will close again, so the close goes on.
            If Not (salir AndAlso drmm.Count = 0) Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' A running extraction is asked to cancel and the close is refused; salir records that an
        ' exit was asked for.
        If ExtBW.IsBusy Then
            salir = True
            ExtBW.CancelAsync()
            e.Cancel = True
            Exit Sub
        End If

        ' With BorrarHis on, historial.dat in the startup folder is deleted instead of saved, and
        ' any error is ignored.
        If BorrarHis Then
            Try
                My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\historial.dat")
            Catch ex As Exception

            End Try
        Else
            LHistorial.Save()
        End If
        LEnlaces.SaveSinBak()
        ListExt.Save()
        Guardar_opciones()
        guardar_estadisticas()
        reducir_log()
    End Sub

    Private Sub Principal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The engine's events are shared: a closed window leaves them, as Principal_Load joined
        ' them, so a thread still running never invokes on a window without a handle.
        RemoveHandler DGeneral.CambiarEstado, AddressOf CambioApariencia
        RemoveHandler DGeneral.FinDescarga, AddressOf FinalDescarga
        RemoveHandler DGeneral.PausarIniciar, AddressOf PausarIniciar
        RemoveHandler DGeneral.Maximizar, AddressOf Maximizamelo
        RemoveHandler DGeneral.MostrarCapManual, AddressOf MostrarCapManualV
        RemoveHandler DGeneral.NumDescargando, AddressOf NumDescargas
        RemoveHandler DGeneral.VerSiRepetido, AddressOf VerRepetido
        RemoveHandler DGeneral.InsertarLog, AddressOf Inserta_log
        RemoveHandler QGeneral.MostrarCapManual, AddressOf MostrarCapManualV
        RemoveHandler ActuRDHost.Decompressor.Unpacking, AddressOf inprogress
    End Sub

    ''' <summary>
    ''' The link count is taken before the dialog so the list is saved only when it changed: 10
    ''' links before and 13 after means a save. TMonitorP stays off while the dialog is open and
    ''' comes back only if MonitorP is set.
    ''' </summary>
    Private Sub AñadirSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AñadirSM.Click, AñadirSB.Click, AñadirTSM.Click, AñadirTSM3.Click
        Dim cantal As Integer = LEnlaces.CountAllEnlaces
        LEnlaces.ClearUltimosId()
        mostrar()
        TMonitorP.Enabled = False
        Añadir.ShowDialog()
        iniciar_añadidos()
        If MonitorP Then TMonitorP.Enabled = True
        Añadir.Dispose()
        actualizar_interface()
        If TabControl1.SelectedIndex = 0 Then
            ListaVEnlaces.Refresh()
        Else
            ListaVHistorial.Refresh()
        End If
        If cantal <> LEnlaces.CountAllEnlaces Then
            LEnlaces.Save()
        End If
    End Sub


    Private Sub ListaVEnlaces_DoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim ii As ListViewItem = ListaVEnlaces.GetItemAt(e.X, e.Y)
        ' A double-click below the last row hits no item.
        If ii Is Nothing Then Exit Sub
        ' On a folder row, a double-click left of the icon does nothing.
        Dim rr As Rectangle = ListaVEnlaces.GetItemRect(ii.Index, ItemBoundsPortion.Icon)
        If e.X < rr.X Then
            If LEnlaces.EsCarpeta(ii.Index) Then
                Exit Sub
            End If
        End If
        ' The same hit test as above, so i is the same item as ii.
        Dim i As ListViewItem = ListaVEnlaces.GetItemAt(e.X, e.Y)
        If ListaVEnlaces.SelectedIndices.Count > 0 Then
            ' Only folder rows open the Propiedades dialog. The extraction list and the interface
            ' are refreshed afterwards, since the dialog can change them.
            If LEnlaces.EsCarpeta(i.Index) Then
                Propiedades.ShowDialog()
                actualizar_ExtraerLV(-1)
                actualizar_interface()
            End If
        End If
    End Sub

    ''' <summary>
    ''' All these selection handlers just recompute the interface state.
    ''' </summary>
    Private Sub ListaVEnlaces_SelectedIndexChanged()
        actualizar_interface()
    End Sub

    Private Sub ListaVEnlaces_VirtualItemsSelectionRangeChanged()
        actualizar_interface()
    End Sub

    Private Sub ListaVHistorial_SelectedIndexChanged()
        actualizar_interface()
    End Sub

    Private Sub ListaVHistorial_VirtualItemsSelectionRangeChanged()
        actualizar_interface()
    End Sub

    Private Sub ExtraerLV_SelectedIndexChanged()
        actualizar_interface()
    End Sub

End Class
