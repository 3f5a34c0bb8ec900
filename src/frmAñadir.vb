' Drives the form for adding download links: it fills a text box from imported lists, a container
' file, a passed string or the clipboard, runs every input through RDHost.LimpiarEnlaces, and then
' files the cleaned links into a package of LEnlaces. The folder combo, the path combo and
' PathInicial work as a group: PathInicial holds the base folder, and the TextChanged handlers add
' or remove the package name so the path stays base plus name. ValoresDefecto lets the defaults
' load only once per session; Cancel and a finished add reset it. Adding runs these steps in
' order: redirect removal, cleaning, folder creation, duplicate checks, package choice, then
' saving.
Imports scg = System.Collections.Generic

Public Class frmAñadir
    ''' <summary>
    ''' Base folder without the package name; VerSiAñadirNombreCarpetaAlPath appends the name to it.
    ''' </summary>
    Private PathInicial As String
    ''' <summary>
    ''' Last clipboard text already processed, so reopening the form does not paste the same text
    ''' twice.
    ''' </summary>
    Private UltimoTextoProcesadoAñadir As String
    Public EnlaceRepetido As String
    Public enlista As Boolean
    ''' <summary>
    ''' True means the next OpcionesInicio call loads the default package name, path and extract
    ''' options; that call sets it False.
    ''' </summary>
    Private ValoresDefecto As Boolean = True

    ''' <summary>
    ''' Keeps the form at least 561 high, with Panel1 at least 528 wide and Panel3 fixed at 469. For
    ''' example, a 1200x700 form gives Panel1 731x700 and Panel3 at x=731. A 900-wide form gives
    ''' 900-469=431, which is under 528, so Panel1 stays at 528 and Panel3 sits at 530.
    ''' </summary>
    Private Sub frmAñadir_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim Alto As Integer

        Dim AltoMinimo As Integer = 561
        Dim LargoPanel1 As Integer = 528
        Dim LargoPanel3 As Integer = 469

        Panel1.Height = IIf(Me.Height > AltoMinimo, Me.Height, AltoMinimo)
        Panel1.Width = IIf(Me.Width - LargoPanel3 > LargoPanel1, Me.Width - LargoPanel3, LargoPanel1)

        Panel3.Height = IIf(Me.Height > AltoMinimo, Me.Height, AltoMinimo)
        Panel3.Width = LargoPanel3

        Panel3.Location = New Point(IIf(Me.Width - LargoPanel3 > LargoPanel1, Me.Width - LargoPanel3, LargoPanel1 + 2), 0)
        ' The division yields a Double that is rounded into the Integer, so 561/2=280.5 becomes
        ' 280. The two group boxes then split Panel1 with a 4-pixel gap.
        Alto = Panel1.Height / 2

        EnlacesGB.Height = Alto - 2
        ComprobandoGB.Location = New Point(3, Alto + 2)
        ComprobandoGB.Height = Alto - 4

    End Sub

    ''' <summary>
    ''' Entry point each time the form is shown. At most one input source is used, checked in this
    ''' order: imported list, container file, passed string, clipboard.
    ''' </summary>
    Public Sub OpcionesInicio(Optional ByVal EnlacesImportados As scg.List(Of String) = Nothing, Optional ByVal ArchivoDlc As String = "", Optional ByVal ClickNL As String = "")
        Dim p As Point
        Dim DistanciaEntreBotones As Integer

        Principal.mostrar()

        If Principal.TabControl1.SelectedIndex <> 3 Then
            Principal.TabControl1.SelectedIndex = 3
        End If

        p = New Point

        ' Gives four equal gaps: left margin, two gaps between the buttons, and right margin. For
        ' example, a width of 469 with three 100-wide buttons gives (469-300)/4=42.25, which is
        ' stored as 42, so the buttons start at 42, 184 and 326.
        p.X = ((Panel3.Width - AceptarBT.Width _
         - AñadirPBT.Width - CancelarBT.Width) / 4)
        p.Y = AñadirPBT.Location.Y

        AñadirPBT.Location = p
        DistanciaEntreBotones = p.X
        p.X = p.X + (AñadirPBT.Width + DistanciaEntreBotones)

        AceptarBT.Location = p
        p.X = p.X + (AceptarBT.Width + DistanciaEntreBotones)

        CancelarBT.Location = p

        'carpetas
        CarpetasGB.Enabled = VistaCarpetas


        ' Lists the names of the existing packages so the user can pick one and reuse its
        ' settings.
        CarpetasCB.Items.Clear()
        'añado carpetas
        For i As Integer = 0 To LEnlaces.CountPaquetes - 1
            CarpetasCB.Items.Add(LEnlaces.Nombre(i))
        Next

        ' Defaults are skipped when links come from an import or a container file, so those paths
        ' keep what the form already shows.
        If ValoresDefecto AndAlso EnlacesImportados Is Nothing AndAlso ArchivoDlc = "" Then
            ValoresDefecto = False
            'Los valores por defecto de la carpeta
            CarpetasCB.Text = My.Computer.Clock.LocalTime.Ticks

            PathCOB.Text = PathDefecto

            PathCOB.Items.Clear()


            For i As Integer = 0 To DirecAnter.Count - 1
                PathCOB.Items.Add(DirecAnter(i))
            Next

            ExtraerCB.Checked = ExtraerDefecto
            PassExTB.Enabled = ExtraerDefecto
            PassExLBL.Enabled = ExtraerDefecto

            DirectorioFB.SelectedPath = PathDefecto
            PathInicial = PathDefecto

        End If

        ' The localized format string receives a fixed list of host names for the
        ' download-password tooltip.
        ToolTip1.SetToolTip(PassDesLBL, String.Format(DameCadena("Añ_ContraDescarga"), "4Shared, Mediafire, Megaupload"))
        ToolTip1.SetToolTip(PassDesTB, String.Format(DameCadena("Añ_ContraDescarga"), "4Shared, Mediafire, Megaupload"))

        'me pasan enlaces importandos del archivo
        If Not EnlacesImportados Is Nothing Then
            ' An imported file with no links shows an error and stops here, so the redirect button
            ' state is not updated.
            If EnlacesImportados.Count = 0 Then
                MessageBox.Show(DameCadena("Añadir_ArchivoSinEnlaces"), DameCadena("P_Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            Dim enlaces As String = EnlacesImportados(0)
            For i As Integer = 1 To EnlacesImportados.Count - 1
                enlaces = enlaces & vbNewLine & EnlacesImportados(i)
            Next
            PonerEnlaces(enlaces)

            'ver si me han pasado un archivo dlc
        ElseIf ArchivoDlc <> "" Then
            añadir_dlc(ArchivoDlc)
            'ver si me han pasado un archivo nucleolinks
        ElseIf ClickNL <> "" Then
            PonerEnlaces(LimpiarEnlaces(ClickNL))
        Else
            'añado las direcciones
            Dim tmp As scg.List(Of String) = New scg.List(Of String)
            Dim texto As String = My.Computer.Clipboard.GetText


            ' Only clipboard text that differs from the last processed text is used.
            If texto <> UltimoTextoProcesadoAñadir Then
                UltimoTextoProcesadoAñadir = texto
                Dim lim As New RDHost.LimpiarEnlaces(ListaClasesDG, ListaClasesQL)
                tmp = lim.Limpiar(texto, Nothing)


                ' Skips cleaned links that already appear anywhere in the text box, matched as
                ' substrings. For example, an empty box and a cleaned list [x, y] gives "x" +
                ' newline + "y".
                If tmp.Count > 0 Then
                    Dim enl As String = ""
                    If EnlacesTBX.Text.IndexOf(tmp(0)) = -1 Then enl = tmp(0)

                    For i As Integer = 1 To tmp.Count - 1
                        If EnlacesTBX.Text.IndexOf(tmp(i)) = -1 Then
                            enl = enl & vbNewLine & tmp(i)
                        End If
                    Next

                    'añado enters en caso de que haya algun enlace en el cuadro de texto
                    Dim añadir As String = ""
                    If EnlacesTBX.Text <> "" Then
                        añadir = vbNewLine
                    End If

                    If enl <> "" Then PonerEnlaces(EnlacesTBX.Text & añadir & enl)
                End If
            End If
        End If

        ' Enables the redirect-removal button only when the text contains the redirect prefix that
        ' LixinBT_Click handles.
        LixinBT.Enabled = EnlacesTBX.Text.IndexOf("http://lix.in/") > -1

    End Sub

    Private Sub LimpiarBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimpiarBT.Click
        EnlacesTBX.Text = LimpiarEnlaces(EnlacesTBX.Text)
    End Sub


    ''' <summary>
    ''' Joins the list returned by RDHost.LimpiarEnlaces with newlines; an empty list gives an empty
    ''' string.
    ''' </summary>
    Private Function LimpiarEnlaces(ByVal enlaces As String) As String
        Dim tmp As List(Of String)
        Dim strTmp As String = String.Empty
        Dim Limpiar As RDHost.LimpiarEnlaces
        Limpiar = New RDHost.LimpiarEnlaces(ListaClasesDG, ListaClasesQL)

        tmp = Limpiar.Limpiar(enlaces, Nothing)

        If tmp.Count > 0 Then
            strTmp = tmp(0)
            For i As Integer = 1 To tmp.Count - 1
                strTmp = strTmp & vbNewLine & tmp(i)
            Next
        End If
        Return strTmp
    End Function


    Private Sub EnlacesPaginaBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnlacesPaginaBT.Click
        AñadirUrl.ShowDialog()
    End Sub


    ''' <summary>
    ''' The step after the dialog pairs ListaLixin and ListaResulLixin by index, so ListaLixin(i) is
    ''' replaced by ListaResulLixin(i). If the counts differ, the text is left unchanged.
    ''' </summary>
    Private Sub LixinBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LixinBT.Click
        Dim Quitar As RDHost.QLixin
        Dim datos As RDHost.DGeneral.DatosOpciones = Nothing
        Quitar = New RDHost.QLixin(datos)
        ListaLixin = Quitar.limpiar_lixin(EnlacesTBX.Text)

        QuitarLixin.ShowDialog()

        If ListaLixin.Count <> ListaResulLixin.Count Then Return
        For i As Integer = 0 To ListaLixin.Count - 1
            EnlacesTBX.Text = EnlacesTBX.Text.Replace(ListaLixin(i), ListaResulLixin(i))
        Next

    End Sub

    ''' <summary>
    ''' If the name matches an existing package (the last match wins), the path and extract controls
    ''' are locked and loaded from that package. Links added later then go there with its settings.
    ''' </summary>
    Private Sub CarpetasCB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CarpetasCB.TextChanged
        Dim esta As Integer = -1
        For i As Integer = 0 To LEnlaces.CountPaquetes - 1
            If LEnlaces.Nombre(i) = CarpetasCB.Text Then
                esta = i
            End If
        Next
        If esta <> -1 Then
            PathCOB.Enabled = False
            PathBT.Enabled = False
            PathPreder.Enabled = False
            GuardarGB.Enabled = False
            ExtraerCB.Enabled = False
            PassExTB.Enabled = False

            PathCOB.Text = LEnlaces.Destino(esta)
            ExtraerCB.Checked = LEnlaces.Extraer(esta)
            PassExTB.Text = LEnlaces.PassEx(esta)
            PassDesTB.Text = LEnlaces.PassDes(esta)
        Else
            ' Re-enables the controls only when leaving a matched name, and then returns the path
            ' to the default.
            If PathCOB.Enabled = False Then
                PathCOB.Enabled = True
                PathBT.Enabled = True
                PathPreder.Enabled = True
                GuardarGB.Enabled = True
                ExtraerCB.Enabled = True
                PassExTB.Enabled = True

                PathCOB.Text = PathDefecto
            End If
        End If

        ' The package name is appended only while the path is editable and the name is not empty.
        If Not PathCOB.Enabled OrElse CarpetasCB.Text = "" Then Return

        VerSiAñadirNombreCarpetaAlPath()

    End Sub

    ''' <summary>
    ''' Builds the path from PathInicial plus a backslash plus the package name. For example, "C:\D"
    ''' with name "123" becomes "C:\D\123". Setting PathCOB.Text re-enters PathCOB_TextChanged,
    ''' which takes the else branch and cuts PathInicial back to "C:\D", so the recursion stops
    ''' after one level.
    ''' </summary>
    Private Sub VerSiAñadirNombreCarpetaAlPath()
        If PathCOB.Text = "" Then Return
        If AñadirNombreCHB.Checked And VistaCarpetas Then
            Dim tmp As String = PathInicial
            If Not PathCOB.Text.EndsWith("\") Then tmp += "\"
            PathCOB.Text = tmp & CarpetasCB.Text
        End If

    End Sub

    ''' <summary>
    ''' Unchecking puts back the base folder without the package name.
    ''' </summary>
    Private Sub AñadirNombreCHB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AñadirNombreCHB.CheckedChanged
        If AñadirNombreCHB.Checked Then
            VerSiAñadirNombreCarpetaAlPath()
        Else
            PathCOB.Text = PathInicial
        End If
    End Sub

    Private Sub PathBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PathBT.Click
        ' The dialog result is not checked; after a cancel, SelectedPath keeps its earlier value
        ' and that value is applied again.
        DirectorioFB.ShowDialog()
        If DirectorioFB.SelectedPath = "" Then Return
        If DirectorioFB.SelectedPath.Substring(DirectorioFB.SelectedPath.Length - 1) <> "\" Then
            PathCOB.Text = DirectorioFB.SelectedPath & "\"
        Else
            PathCOB.Text = DirectorioFB.SelectedPath
        End If
        ' This is set after the TextChanged handler has run. With the folder name added, the
        ' handler has already cut PathInicial back to the chosen folder; otherwise PathInicial
        ' keeps the chosen folder with its trailing backslash.
        If Not (AñadirNombreCHB.Checked And VistaCarpetas) Then PathInicial = PathCOB.Text

    End Sub

    ''' <summary>
    ''' A path that does not end with the package name is taken as a new base, and the name is
    ''' appended to it. A path that already ends with the name gets its base cut at the last
    ''' backslash. With an empty package name, EndsWith always returns True, so only the cutting
    ''' branch runs.
    ''' </summary>
    Private Sub PathCOB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PathCOB.TextChanged
        If Not PathCOB.Text.EndsWith(CarpetasCB.Text) Then
            PathInicial = PathCOB.Text

            VerSiAñadirNombreCarpetaAlPath()
        Else
            If PathCOB.Text = "" Then Return

            'busco el ultimo slash
            Dim posi As Integer = PathCOB.Text.LastIndexOf("\")
            ' A path with no backslash, or with one only at index 0, leaves PathInicial as it was.
            If posi <= 0 Then Return

            PathInicial = PathCOB.Text.Substring(0, posi)
        End If
    End Sub

    ''' <summary>
    ''' Creates the folder if needed before storing it as the default. If creation fails, the
    ''' message is shown and the default is unchanged.
    ''' </summary>
    Private Sub PathPreder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PathPreder.Click
        If Not My.Computer.FileSystem.DirectoryExists(PathCOB.Text) Then
            Try
                My.Computer.FileSystem.CreateDirectory(PathCOB.Text)
            Catch ex As Exception
                MessageBox.Show(DameCadena("Añadir_DirectorioInvalido"), DameCadena("Añadir_DirectorioNoValidoT"), _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End Try
        End If

        Modulo.PathDefecto = PathCOB.Text

    End Sub


    ''' <summary>
    ''' Also used by AñadirEnlaces to reset the form once links are added. Setting ValoresDefecto
    ''' makes the next OpcionesInicio load the defaults again.
    ''' </summary>
    Private Sub CancelarBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelarBT.Click
        EnlacesTBX.Text = ""
        Principal.TPcomprobar.ComprobarLV.Items.Clear()
        Principal.TPcomprobar.ComprobarLA.Text = ""

        PassDesTB.Text = ""
        PassExTB.Text = ""
        ValoresDefecto = True

        Principal.TabControl1.SelectedIndex = 0

    End Sub

    Private Sub ExtraerCB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtraerCB.CheckedChanged
        PassExLBL.Enabled = ExtraerCB.Checked
        PassExTB.Enabled = ExtraerCB.Checked
    End Sub


    Private Sub EnlacesTBX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnlacesTBX.TextChanged
        LixinBT.Enabled = EnlacesTBX.Text.IndexOf("http://lix.in/") > -1
    End Sub

    ''' <summary>
    ''' Añade los enlaces seleccionados a la lista de enlaces
    ''' </summary>
    ''' <param name="AlFinal">En el caso de que sea false el enlace
    ''' se añade al inicio</param>
    ''' <remarks></remarks>
    Private Sub AñadirEnlaces(ByVal AlFinal As Boolean)
        ' Runs redirect removal first, which can open its dialog, and then cleans the links and
        ' rewrites the text box with only the cleaned lines.
        ValoresDefecto = True
        LixinBT_Click(LixinBT, Nothing)
        Dim lim As New RDHost.LimpiarEnlaces(ListaClasesDG, ListaClasesQL)
        Dim tmpl As List(Of String) = lim.Limpiar(EnlacesTBX.Text, Nothing)

        If tmpl.Count = 0 Then
            MessageBox.Show(DameCadena("Añadir_NingunEnlaceValido"), DameCadena("P_Error"), _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' UltimosId is cleared so that, at the end, it reflects only this batch and decides
        ' whether to save.
        LEnlaces.ClearUltimosId()

        EnlacesTBX.Text = tmpl(0)
        For i As Integer = 1 To tmpl.Count - 1
            EnlacesTBX.Text = EnlacesTBX.Text & vbNewLine & tmpl(i)
        Next

        Dim Datos As String()

        ' The target folder must exist or be creatable before any link is filed.
        If Not My.Computer.FileSystem.DirectoryExists(PathCOB.Text) Then
            Try
                My.Computer.FileSystem.CreateDirectory(PathCOB.Text)
            Catch ex As Exception
                MessageBox.Show(DameCadena("Añadir_DirectorioInvalido"), DameCadena("Añadir_DirectorioNoValidoT"), _
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End Try
        End If

        'añado los enlaces al paquete de enlaces
        Dim enlaces As List(Of String) = New scg.List(Of String)

        'creo los enlaces
        For i As Integer = 0 To EnlacesTBX.Lines.Length - 1
            If EnlacesTBX.Lines(i) <> "" Then enlaces.Add(EnlacesTBX.Lines(i))

        Next

        'averigo el tamaño
        Dim InforHos As New RDHost.InforHost(OpcDescarga)
        ' Entries are later split on ";" and read as link, file name and size, where the last two
        ' fields are optional.
        InforHos.sacar_tamaño_archivos(enlaces)

        Dim Datostmp As DatosEnlaces
        ' 10 matches neither OK nor Cancel, so the first duplicate always prompts. The variable is
        ' shared across the loop, so a remembered answer covers the links that follow.
        Dim respuesta_repe As Integer = 10  '10 es mas por defecto

        Dim saltar As Boolean
        ' The package is chosen at the first link that is not skipped and reused for the rest of
        ' the batch. If every link is skipped, no package is created.
        Dim PaqueteSel As Integer = -1

        For i As Integer = 0 To enlaces.Count - 1
            saltar = False
            Datos = enlaces(i).Split(";")

            'miro si esta en la clista donde lo voy a guardar
            If LEnlaces.ExisteEnlace(Datos(0)) Then
                enlista = True
                saltar = ver_si_añadir(respuesta_repe, Datos(0))
            End If

            'miro si está en el historial
            Dim PosiHis As Integer
            If LHistorial.ExisteEnlace(Datos(0), PosiHis) Then
                enlista = False
                saltar = ver_si_añadir(respuesta_repe, Datos(0))
                If saltar = False Then
                    LHistorial.RemoveEnlace(PosiHis)
                    'quito el enlace del historial en caso de que no
                    'quiera que deje el enlace de duplicado
                End If

            End If

            ' saltar True means skip, as returned by ver_si_añadir.
            If saltar = False Then

                If PaqueteSel = -1 Then 'Uso el fichero de enlaces por defecto
                    ' PathCOB.Text is not empty here, because an empty path fails CreateDirectory
                    ' above and returns.
                    ' The handler is off while the backslash is added, so the folder name is not
                    ' appended a second time.
                    If PathCOB.Text.Substring(PathCOB.Text.Length - 1) <> "\" Then
                        RemoveHandler PathCOB.TextChanged, AddressOf PathCOB_TextChanged
                        PathCOB.Text = PathCOB.Text & "\"
                        AddHandler PathCOB.TextChanged, AddressOf PathCOB_TextChanged
                    End If

                    Dim CarpetaSel As Integer = -1
                    For j As Integer = 0 To LEnlaces.CountPaquetes - 1
                        If LEnlaces.Nombre(j) = CarpetasCB.Text Then
                            CarpetaSel = j
                        End If
                    Next

                    ' AlFinal True (AceptarBT) appends a new package at the end; False
                    ' (AñadirPBT) inserts it at index 0. An existing package with the same name is
                    ' reused, and the last match wins.
                    If CarpetaSel = -1 Then
                        If AlFinal Then
                            LEnlaces.AddPaquete(CarpetasCB.Text, PathCOB.Text, ComentarioTB.Text, _
                                                False, -1, _
                                                True, ExtraerCB.Checked, _
                                                PassExTB.Text, PassDesTB.Text, Date.MinValue)
                            PaqueteSel = LEnlaces.CountPaquetes - 1
                        Else
                            LEnlaces.InsertPaquete(0, CarpetasCB.Text, PathCOB.Text, ComentarioTB.Text, _
                            -1, _
                            True, ExtraerCB.Checked, _
                                            PassExTB.Text, PassDesTB.Text, Date.MinValue)
                            PaqueteSel = 0
                        End If
                    Else
                        PaqueteSel = CarpetaSel
                    End If
                End If

                Datostmp = New DatosEnlaces()
                ' Stores the link as waiting; the file name and size are set only when the entry
                ' carries them.
                Datostmp("enlace") = Datos(0)

                Datostmp("estado") = ClaseC.esperando 'Operaciones Pendientes
                If Datos.Count > 1 Then Datostmp("archivo") = Datos(1)
                If Datos.Count > 2 Then Datostmp("tamaño") = Datos(2)

                ' The last argument is the inverse of AlFinal.
                LEnlaces.AddEnlace(PaqueteSel, Datostmp, False, Not AlFinal)

            End If
        Next


        'ajusto la listview
        CancelarBT_Click(Nothing, Nothing)
        Principal.iniciar_añadidos()
        actualizar_interface()

        'guardo las listas
        If LEnlaces.UltimosId.Count Then
            LEnlaces.Save()
        End If

    End Sub

    ''' <summary>
    ''' Returns True to skip the link. The first answer is kept through resprepe: OK adds every
    ''' later duplicate without asking, and Cancel skips them all. Yes adds this link and No skips
    ''' it, and both ask again at the next duplicate. When RepetCB is checked, every duplicate is
    ''' skipped.
    ''' </summary>
    Private Function ver_si_añadir(ByRef resprepe As Integer, ByVal Enrepe As String)

        If RepetCB.Checked = False AndAlso resprepe <> System.Windows.Forms.DialogResult.OK And resprepe <> System.Windows.Forms.DialogResult.Cancel Then
            'pregunto si lo repite el enlace
            MessBox.Mostrar(Enrepe)

            resprepe = MessBox.DialogResult

            If MessBox.DialogResult = System.Windows.Forms.DialogResult.No _
            Or MessBox.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                MessBox.Dispose()
                Return True
            Else
                MessBox.Dispose()
                Return False
            End If
        ElseIf RepetCB.Checked = False AndAlso resprepe = System.Windows.Forms.DialogResult.OK Then
            Return False
        ElseIf RepetCB.Checked = False AndAlso resprepe = System.Windows.Forms.DialogResult.Cancel Then
            Return True
        ElseIf RepetCB.Checked = True Then
            Return True
        End If

    End Function

    Private Sub AceptarBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AceptarBT.Click
        AñadirEnlaces(True)
    End Sub

    Private Sub AñadirPBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AñadirPBT.Click
        AñadirEnlaces(False)
    End Sub

    ''' <summary>
    ''' A result starting with "&lt;" is treated as link content to clean and show. An empty result
    ''' gets a generic error, and any other text is shown as the error message itself. An exception
    ''' while opening gives its own message.
    ''' </summary>
    Private Sub añadir_dlc(ByVal archivo As String)
        Dim QDCL As New RDHost.Qdlc(qdlc_cadena, qdlc_key, qdlc_usera, OpcDescarga)
        Dim res As String = String.Empty

        Try
            res = QDCL.Abrir(archivo)
        Catch ex As Exception
            MessageBox.Show(DameCadena("Error_DLC1"), DameCadena("P_Error"), _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try


        If res.StartsWith("<") Then
            PonerEnlaces(LimpiarEnlaces(res))
        Else
            If res = "" Then
                MessageBox.Show(DameCadena("Error_DLC2"), _
                                DameCadena("P_Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)

            Else

                MessageBox.Show(res, DameCadena("P_Error"), _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Loading happens in OFD1_FileOk, so a cancelled dialog does nothing.
    ''' </summary>
    Private Sub dlcBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dlcBT.Click
        OFD1.ShowDialog()
    End Sub

    Private Sub OFD1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OFD1.FileOk
        añadir_dlc(OFD1.FileName)
    End Sub

    ''' <summary>
    ''' Fits the first child, which is treated as a Form, inside the group box. For example, a
    ''' 400x300 box gives 388x280 at (6,16), leaving 6 on each side, 16 at the top and 4 at the
    ''' bottom.
    ''' </summary>
    Private Sub ComprobandoGB_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComprobandoGB.Resize
        If ComprobandoGB.Controls.Count < 1 Then Return
        Dim Aux As Form = ComprobandoGB.Controls(0)

        Aux.Width = ComprobandoGB.Width - 12
        Aux.Height = ComprobandoGB.Height - 20
        Aux.Location = New Point(6, 16)

    End Sub

    ''' <summary>
    ''' Hands the cleaned list to the check tab and puts the same list back in the text box. If
    ''' nothing is valid, the box is emptied.
    ''' </summary>
    Private Sub ComprobarBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComprobarBT.Click
        'quito los lixin
        LixinBT_Click(LixinBT, Nothing)
        Dim limEnl As New RDHost.LimpiarEnlaces(ListaClasesDG, ListaClasesQL)

        Dim tmpEnl As List(Of String) = limEnl.Limpiar(EnlacesTBX.Text, Nothing)

        Principal.TPcomprobar.EnlacesComprobar = tmpEnl

        'añado los enlaces validos al textbox
        If tmpEnl.Count > 0 Then
            EnlacesTBX.Text = tmpEnl(0)

            For i As Integer = 1 To tmpEnl.Count - 1
                EnlacesTBX.Text &= vbNewLine & tmpEnl(i)
            Next
        Else
            EnlacesTBX.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Shared by every input source; automatic checking runs only when its checkbox is ticked.
    ''' </summary>
    Public Sub PonerEnlaces(ByVal enlaces As String)
        EnlacesTBX.Text = enlaces
        If ComprobarAutoCB.Checked Then ComprobarBT_Click(Nothing, Nothing)
    End Sub

    Private Sub EnlacesTBX_PasteIn() Handles EnlacesTBX.PasteIn
        If ComprobarAutoCB.Checked Then ComprobarBT_Click(Nothing, Nothing)
    End Sub


    ''' <summary>
    ''' Pone los idiomas necesarios.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Poner_Idioma()

        EnlacesGB.Text = DameCadena("Añadir_Enlaces")

        ComprobandoGB.Text = DameCadena("Añadir_Comprobar")

        CarpetasGB.Text = DameCadena("Añadir_NombreC")
        AñadirNombreCHB.Text = DameCadena("Añadir_DestinoAuto")
        dlcBT.Text = DameCadena("P_AbrirDLC")

        LimpiarBT.Text = DameCadena("Añadir_Limpiar")
        LixinBT.Text = DameCadena("Añadir_Quitar")
        ComprobarBT.Text = DameCadena("Añadir_ComprobarEnla")
        EnlacesPaginaBT.Text = DameCadena("Añadir_Web")
        ComprobarAutoCB.Text = DameCadena("Añadir_ComproAuto")
        RepetCB.Text = DameCadena("Añadir_NoEnCola")

        ExtraerCB.Text = DameCadena("Prop_ExtraerRar")
        ToolTip1.SetToolTip(ExtraerCB, DameCadena("Añadir_ExtraerRar"))
        PassExLBL.Text = DameCadena("Prop_ContraseñaExtraer")
        PassDesLBL.Text = DameCadena("Prop_ContraDescarga")
        GuardarGB.Text = DameCadena("Prop_GuardarEn")
        ToolTip1.SetToolTip(PathPreder, DameCadena("Añadir_Predeterminado"))
        ComentarioGB.Text = DameCadena("Prop_Comentario")

        AñadirPBT.Text = DameCadena("Añadir_Inicio")
        ToolTip1.SetToolTip(AñadirPBT, DameCadena("Añadir_ColocaPrincipio"))
        AceptarBT.Text = DameCadena("AñadirSM_Text")
        CancelarBT.Text = DameCadena("P_Cancelar")

    End Sub
End Class
