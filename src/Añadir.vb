' A dialog that gathers download links and adds them as a package to the shared list LEnlaces. On
' load it takes links from a pending import, then a pending DLC file, then the clipboard, and
' fills the other controls from module-level defaults. Accept and AñadirPBT both call añadir. It
' cleans the text again, asks about links already in LEnlaces or LHistorial through ver_si_añadir,
' finds or creates the package, adds each link and updates the recent-folder list DirecAnter. The
' package name, destination path and CheckBox1 interact through three TextChanged handlers sharing
' PathInicial.
Imports RDHost

Public Class Añadir

    ''' <summary>
    ''' The repeated link being asked about, set by ver_si_añadir just before MessBox is shown.
    ''' </summary>
    Public EnlaceRepetido As String
    ''' <summary>
    ''' True when the repeated link was found in LEnlaces, False when found in LHistorial; a link in
    ''' both ends False because the history check runs second.
    ''' </summary>
    Public Enlista As Boolean
    ''' <summary>
    ''' Destination path without the package name appended; CheckBox1 builds on it when checked and
    ''' restores it when unchecked.
    ''' </summary>
    Public PathInicial As String

    Private Sub Añadir_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The buttons are placed again here: the Resize at construction runs before the form is
        ' scaled, which leaves Cancelar partly outside the form.
        Añadir_Resize(Me, EventArgs.Empty)
        Dim espacio As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' A form taller than the working area is cut to fit with a 20 px margin and made
        ' scrollable.
        If espacio.Height < Me.Height Then
            Me.Height = Screen.PrimaryScreen.WorkingArea.Height - 20
            Me.AutoScroll = True
        End If

        Dim pos As Point
        ' Centres the dialog over Principal; e.g. Principal at X 100 and 800 wide with a 400-wide
        ' dialog gives X = 100 + 200 = 300.
        pos.X = CInt(Principal.Location.X + (Principal.Width - Me.Width) / 2)
        pos.Y = CInt(Principal.Location.Y + (Principal.Height - Me.Height) / 2)
        Me.Location = pos

        ' Hiding GroupBox1 moves every control below it up by its height and shrinks the form by
        ' the same amount; the Visible test keeps this from happening twice on the same instance.
        If Not VistaCarpetas AndAlso GroupBox1.Visible Then
            GroupBox1.Visible = False
            EnlacesGB.Top -= GroupBox1.Height
            GuardarGB.Top -= GroupBox1.Height
            ComentarioGB.Top -= GroupBox1.Height
            AñadirPBT.Top -= GroupBox1.Height
            AceptarBT.Top -= GroupBox1.Height
            CancelarBT.Top -= GroupBox1.Height
            Me.Height -= GroupBox1.Height
        End If
        Me.CheckBox1.Checked = PonerEnDestinoC
        NumeroCarpeta += 1
        If ImportandoP And ImporNombPaq <> "" Then
            Me.ComboBox1.Text = ImporNombPaq
            ' Used once, so a later import without a name does not take this one.
            ImporNombPaq = ""
        Else
            ' Default package name is the current local tick count, so each opening proposes a new
            ' name.
            Me.ComboBox1.Text = My.Computer.Clock.LocalTime.Ticks
        End If
        Me.ComboBox1.Items.Clear()
        For i As Integer = 0 To LEnlaces.CountPaquetes - 1
            Me.ComboBox1.Items.Add(LEnlaces.Nombre(i))
        Next
        Me.RepetCB.Checked = IgRepetidos
        Me.PathCOB.Text = PathDefecto
        Me.PathCOB.Items.Clear()
        For i As Integer = 0 To DirecAnter.Count - 1
            Me.PathCOB.Items.Add(DirecAnter.Item(i))
        Next
        Me.ExtraerCB.Checked = ExtraerDefecto
        Me.DirectorioFB.SelectedPath = PathDefecto
        PathInicial = PathDefecto
        Me.EnlacesTB.Clear()
        Me.ComentarioTB.Clear()
        ToolTip1.SetToolTip(Label2, String.Format(DameCadena("Añ_ContraDescarga"), "4Shared, Mediafire, Megaupload"))
        ToolTip1.SetToolTip(TextBox1, String.Format(DameCadena("Añ_ContraDescarga"), "4Shared, Mediafire, Megaupload"))
        OFD1.Filter = "DLC FILE (*.dlc)|*.dlc"
        Button2.Text = DameCadena("P_AbrirDLC")
        ' Link sources are tried in order: pending import, pending DLC file, clipboard.
        If ImportandoP Then
            ' An import with no links closes the dialog and clears ImportandoP, so the next
            ' opening does not retry it.
            If ImporEnlaces.Count = 0 Then
                MessageBox.Show(DameCadena("Añadir_ArchivoSinEnlaces"), DameCadena("P_Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                ImportandoP = False
                Exit Sub
            End If
            Dim str As String = ImporEnlaces.Item(0)
            For i As Integer = 1 To ImporEnlaces.Count - 1
                str &= vbCrLf & ImporEnlaces.Item(i)
            Next
            EnlacesTB.Text = str
            ImporEnlaces.Clear()
            ImportandoP = False
        Else
            If AñadirDlc <> "" Then
                ' AñadirDlc is cleared before loading, so a failed DLC is not loaded again on the
                ' next opening.
                Dim archivo As String = AñadirDlc
                AñadirDlc = ""
                añadir_dlc(archivo)
            Else
                Dim lista As New List(Of String)()
                Dim links As String = My.Computer.Clipboard.GetText
                lista = limpiando(links)
                ' With no valid link on the clipboard the box stays empty; Exit Sub only skips the
                ' rest of this branch.
                If lista.Count = 0 Then LixinBT.Enabled = False : Exit Sub
                Dim str As String = lista.Item(0)
                For i As Integer = 1 To lista.Count - 1
                    str &= vbCrLf & lista.Item(i)
                Next
                EnlacesTB.Text = str
                LixinBT.Enabled = (EnlacesTB.Text.IndexOf("http://lix.in/") > -1)
            End If
        End If
    End Sub

    Private Sub Añadir_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim pos As New Point
        pos.X = CInt((Me.Width - (AceptarBT.Width + CancelarBT.Width + AñadirPBT.Width)) / 4)
        pos.Y = AñadirPBT.Location.Y
        AñadirPBT.Location = pos
        pos.X += AñadirPBT.Width + pos.X
        AceptarBT.Location = pos
        pos.X += AceptarBT.Width + AñadirPBT.Location.X
        CancelarBT.Location = pos
        pos.X = PathCOB.Location.X + PathCOB.Width + 6
        pos.Y = PathBT.Location.Y
        PathBT.Location = pos
    End Sub

    Private Sub LimpiarBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimpiarBT.Click
        ' When no valid link remains, limpiar shows a message and returns "", which empties the
        ' box.
        Me.EnlacesTB.Text = limpiar()
        LixinBT.Enabled = (EnlacesTB.Text.IndexOf("http://lix.in/") > -1)
    End Sub

    ''' <summary>
    ''' Cleans the box text through limpiando and joins the results one per line; quitar_lixin takes
    ''' str ByRef, so its replacements end up in the returned text.
    ''' </summary>
    Private Function limpiar(Optional ByVal quitarlixin As Boolean = False) As String
        Dim lista As New List(Of String)()
        lista = limpiando(EnlacesTB.Text)
        If lista.Count = 0 Then MessageBox.Show(DameCadena("Añadir_NingunEnlaceValido"), DameCadena("P_Error"), MessageBoxButtons.OK, MessageBoxIcon.Information) : Return ""
        Dim str As String = lista.Item(0)
        For i As Integer = 1 To lista.Count - 1
            str &= vbNewLine & lista.Item(i)
        Next
        If quitarlixin Then quitar_lixin(str)
        Return str
    End Function

    Private Function limpiando(ByVal tb As String) As List(Of String)
        ' A new LimpiarEnlaces is built from ListaClasesDG on every call.
        Dim lE As New RDHost.LimpiarEnlaces(ListaClasesDG)
        Return lE.Limpiar(tb, Nothing)
    End Function

    Private Sub ComprobarBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComprobarBT.Click
        LimpiarBT_Click(LimpiarBT, Nothing)
        ' Empty text here means cleaning found no valid link.
        If EnlacesTB.Text = "" Then Exit Sub
        ' Passing the Text property ByRef makes VB write the replaced text back into the box.
        If EnlacesTB.Text.IndexOf("lix.in") > -1 Then quitar_lixin(EnlacesTB.Text)
        ' ListComprobar is refilled with one entry per line before the Comprobar dialog opens.
        ListComprobar.Clear()
        For i As Integer = 0 To EnlacesTB.Lines.Count - 1
            ListComprobar.Add(EnlacesTB.Lines(i))
        Next
        Comprobar.ShowDialog()
    End Sub

    Private Sub PathBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PathBT.Click
        DirectorioFB.ShowDialog()
        If DirectorioFB.SelectedPath = "" Then Exit Sub
        If DirectorioFB.SelectedPath.Substring(DirectorioFB.SelectedPath.Length - 1) <> "\" Then
            Me.PathCOB.Text = DirectorioFB.SelectedPath & "\"
        Else
            Me.PathCOB.Text = DirectorioFB.SelectedPath
        End If
    End Sub

    Private Sub AceptarBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AceptarBT.Click
        ' Accept appends the package at the end; AñadirPBT inserts it at the top. When nothing
        ' could be added the dialog stays open.
        If añadir(True) Then Me.DialogResult = Windows.Forms.DialogResult.Yes
        ' The repeat setting is saved on every click, even when nothing was added.
        IgRepetidos = RepetCB.Checked
    End Sub

    ''' <summary>
    ''' fin True appends a new package at the end; False inserts it at index 0. Returns False,
    ''' keeping the dialog open, when lix.in links remain, no valid link is left, or the folder
    ''' cannot be created.
    ''' </summary>
    Private Function añadir(ByVal fin As Boolean) As Boolean
        PonerEnDestinoC = Me.CheckBox1.Checked
        Me.EnlacesTB.Text = limpiar(True)
        ' Any lix.in link still present after limpiar(True) blocks the whole add.
        If EnlacesTB.Text.IndexOf("http://lix.in/") > -1 Then Return False
        If EnlacesTB.Text = "" Then Return False
        If Not My.Computer.FileSystem.DirectoryExists(Me.PathCOB.Text) Then
            Try
                My.Computer.FileSystem.CreateDirectory(Me.PathCOB.Text)
            Catch ex As Exception
                MessageBox.Show(DameCadena("Añadir_DirectorioInvalido"), DameCadena("Añadir_DirectorioNoValidoT"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End Try
        End If

        Dim listaE As New List(Of String)()
        For i As Integer = 0 To EnlacesTB.Lines.Length - 1
            If EnlacesTB.Lines(i) <> "" Then listaE.Add(EnlacesTB.Lines(i))
        Next
        Dim infoH As New InforHost(OpcDescarga)
        ' Each entry is later split on ';': part 0 is the link, optional parts 1 and 2 are stored
        ' as archivo and tamaño.
        infoH.sacar_tamaño_archivos(listaE)
        ' 10 is neither OK nor Cancel, so the first repeated link asks the user; an OK or Cancel
        ' answer is then reused for the rest of the batch.
        Dim resp As Integer = 10
        Dim j As Integer = 0
        Dim posPaquete As Integer = -1
        For i As Integer = 0 To listaE.Count - 1
            Dim remove As Boolean = False
            Dim dividido As String() = listaE(i).Split(";"c)
            Dim indice As Integer = -1
            Dim indiceH As Integer
            ' Each check overwrites remove; a history link that is to be added is also removed
            ' from LHistorial.
            If LEnlaces.ExisteEnlace(dividido(0), indice) Then Enlista = True : remove = ver_si_añadir(resp, dividido(0))
            If LHistorial.ExisteEnlace(dividido(0), indiceH) Then Enlista = False : remove = ver_si_añadir(resp, dividido(0)) : If Not remove Then LHistorial.RemoveEnlace(indiceH)
            If remove Then Continue For
            ' The package is located or created only for the first link that survives the repeat
            ' checks, so a batch where every link is skipped creates none.
            If posPaquete = -1 Then
                If PathCOB.Text.Substring(PathCOB.Text.Length - 1) <> "\" Then PathCOB.Text &= "\"
                Dim posPaq As Integer = -1
                For j2 As Integer = 0 To LEnlaces.CountPaquetes - 1
                    ' With duplicate names the last matching package wins.
                    If LEnlaces.Nombre(j2) = ComboBox1.Text Then posPaq = j2
                Next
                If posPaq = -1 Then
                    If fin Then
                        LEnlaces.AddPaquete(ComboBox1.Text, PathCOB.Text, ComentarioTB.Text, False, -1, True, ExtraerCB.Checked, PassExTB.Text, TextBox1.Text, Date.MinValue)
                        posPaquete = LEnlaces.CountPaquetes - 1
                    Else
                        LEnlaces.InsertPaquete(0, ComboBox1.Text, PathCOB.Text, ComentarioTB.Text, -1, True, ExtraerCB.Checked, PassExTB.Text, TextBox1.Text, Date.MinValue)
                        posPaquete = 0
                    End If
                Else
                    posPaquete = posPaq
                End If
            End If
            Dim DicDat As New DatosEnlaces
            DicDat.Item("enlace") = dividido(0)
            DicDat.Item("estado") = ClaseC.esperando
            If dividido.Count > 1 Then DicDat.Item("archivo") = dividido(1)
            If dividido.Count > 2 Then DicDat.Item("tamaño") = dividido(2)
            LEnlaces.AddEnlace(posPaquete, DicDat, False, Not fin)
        Next
        ' A package still holding no links after the loop is removed.
        If posPaquete > -1 AndAlso LEnlaces.CountEnlacesPaquete(posPaquete) = 0 Then LEnlaces.RemovePaquete(posPaquete, False)
        Dim encontrado As Boolean = False
        ' Most-recent-first folder list: a known path moves to the front, a new one is inserted
        ' and the list capped at 30 entries.
        For i As Integer = 0 To DirecAnter.Count - 1
            If PathCOB.Text = DirecAnter.Item(i) Then
                DirecAnter.RemoveAt(i)
                DirecAnter.Insert(0, PathCOB.Text)
                encontrado = True
                Exit For
            End If
        Next
        If Not encontrado Then DirecAnter.Insert(0, PathCOB.Text) : If DirecAnter.Count > 30 Then DirecAnter.RemoveAt(30)
        If PathDefecUlt Then PathDefecto = Me.PathCOB.Text
        actualizar_interface()
        Me.Close()
        Return True
    End Function

    ''' <summary>
    ''' Returns True to skip the link and False to add it. With RepetCB checked every branch falls
    ''' through to True, so repeated links are skipped without asking.
    ''' </summary>
    Private Function ver_si_añadir(ByRef resprepe As Integer, ByVal Enrepe As String)
        ' AndAlso binds looser than And, so this reads: not checked AndAlso (answer is neither OK
        ' nor Cancel).
        If Not RepetCB.Checked AndAlso Not resprepe = Windows.Forms.DialogResult.OK And Not resprepe = Windows.Forms.DialogResult.Cancel Then
            EnlaceRepetido = Enrepe
            MessBox.ShowDialog()
            resprepe = MessBox.DialogResult
            ' No or Cancel skips the link; any other answer adds it. Only OK and Cancel stop later
            ' prompts, because resprepe keeps the answer ByRef.
            If MessBox.DialogResult = Windows.Forms.DialogResult.No Or MessBox.DialogResult = Windows.Forms.DialogResult.Cancel Then MessBox.Dispose() : Return True
            ' Disposing lets VB create a fresh default MessBox instance for the next prompt.
            MessBox.Dispose()
            Return False
        ElseIf Not RepetCB.Checked AndAlso resprepe = Windows.Forms.DialogResult.OK Then
            Return False
        ElseIf Not RepetCB.Checked AndAlso resprepe = Windows.Forms.DialogResult.Cancel Then
            Return True
        End If
        Return True
    End Function

    Private Sub PathPreder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PathPreder.Click
        ' The folder is created first so that only a usable path becomes the default.
        If Not My.Computer.FileSystem.DirectoryExists(Me.PathCOB.Text) Then
            Try
                My.Computer.FileSystem.CreateDirectory(Me.PathCOB.Text)
            Catch ex As Exception
                MessageBox.Show(DameCadena("Añadir_DirectorioInvalido"), DameCadena("Añadir_DirectorioNoValidoT"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
        End If
        PathDefecto = PathCOB.Text
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        AñadirUrl.ShowDialog()
    End Sub

    Private Sub AñadirPBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AñadirPBT.Click
        ' DialogResult.No, unlike Accept's Yes, leaves a different result for insertion at the
        ' top.
        If añadir(False) Then Me.DialogResult = Windows.Forms.DialogResult.No
        IgRepetidos = RepetCB.Checked
    End Sub

    Private Sub LixinBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LixinBT.Click
        quitar_lixin(EnlacesTB.Text)
        LixinBT.Enabled = (EnlacesTB.Text.IndexOf("http://lix.in/") > -1)
    End Sub

    ''' <summary>
    ''' Gets the lix.in links from QLixin, shows QuitarLixin, then replaces each link with the entry
    ''' of ListaResulLixin at the same index; if the two counts differ the text is left unchanged.
    ''' </summary>
    Private Sub quitar_lixin(ByRef texto As String)
        Dim opciones As RDHost.DGeneral.DatosOpciones = Nothing
        Dim quLix As New QLixin(opciones)
        ListaLixin = quLix.limpiar_lixin(texto)
        QuitarLixin.ShowDialog()
        If Not ListaLixin.Count = ListaResulLixin.Count Then Exit Sub
        For i1 As Integer = 0 To ListaLixin.Count - 1
            texto = texto.Replace(ListaLixin.Item(i1), ListaResulLixin.Item(i1))
        Next
    End Sub

    Private Sub EnlacesTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnlacesTB.TextChanged
        LixinBT.Enabled = (EnlacesTB.Text.IndexOf("http://lix.in/") > -1)
    End Sub

    Private Sub ComboBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.TextChanged
        Dim paquete As Integer = -1
        For i As Integer = 0 To LEnlaces.CountPaquetes - 1
            If LEnlaces.Nombre(i) = ComboBox1.Text Then paquete = i
        Next
        ' A name matching an existing package locks the path and extraction controls and shows
        ' that package's settings; leaving that state unlocks them and resets the path to
        ' PathDefecto.
        If Not paquete = -1 Then
            Me.PathCOB.Enabled = False
            Me.PathBT.Enabled = False
            Me.PathPreder.Enabled = False
            Me.GuardarGB.Enabled = False
            Me.ExtraerCB.Enabled = False
            Me.PassExTB.Enabled = False
            Me.PathCOB.Text = LEnlaces.Destino(paquete)
            Me.ExtraerCB.Checked = LEnlaces.Extraer(paquete)
            Me.PassExTB.Text = LEnlaces.PassEx(paquete)
            Me.TextBox1.Text = LEnlaces.PassDes(paquete)
        ElseIf Not Me.PathCOB.Enabled Then
            Me.PathCOB.Enabled = True
            Me.PathBT.Enabled = True
            Me.PathPreder.Enabled = True
            Me.GuardarGB.Enabled = True
            Me.ExtraerCB.Enabled = True
            Me.PassExTB.Enabled = True
            Me.PathCOB.Text = PathDefecto
        End If
        If Not PathCOB.Enabled Then Exit Sub
        ' With CheckBox1 on, the path becomes PathInicial plus the name, e.g. "D:\Descargas" and
        ' "Pack1" give "D:\Descargas\Pack1". PathCOB_TextChanged leaves PathInicial alone because
        ' the new text ends with the name.
        If CheckBox1.Checked Then
            PathCOB.Text = PathInicial
            If Not PathCOB.Text.EndsWith("\") Then PathCOB.Text &= "\"
            PathCOB.Text &= ComboBox1.Text
        End If
    End Sub

    Private Sub ExtraerCB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtraerCB.CheckedChanged
        Label1.Enabled = ExtraerCB.Checked
        PassExTB.Enabled = ExtraerCB.Checked
    End Sub

    Private Sub PathCOB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PathCOB.TextChanged
        ' Only paths not ending in the package name are kept as the base, so the appended form
        ' never replaces it.
        If Not PathCOB.Text.EndsWith(Me.ComboBox1.Text) Then PathInicial = Me.PathCOB.Text
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If Me.CheckBox1.Checked Then
            ' Re-running the name handler appends the package name to the base path.
            ComboBox1_TextChanged(Me.ComboBox1, Nothing)
        Else
            PathCOB.Text = Me.PathInicial
        End If
    End Sub

    Private Sub OFD1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OFD1.FileOk
        añadir_dlc(OFD1.FileName)
    End Sub

    ''' <summary>
    ''' A result starting with "&lt;" is taken as link data, put in the box and cleaned; an empty
    ''' result shows Error_DLC2; any other text is shown as the error message.
    ''' </summary>
    Private Sub añadir_dlc(ByVal archivo As String)
        Dim qd As New RDHost.Qdlc(qdlc_cadena, qdlc_key, qdlc_usera)
        Dim enlaces As String = String.Empty
        Try
            enlaces = qd.Abrir(archivo, OpcDescarga)
        Catch ex As Exception
            MessageBox.Show(DameCadena("Error_DLC1"), DameCadena("P_Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        If enlaces.StartsWith("<") Then
            EnlacesTB.Text = enlaces
            LimpiarBT_Click(LimpiarBT, Nothing)
        ElseIf enlaces = "" Then
            MessageBox.Show(DameCadena("Error_DLC2"), DameCadena("P_Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show(enlaces, DameCadena("P_Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Loading happens in OFD1_FileOk once the user confirms a file.
        OFD1.ShowDialog()
    End Sub
End Class
