
''' <summary>
''' Opciones (J40), arrancar con Windows y el menu Idioma (J41).
''' </summary>
Public Class OpcionesTests

    ''' <summary>
    ''' Path of the config.dat next to the executable; the tests read it to check what was saved,
    ''' and some replace it and later put back the bytes they found.
    ''' </summary>
    Private Shared ReadOnly Config As String = IO.Path.Combine(Application.StartupPath, "config.dat")

    ''' <summary>Sale como el usuario y vuelve a arrancar; si se pide, antes deja config.dat como era (Nothing: sin fichero).</summary>
    Private Shared Function Reiniciar(ByVal p As Principal, Optional ByVal restaurar As Boolean = False, Optional ByVal previo As Byte() = Nothing) As Principal
        ' The options are left the way a user leaves them, through the exit button. The file is
        ' restored only after that, so anything written while exiting is replaced by the saved
        ' bytes.
        p.SalirSB.PerformClick()
        Esperar(200)
        If restaurar Then
            ' A Nothing snapshot means no config.dat existed before the test, so deleting it
            ' returns to that state.
            If previo Is Nothing Then IO.File.Delete(Config) Else IO.File.WriteAllBytes(Config, previo)
        End If
        ' Ventana hands back the default Principal instance and shows it again if it is hidden, so
        ' the new window loads whatever config.dat now holds.
        Return Ventana()
    End Function

    Private Shared Function Leer(ByVal clave As String) As String
        ' Reads from the "Opciones" section and returns "" for a missing key, so every assertion
        ' compares the text exactly as stored.
        Return New CIniClass(Config).LeeIni("Opciones", clave, "")
    End Function

    ''' <summary>Opciones abierta sin modo modal, para que Responder conteste solo a sus mensajes.</summary>
    Private Shared Function Abrir() As Opciones
        Ventana()
        ' Clearing the default instance makes the next access build a fresh Opciones in its
        ' initial state. Show is not modal, so the test can drive the controls directly.
        RDesc.My.MyProject.Forms.Opciones = Nothing
        Dim o As Opciones = RDesc.My.MyProject.Forms.Opciones
        o.Show()
        Return o
    End Function

    <Fact>
    Sub AceptarGuardaCadaPaginaYElReinicioLaMuestra()
        Dim p As Principal = Ventana()
        ' The bytes are kept, or Nothing if there is no file, so the Finally block can return
        ' config.dat to its earlier state.
        Dim previo As Byte() = If(IO.File.Exists(Config), IO.File.ReadAllBytes(Config), Nothing)
        Dim carpeta As String = Application.StartupPath & "\descargas-opciones\"
        Dim paginas As Integer = 0, servicio As String = Nothing, marcado As String = Nothing
        Try
            ' The modal dialog blocks the click, so the answer and callback must be registered
            ' before OpcionesSM is clicked. The callback runs against the open Opciones.
            Responder(DialogResult.OK, Sub(f)
                                           Dim o As Opciones = f
                                           Dim grupos As GroupBox() = {o.GroupBox1, o.GroupBox2, o.GroupBox3, o.GroupBox4, o.GroupBox5, o.GroupBox9, o.GroupBox10, o.GroupBox7, o.GroupBox11, o.GroupBox12}
                                           ' For each of the 10 list entries, exactly one group
                                           ' must be visible and it must be the one at the same
                                           ' index. Ten passes therefore show the list maps
                                           ' one-to-one onto the groups in this order.
                                           For i As Integer = 0 To 9
                                               o.ListBox1.SelectedIndex = i
                                               If grupos.Count(Function(g) g.Visible) = 1 AndAlso grupos(i).Visible Then paginas += 1
                                           Next
                                           o.CheckBox14.Checked = False
                                           o.TextBox1.Text = carpeta
                                           o.TextBox2.Text = "150"
                                           o.TextBox3.Text = "40"
                                           ' The Tag of the first TextBox in Panel3 names the
                                           ' service whose limit it holds, and it forms the key
                                           ' "Max" & Tag checked below.
                                           Dim tb As TextBox = o.Panel3.Controls.OfType(Of TextBox).First
                                           servicio = tb.Tag
                                           tb.Text = "1"
                                           o.TextBox14.Text = "-r"
                                           o.TextBox7.Text = "5"
                                           o.TextBox8.Text = "proxy.local"
                                           o.PicB2.BackColor = Color.FromArgb(-65536)
                                           o.CheckBox8.Checked = True
                                           ' The Text of the second CheckBox in Panel2 forms the
                                           ' key "IgnoM" & Text.
                                           Dim cb As CheckBox = o.Panel2.Controls.OfType(Of CheckBox).ElementAt(1)
                                           marcado = cb.Text
                                           cb.Checked = True
                                           o.CheckBox20.Checked = True
                                           o.CheckBox37.Checked = True
                                           o.PictureBox3.BackColor = Color.FromArgb(-256)
                                           o.CheckBox52.Checked = True
                                           o.CheckBox50.Checked = True
                                           o.TextBox18.Text = "fin.wav"
                                           ' Aceptar closes the dialog. The assertions after the
                                           ' click read config.dat, so accepting must write the
                                           ' file at once, not only when the program exits.
                                           o.AceptarBT.PerformClick()
                                       End Sub)
            p.OpcionesSM.PerformClick()
            Assert.Equal(10, paginas)
            ' A folder that did not exist is created when it is accepted.
            Assert.True(IO.Directory.Exists(carpeta))
            ' Both arrays line up key by key. Colors are stored as their signed ARGB integers and
            ' check boxes as "True"/"False". TextBox18 goes to Sonido-0-0 and CheckBox50 to
            ' Sonido-0-1.
            Assert.Equal(
                {"False", carpeta, "150", "40", "1", "-r", "5", "proxy.local", "-65536", "True", "True", "True", "True", "-256", "True", "fin.wav", "True"},
                {Leer("GuardaComent"), Leer("PathDefecto"), Leer("LimitHis"), Leer("EsperaMax"), Leer("Max" & servicio), Leer("ParamReconec"), Leer("TiemEspReconec"), Leer("ServidorP"),
                 Leer("ColEn2"), Leer("AutoAñadir"), Leer("IgnoM" & marcado), Leer("TPactivas"), Leer("CIvelocidad"), Leer("CIcolorletras"), Leer("ExtraerSubdirectorio"),
                 Leer("Sonido-0-0"), Leer("Sonido-0-1")})

            ' The restart does not restore the file, so the new instance loads the config.dat that
            ' was just written.
            p = Reiniciar(p)
            Dim vistos As Object() = Nothing
            ' Cancel lets the test read the controls without saving again.
            Responder(DialogResult.Cancel, Sub(f)
                                               Dim o As Opciones = f
                                               vistos = {o.CheckBox14.Checked, o.TextBox1.Text, o.TextBox2.Text, o.TextBox3.Text, o.Panel3.Controls.OfType(Of TextBox).First.Text,
                                                         o.TextBox14.Text, o.TextBox7.Text, o.TextBox8.Text, o.PicB2.BackColor.ToArgb, o.CheckBox8.Checked,
                                                         o.Panel2.Controls.OfType(Of CheckBox).ElementAt(1).Checked, o.CheckBox20.Checked, o.CheckBox37.Checked,
                                                         o.PictureBox3.BackColor.ToArgb, o.CheckBox52.Checked, o.TextBox18.Text, o.CheckBox50.Checked}
                                           End Sub)
            p.OpcionesSM.PerformClick()
            ' Colors are compared through ToArgb because Color equality also compares how the
            ' color was made, not only its value.
            Assert.Equal(New Object() {False, carpeta, "150", "40", "1", "-r", "5", "proxy.local", -65536, True, True, True, True, -256, True, "fin.wav", True}, vistos)
        Finally
            ' The window is restarted with the original file. The folder is deleted recursively.
            p = Reiniciar(p, True, previo)
            IO.Directory.Delete(carpeta.TrimEnd("\"c), True)
        End Try
    End Sub

    ''' <summary>
    ''' Ejecutar ahora sin reconector abre Opciones en la pagina 2 (Tag 2); Cancelar no cambia nada.
    ''' La instancia por defecto se vuelve a abrir desde la bandeja en la pagina 0, sin filas repetidas,
    ''' y Aceptar guarda la casilla de servicio que se ve.
    ''' </summary>
    <Fact>
    Sub CancelarNoCambiaYLaSiguienteAperturaEmpiezaDeNuevo()
        Dim p As Principal = Ventana()
        ' These shared settings are changed below, so their values are kept for the Finally block.
        Dim reconector As String = OpcDescarga.Reconector, espera As Integer = OpcDescarga.EsperaMax
        Dim pagina As Integer = -1, cajas As Integer = -1, marcado As String = Nothing
        ' With an empty Reconector, EjecutarAhora first shows a message. The nested Responder
        ' answers it with Yes and then cancels the Opciones that opens next.
        OpcDescarga.Reconector = ""
        Try
            Responder(DialogResult.Yes, Sub(m) Responder(DialogResult.Cancel, Sub(f)
                                                                                   Dim o As Opciones = f
                                                                                   pagina = o.ListBox1.SelectedIndex
                                                                                   ' This change must be discarded by Cancel, and the
                                                                                   ' EsperaMax assertion checks that.
                                                                                   o.TextBox3.Text = espera + 7
                                                                               End Sub))
            p.EjecutarAhoraSB.PerformClick()
            ' Opening from EjecutarAhora selects list index 2.
            Assert.Equal(2, pagina)
            Assert.Equal(espera, OpcDescarga.EsperaMax)

            ' The same default instance is reopened from the tray menu. It must start again on
            ' page 0 and must not add rows a second time.
            Responder(DialogResult.OK, Sub(f)
                                           Dim o As Opciones = f
                                           pagina = o.ListBox1.SelectedIndex
                                           cajas = o.Panel2.Controls.Count + o.Panel3.Controls.Count
                                           Dim cb As CheckBox = o.Panel2.Controls.OfType(Of CheckBox).Last
                                           marcado = cb.Text
                                           cb.Checked = True
                                           o.AceptarBT.PerformClick()
                                       End Sub)
            p.OpcionesTSM3.PerformClick()
            Assert.Equal(0, pagina)
            Dim paralelas As Integer = ListaClasesDG.Where(Function(d) d.getAdmiteParalelas).Count
            ' The expected control count is one per DG and QL class, one more, and two more for
            ' each DG class that allows parallel downloads. For example, 3 DG classes with 1
            ' parallel and 2 QL classes give 3+2+1+2 = 8.
            Assert.Equal(ListaClasesDG.Count + ListaClasesQL.Count + 1 + 2 * paralelas, cajas)
            ' Only the class of the last Panel2 check box may end up with IgnorarMonitoreo, which
            ' also shows that the box text is the class name.
            Assert.Equal({marcado}, ListaClasesDG.Where(Function(d) d.IgnorarMonitoreo).Select(Function(d) d.getNombre).Concat(
                                    ListaClasesQL.Where(Function(q) q.IgnorarMonitoreo).Select(Function(q) q.GetNombre)).ToArray)
        Finally
            ' The flags and Reconector are put back, and Guardar_opciones writes them, so later
            ' tests start from the earlier settings.
            For Each d In ListaClasesDG : d.IgnorarMonitoreo = False : Next
            For Each q In ListaClasesQL : q.IgnorarMonitoreo = False : Next
            OpcDescarga.Reconector = reconector
            Guardar_opciones()
        End Try
    End Sub

    <Fact>
    Sub AceptarRechazaCarpetaYReconectorNoValidos()
        Dim o As Opciones = Abrir()
        ' GetTempFileName creates a real file. A path under it cannot be a folder, so the first
        ' Aceptar must fail validation.
        Dim limite As Integer = LimitHis, fichero As String = IO.Path.GetTempFileName(), titulo As String = Nothing
        Try
            ' The history limit is halved with integer division. Asserting that LimitHis did not
            ' change shows that a rejected Aceptar applies nothing.
            o.TextBox2.Text = limite \ 2
            o.TextBox1.Text = fichero & "\sub\"
            ' The message box is answered with OK, and its title is captured so the test can tell
            ' which check rejected the input.
            Responder(DialogResult.OK, Sub(f) titulo = f.Text)
            o.AceptarBT.PerformClick()
            Assert.Equal(DameCadena("Opciones_RutaNoValida"), titulo)
            Assert.Equal(limite, LimitHis)

            ' A valid folder is put back so that only the executable path below fails.
            o.TextBox1.Text = PathDefecto
            o.TextBox6.Text = Application.StartupPath & "\no-existe.exe"
            Responder(DialogResult.OK, Sub(f) titulo = f.Text)
            o.AceptarBT.PerformClick()
            Assert.Equal(DameCadena("Opciones_AplicacionNoValida"), titulo)
            Assert.Equal(limite, LimitHis)
            ' After a rejection the form stays open.
            Assert.True(o.Visible)
        Finally
            o.Dispose()
            ' The temp file is deleted so it is not left behind.
            IO.File.Delete(fichero)
        End Try
    End Sub

    ''' <summary>
    ''' Las cajas numericas solo guardan cifras: una letra devuelve el ultimo texto valido y una caja
    ''' vaciada cuenta como 0, que sube al minimo, sin que Aceptar se quede a medias.
    ''' </summary>
    <Fact>
    Sub CajasNumericasSoloAdmitenCifras()
        Dim o As Opciones = Abrir()
        Dim espera As Integer = OpcDescarga.EsperaMax, reintento As Integer = OpcDescarga.TimEsperaReint, paralelas As Integer = MaxDescParal
        Try
            o.TextBox3.Text = "45"
            ' A valid value is entered first. Adding a letter then reverts the box to that last
            ' valid text, "45".
            o.TextBox3.Text = "45x"
            Assert.Equal("45", o.TextBox3.Text)
            ' No valid value was typed here, so the box falls back to the current MaxDescParal.
            o.TextBox12.Text = "2a"
            Assert.Equal(MaxDescParal.ToString, o.TextBox12.Text)
            ' An empty box counts as 0 and is raised to the minimum. The assertion on
            ' TimEsperaReint below fixes that minimum at 10.
            o.TextBox4.Text = ""
            o.AceptarBT.PerformClick()
            ' The form is hidden only if Aceptar ran to the end.
            Assert.False(o.Visible)
            Assert.Equal(45, OpcDescarga.EsperaMax)
            Assert.Equal(10, OpcDescarga.TimEsperaReint)
        Finally
            o.Dispose()
            ' The shared values are restored and saved so config.dat matches what it held before.
            OpcDescarga.EsperaMax = espera
            OpcDescarga.TimEsperaReint = reintento
            Guardar_opciones()
        End Try
    End Sub

    ''' <summary>
    ''' Los controles de pagina que no tenian manejador: CheckBox16 con el limite del historial, los
    ''' colores del cuadro de informacion (con su vista previa), y Quitar en las tareas programadas
    ''' (que se guardan en segundos enteros).
    ''' </summary>
    <Fact>
    Sub CheckBox16ColoresDelCuadroYQuitarTarea()
        Dim o As Opciones = Abrir()
        Dim n As Integer = TPhora.Count
        Try
            o.CheckBox16.Checked = True
            ' `Or` and `And` evaluate both operands. Checking the box must disable both controls,
            ' and clearing it must enable both.
            Assert.False(o.TextBox2.Enabled Or o.Label2.Enabled)
            o.CheckBox16.Checked = False
            Assert.True(o.TextBox2.Enabled And o.Label6.Enabled)

            ' Page 7 holds the colors of the information box.
            o.ListBox1.SelectedIndex = 7
            ' OnClick is protected, and PictureBox has no PerformClick, so reflection is used to
            ' raise Click.
            Dim clic As MethodInfo = GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance)
            ' The color is set on ColD before the click. Answering OK makes the handler copy it
            ' into PictureBox2 and into the PreviaLA preview.
            o.ColD.Color = Color.FromArgb(-16744448)
            Responder(DialogResult.OK)
            clic.Invoke(o.PictureBox2, {EventArgs.Empty})
            Assert.Equal(-16744448, o.PictureBox2.BackColor.ToArgb)
            Assert.Equal(o.PictureBox2.BackColor, o.PreviaLA.BackColor)
            Dim letras As Color = o.PictureBox3.BackColor
            ' Cancelling the color dialog must leave PictureBox3 unchanged.
            Responder(DialogResult.Cancel)
            clic.Invoke(o.PictureBox3, {EventArgs.Empty})
            Assert.Equal(letras, o.PictureBox3.BackColor)

            ' Page 6 holds the scheduled tasks. Two tasks are added at 08:00 and at 22:00:00.250.
            o.ListBox1.SelectedIndex = 6
            o.CheckBox20.Checked = True
            o.ComboBox1.SelectedIndex = 0
            o.DateTimePicker1.Value = Today.AddHours(8)
            o.Button11.PerformClick()
            o.DateTimePicker1.Value = Today.AddHours(22).AddMilliseconds(250)
            o.Button11.PerformClick()
            ' Quitar stays disabled until a task is selected.
            Assert.False(o.Button12.Enabled)
            ' Index n is the first entry after the tasks that already existed. After it is
            ' removed, the three lists and the ListBox must each hold n+1 entries.
            o.ListBox2.SelectedIndex = n
            Assert.True(o.Button12.Enabled)
            o.Button12.PerformClick()
            Assert.Equal({n + 1, n + 1, n + 1, n + 1}, {TPhora.Count, TPtarea.Count, TPborrar.Count, o.ListBox2.Items.Count})
            ' The milliseconds are dropped, so the task is stored as whole seconds, 22:00:00.
            Assert.Equal(New TimeSpan(22, 0, 0), TPhora(n))
            Assert.StartsWith("22:00:00 -- ", o.ListBox2.Items(n).ToString)
        Finally
            o.Dispose()
            ' Every entry added by the test is removed from all three parallel lists together.
            While TPhora.Count > n
                TPhora.RemoveAt(n) : TPtarea.RemoveAt(n) : TPborrar.RemoveAt(n)
            End While
        End Try
    End Sub

    ''' <summary>
    ''' Por defecto pregunta (No no cambia nada) y pone en las paginas los valores que da
    ''' cargar_opciones sin config.dat; no se aplican hasta Aceptar.
    ''' </summary>
    <Fact>
    Sub PorDefectoPreguntaYPoneLosValoresSinConfig()
        Dim o As Opciones = Abrir()
        Dim espera As Integer = OpcDescarga.EsperaMax, pregunta As String = Nothing
        Try
            Dim tb As TextBox = o.Panel3.Controls.OfType(Of TextBox).First
            ' These values differ from the defaults, so the first, refused DefectoBT click can be
            ' seen to change nothing.
            o.TextBox3.Text = "99"
            tb.Text = "9"
            o.CheckBox52.Checked = True
            o.CheckBox6.Checked = False
            o.PicB7.BackColor = Color.Red
            o.PictureBox2.BackColor = Color.Red
            Responder(DialogResult.No)
            o.DefectoBT.PerformClick()
            Assert.Equal("99", o.TextBox3.Text)

            ' Yes applies the defaults, and the question text is captured to check which message
            ' was shown.
            Responder(DialogResult.Yes, Sub(f) pregunta = f.Text)
            o.DefectoBT.PerformClick()
            Assert.Equal(DameCadena("OpcionesPorDefecto"), pregunta)
            ' The expected default limit comes from the getMaxDefecto of the class named by the
            ' box Tag.
            Dim defecto As Integer = ListaClasesDG.First(Function(d) d.getNombre = tb.Tag).getMaxDefecto
            ' Colors are compared as ARGB integers, in the same order as the list of controls.
            Assert.Equal(New Object() {"15", "30", "5", "2000", defecto.ToString, False, True, True, -5247250, -16777216, "c:\downloads\"},
                         New Object() {o.TextBox3.Text, o.TextBox4.Text, o.TextBox5.Text, o.TextBox2.Text, tb.Text, o.CheckBox52.Checked, o.CheckBox6.Checked,
                                       o.CheckBox7.Checked, o.PicB7.BackColor.ToArgb, o.PictureBox2.BackColor.ToArgb, o.TextBox1.Text})
            ' The defaults only fill the pages; the live settings stay as they were until Aceptar.
            Assert.Equal(espera, OpcDescarga.EsperaMax)
        Finally
            o.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' CheckBox1 pone y quita RDesc en la clave Run de HKLM (el almacen de registro de Mono), y
    ''' el siguiente arranque la muestra marcada.
    ''' </summary>
    <Fact>
    Sub ArrancarConWindowsQuedaEnLaClaveRun()
        Dim p As Principal = Ventana()
        Dim marcado As Boolean
        Try
            Responder(DialogResult.OK, Sub(f)
                                           ' Checking CheckBox1 and accepting must set AbrirIW and
                                           ' write a Run entry that contains the executable path.
                                           CType(f, Opciones).CheckBox1.Checked = True
                                           CType(f, Opciones).AceptarBT.PerformClick()
                                       End Sub)
            p.OpcionesSM.PerformClick()
            Assert.True(AbrirIW)
            Assert.Contains(Application.ExecutablePath, comprobarEnInicio("RDesc"))

            ' After a restart the box must load as checked. Unchecking it and accepting removes
            ' the entry, leaving "".
            p = Reiniciar(p)
            Responder(DialogResult.OK, Sub(f)
                                           marcado = CType(f, Opciones).CheckBox1.Checked
                                           CType(f, Opciones).CheckBox1.Checked = False
                                           CType(f, Opciones).AceptarBT.PerformClick()
                                       End Sub)
            p.OpcionesSM.PerformClick()
            Assert.True(marcado)
            Assert.False(AbrirIW)
            Assert.Equal("", comprobarEnInicio("RDesc"))
        Finally
            ' The entry and the flag are cleared even if an assertion failed.
            quitarDeInicio("RDesc")
            AbrirIW = False
        End Try
    End Sub

    ''' <summary>
    ''' Cada idioma del menu fija Idioma y la cultura, marca solo su elemento y renombra menus,
    ''' botones, pestañas y columnas con los textos de su idioma; el elegido se guarda en config.dat.
    ''' </summary>
    <Fact>
    Sub IdiomaRenombraMarcaSoloElElegidoYSeGuarda()
        Dim p As Principal = Ventana()
        Dim cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
        Try
            For Each item As ToolStripMenuItem In p.IdiomaSM.DropDownItems
                ' Each text is set to "x" first, so the assertions only pass if choosing the
                ' language renames it.
                p.ArchivoSM.Text = "x" : p.PlaySB.ToolTipText = "x" : p.TabPage2.Text = "x" : p.ListaVEnlaces.Columns(0).Text = "x"
                item.PerformClick()
                ' The item Tag is a culture name; it becomes both Idioma and the UI culture of the
                ' thread.
                Assert.Equal(item.Tag, Idioma)
                Assert.Equal(item.Tag, Threading.Thread.CurrentThread.CurrentUICulture.Name)
                Assert.Equal({item}, p.IdiomaSM.DropDownItems.OfType(Of ToolStripMenuItem).Where(Function(m) m.Checked).ToArray)
                Dim c As New Globalization.CultureInfo(CStr(item.Tag)), r As System.Resources.ResourceManager = RDesc.My.Resources.Resources.ResourceManager
                ' The expected text of TabPage2 is the formatted history string with the link
                ' count. The column text comes from the key "P_" & the column Tag.
                Assert.Equal({r.GetString("ArchivoSM_Text", c), r.GetString("PlaySB_ToolTipText", c), String.Format(r.GetString("Modulo_HistorialN", c), LHistorial.CountAllEnlaces), r.GetString("P_" & p.ListaVEnlaces.Columns(0).Tag, c)},
                             {p.ArchivoSM.Text, p.PlaySB.ToolTipText, p.TabPage2.Text, p.ListaVEnlaces.Columns(0).Text})
                ' Only Spanish gives "Archivo", which shows the other languages really replace
                ' that text.
                Assert.Equal(item Is p.EspañolSM, p.ArchivoSM.Text = "Archivo")
            Next

            ' English is chosen and the window restarted, so the value read back must have come
            ' from config.dat.
            p.InglesSM.PerformClick()
            p = Reiniciar(p)
            Assert.Equal("en", Leer("Idioma"))
            Assert.Equal("en", Idioma)
            Assert.True(p.InglesSM.Checked And Not p.EspañolSM.Checked)
            Assert.Equal({"File", "Start all"}, {p.ArchivoSM.Text, p.PlaySB.ToolTipText})
        Finally
            ' Spanish and the original culture are restored and saved so later tests see the usual
            ' texts.
            p.EspañolSM.PerformClick()
            Threading.Thread.CurrentThread.CurrentUICulture = cultura
            Guardar_opciones()
        End Try
    End Sub

End Class
