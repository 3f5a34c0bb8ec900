' Localizes every caption in the main window and drives a queue of archive extractions, plus a few
' option toggles, the view switch and the accounts menu. A language click unchecks all language
' items, sets the thread's UI culture from the item's tag, then re-reads every text through
' DameCadena and refreshes both link lists. Extraction runs on the ExtBW worker: IniciarExtraer or
' ExtraerSB starts it, DoWork unpacks the first pending ArchiRar from ListExt and sets
' ListExt.Borrar only on success, and progress reports of 0 or 1 refresh one row or the whole
' interface. The completion handler clears the in-use flag, deletes finished parts, saves, then
' starts the next archive or offers shutdown, so ListExt.Parar, Borrar and EnUso form the state
' shared between these steps.
Imports ActuRDHost
Imports RDHost
Imports System.Windows.Forms.ToolStripMenuItem
Imports System.Threading
Imports System.ComponentModel
Imports System.Runtime.Remoting.Messaging
Imports System.Drawing.Drawing2D
Partial Public Class Principal
    Inherits System.Windows.Forms.Form


    Private Sub poner_nombres_controles()
        Dim nombre As String
        Dim suma_velocidad As Integer
        For p As Integer = 0 To MenuStrip1.Items.Count - 1
            ' Each menu item's key is its Name plus "_Text"; an empty lookup keeps the designer
            ' text. The loops reach only three menu levels deep.
            nombre = DameCadena(MenuStrip1.Items(p).Name + "_Text")
            If nombre <> "" Then MenuStrip1.Items(p).Text = nombre

            If TypeOf (MenuStrip1.Items(p)) Is ToolStripMenuItem Then

                Dim menu_actual As ToolStripMenuItem = MenuStrip1.Items(p)

                For p2 As Integer = 0 To menu_actual.DropDownItems.Count - 1
                    nombre = DameCadena(menu_actual.DropDownItems(p2).Name + "_Text")
                    If nombre <> "" Then menu_actual.DropDownItems(p2).Text = nombre
                    If TypeOf (menu_actual.DropDownItems(p2)) Is ToolStripMenuItem Then
                        Dim menu_actual2 As ToolStripMenuItem = menu_actual.DropDownItems(p2)

                        For p3 As Integer = 0 To menu_actual2.DropDownItems.Count - 1
                            nombre = DameCadena(menu_actual2.DropDownItems(p3).Name + "_Text")
                            If nombre <> "" Then menu_actual2.DropDownItems(p3).Text = nombre
                        Next

                    End If
                Next

            End If
        Next
        For p As Integer = 0 To ToolStrip1.Items.Count - 1
            ' Toolbar buttons are translated through their tooltips only, using Name plus
            ' "_ToolTipText".
            nombre = DameCadena(ToolStrip1.Items(p).Name + "_ToolTipText")
            If nombre <> "" Then ToolStrip1.Items(p).ToolTipText = nombre
        Next

        ' Silver fore colour marks the search box as showing placeholder text, so only then is it
        ' replaced; text typed by the user is left alone.
        If TextSB.ForeColor = Color.Silver Then TextSB.Text = DameCadena("Principal_BuscarDescargas")
        ' The tab captions are format strings that carry a live count, e.g. a key with "{0}" and
        ' 12 links gives that caption with 12.
        TabPage1.Text = String.Format(DameCadena("Modulo_Descargando"), LEnlaces.CountAllEnlaces)
        TabPage2.Text = String.Format(DameCadena("Modulo_HistorialN"), LHistorial.CountAllEnlaces)
        TabPage3.Text = String.Format(DameCadena("Modulo_Extraer"), ListExt.AMostrar.Count)
        For p As Integer = 0 To drmm.Count - 1
            ' The status bar speed is the sum of every entry's Velocidad in drmm, e.g. 120 and 35
            ' show as 155.
            suma_velocidad = suma_velocidad + drmm(p).Velocidad
        Next
        VelBS.Text = String.Format(DameCadena("Modulo_VelocidadKB"), CStr(suma_velocidad))

        ' Zero or less means no limit, which has its own caption instead of a number.
        If OpcDescarga.LimiteVelocidad > 0 Then
            LimiteVelBS.Text = String.Format(DameCadena("Modulo_LimiteVelocidadKB"), OpcDescarga.LimiteVelocidad.ToString)
        Else
            LimiteVelBS.Text = DameCadena("Modulo_LimiteSinLimite")
        End If

        HostBS.Text = DameCadena("HostSoportadosToolStripMenuItem_Text")
        actualizar_interface()

        Dim nombre2 As String
        For p As Integer = 0 To ListaVEnlaces.Columns.Count - 1
            ' Column captions come from "P_" plus the column Tag, so a column with no Tag asks for
            ' the bare "P_" key.
            nombre2 = DameCadena("P_" & ListaVEnlaces.Columns(p).Tag)
            If nombre2 <> "" Then ListaVEnlaces.Columns(p).Text = nombre2
        Next

        For p As Integer = 0 To ListaVHistorial.Columns.Count - 1
            ' The two password columns reuse the property labels, stripped of their colons to fit
            ' a header.
            If ListaVHistorial.Columns(p).Tag = "Passex" Then
                nombre2 = DameCadena("Prop_ContraseñaExtraer")
                If nombre2 <> "" Then ListaVHistorial.Columns(p).Text = nombre2.Replace(":", "")
            ElseIf ListaVHistorial.Columns(p).Tag = "Passdes" Then
                nombre2 = DameCadena("Prop_ContraDescarga")
                If nombre2 <> "" Then ListaVHistorial.Columns(p).Text = nombre2.Replace(":", "")
            Else
                nombre2 = DameCadena("P_" & ListaVHistorial.Columns(p).Tag)
                If nombre2 <> "" Then ListaVHistorial.Columns(p).Text = nombre2
            End If
        Next

        For p As Integer = 0 To ExtraerLV.Columns.Count - 1
            nombre2 = DameCadena("P_" & ExtraerLV.Columns(p).Tag)
            If nombre2 <> "" Then ExtraerLV.Columns(p).Text = nombre2
        Next


        For p As Integer = 0 To CMEnlaces.Items.Count - 1


            ' Items with a Tag use the "P_" property key; untagged items borrow the main menu's
            ' key, e.g. a name "PlayTSM" becomes "PlaySM_Text". Replace swaps every "TSM" in the
            ' name.
            If CMEnlaces.Items(p).Tag <> "" Then
                nombre2 = DameCadena("P_" & CMEnlaces.Items(p).Tag)
                If nombre2 <> "" Then CMEnlaces.Items(p).Text = nombre2
            Else
                nombre2 = DameCadena(CMEnlaces.Items(p).Name.Replace("TSM", "SM") + "_Text")

                If nombre2 <> "" Then CMEnlaces.Items(p).Text = nombre2
            End If
        Next

        For p As Integer = 0 To CMErrores.Items.Count - 1
            ' For the two password tags the property label is set first, and the "P_" lookup in
            ' the next block then replaces it whenever that key has text.
            If CMErrores.Items(p).Tag = "Passex" Then
                nombre2 = DameCadena("Prop_ContraseñaExtraer")
                If nombre2 <> "" Then CMErrores.Items(p).Text = nombre2.Replace(":", "")
            ElseIf CMErrores.Items(p).Tag = "Passdes" Then
                nombre2 = DameCadena("Prop_ContraDescarga")
                If nombre2 <> "" Then CMErrores.Items(p).Text = nombre2.Replace(":", "")
            End If
            If CMErrores.Items(p).Tag <> "" Then
                nombre2 = DameCadena("P_" & CMErrores.Items(p).Tag)
                If nombre2 <> "" Then CMErrores.Items(p).Text = nombre2
            Else
                ' Here the suffix is "TSM2", so "PlayTSM2" maps to "PlaySM_Text".
                nombre2 = DameCadena(CMErrores.Items(p).Name.Replace("TSM2", "SM") + "_Text")
                ' An item with no main-menu twin (ForzarTSM2) has a key of its own.
                If nombre2 = "" Then nombre2 = DameCadena(CMErrores.Items(p).Name + "_Text")
                If nombre2 <> "" Then CMErrores.Items(p).Text = nombre2
            End If
        Next

        ' Item 0 of the extract menu is the change-password entry, which CMExtraer_Opening also
        ' enables and disables by index.
        CMExtraer.Items(0).Text = DameCadena("CambiarContraseña")
        MostrarTSM3.Text = DameCadena("MostrarRDesc")
        CuadroInfoTSM3.Text = DameCadena("Cuadrodeinformacion")
        PlayTSM3.Text = DameCadena("PlaySM_Text")
        PararTSM3.Text = DameCadena("PararSM_Text")
        LimiteVelocidadTSM3.Text = DameCadena("LimiteVelocidadSM_Text")
        SLTSM3.Text = DameCadena("SinLimiteToolStripMenuItem_Text")
        MTSM3.Text = DameCadena("ManualSM_Text")
        ' After the toolbar loop, which gave ReconecSB its fixed tooltip: both texts follow the state.
        señalar_reconector()
        AñadirTSM3.Text = DameCadena("AñadirSM_Text")
        OpcionesTSM3.Text = DameCadena("OpcionesSM_Text")
        AcercadeTSM3.Text = DameCadena("AcercaSM_Text")
        SalirTSM3.Text = DameCadena("SalirSM_Text")
    End Sub

    Private Sub CapESManualSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CapESManualSM.Click
        ' The check mark itself is the stored option, so the flag always matches what the menu
        ' shows after a click.
        CapESManualSM.Checked = Not CapESManualSM.Checked
        OpcDescarga.EasyManual = CapESManualSM.Checked
    End Sub

    Private Sub BarraEstado_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles BarraEstado.Resize

        ' The fixed panels plus an 80 pixel margin are subtracted; the remaining space is split in
        ' two for the first separator.
        Dim MedidaLibre As Integer = ColaBS.Size.Width + VelBS.Size.Width + GuBS.Size.Width + LimiteVelBS.Size.Width + HostBS.Size.Width + 80


        ' Dividing with / yields a Double that is rounded into the Integer, e.g. a 600 wide bar
        ' with 300 of panels gives (600 - 380) / 2 = 110.
        Dim Sepa1Ancho As Integer = (BarraEstado.Bounds.Width - MedidaLibre) / 2

        ' When the panels don't fit, the separator collapses to zero rather than taking a negative
        ' width.
        If Sepa1Ancho < 1 Then Sepa1BS.Width = 0 : Exit Sub

        Sepa1BS.Width = Sepa1Ancho

    End Sub

    Private Sub CatalanToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles EspañolSM.Click, InglesSM.Click, CatalanSM.Click, GallegoSM.Click, PortuguesBRSM.Click, _
    AlemanSM.Click, CroataSM.Click, CoreanoSM.Click, RumanoSM.Click, _
    FrancesSM.Click, PortuguesSM.Click, TurcoSM.Click, NederlandseSM.Click, _
     ItalianoSM.Click, BulgaroSM.Click
        ' All language items are unchecked first so only the clicked one stays checked.
        resetear_idiomas()
        sender.Checked = True
        ' The clicked item's Tag holds the culture name; an unknown name makes CultureInfo throw
        ' before any text changes.
        Idioma = sender.tag
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(Idioma)
        ' Captions are re-read only after the culture is set, so the lookups use the new language.
        poner_nombres_controles()
        ListaVEnlaces.Refrescar()
        ListaVHistorial.Refrescar()

    End Sub
    Private Sub resetear_idiomas()

        For p As Integer = 0 To IdiomaSM.DropDownItems.Count - 1
            CType(IdiomaSM.DropDownItems(p), ToolStripMenuItem).Checked = False
        Next
    End Sub

    Private Sub ConfigurarFGSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurarFGSM.Click
        ' Without a browser (or a shell that opens addresses) nothing opens.
        Try
            Process.Start("http://www.descargas.example/noticias/28/Como-configurar-FlashGot/")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ConfigurarRCSM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConfigurarRCSM.Click
        ' Without a browser (or a shell that opens addresses) nothing opens.
        Try
            Process.Start("http://www.descargas.example/noticias/23/Como-configurar-y-activar-el-reconector/")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Selections are cleared so actions for one tab never act on rows picked in another.
        ListaVEnlaces.SelectedIndices.Clear()
        ListaVHistorial.SelectedIndices.Clear()
        actualizar_interface()
    End Sub


    Private Sub ExpandirSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExpandirSB.Click
        ' Index 0 is the downloads tab; any other tab, including the extract one, acts on the
        ' history list.
        If TabControl1.SelectedIndex = 0 Then
            ListaVEnlaces.ExpandAll()
        Else
            ListaVHistorial.ExpandAll()

        End If
    End Sub

    Private Sub ContraerSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContraerSB.Click
        If TabControl1.SelectedIndex = 0 Then
            ListaVEnlaces.ContraerAll()
        Else
            ListaVHistorial.ContraerAll()
        End If
    End Sub

    Private Sub ForzarDescargaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ForzarTSM2.Click
        ' Both flags are passed as True; their meaning lives in añadir_a_lista.
        añadir_a_lista(True, True)
    End Sub

    Private Sub CapLixSM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CapLixSM.Click
        CapLixSM.Checked = Not CapLixSM.Checked
        OpcDescarga.LixinManual = CapLixSM.Checked
    End Sub

    Private Sub ConCarpetasSM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConCarpetasSM.Click
        ' Only a switch to the other view calls Cambiar_Vista, since Cambiar_Vista flips the flag
        ' rather than setting it.
        If Not VistaCarpetas Then Cambiar_Vista()
    End Sub

    Private Sub ClasicaSM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClasicaSM.Click
        If VistaCarpetas Then Cambiar_Vista()
    End Sub

    Private Sub Cambiar_Vista()

        ' Each view menu item switches only away from the other view; the two check marks are
        ' always kept opposite.
        VistaCarpetas = Not VistaCarpetas

        ConCarpetasSM.Checked = VistaCarpetas
        ClasicaSM.Checked = Not VistaCarpetas
        If VistaCarpetas Then
            ListaVEnlaces.VistaCarpetas = True
            ListaVHistorial.VistaCarpetas = True
        Else
            ' Leaving the folder view numbers every link in a flat "orden" sequence across
            ' packages, e.g. packages of 2 and 3 links get 0, 1 and then 2, 3, 4.
            Dim cont_orden As Integer = 0

            For p As Integer = 0 To LEnlaces.CountPaquetes - 1
                For p2 As Integer = 0 To LEnlaces.CountEnlacesPaquete(p) - 1
                    LEnlaces.Datos("orden", p, p2, True) = cont_orden.ToString
                    cont_orden += 1
                Next
            Next
            ' The history list is numbered from 0 on its own, independent of the download list.
            cont_orden = 0
            For p As Integer = 0 To LHistorial.CountPaquetes - 1
                For p2 As Integer = 0 To LHistorial.CountEnlacesPaquete(p) - 1
                    LHistorial.Datos("orden", p, p2, True) = cont_orden.ToString
                    cont_orden += 1
                Next
            Next
            ListaVEnlaces.VistaCarpetas = False
            ListaVHistorial.VistaCarpetas = False
        End If
        ' Expand and collapse only make sense with folders, so those buttons and their separator
        ' follow the view.
        ExpandirSB.Visible = VistaCarpetas
        ContraerSB.Visible = VistaCarpetas
        ToolStripSeparator16.Visible = VistaCarpetas
        ListaVEnlaces.Refrescar()
        ListaVHistorial.Refrescar()
    End Sub

    Private Sub CapBManualSM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CapBManualSM.Click
        CapBManualSM.Checked = Not CapBManualSM.Checked
        OpcDescarga.BadoManual = CapBManualSM.Checked
    End Sub

    Private Sub AñadirCuentaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AñadirCuentaSM.Click
        Mostrar_AñadirCuentas("")
    End Sub

    Private Sub Mostrar_AñadirCuentas(ByVal Marcada As String)
        ' A clone of the accounts is kept from before the dialog so the parallel limits can be
        ' compared afterwards.
        Dim valc As GuardaCuentas = OpcDescarga.VCuentas.Clone

        Cuenta_Pulsada = Marcada
        VerCuentas.ShowDialog()
        CrearMenuCuentas()
        Guardar_opciones()

        ' Only a changed limit touches running downloads; both host adjustments get the newly
        ' parsed number.
        If OpcDescarga.VCuentas.MaxParalelas("Megaupload Premium") <> valc.MaxParalelas("Megaupload Premium") Then
            Dim numero As Integer

            ' A limit that isn't a whole number ends the whole method, so the second account's
            ' check is skipped too.
            If Integer.TryParse(OpcDescarga.VCuentas.MaxParalelas("Megaupload Premium"), numero) = False Then Exit Sub

            Aumentar_Numero_Descargas_Host("megaupload", numero)
            Disminuir_Numero_Descargas_Host("megaupload", numero)
        End If

        If OpcDescarga.VCuentas.MaxParalelas("Rapidshare.com Premium") <> valc.MaxParalelas("Rapidshare.com Premium") Then
            Dim numero As Integer

            If Integer.TryParse(OpcDescarga.VCuentas.MaxParalelas("Rapidshare.com Premium"), numero) = False Then Exit Sub

            Aumentar_Numero_Descargas_Host("rapid", numero)
            Disminuir_Numero_Descargas_Host("rapid", numero)
        End If

    End Sub

    Private Sub CrearMenuCuentas()
        ' Walking down from the last index removes all entries after the first two without
        ' shifting the ones still to remove.
        For p As Integer = CuentasSM.DropDownItems.Count - 1 To 2 Step -1
            CuentasSM.DropDownItems.RemoveAt(p)
        Next
        For p As Integer = 0 To GuardaCuentas.Tipos.Length - 1
            ' Only account types with a user name get an entry, shown as "type - user" with the
            ' type kept in its Tag.
            If OpcDescarga.VCuentas.Usuario(GuardaCuentas.Tipos(p)) <> "" Then
                CuentasSM.DropDownItems.Add(GuardaCuentas.Tipos(p) & " - " & OpcDescarga.VCuentas.Usuario(GuardaCuentas.Tipos(p)))
                CuentasSM.DropDownItems(CuentasSM.DropDownItems.Count - 1).Tag = GuardaCuentas.Tipos(p)

                AddHandler CuentasSM.DropDownItems(CuentasSM.DropDownItems.Count - 1).Click, AddressOf click_cuenta
            End If
        Next
    End Sub

    Private Sub click_cuenta(ByVal sender As Object, ByVal e As EventArgs)
        ' The Tag carries the account type, which the dialog receives through Cuenta_Pulsada; the
        ' add-account item passes an empty string.
        Mostrar_AñadirCuentas(sender.tag)
    End Sub

    Private Sub CapZidduManualSM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CapZidduManualSM.Click
        CapZidduManualSM.Checked = Not CapZidduManualSM.Checked
        OpcDescarga.ZidduManual = CapZidduManualSM.Checked
    End Sub
#Region "Extraer"


    Private Sub actualizar_ExtraerLV(ByVal NumeroFila As Integer)

        Try


            ' AMostrar is the list the rows are built from, so row numbers and list indices line
            ' up.
            Dim Listar As List(Of ArchiRar) = ListExt.AMostrar


            ' -1 rebuilds every row with name, status and password; any other number rewrites only
            ' that row's status column.
            If NumeroFila = -1 Then

                ExtraerLV.Items.Clear()


                For p2 As Integer = 0 To Listar.Count - 1
                    ExtraerLV.Items.Add(Listar(p2).Archivo)

                    ExtraerLV.Items(ExtraerLV.Items.Count - 1).SubItems.Add(Listar(p2).Estado)
                    ExtraerLV.Items(ExtraerLV.Items.Count - 1).SubItems.Add(Listar(p2).PassEx)


                Next
            Else
                ' An index outside the rows throws, and the Catch below discards it, leaving the
                ' view as it was.
                ExtraerLV.Items(NumeroFila).SubItems(1).Text = Listar(NumeroFila).Estado

            End If
        Catch ex As Exception


        End Try
    End Sub

    Public Sub IniciarExtraer(ByVal num As Integer)


        ' Only when LEnlaces.Extraer accepts the entry is its folder made visible by TickCount and
        ' the list rebuilt.
        If LEnlaces.Extraer(num) Then
            ListExt.VisibleCarpeta(LEnlaces.TickCount(num))
            actualizar_ExtraerLV(-1)

            ' A worker already running picks the new archive up later through the completion
            ' handler's chaining.
            If ExtBW.IsBusy = False AndAlso ListExt.AMostrar.Count > 0 Then ExtBW.RunWorkerAsync()
        End If
    End Sub

    Private Sub ExtBW_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ExtBW.DoWork
        ' Borrar is reset at the start so a previous run's value cannot delete the archive of this
        ' one.
        ListExt.Borrar = False
        ' Progress value 1 makes the UI thread refresh the whole interface; 0 is kept for
        ' single-row updates.
        ExtBW.ReportProgress(1)
        ListExt.Parar = False
        actualizar_interface()

        Dim num2 As Integer = 0

        Dim archiextraer As ArchiRar = ListExt.PrimeroExtraer(num2)
        ' -1 means nothing is pending; Borrar stays False, so the completion handler deletes
        ' nothing.
        If num2 = -1 Then Exit Sub


        Try


            Dim unr As New Decompressor(archiextraer.Archivo, archiextraer.PassEx)
            AddHandler unr.OnUnpack, AddressOf unpacked
            ' Total feeds the percentage in inprogress, and each finished entry adds its size to
            ' Parcial through unpacked.
            archiextraer.Total = unr.TotalArchiveSize

            archiextraer.EnUso = True
            Dim R As Boolean

            ' The folder keeps its trailing backslash; with no backslash LastIndexOf gives -1, so
            ' the path becomes empty.
            Dim ruta As String = archiextraer.Archivo.Substring(0, archiextraer.Archivo.LastIndexOf("\") + 1)

            If ExtraerSubdirectorio Then
                Dim ArchiSola As String = archiextraer.Archivo.Substring(archiextraer.Archivo.LastIndexOf("\") + 1)
                ' With a subfolder option the part suffix is dropped, e.g. "film.part01.rar" gives
                ' "film"; when the first pattern yields nothing, "film.rar" also gives "film".
                Dim nombresubdir As String = ExpR("(.*)\.part[0-9]*\.rar", ArchiSola, "$1")
                If nombresubdir = "" Then nombresubdir = ExpR("(.*)\.rar", ArchiSola, "$1")

                ruta = ruta & nombresubdir & "\"


            End If

            R = unr.UnPackAll(ruta)
        Catch ex As Exception
            ' A cancel that surfaces as this message clears the status without counting an error;
            ' any other failure is shown and marked for this session.
            If ExtBW.CancellationPending AndAlso ex.Message = "Extract Cancelled" Then
                archiextraer.Estado = ""
                archiextraer.CError = False
            Else
                archiextraer.Estado = ex.Message
                archiextraer.CError = True
                archiextraer.ErrorSesion = True
            End If
            ' The list is saved here because the method leaves before the success path sets
            ' Borrar.
            ListExt.Save()
            Exit Sub

        End Try

        ' Reached only when unpacking returns without an exception, which lets the completion
        ' handler delete the archive.
        ListExt.Borrar = True

    End Sub

    Private Sub unpacked(ByVal R As Decompressor.RAREntry)

        Try

            ' The size is credited to whichever archive ListExt reports as in use; with none, it
            ' is dropped.
            Dim Archi As ArchiRar = ListExt.EnUso()

            If Not Archi Is Nothing Then

                Archi.Parcial = Archi.Parcial + R.UnpSize
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub inprogress(ByVal TotalFileSize As Long, ByVal CurrentFileSize As Long, ByRef r As Decompressor.RarDisposition)

        Try
            ' Nothing is reported for an empty archive, which also avoids a division by zero, nor
            ' within 1000 ms of tiexp. Or evaluates both sides.
            If TotalFileSize = 0 Or (My.Computer.Clock.TickCount - tiexp) < 1000 Then Exit Sub

            Dim Archi As ArchiRar = ListExt.EnUso

            If Not Archi Is Nothing Then
                ' Progress counts finished entries plus the current one, e.g. Parcial 40, current
                ' 10 and Total 200 give 25.
                Archi.Estado = String.Format("{0}% completado", CInt((Archi.Parcial + CurrentFileSize) / (Archi.Total) * 100))
                ExtBW.ReportProgress(0)

                ' Handing Cancel back through r is how a pending cancel reaches the decompressor.
                If ExtBW.CancellationPending Then r = Decompressor.RarDisposition.Cancel
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ExtBW_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ExtBW.ProgressChanged
        If e.ProgressPercentage = 0 Then

            Dim num As Integer

            ' The overload fills num with the in-use archive's row, and only that row is redrawn.
            ListExt.EnUso(num)
            actualizar_ExtraerLV(num)

        Else
            actualizar_interface()

        End If

    End Sub

    Private Sub ExtBW_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ExtBW.RunWorkerCompleted
        Dim Ar As ArchiRar

        Ar = ListExt.EnUso()

        If Not Ar Is Nothing Then
            ' The in-use flag is cleared whether the run succeeded, failed or was stopped.
            Ar.EnUso = False
            If ListExt.Parar Then
                ' A stopped archive loses its progress text so it doesn't look part done.
                Ar.Estado = ""
            End If


        End If
        actualizar_ExtraerLV(-1)

        ' After a stop, the session error marks are reset so the archives can be tried again.
        If ListExt.Parar Then ListExt.ResetearErrorSesion()

        ' When the window is closing, it closes before any deletion or chaining happens.
        If salir Then Me.Close() : Exit Sub

        If ListExt.Borrar Then
            Dim filestodelete As New List(Of String), pers As FileIO.RecycleOption
            ' Multipart names remove every part through EliminarPartes. Otherwise only the
            ' archive in use is removed.
            If ExpR("(.*)part[0-9]*.rar", Ar.Archivo, "$0") <> "" Then
                filestodelete = ListExt.EliminarPartes(Ar.Archivo)
            Else
                filestodelete.Add(Ar.Archivo)
                ListExt.Eliminar(Ar)
            End If


            ' The recycle bin wins when both options are set; with neither, files are only taken
            ' off the list.
            If APapelera Or APermanente Then
                pers = FileIO.RecycleOption.DeletePermanently
                If APapelera Then pers = FileIO.RecycleOption.SendToRecycleBin

                For Each file As String In filestodelete
                    ' A file that cannot be deleted is skipped so the remaining parts are still
                    ' removed. FileIO.FileSystem is what My.Computer.FileSystem calls; under Mono
                    ' the My overload with a RecycleOption deletes a folder instead of the file.
                    Try
                        FileIO.FileSystem.DeleteFile(file, FileIO.UIOption.OnlyErrorDialogs, pers)
                    Catch ex As Exception
                    End Try
                Next
            End If

            ' Borrar is cleared before saving so the next completion won't delete again.
            ListExt.Borrar = False
            ListExt.Save()
        End If
        actualizar_ExtraerLV(-1)

        ' The next pending archive starts at once unless the user stopped extraction.
        If ListExt.PrimeroExtraer() Is Nothing = False AndAlso ListExt.Parar = False Then
            ExtBW.RunWorkerAsync()

        Else
            ListExt.ResetearErrorSesion()
        End If

        ' The shutdown dialog appears only when no archive is left, shutdown is requested, and
        ' drmm holds no entries.
        If ListExt.PrimeroExtraer() Is Nothing AndAlso ListExt.Apagar AndAlso (ApagarTer Or ApagarSigSB.Checked) AndAlso drmm.Count = 0 Then
            mostrar()
            PararApagado.ShowDialog()
        Else : actualizar_interface()
        End If
    End Sub


    Private Sub ExtraerSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtraerSB.Click

        ' A running extraction goes on to the next archive.
        If Not ExtBW.IsBusy Then ListExt.Parar = True
        ' Archives that failed earlier are queued again on a manual start.
        ListExt.ReintentarConError = True
        ' The worker only starts when there is at least one archive to show.
        If ExtBW.IsBusy = False AndAlso ListExt.AMostrar.Count > 0 Then ExtBW.RunWorkerAsync()
    End Sub

    Private Sub DetenerExtSB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetenerExtSB.Click
        ' Parar is set before the cancel so the completion handler sees a stop, clears the status
        ' and doesn't chain.
        ListExt.Parar = True
        ExtBW.CancelAsync()
    End Sub
#End Region


    Private Sub CMExtraer_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CMExtraer.Opening
        ' The change-password entry needs a selected row to act on.
        If ExtraerLV.SelectedIndices.Count = 0 Then
            CMExtraer.Items(0).Enabled = False
        Else
            CMExtraer.Items(0).Enabled = True
        End If

    End Sub

    Private Sub CambiarContraseñaDesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CambiarContraseñaDesToolStripMenuItem.Click
        ' Both the menu entry and a double click on the list run the same password change.
        ExtraerLV_DoubleClick()
    End Sub

    Private Sub ComprobarTSM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComprobarTSM.Click
        ListComprobar.Clear()
        For p As Integer = 0 To ListaVEnlaces.SelectedIndices.Count - 1
            ' A folder row adds every link of its package, while a single row is added only when
            ' not already collected.
            If LEnlaces.EsCarpeta(ListaVEnlaces.SelectedIndices(p)) Then
                Dim numpaq As Integer = LEnlaces.NumPaqEnl(ListaVEnlaces.SelectedIndices(p))(0)
                For p2 As Integer = 0 To LEnlaces.CountEnlacesPaquete(numpaq) - 1
                    ListComprobar.Add(LEnlaces.Datos("enlace", numpaq, p2, False))
                Next
            Else
                Dim enlace As String = LEnlaces.datosord("enlace", ListaVEnlaces.SelectedIndices(p))
                If ListComprobar.Contains(enlace) = False Then ListComprobar.Add(enlace)

            End If
        Next
        ' The dialog is opened modally after ListComprobar is filled, so it works on the full
        ' selection.
        Comprobar.ShowDialog()
    End Sub
End Class
