' A modal options form. Load copies the shared settings from DGeneral and the main form Principal
' into its controls, and it builds a checkbox for each download class and a limit textbox for each
' class that allows parallel downloads. The change handlers keep related controls enabled or
' disabled together. AceptarBT checks the save path and the reconnector, writes every control back
' into the shared settings and saves them. It then applies the new values to Principal's lists,
' timers and running downloads, and closes. listaCB and listaTB are built by Load and read back by
' AceptarBT and DefectoBT in the same order, so Load must run before either of them.
Imports RDHost.DGeneral

Partial Public Class Opciones
    Inherits System.Windows.Forms.Form

    Private Sub Opciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Centres the form over Principal. For example, Principal at X=100 and 800 wide with this
        ' form 600 wide gives X = 100 + 100 = 200. The "/" gives a Double, which is rounded to an
        ' Integer for the Point.
        Dim p As System.Drawing.Point = New Point(Principal.Location.X + ((Principal.Width - Me.Width) / 2), Principal.Location.Y + ((Principal.Height - Me.Height) / 2))
        Me.Location = p
        ' Spaces the three buttons with four equal gaps. For example, a form 400 wide with three
        ' buttons of 75 gives (400-225)/4 = 43.75, which rounds to 44, so the buttons sit at X =
        ' 44, 163 and 282.
        Dim y As Integer = (Me.Width - (AceptarBT.Width + CancelarBT.Width + DefectoBT.Width)) / 4
        p.X = y
        p.Y = AceptarBT.Location.Y
        AceptarBT.Location = p
        p.X = y + AceptarBT.Width + y
        CancelarBT.Location = p
        p.X += CancelarBT.Width + y
        DefectoBT.Location = p
        ' Opciones is used as the default instance, so Load runs again on every ShowDialog: the
        ' rows built by the last one go first, or listaCB and listaTB would map stale boxes.
        listaCB.Clear() : listaTB.Clear() : antmax.Clear() : ListBox2.Items.Clear()
        Panel2.Controls.Clear()
        ' Label32 is put back after the clear because its position anchors the rows of
        ' parallel-limit textboxes built below.
        Panel3.Controls.Clear() : Panel3.Controls.Add(Label32)
        ' -Int(-x) is the ceiling, so max is half the number of DG classes rounded up. For
        ' example, 5 classes give -Int(-2.5) = 3 rows per column. With no DG classes max is 0,
        ' cont never equals it again, and all QL boxes stack in a single column.
        Dim pl As New Point(10, 2), cb As CheckBox, max As Integer = -Int(-(ListaClasesDG.Count / 2)), cont As Integer = 0
        ' Lays out one checkbox per class, 23 px apart, starting a new column 130 px to the right
        ' after every max boxes. listaCB gets the DG classes first and then the QL classes, and
        ' AceptarBT relies on that index order.
        For i As Integer = 0 To ListaClasesDG.Count - 1
            cb = New CheckBox
            cb.Location = pl
            cb.AutoSize = True
            cb.Text = ListaClasesDG(i).getNombre
            ' CheckBox7 is only loaded further down. Setting it raises CheckBox7_CheckedChanged
            ' only when its value changes, and that handler then re-syncs every box in listaCB.
            cb.Enabled = CheckBox7.Checked
            cb.Checked = ListaClasesDG(i).IgnorarMonitoreo
            listaCB.Add(cb)
            Panel2.Controls.Add(cb)
            cont += 1
            If cont = max Then
                pl.X += 130
                pl.Y = 2
                cont = 0
            Else
                pl.Y += 23
            End If
        Next
        ' QL classes continue the same columns and counter as the DG ones, so both groups share
        ' one grid.
        For i As Integer = 0 To ListaClasesQL.Count - 1
            cb = New CheckBox
            cb.Location = pl
            cb.AutoSize = True
            cb.Text = ListaClasesQL(i).GetNombre
            cb.Enabled = CheckBox7.Checked
            cb.Checked = ListaClasesQL(i).IgnorarMonitoreo
            listaCB.Add(cb)
            Panel2.Controls.Add(cb)
            cont += 1
            If cont = max Then
                pl.X += 130
                pl.Y = 2
                cont = 0
            Else
                pl.Y += 23
            End If
        Next
        pl = New Point(Label32.Location.X, Label32.Location.Y + 27)
        Dim la As Label, tb As TextBox
        For i As Integer = 0 To ListaClasesDG.Count - 1
            ' Only classes that allow parallel downloads get a row, so listaTB indexes differ from
            ' ListaClasesDG indexes. For that reason the class name goes in Tag, and AceptarBT and
            ' DefectoBT match on it.
            If ListaClasesDG(i).getAdmiteParalelas Then
                la = New Label
                la.Location = pl
                la.AutoSize = True
                la.Text = String.Format(DameCadena("Opciones_MaxParalSer"), ListaClasesDG(i).getNombre)
                ToolTip1.SetToolTip(la, String.Format(DameCadena("Opciones_MaxParalSerTooltip"), ListaClasesDG(i).getNombre))
                Panel3.Controls.Add(la)
                tb = New TextBox
                ' The textbox goes 6 px right of the auto-sized label. Afterwards pl returns to
                ' Label32's X and moves down 27 px for the next row.
                pl.X += la.Width + 6
                tb.Location = pl
                tb.Tag = ListaClasesDG(i).getNombre
                ToolTip1.SetToolTip(tb, String.Format(DameCadena("Opciones_MaxParalSerTooltip"), ListaClasesDG(i).getNombre))
                tb.Text = ListaClasesDG(i).MaxDParalelas.ToString
                tb.Width = 37
                ' antmax gets one entry per textbox, at the same index as listaTB.
                antmax.Add(ListaClasesDG(i).MaxDParalelas)
                listaTB.Add(tb)
                Panel3.Controls.Add(tb)
                pl.Y += 27
                pl.X = Label32.Location.X
            End If
        Next
        'CARGAR LAS OPCIONES
        CheckBox1.Checked = AbrirIW
        CheckBox2.Checked = IniMin
        CheckBox3.Checked = IniciarAb
        CheckBox4.Checked = IniciarAñ
        CheckBox5.Checked = ApagarTer
        CheckBox6.Checked = OpcDescarga.IgnoDesc
        CheckBox7.Checked = MonitorP
        ' Load sets the enabled state here as well as in the handler, because assigning Checked
        ' does not raise CheckedChanged when the value is unchanged.
        CheckBox8.Enabled = CheckBox7.Checked
        Label43.Enabled = CheckBox7.Checked
        CheckBox8.Checked = AutoAñadir
        CheckBox32.Checked = NoPregDete
        CheckBox11.Checked = PathDefecUlt
        TextBox1.Text = PathDefecto
        CheckBox12.Checked = BuscarAct
        CheckBox13.Checked = ReintError
        CheckBox14.Checked = GuardaComent
        CheckBox16.Checked = BorrarHis
        Label2.Enabled = Not CheckBox16.Checked
        Label6.Enabled = Not CheckBox16.Checked
        TextBox2.Enabled = Not CheckBox16.Checked
        ' Each assignment to a digit-filtered box raises TextBox2_TextChanged, which stores the
        ' accepted text in Tag. That seeds the value the filter restores on bad input.
        TextBox2.Text = LimitHis
        TextBox3.Text = OpcDescarga.EsperaMax
        TextBox4.Text = OpcDescarga.TimEsperaReint
        TextBox5.Text = OpcDescarga.NumReintentosMax
        TextBox12.Text = MaxDescParal
        TextBox15.Text = OpcDescarga.LimiteVelocidad
        ' Keeps the global limit as loaded, so AceptarBT can tell whether it was raised.
        antmaxdespparal = MaxDescParal
        CheckBox17.Checked = OpcDescarga.EsperarTermino
        TextBox6.Text = OpcDescarga.Reconector
        TextBox14.Text = OpcDescarga.ParamReconec
        TextBox7.Text = OpcDescarga.TiemEspReconec
        CheckBox18.Checked = OpcDescarga.Proxy
        TextBox8.Text = OpcDescarga.ServidorP
        TextBox9.Text = OpcDescarga.PuertoP
        TextBox10.Text = OpcDescarga.NombreP
        TextBox11.Text = OpcDescarga.PassP
        ' The swatches hold copies of the list colours. Edits reach ListaVEnlaces and
        ' ListaVHistorial only through AceptarBT.
        PicB1.BackColor = Principal.ListaVEnlaces.BackColorImpar
        PicB2.BackColor = Principal.ListaVEnlaces.BackColorPar
        PicB3.BackColor = Principal.ListaVEnlaces.ForeColor
        PicB4.BackColor = Principal.ListaVEnlaces.BackColor
        PicB7.BackColor = Principal.ListaVHistorial.BackColorImpar
        PicB8.BackColor = Principal.ListaVHistorial.BackColorPar
        PicB9.BackColor = Principal.ListaVHistorial.ForeColor
        PicB10.BackColor = Principal.ListaVHistorial.BackColor
        ' Each entry is a comma-separated string. The combo shows field 0, and Button11 takes
        ' field 1 from the entry at the combo's index, so both depend on dame_lista_tareas
        ' returning the same order each time.
        Dim lta As String() = dame_lista_tareas()
        ComboBox1.Items.Clear()
        For i As Integer = 0 To lta.Length - 1
            ComboBox1.Items.Add(lta(i).Split(","c)(0))
        Next
        ComboBox1.SelectedIndex = 0
        CheckBox20.Checked = Principal.TPTimer.Enabled
        For i As Integer = 0 To TPhora.Count - 1
            ' Each row reads "time -- task name", one per entry of the parallel task lists.
            ListBox2.Items.Add(TPhora(i).ToString & " -- " & TareaPorValor(TPtarea(i)))
        Next
        CheckBox53.Checked = ExtraerDefecto
        CheckBox54.Checked = ExtraerPendiente
        CheckBox55.Checked = APermanente
        CheckBox56.Checked = APapelera
        CheckBox52.Checked = ExtraerSubdirectorio
        ' Sonidos holds three sounds. Column 0 is the file path and column 1 the on/off flag as
        ' text. AceptarBT writes Boolean.ToString, which gives "True" or "False", so the
        ' comparison here matches.
        CheckBox50.Checked = Sonidos(0, 1) = "True"
        TextBox18.Text = Sonidos(0, 0)
        CheckBox47.Checked = Sonidos(1, 1) = "True"
        TextBox19.Text = Sonidos(1, 0)
        CheckBox48.Checked = Sonidos(2, 1) = "True"
        TextBox20.Text = Sonidos(2, 0)
        CheckBox19.Checked = Principal.CuadroInfoTSM3.Checked
        CheckBox35.Checked = CIhost
        CheckBox36.Checked = CIestado
        CheckBox37.Checked = CIvelocidad
        CheckBox38.Checked = CIvtotal
        CheckBox39.Checked = CIcola
        CheckBox40.Checked = CI3d
        PictureBox2.BackColor = CIcolorfondo
        PictureBox3.BackColor = CIcolorletras
        ' A caller may put a page index in Tag to open on that page. The index is cleared once
        ' used, so the next opening starts on page 0.
        If Me.Tag IsNot Nothing Then
            ' Assigning SelectedIndex raises ListBox1_SelectedIndexChanged, which shows the
            ' matching page.
            ListBox1.SelectedIndex = Me.Tag
            Me.Tag = Nothing
        Else
            ListBox1.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Ensures the chosen folder ends in a backslash. For example, "C:\Descargas" becomes
    ''' "C:\Descargas\", while a root such as "C:\" is kept as it is.
    ''' </summary>
    Sub PathBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PathBT.Click
        DirectorioFB.ShowDialog()
        ' The dialog result is not checked, so only an empty SelectedPath stops the update.
        If DirectorioFB.SelectedPath = "" Then Return
        If DirectorioFB.SelectedPath.Substring(DirectorioFB.SelectedPath.Length - 1) <> "\" Then
            TextBox1.Text = DirectorioFB.SelectedPath & "\"
        Else
            TextBox1.Text = DirectorioFB.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' The per-class checkboxes, the auto-add option and its label are usable only while clipboard
    ''' monitoring is on.
    ''' </summary>
    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        CheckBox8.Enabled = CheckBox7.Checked
        For i As Integer = 0 To listaCB.Count - 1
            listaCB(i).Enabled = CheckBox7.Checked
        Next
        Label43.Enabled = CheckBox7.Checked
    End Sub

    Private Sub CheckBox16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox16.CheckedChanged
        Label2.Enabled = Not CheckBox16.Checked
        Label6.Enabled = Not CheckBox16.Checked
        TextBox2.Enabled = Not CheckBox16.Checked
    End Sub

    ''' <summary>
    ''' Each index 0–9 shows exactly one group box, and the group numbers do not follow the index
    ''' order. Page 7 also redraws the info-box preview so it reflects the current options.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        GroupBox1.Visible = ListBox1.SelectedIndex = 0
        GroupBox2.Visible = ListBox1.SelectedIndex = 1
        GroupBox3.Visible = ListBox1.SelectedIndex = 2
        GroupBox4.Visible = ListBox1.SelectedIndex = 3
        GroupBox5.Visible = ListBox1.SelectedIndex = 4
        GroupBox9.Visible = ListBox1.SelectedIndex = 5
        GroupBox10.Visible = ListBox1.SelectedIndex = 6
        GroupBox7.Visible = ListBox1.SelectedIndex = 7
        GroupBox11.Visible = ListBox1.SelectedIndex = 8
        GroupBox12.Visible = ListBox1.SelectedIndex = 9
        If GroupBox7.Visible Then actualizar_previa_cuadroinfo()
    End Sub

    Private Sub AceptarBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AceptarBT.Click
        ' The save folder is created if it is missing. On failure the method leaves before any
        ' setting is assigned, so nothing is partly applied.
        If Not My.Computer.FileSystem.DirectoryExists(TextBox1.Text) Then
            Try
                My.Computer.FileSystem.CreateDirectory(TextBox1.Text)
            Catch ex As Exception
                MessageBox.Show(DameCadena("Opciones_RutaGuarNo"), DameCadena("Opciones_RutaNoValida"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        ' An empty reconnector path is accepted. A non-empty one must name an existing file.
        If Not TextBox6.Text = "" And Not My.Computer.FileSystem.FileExists(TextBox6.Text) Then
            MessageBox.Show(DameCadena("Opciones_ReconexionNoHay"), DameCadena("Opciones_AplicacionNoValida"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        AbrirIW = CheckBox1.Checked
        IniMin = CheckBox2.Checked
        IniciarAb = CheckBox3.Checked
        IniciarAñ = CheckBox4.Checked
        ApagarTer = CheckBox5.Checked
        OpcDescarga.IgnoDesc = CheckBox6.Checked
        PathDefecUlt = CheckBox11.Checked
        PathDefecto = TextBox1.Text
        NoPregDete = CheckBox32.Checked
        BuscarAct = CheckBox12.Checked
        ReintError = CheckBox13.Checked
        GuardaComent = CheckBox14.Checked
        BorrarHis = CheckBox16.Checked
        ' The numeric boxes keep only digits (TextBox2_TextChanged); an emptied one counts as 0,
        ' which the floors below raise, so Int32.Parse gets a number.
        For Each tb As TextBox In New TextBox() {TextBox2, TextBox3, TextBox4, TextBox5, TextBox12, TextBox15, TextBox7}
            If tb.Text = "" Then tb.Text = "0"
        Next
        LimitHis = Int32.Parse(TextBox2.Text)
        ' A limit of 0, or one above LimiteMaximoHistorial, becomes LimiteMaximoHistorial. For
        ' example, 0 gives the maximum.
        If LimitHis < 1 Or LimitHis > LimiteMaximoHistorial Then LimitHis = LimiteMaximoHistorial
        OpcDescarga.EsperaMax = Int32.Parse(TextBox3.Text)
        ' Floors apply: a wait of 5 becomes 15, and a retry delay of 3 becomes 10.
        If OpcDescarga.EsperaMax < 15 Then OpcDescarga.EsperaMax = 15
        OpcDescarga.TimEsperaReint = Int32.Parse(TextBox4.Text)
        If OpcDescarga.TimEsperaReint < 10 Then OpcDescarga.TimEsperaReint = 10
        OpcDescarga.NumReintentosMax = Int32.Parse(TextBox5.Text)
        ' No floor here. A value of 0 is treated as no global limit by the restart and pause
        ' checks further down.
        MaxDescParal = Int32.Parse(TextBox12.Text)
        Dim max As Integer
        'guardar la configuracion del numero maximo de descargas paralelas para cada clase
        For i As Integer = 0 To listaTB.Count - 1
            For j As Integer = 0 To ListaClasesDG.Count - 1
                If listaTB(i).Tag = ListaClasesDG(j).getNombre Then
                    max = 0
                    If Not Int32.TryParse(listaTB(i).Text, max) Then
                        max = ListaClasesDG(j).getMaxDefecto
                    End If
                    ListaClasesDG(j).MaxDParalelas = max
                End If
            Next
        Next
        OpcDescarga.LimiteVelocidad = Int32.Parse(TextBox15.Text)
        If OpcDescarga.LimiteVelocidad < 1 Then OpcDescarga.LimiteVelocidad = 0
        ' Runs after LimiteVelocidad is set, so it sees the new value.
        señalar_limite()
        OpcDescarga.EsperarTermino = CheckBox17.Checked
        OpcDescarga.Reconector = TextBox6.Text
        OpcDescarga.ParamReconec = TextBox14.Text.Trim
        ' Clearing the reconnector path also turns the reconnector off in the main window.
        If OpcDescarga.Reconector = "" Then OpcDescarga.Reconectar = False : Principal.señalar_reconector()
        OpcDescarga.TiemEspReconec = Int32.Parse(TextBox7.Text)
        OpcDescarga.Proxy = CheckBox18.Checked
        OpcDescarga.ServidorP = TextBox8.Text
        OpcDescarga.PuertoP = TextBox9.Text
        OpcDescarga.NombreP = TextBox10.Text
        OpcDescarga.PassP = TextBox11.Text
        ' This first save stores the values assigned so far. The call at the end saves again after
        ' the colours, tasks, monitoring and info-box values are also set.
        Guardar_opciones()
        Principal.ListaVEnlaces.BackColorImpar = PicB1.BackColor
        Principal.ListaVEnlaces.BackColorPar = PicB2.BackColor
        Principal.ListaVEnlaces.ForeColor = PicB3.BackColor
        Principal.ListaVEnlaces.BackColor = PicB4.BackColor
        Principal.ListaVHistorial.BackColorImpar = PicB7.BackColor
        Principal.ListaVHistorial.BackColorPar = PicB8.BackColor
        Principal.ListaVHistorial.ForeColor = PicB9.BackColor
        Principal.ListaVHistorial.BackColor = PicB10.BackColor
        'GUARDAR LAS TAREAS PROGRAMADAS
        Principal.TPTimer.Enabled = CheckBox20.Checked
        If Not CheckBox20.Checked Then
            ' With the scheduler off, horaant is set to -1.
            horaant = -1
        End If
        'GUARDAR LAS CLASES QUE MONITOREAN EN EL PORTAPAPELES
        MonitorP = CheckBox7.Checked
        AutoAñadir = CheckBox8.Checked
        ' listaCB(i) maps to DG class i, and the QL classes follow at an offset of the DG count.
        ' This holds only if the class lists are unchanged since Load built the boxes.
        For i As Integer = 0 To ListaClasesDG.Count - 1
            ListaClasesDG(i).IgnorarMonitoreo = listaCB(i).Checked
        Next
        For i As Integer = 0 To ListaClasesQL.Count - 1
            ListaClasesQL(i).IgnorarMonitoreo = listaCB(i + ListaClasesDG.Count).Checked
        Next
        ExtraerDefecto = CheckBox53.Checked
        ExtraerPendiente = CheckBox54.Checked
        APermanente = CheckBox55.Checked
        APapelera = CheckBox56.Checked
        ExtraerSubdirectorio = CheckBox52.Checked
        Sonidos(0, 0) = TextBox18.Text
        Sonidos(0, 1) = CheckBox50.Checked.ToString
        Sonidos(1, 0) = TextBox19.Text
        Sonidos(1, 1) = CheckBox47.Checked.ToString
        Sonidos(2, 0) = TextBox20.Text
        Sonidos(2, 1) = CheckBox48.Checked.ToString
        Principal.CuadroInfoTSM3.Checked = CheckBox19.Checked
        CIhost = CheckBox35.Checked
        CIestado = CheckBox36.Checked
        CIvelocidad = CheckBox37.Checked
        CIvtotal = CheckBox38.Checked
        CIcola = CheckBox39.Checked
        CI3d = CheckBox40.Checked
        CIcolorfondo = PictureBox2.BackColor
        CIcolorletras = PictureBox3.BackColor
        ' The Run entry is added only if absent and removed only if present. AbrirIW is then
        ' re-read from it, so a failed write leaves AbrirIW False.
        If CheckBox1.Checked Then
            If comprobarEnInicio("RDesc") = "" Then ponerEnInicio("RDesc", Application.ExecutablePath)
        Else
            If comprobarEnInicio("RDesc") <> "" Then quitarDeInicio("RDesc")
        End If
        AbrirIW = comprobarEnInicio("RDesc") <> ""
        ' Both lists are refreshed after their colours are assigned.
        Principal.ListaVEnlaces.Refrescar()
        Principal.ListaVHistorial.Refrescar()
        ' Runs after LimitHis is set, so it trims to the new limit.
        limitar_historial()
        Principal.TMonitorP.Enabled = MonitorP
        ' Waiting links are started when the limit was raised, or when it changed to 0. For
        ' example, 2 to 4 starts them, and 3 to 0 starts them. A drop from 4 to 2 is handled by
        ' the pause block instead.
        If antmaxdespparal < MaxDescParal Or ((MaxDescParal = 0 And antmaxdespparal <> MaxDescParal)) Then
            Dim lista As List(Of Integer) = LEnlaces.EnlacesPorEstado(ClaseC.Esperando_Descargar)
            If lista.Count > 0 Then Principal.iniciar(lista)
        End If
        ' Pauses the surplus over the global limit. For example, 7 entries in drmm with a limit of
        ' 4 give ind = 3, so the first three running links in lista are paused. A limit of 0
        ' pauses nothing.
        If drmm.Count > MaxDescParal And MaxDescParal > 0 Then
            Dim ind As Integer = drmm.Count - MaxDescParal
            ' The states a link in drmm shows: starting, waiting for a slot of its host,
            ' connecting, downloading, waiting to retry, reconnecting.
            Dim lista As List(Of Integer) = LEnlaces.EnlacesPorEstado(New ClaseC() {ClaseC.Inicializado, ClaseC.slots_llenos, ClaseC.Reconectando, ClaseC.Descargando, ClaseC.Conectando_Servidor, ClaseC.error_descarga})
            For Each cual As Integer In lista
                ' dame_num_drmm maps the link index to its drmm slot.
                drmm(dame_num_drmm(cual)).PausarDescarga()
                ' The loop stops after ind pauses. If lista holds fewer running links than ind,
                ' all of them are paused.
                ind -= 1 : If ind = 0 Then Exit For
            Next
        End If
        ' Every class that allows parallel downloads gets both calls with its new limit, and all
        ' decreases run before any increase.
        For i As Integer = 0 To ListaClasesDG.Count - 1
            If ListaClasesDG(i).getAdmiteParalelas Then Disminuir_Numero_Descargas_Host(ListaClasesDG(i).getNombre, ListaClasesDG(i).MaxDParalelas)
        Next
        For i As Integer = 0 To ListaClasesDG.Count - 1
            If ListaClasesDG(i).getAdmiteParalelas Then Aumentar_Numero_Descargas_Host(ListaClasesDG(i).getNombre, ListaClasesDG(i).MaxDParalelas)
        Next
        Guardar_opciones()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Digit filter shared by the numeric boxes. Any character that is neither a digit nor a
    ''' control character makes the whole box revert to the text saved in Tag. For example, "12"
    ''' followed by typing "a" gives "12a", which reverts to "12". Restoring the text raises this
    ''' handler again; that pass succeeds and stores Tag again.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged, TextBox3.TextChanged, TextBox4.TextChanged, TextBox5.TextChanged, TextBox12.TextChanged, TextBox15.TextChanged, TextBox7.TextChanged
        For i As Integer = 0 To sender.text.length - 1
            If Not (Char.IsDigit(sender.text, i) Or Char.IsControl(sender.text, i)) Then
                sender.text = sender.tag
                Exit Sub
            End If
        Next
        sender.tag = sender.text
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' FileName is cleared first, so a cancelled dialog leaves it empty and TextBox6 unchanged.
        OFD1.FileName = ""
        OFD1.ShowDialog()
        If OFD1.FileName = "" Then Exit Sub
        TextBox6.Text = OFD1.FileName
    End Sub

    ''' <summary>
    ''' The proxy server, port, user and password boxes are editable only while the proxy is
    ''' enabled.
    ''' </summary>
    Private Sub CheckBox18_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox18.CheckedChanged
        TextBox8.Enabled = CheckBox18.Checked
        TextBox9.Enabled = CheckBox18.Checked
        TextBox10.Enabled = CheckBox18.Checked
        TextBox11.Enabled = CheckBox18.Checked
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Each reset button restores one swatch to the same colour DefectoBT uses. Nothing reaches
        ' the lists until AceptarBT.
        PicB1.BackColor = Drawing.Color.FromArgb(&HFFFFEBCD)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        PicB2.BackColor = Drawing.Color.FromArgb(&HFFFFFFFF)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        PicB3.BackColor = Drawing.Color.FromArgb(&HFF000000)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        PicB7.BackColor = Drawing.Color.FromArgb(&HFFAFEEEE)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        PicB8.BackColor = Drawing.Color.FromArgb(&HFFFFFFFF)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        PicB9.BackColor = Drawing.Color.FromArgb(&HFF000000)
    End Sub

    ''' <summary>
    ''' One handler serves all ten swatches (the info box's PictureBox2 and PictureBox3 too), and
    ''' the colour changes only when the dialog returns OK.
    ''' </summary>
    Private Sub PicB1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicB9.Click, PicB8.Click, PicB7.Click, PicB3.Click, PicB2.Click, PicB1.Click, PicB4.Click, PicB10.Click, PictureBox2.Click, PictureBox3.Click
        If ColD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' sender is late-bound here, so any control listed in Handles works as long as it has
            ' BackColor.
            sender.BackColor = ColD.Color
        End If
    End Sub

    ''' <summary>
    ''' The scheduling controls follow the scheduler checkbox. Removal also needs a selected row.
    ''' </summary>
    Private Sub CheckBox20_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox20.CheckedChanged
        DateTimePicker1.Enabled = CheckBox20.Checked
        ComboBox1.Enabled = CheckBox20.Checked
        CheckBox21.Enabled = CheckBox20.Checked
        Button11.Enabled = CheckBox20.Checked
        ListBox2.Enabled = CheckBox20.Checked
        Button12.Enabled = CheckBox20.Checked And ListBox2.SelectedIndex > -1
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim lta As String() = dame_lista_tareas()
        ' TPhora, TPtarea and TPborrar are parallel lists sharing one index. Entries are added at
        ' once, not only when Aceptar is pressed.
        ' Whole seconds: the picker starts at Now, whose fraction would stay in the task's time.
        TPhora.Add(New TimeSpan(DateTimePicker1.Value.Hour, DateTimePicker1.Value.Minute, DateTimePicker1.Value.Second))
        ' The stored task value is field 1 of the entry at ComboBox1's index.
        TPtarea.Add(lta(ComboBox1.SelectedIndex).Split(","c)(1))
        TPborrar.Add(CheckBox21.Checked)
        ' The list is rebuilt from TPhora, so each row index matches the index in the parallel
        ' lists.
        ListBox2.Items.Clear()
        For i As Integer = 0 To TPhora.Count - 1
            ListBox2.Items.Add(TPhora(i).ToString & " -- " & TareaPorValor(TPtarea(i)))
        Next
    End Sub

    ''' <summary>
    ''' Removes the selected task from ListBox2 and from the three parallel lists at once, as
    ''' Button11 adds it.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim i As Integer = ListBox2.SelectedIndex
        ' SelectedIndex is -1 when no row is selected.
        If i = -1 Then Exit Sub
        TPhora.RemoveAt(i)
        TPtarea.RemoveAt(i)
        TPborrar.RemoveAt(i)
        ListBox2.Items.RemoveAt(i)
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        ' Delete is available only while scheduling is on and a row is selected.
        Button12.Enabled = CheckBox20.Checked And ListBox2.SelectedIndex > -1
    End Sub

    Private Sub CheckBox35_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox35.CheckedChanged, CheckBox36.CheckedChanged, CheckBox37.CheckedChanged, CheckBox38.CheckedChanged, CheckBox39.CheckedChanged, CheckBox40.CheckedChanged, PictureBox2.BackColorChanged, PictureBox3.BackColorChanged
        ' Also runs during Load whenever a value actually changes, including the two colour
        ' swatches' BackColor.
        actualizar_previa_cuadroinfo()
    End Sub

    ''' <summary>
    ''' After PreguntaPorDefecto, puts in the boxes the values cargar_opciones gives when config.dat
    ''' holds none; they apply on Aceptar like any other change. The Run key (CheckBox1) is not in
    ''' config.dat and the scheduled tasks are kept as soon as they are added, so both stay.
    ''' </summary>
    Private Sub DefectoBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefectoBT.Click
        ' Any answer other than Yes leaves the form as it was.
        If MessageBox.Show(DameCadena("PreguntaPorDefecto"), DameCadena("OpcionesPorDefecto"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        CheckBox4.Checked = False
        CheckBox5.Checked = False
        CheckBox6.Checked = True
        CheckBox7.Checked = True
        CheckBox8.Checked = False
        For Each cb As CheckBox In listaCB
            cb.Checked = False
        Next
        CheckBox32.Checked = False
        CheckBox11.Checked = False
        TextBox1.Text = "c:\downloads\"
        CheckBox12.Checked = True
        CheckBox13.Checked = False
        CheckBox14.Checked = True
        CheckBox16.Checked = False
        ' These numeric assignments pass through the digit filter and refresh each box's Tag.
        TextBox2.Text = LimiteMaximoHistorial
        TextBox3.Text = 15
        TextBox4.Text = 30
        TextBox5.Text = 5
        ' A global parallel limit of 0, which AceptarBT treats as no limit.
        TextBox12.Text = 0
        TextBox15.Text = 0
        For i As Integer = 0 To listaTB.Count - 1
            For j As Integer = 0 To ListaClasesDG.Count - 1
                ' Per-class boxes are matched by the name in Tag, as in AceptarBT, and get each
                ' class's default.
                If listaTB(i).Tag = ListaClasesDG(j).getNombre Then listaTB(i).Text = ListaClasesDG(j).getMaxDefecto
            Next
        Next
        CheckBox17.Checked = False
        TextBox6.Text = ""
        TextBox14.Text = ""
        TextBox7.Text = 0
        CheckBox18.Checked = False
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox10.Text = ""
        TextBox11.Text = ""
        PicB1.BackColor = Drawing.Color.FromArgb(&HFFFFEBCD)
        PicB2.BackColor = Drawing.Color.FromArgb(&HFFFFFFFF)
        PicB3.BackColor = Drawing.Color.FromArgb(&HFF000000)
        PicB4.BackColor = Drawing.Color.FromArgb(&HFFFFFFFF)
        PicB7.BackColor = Drawing.Color.FromArgb(&HFFAFEEEE)
        PicB8.BackColor = Drawing.Color.FromArgb(&HFFFFFFFF)
        PicB9.BackColor = Drawing.Color.FromArgb(&HFF000000)
        PicB10.BackColor = Drawing.Color.FromArgb(&HFFFFFFFF)
        CheckBox20.Checked = False
        CheckBox53.Checked = True
        CheckBox54.Checked = True
        CheckBox55.Checked = False
        CheckBox56.Checked = False
        CheckBox52.Checked = False
        CheckBox50.Checked = False
        TextBox18.Text = ""
        CheckBox47.Checked = False
        TextBox19.Text = ""
        CheckBox48.Checked = True
        ' The default third sound is a file under the application's startup folder.
        TextBox20.Text = Application.StartupPath & "\sonidos\Big_clun-Public_D-348.wav"
        CheckBox19.Checked = True
        CheckBox35.Checked = True
        CheckBox36.Checked = True
        CheckBox37.Checked = False
        CheckBox38.Checked = False
        CheckBox39.Checked = True
        CheckBox40.Checked = True
        PictureBox2.BackColor = Drawing.Color.FromArgb(&HFF000000)
        PictureBox3.BackColor = Drawing.Color.FromArgb(&HFFFFFFFF)
    End Sub

End Class
