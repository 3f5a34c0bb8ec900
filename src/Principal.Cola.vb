' Runs the main download window's startup, its context menu and the control of the download queue.
' On first show it loads options, statistics, the saved lists and any command-line file, then may
' start downloads on its own. Links reach running engines through iniciar, which orders the ids
' and marks them Esperando, then creates an engine per link from ListaClasesDG into drmm;
' iniciar_clase then starts that engine's thread. parar sets a stop flag on running engines and
' pauses the others. Copy, cut, delete and column toggles act on the selected tab: links, history
' or extraction.
Imports RDHost
Imports RDHost.DGeneral

Partial Public Class Principal
    Inherits System.Windows.Forms.Form

#Region "Menú Contextual"
    ''' <summary>
    ''' Uses the cursor height to tell a click on the column header from a click on the rows. j is
    ''' the window frame height plus the tab control's offset. A cursor above the list top plus 20,
    ''' plus j, plus the tab height counts as the header. For example, with the window at Y=100, the
    ''' list at Y=5, j=40 and tabs 20 high, the limit is 185. A cursor at Y=170 then shows only the
    ''' column toggles.
    ''' </summary>
    Private Sub CMEnlaces_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CMEnlaces.Opening
        Dim Modo As Boolean = False
        Dim i, j, k, l As Integer
        k = System.Windows.Forms.Cursor.Position.X
        l = System.Windows.Forms.Cursor.Position.Y

        j = Me.Height - Me.DisplayRectangle.Height + TabControl1.Location.Y
        If l < Me.Location.Y + ListaVEnlaces.Location.Y + 20 + j + TabControl1.ItemSize.Height Then
            Modo = False
        Else
            Modo = True
        End If

        PlayTSM.Visible = Modo
        IniciarSTSM.Visible = Modo
        PararTSM.Visible = Modo
        PararSTSM.Visible = Modo
        AñadirTSM.Visible = Modo
        AbrirTSM.Visible = Modo
        GuardarTSM.Visible = Modo
        CortarTSM.Visible = Modo
        CopiarTSM.Visible = Modo
        EliminarTSM.Visible = Modo
        SelecTSM.Visible = Modo
        AbrirNTSM.Visible = Modo
        PropiedadesTSM.Visible = Modo
        PrincipioTSM.Visible = Modo
        SubirTSM.Visible = Modo
        BajarTSM.Visible = Modo
        FinalTSM.Visible = Modo
        Sepa1TSM.Visible = Modo
        Sepa2TSM.Visible = Modo
        Sepa3TSM.Visible = Modo
        Sepa4TSM.Visible = Modo
        ComprobarTSM.Visible = Modo

        i = 0
        ' Each column item is checked when the list has that column now, so a click on it removes
        ' or adds the column through eliminar_crear_columna.
        ArchivoCTSM.Checked = existe_columna("Archivo", Me.ListaVEnlaces, i)
        ArchivoCTSM.Visible = Not Modo
        DescargadoCTSM.Checked = existe_columna("Descargado", Me.ListaVEnlaces, i)
        DescargadoCTSM.Visible = Not Modo
        TamañoCTSM.Checked = existe_columna("Tamaño", Me.ListaVEnlaces, i)
        TamañoCTSM.Visible = Not Modo
        VelocidadCTSM.Checked = existe_columna("Velocidad", Me.ListaVEnlaces, i)
        VelocidadCTSM.Visible = Not Modo
        TransCTSM.Checked = existe_columna("Tiempo", Me.ListaVEnlaces, i)
        TransCTSM.Visible = Not Modo
        RestanteCTSM.Checked = existe_columna("Restante", Me.ListaVEnlaces, i)
        RestanteCTSM.Visible = Not Modo
        ComentarioCTSM.Checked = existe_columna("Comentario", Me.ListaVEnlaces, i)
        ComentarioCTSM.Visible = Not Modo

    End Sub

#End Region

    ''' <summary>
    ''' The order matters. Options are loaded before the capture menus and the limit read them. The
    ''' lists are loaded before actualizar_interface runs and before the autostart, because
    ''' PlaySB_Click reads LEnlaces.
    ''' </summary>
    Private Sub Principal_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        cargar_opciones()
        CapManualSM.Checked = OpcDescarga.MegaManual
        CapGManualSM.Checked = OpcDescarga.GigaManual
        CapNManualSM.Checked = OpcDescarga.NetlManual
        CapHManualSM.Checked = OpcDescarga.HotfManual

        señalar_limite()

        CrearMenuCuentas()

        cargar_estadisticas()

        Dim i, j As Integer
        Dim k As Image, l As String
        Dim m As ToolStripMenuItem

        ' Adds one host entry per class in ListaClasesDG. Hosts whose getContinuable is True get
        ' the cont image, and the others get none.
        For i = 0 To ListaClasesDG.Count - 1
            k = IIf(ListaClasesDG(i).getContinuable = True, My.Resources.cont, Nothing)
            HostBS.DropDownItems.Add(ListaClasesDG(i).getNombre, k)
        Next i

        ' The update check runs on BackgroundWorker1, with BuscarActForzado cleared first.
        If BuscarAct = True Then
            BuscarActForzado = False
            BackgroundWorker1.RunWorkerAsync()
        End If

        ' When starting minimized, the window is hidden and the tray icon is shown. The info box
        ' also opens if its menu item is checked.
        If IniMin = True Then
            Me.Hide()
            NI.Visible = True
            If CuadroInfoTSM3.Checked = True Then
                CuadroInfo.Show()
            End If
        End If

        'Cargando las listas
        LEnlaces.Load()
        ' A list that fails Validar_Lista is cleared in full rather than kept in part. The same is
        ' done for the history below.
        If Validar_Lista(LEnlaces.TodosEnlaces, LEnlaces.TodosPath) = False Then
            LEnlaces.ClearAll()
        End If
        LHistorial.Load()
        If Validar_Lista(LHistorial.TodosEnlaces, LHistorial.TodosPath) = False Then
            LHistorial.ClearAll()
        End If
        ListExt.Load()
        actualizar_ExtraerLV(-1)

        OFD1.Filter = DameCadena("Principal_ArchivoListaDesc") + " v1 o v2 (*.rdw, *.rd2)|*.rdw;*.rd2"
        OFD1.InitialDirectory = Application.StartupPath
        OFD1.FileName = ""
        SFD1.Filter = DameCadena("Principal_ArchivoListaDesc") + " v2 (*.rd2)|*.rd2"
        SFD1.InitialDirectory = Application.StartupPath
        SFD1.FileName = DameCadena("P_Lista")
        SFD1.AddExtension = True

        actualizar_interface()

        ' The downloads start on their own only when IniciarAb is set and the loaded list has at
        ' least one link.
        If IniciarAb = True And LEnlaces.CountAllEnlaces > 0 Then
            PlaySB_Click(Me.PlaySB, Nothing)
        End If

        ' Only the first argument is read. A .rd2 or .rd file is imported and a .dlc file is
        ' loaded as a container; both extension tests ignore case. An argument starting with "/l"
        ' and holding "=" passes the text after the first "=" to flashgot_cargar, so "/l=C:\a.txt"
        ' gives "C:\a.txt".
        If Environment.GetCommandLineArgs.Length > 1 Then
            Dim arg As String = Environment.GetCommandLineArgs(1)
            If arg.ToLower.EndsWith(".rd2") Or arg.ToLower.EndsWith(".rd") Then
                importar(arg)
            ElseIf arg.StartsWith("/l") AndAlso arg.Contains("=") Then
                flashgot_cargar(arg.Split("=")(1))
            ElseIf arg.ToLower.EndsWith(".dlc") Then
                cargar_dlc(arg)
            End If
        End If

        ' An empty Idioma takes the first two letters of the UI culture name, so "es-ES" gives
        ' "es". A saved Idioma is instead applied as the thread's UI culture.
        If Idioma = "" Then
            Idioma = Threading.Thread.CurrentThread.CurrentUICulture.Name.Substring(0, 2)
        Else
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(Idioma)
        End If

        ' Checks only the language menu item whose Tag equals Idioma and clears the check on all
        ' the others.
        For j = 0 To IdiomaSM.DropDownItems.Count - 1
            m = CType(IdiomaSM.DropDownItems(j), ToolStripMenuItem)
            If m.Tag = Idioma Then
                m.Checked = True
            Else
                m.Checked = False
            End If
        Next

        ' The toolbar button shares the menu's drop-down object itself, so a speed limit picked
        ' from either place shows in both.
        LimiteVelBS.DropDown = LimiteVelocidadSM.DropDown
        ' Under Mono the shared drop-down shows no check marks unless it keeps the menu's renderer.
        LimiteVelocidadSM.DropDown.Renderer = MenuStrip1.Renderer

        poner_nombres_controles()

        ListaVEnlaces.Visible = True
        ListaVHistorial.Visible = True

        If MonitorP = True Then
            TMonitorP.Enabled = True
        End If

        ' A pending extraction resumes only if the extraction list has entries to show and
        ' ExtraerPendiente is set.
        If ListExt.AMostrar.Count > 0 AndAlso ExtraerPendiente = True Then
            ExtBW.RunWorkerAsync()
        End If

        'Comprobando si esta instalado el .net framework 4.0+ o 3.5
        Dim NDPAntigua As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\.NETFramework\AssemblyFolders\v3.5", False)
        Dim NDPNueva As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4", False)
        ' The warning dialog appears only when neither registry key exists.
        If NDPAntigua Is Nothing And NDPNueva Is Nothing Then
            'NO ESTA INSTALADO EL FRAMEWORK
            frmAvisoFramework.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Reads the file given on the command line as a list of links, one per line.
    ''' </summary>
    Public Sub flashgot_cargar(ByVal file As String)
        mostrar()

        If Añadir.Created = True Then Exit Sub

        ' One link per line; the dialog then opens, starts and saves as the Añadir menu item does.
        ImporEnlaces = New List(Of String)(IO.File.ReadAllLines(file))
        ImportandoP = True
        AñadirSB_Click(AñadirSB, EventArgs.Empty)
    End Sub

    Private Sub OFD1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OFD1.FileOk
        ' The flag is read and cleared by AbrirSB_Click after ShowDialog, so a cancelled dialog
        ' leaves it False and nothing is imported.
        OpenOk = True
    End Sub

    Private Sub SFD1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SFD1.FileOk
        ' Works like OpenOk: GuardarSB_Click saves only if this handler has run since the last
        ' save.
        SaveOk = True
    End Sub

    Private Sub AbrirSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbrirSM.Click, AbrirSB.Click, AbrirTSM.Click
        OFD1.ShowDialog()
        If OpenOk = True Then
            OpenOk = False
            importar(OFD1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Loads a list file into LEnlaces. When the list already has links, Yes appends, No replaces
    ''' and Cancel does nothing. Replacing is refused while downloads are not stopped (parado
    ''' False). With an empty list Confirmacion stays No, so the file replaces it.
    ''' </summary>
    Public Sub importar(ByVal archivo As String)
        If Añadir.Created = True Then Exit Sub

        Dim Confirmacion As DialogResult = Windows.Forms.DialogResult.No

        If LEnlaces.CountAllEnlaces > 0 Then
            mostrar()
            Confirmacion = MessageBox.Show(DameCadena("Principal_DeseaAñadirLista"), DameCadena("Principal_AñadirALista"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If Confirmacion = Windows.Forms.DialogResult.Cancel Then Exit Sub
            If Confirmacion = Windows.Forms.DialogResult.No AndAlso parado = False Then
                MessageBox.Show(DameCadena("Principal_HayDescargas"), DameCadena("Principal_DescargasCurso"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        ' UltimosId is cleared before loading so it holds only the ids from this file. Both the
        ' rollback below and iniciar_añadidos depend on that.
        LEnlaces.ClearUltimosId()

        ' The monitor timer is off during the load and turned back on only if MonitorP is set.
        TMonitorP.Enabled = False

        ' Before a replace the list is written to its file, so a list that fails validation can
        ' be read back.
        If Confirmacion = Windows.Forms.DialogResult.No Then LEnlaces.SaveSinBak()
        LEnlaces.Load(archivo, Confirmacion = Windows.Forms.DialogResult.Yes)
        ' If validation fails, the links just added are removed again, or after No (replace) the
        ' earlier list is read back, so either way the list is as it was.
        If Validar_Lista(LEnlaces.TodosEnlaces, LEnlaces.TodosPath) = False Then
            ' The earlier list is read back and UltimosId cleared, so the removal loop that
            ' follows has nothing to remove.
            If Confirmacion = Windows.Forms.DialogResult.No Then
                LEnlaces.Load()
                LEnlaces.ClearUltimosId()
            End If
            Dim j As Integer
            For j = 0 To LEnlaces.UltimosId.Count - 1
                LEnlaces.RemoveEnlace(LEnlaces.UltimosId(j))
            Next
            limpiar_paquetes_vacios(LEnlaces)
        End If

        ' Starts the links just loaded, if that option is on.
        iniciar_añadidos()

        If MonitorP = True Then
            TMonitorP.Enabled = True
        End If

        If Añadir.Created = True Then
            Añadir.Dispose()
        End If

        ' The tab and status texts show the new counts.
        actualizar_interface()
    End Sub

    Public Sub cargar_dlc(ByVal archivo As String)
        ' A container that arrives while the add dialog is open is ignored, as in importar.
        If Añadir.Created = True Then Exit Sub
        ' The path is left in AñadirDlc for the add dialog that AñadirSB_Click opens.
        AñadirDlc = archivo
        AñadirSB_Click(AñadirSB, EventArgs.Empty)
    End Sub

    Friend Sub iniciar_añadidos()
        ' Only the ids from the latest load are started, and only when IniciarAñ is set. Clearing
        ' parado lets queued links start later.
        If IniciarAñ = True And LEnlaces.UltimosId.Count > 0 Then
            parado = False
            iniciar(LEnlaces.UltimosId)
            actualizar_interface()
        End If
    End Sub

    Private Sub GuardarSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarSM.Click, GuardarSB.Click, GuardarTSM.Click
        SFD1.ShowDialog()
        If SaveOk = True Then
            SaveOk = False
            ' The answer to the question about destination folders becomes Save's second argument:
            ' Yes passes True.
            LEnlaces.Save(SFD1.FileName, MessageBox.Show(DameCadena("Principal_ImportarDirectoriosDestino"), DameCadena("Principal_ImportarDirectorios"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes)
        End If
    End Sub

    Private Sub PlaySB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlaySB.Click, PlaySM.Click, PlayTSM.Click, PlayTSM3.Click
        ' Play starts every link that is paused (EnPausa) or in EnPrep.
        Dim estados As ClaseC() = {ClaseC.EnPausa, ClaseC.EnPrep}
        Dim ids As List(Of Integer) = LEnlaces.EnlacesPorEstado(estados)
        iniciar(ids)
        actualizar_interface()
    End Sub

    ''' <summary>
    ''' Starts the given links as far as the parallel limits allow. Links with no free slot stay
    ''' Esperando or are set to EnEspera.
    ''' </summary>
    Public Sub iniciar(ByVal Ids As List(Of Integer))
        parado = False

        Dim i, j As Integer
        Dim l, aux_Id As Integer
        Dim m As ClaseC
        Dim k As String
        Dim clase As DGeneral
        Dim asm As System.Reflection.Assembly
        Dim args(0) As Object

        ' Outside folder view, the ids are bubble-sorted by their "orden" value, and the caller's
        ' list itself is reordered. For example, ids with orden 5 and 2 end up as 2, 5.
        If VistaCarpetas = False Then
            For j = 0 To Ids.Count - 2
                For i = 0 To Ids.Count - 2
                    If CInt(LEnlaces("orden", Ids(i), False)) > CInt(LEnlaces("orden", Ids(i + 1), False)) Then
                        aux_Id = Ids(i)
                        Ids.RemoveAt(i)
                        Ids.Insert(i + 1, aux_Id)
                    End If
                Next
            Next
        End If

        ' Every id is marked Esperando first. A link that finds no host class or host slot below
        ' therefore stays Esperando.
        For i = 0 To Ids.Count - 1
            LEnlaces("estado", Ids(i), False) = ClaseC.Esperando
        Next

        ' While a reconnection is active nothing starts, and all the ids stay Esperando.
        If OpcDescarga.ReconActivo = True Then
            Exit Sub
        End If
        For l = 0 To Ids.Count - 1
            ' Starting stops once drmm holds MaxDescParal entries. A limit of 0 means no limit.
            ' The links left over wait as EnEspera, which terminar_descarga starts as others end.
            If drmm.Count >= MaxDescParal AndAlso MaxDescParal > 0 Then
                For i = l To Ids.Count - 1
                    LEnlaces("estado", Ids(i), False) = ClaseC.EnEspera
                Next
                Exit Sub
            Else
                ' An estado that is not a number is skipped. A link with no "enlace" value is also
                ' skipped.
                If Integer.TryParse(LEnlaces("estado", Ids(l), False), m) Then
                    k = LEnlaces("enlace", Ids(l), False)
                    If k Is Nothing Then
                        Continue For
                    Else
                        ' The first class whose Limpiar finds the link and that is under its own
                        ' host limit is used; a limit of 0 means no limit. Once one is started,
                        ' the loop moves to the next id.
                        For j = 0 To ListaClasesDG.Count - 1
                            If ListaClasesDG(j).Limpiar(k).Count > 0 AndAlso m = ClaseC.Esperando AndAlso _
                               (Cuantos_enlaces_tipo(ListaClasesDG(j).getNombre) < ListaClasesDG(j).getMaximasDescargas OrElse ListaClasesDG(j).getMaximasDescargas = 0) Then
                                asm = Reflection.Assembly.GetAssembly(ListaClasesDG(j).GetType)
                                args(0) = OpcDescarga
                                ' A new instance of that class's runtime type is created, with
                                ' OpcDescarga as its only constructor argument, so each download
                                ' has its own engine object.
                                clase = asm.CreateInstance(ListaClasesDG(j).GetType.ToString, False, Reflection.BindingFlags.CreateInstance, Nothing, args, Nothing, Nothing)
                                ' The engine must be added before iniciar_clase, which takes the
                                ' last entry in drmm.
                                drmm.Add(clase)
                                iniciar_clase(Ids(l))
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Hands link id to the newest drmm entry and starts its download thread.
    ''' </summary>
    Private Sub iniciar_clase(ByVal id As Integer)
        ' This works only when called right after drmm.Add, as iniciar does.
        Dim clase As DGeneral = drmm(drmm.Count - 1)
        clase.id = id
        clase.link = LEnlaces("enlace", id, False)
        clase.PathDescarga = LEnlaces.DestinoPorID(id)
        ' The trailing backslash lets the engine append a file name to the path directly.
        If Not clase.PathDescarga.EndsWith("\") Then clase.PathDescarga &= "\"
        ' Forzado is True only when the stored value is the exact string "True".
        clase.Forzado = LEnlaces("forzado", id, False) = "True"
        ' Marked as started at once, so a stop before the engine's first report still finds it.
        LEnlaces("estado", id, False) = ClaseC.Inicializado
        clase.esteThread = New Threading.Thread(AddressOf clase.Descargar)
        ' As a background thread, the download does not keep the process alive when the window
        ' closes.
        clase.esteThread.IsBackground = True
        clase.esteThread.Start()
    End Sub

    ''' <summary>
    ''' Links with a running engine in drmm get PararDescarga set and are left for the engine to
    ''' stop. The others are set to EnPausa at once. The drmm positions are collected first and the
    ''' flags set afterwards.
    ''' </summary>
    Private Sub parar(ByVal Ids As List(Of Integer))
        Dim indices_ejecucion As New List(Of Integer)
        Dim i, n As Integer

        For i = 0 To Ids.Count - 1
            If ver_si_esta_ejecucion(Ids(i)) = True Then
                indices_ejecucion.Add(dame_num_drmm(Ids(i)))
            Else
                LEnlaces("estado", Ids(i), False) = ClaseC.EnPausa
            End If
        Next

        For i = 0 To indices_ejecucion.Count - 1
            drmm(indices_ejecucion(i)).PararDescarga = True
        Next
    End Sub

    ''' <summary>
    ''' A linear search of drmm by link id.
    ''' </summary>
    Private Function ver_si_esta_ejecucion(ByVal id As Integer) As Boolean
        Dim n As Integer
        For n = 0 To drmm.Count - 1
            If id = drmm(n).id Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub SalirSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirSB.Click, SalirSM.Click, SalirTSM3.Click
        Me.Close()
    End Sub

#Region "Menú superior"

    Private Sub CortarSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CortarSB.Click, CortarSM.Click, CortarTSM.Click, CortarTSM2.Click
        ' Cut copies first and then deletes. A running link is refused by eliminar, so cutting it
        ' only copies it.
        copiar()
        eliminar()
    End Sub

    Private Sub CopiarSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopiarSB.Click, CopiarSM.Click, CopiarTSM.Click, CopiarTSM2.Click
        copiar()
    End Sub

    Private Sub EliminarSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarSB.Click, EliminarSM.Click, EliminarTSM.Click, EliminarTSM2.Click
        eliminar()
    End Sub

    ''' <summary>
    ''' With enlace True it copies links, and with False it copies the comments of the selected
    ''' rows. A folder row adds every link of its package, and indexPaquete then keeps the single
    ''' link rows of that same package from being added again. For example, a folder with two links
    ''' followed by one of its own links copies two lines.
    ''' </summary>
    Private Sub copiar(Optional ByVal enlace As Boolean = True)
        Dim texto As String = ""
        Select Case TabControl1.SelectedIndex
            Case 0
                If enlace = True Then
                    Dim i, j As Integer
                    Dim indexPaquete As Integer = -1
                    Dim idsPaq() As Integer
                    For j = 0 To ListaVEnlaces.SelectedIndices.Count - 1
                        idsPaq = LEnlaces.NumPaqEnl(ListaVEnlaces.SelectedIndices(j))
                        If LEnlaces.EsCarpeta(ListaVEnlaces.SelectedIndices(j)) = True Then
                            For i = 0 To LEnlaces.CountEnlacesPaquete(idsPaq(0)) - 1
                                texto += LEnlaces("enlace", idsPaq(0), i, False) & vbCrLf
                            Next i
                            indexPaquete = idsPaq(0)
                        Else
                            If idsPaq(0) <> indexPaquete Then
                                texto += LEnlaces.DatosOrd("enlace", ListaVEnlaces.SelectedIndices(j)) & vbCrLf
                            End If
                        End If
                    Next
                Else
                    Dim i As Integer
                    texto = LEnlaces.ComentarioOrd(ListaVEnlaces.SelectedIndices(0))
                    For i = 1 To ListaVEnlaces.SelectedIndices.Count - 1
                        texto += vbCrLf & LEnlaces.ComentarioOrd(ListaVEnlaces.SelectedIndices(i))
                    Next
                End If
                My.Computer.Clipboard.SetText(texto)
            Case 1
                If enlace = True Then
                    Dim i, j As Integer
                    Dim indexPaquete As Integer = -1
                    Dim idsPaq() As Integer

                    For j = 0 To ListaVHistorial.SelectedIndices.Count - 1
                        idsPaq = LHistorial.NumPaqEnl(ListaVHistorial.SelectedIndices(j))
                        If LHistorial.EsCarpeta(ListaVHistorial.SelectedIndices(j)) = True Then
                            For i = 0 To LHistorial.CountEnlacesPaquete(idsPaq(0)) - 1
                                texto += LHistorial("enlace", idsPaq(0), i, False) & vbCrLf
                            Next i
                            indexPaquete = idsPaq(0)
                        Else
                            If idsPaq(0) <> indexPaquete Then
                                texto += LHistorial.DatosOrd("enlace", ListaVHistorial.SelectedIndices(j)) & vbCrLf
                            End If
                        End If
                    Next
                Else
                    Dim i As Integer
                    texto = LHistorial.ComentarioOrd(ListaVHistorial.SelectedIndices(0))
                    For i = 1 To ListaVHistorial.SelectedIndices.Count - 1
                        texto += vbCrLf & LHistorial.ComentarioOrd(ListaVHistorial.SelectedIndices(i))
                    Next
                End If
                ' On the history tab a failure to set the clipboard is ignored.
                Try
                    My.Computer.Clipboard.SetText(texto)
                Catch ex As Exception

                End Try
        End Select
        PortaPAnt = texto
    End Sub

    ''' <summary>
    ''' Deletes the selected rows of the current tab: links, history or extraction. It then saves
    ''' that list and updates the interface.
    ''' </summary>
    Private Sub eliminar()
        Select Case TabControl1.SelectedIndex
            Case 0
                Dim Cmostrada As Boolean = False
                Dim i As Integer
                Dim ido As Integer
                Dim k, j As Integer
                Dim estadoLink As String
                Dim id() As Integer
                ' The selected rows are copied first, because removing rows can change the
                ' selection, and walked backwards so removing a row does not shift the rows still
                ' to be visited.
                Dim filas As New List(Of Integer)(ListaVEnlaces.SelectedIndices.Cast(Of Integer))
                For i = filas.Count - 1 To 0 Step -1
                    ido = filas(i)
                    If LEnlaces.EsCarpeta(ido) = False Then
                        estadoLink = CInt(LEnlaces.DatosOrd("estado", ido))
                        id = LEnlaces.VerPorId(CInt(LEnlaces.DatosOrd("id", ido)))
                        ' A link is removed only when it is EnPausa, Esperando, or En_Cola or
                        ' above. Any other link is kept and marks that the warning must be shown.
                        If estadoLink <> ClaseC.EnPausa AndAlso estadoLink <> ClaseC.Esperando AndAlso estadoLink < ClaseC.En_Cola Then
                            Cmostrada = True
                        Else
                            LEnlaces.RemoveEnlace(id(0), id(1), False)
                        End If
                    Else ' Es una carpeta
                        Dim PaqueteCarpeta() As Integer = LEnlaces.NumPaqEnl(ido)
                        IniciarExtraer(PaqueteCarpeta(0))
                        Dim estado As String
                        ' The package's links are walked backwards, so removing one does not shift
                        ' the indexes still to be visited.
                        For j = LEnlaces.CountEnlacesPaquete(PaqueteCarpeta(0)) - 1 To 0 Step -1
                            estado = CInt(LEnlaces("estado", PaqueteCarpeta(0), j, False))
                            If estado <> ClaseC.EnPausa AndAlso estado <> ClaseC.Esperando AndAlso estado < ClaseC.En_Cola Then
                                Cmostrada = True
                            Else
                                LEnlaces.RemoveEnlace(PaqueteCarpeta(0), j, False)
                            End If
                        Next
                        ' Cmostrada is not reset for each row. Once any kept link has been seen,
                        ' no later folder row is removed as a package. limpiar_paquetes_vacios
                        ' then drops the packages left empty.
                        If Cmostrada = False Then
                            LEnlaces.RemovePaqueteOrd(ido, False)
                        End If
                    End If
                Next i
                If Cmostrada = True Then
                    MessageBox.Show(DameCadena("Principal_EnEjecucionEliminar"), DameCadena("Principal_EnEjecucion"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                ' Removal is followed by cleaning out empty packages and refreshing the list. The
                ' selection is then cleared, since the row indexes have changed, and the list is
                ' saved.
                limpiar_paquetes_vacios(LEnlaces)
                ListaVEnlaces.Refrescar()
                ListaVEnlaces.SelectedIndices.Clear()
                LEnlaces.Save()
            Case 1
                Dim i As Integer
                Dim ido() As Integer
                Dim filas As New List(Of Integer)(ListaVHistorial.SelectedIndices.Cast(Of Integer))
                For i = filas.Count - 1 To 0 Step -1
                    Dim ixs As Integer = filas(i)
                    If LHistorial.EsCarpeta(ixs) = False Then
                        ido = LHistorial.VerPorId(CInt(LHistorial.DatosOrd("id", ixs)))
                        LHistorial.RemoveEnlace(ido(0), ido(1), True)
                    Else
                        LHistorial.RemovePaqueteOrd(ixs, False)
                    End If
                Next i
                limpiar_paquetes_vacios(LHistorial)
                ListaVHistorial.Refrescar()
                ListaVHistorial.SelectedIndices.Clear()
                LHistorial.Save()
            Case 2
                Dim archivos As List(Of ArchiRar) = ListExt.AMostrar
                Dim n As Integer
                For n = ExtraerLV.SelectedIndices.Count - 1 To 0 Step -1
                    Dim ind As Integer = ExtraerLV.SelectedIndices(n)
                    ' Archives that are in use are left in place.
                    If archivos(ind).EnUso = True Then Continue For
                    ' ExpR returns the whole match, so a non-empty result marks a multi-part name.
                    ' For example, "film.part1.rar" removes all its parts through EliminarPartes,
                    ' while "film.rar" removes only its own entry.
                    If ExpR("(.*)part[0-9]*.rar", archivos(ind).Archivo, "$0") <> "" Then
                        ListExt.EliminarPartes(archivos(ind).Archivo)
                    Else
                        ListExt.Eliminar(archivos(ind))
                    End If
                Next
                ListExt.Save()
                actualizar_ExtraerLV(-1)
        End Select
        actualizar_interface()
    End Sub

#End Region

    Private Sub ArchivoCTSM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ArchivoCTSM.Click, DescargadoCTSM.Click, TamañoCTSM.Click, VelocidadCTSM.Click, TransCTSM.Click, RestanteCTSM.Click, ComentarioCTSM.Click
        'menu contextual
        eliminar_crear_columna(Me.ListaVEnlaces, sender.tag)
        ListaVEnlaces.ClearCache()
        ListaVEnlaces.Refresh()
    End Sub

    Private Sub DestinoTSM2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DestinoTSM2.Click, TamañoTSM2.Click, FechaTSM2.Click, ArchivoTSM2.Click, ComentarioTSM2.Click, EstadoTSM2.Click, PassexTSM2.Click, PassdesTSM2.Click
        'menu contextual
        eliminar_crear_columna(Me.ListaVHistorial, sender.tag)
        ListaVHistorial.ClearCache()
        ListaVHistorial.Refresh()
    End Sub

    ''' <summary>
    ''' Toggles a column by its tag. An existing column is removed, and a missing one is added as
    ''' the last column.
    ''' </summary>
    Public Sub eliminar_crear_columna(ByVal lv As ClistView, ByVal tag As String)
        Dim i As Integer
        For i = 0 To lv.Columns.Count - 1
            If lv.Columns(i).Tag = tag Then
                ' An existing column is removed (toggled off) and the method returns.
                lv.Columns.RemoveAt(i)
                Exit Sub
            End If
        Next
        ' The two password columns use the property labels with the colon removed, as
        ' poner_nombres_controles names them. Any other tag is looked up as "P_" plus the tag.
        If tag = "Passex" Then
            lv.Columns.Add(DameCadena("Prop_ContraseñaExtraer").Replace(":", ""))
        ElseIf tag = "Passdes" Then
            lv.Columns.Add(DameCadena("Prop_ContraDescarga").Replace(":", ""))
        Else
            lv.Columns.Add(DameCadena("P_" & tag))
        End If
        ' The tag goes on the new last column so the next call with the same tag finds and removes
        ' it. For example, tag "Tamaño" adds a column titled DameCadena("P_Tamaño").
        lv.Columns(lv.Columns.Count - 1).Tag = tag
    End Sub

End Class
