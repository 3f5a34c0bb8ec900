''' <summary>
''' Los menus, botones, temporizadores y el trabajador de la ventana principal que no tenian
''' manejador, y las ventanas que abren.
''' </summary>
Public Class EventosTests

    ''' <summary>
    ''' Path of the settings file the program writes its options to; the tests read it back with
    ''' CIniClass to check that a menu choice was saved, not just shown.
    ''' </summary>
    Private Shared ReadOnly Config As String = IO.Path.Combine(Application.StartupPath, "config.dat")

    ''' <summary>Un programa falso: un guion de shell con esa orden, en esa carpeta; su ruta.</summary>
    Private Shared Function Guion(ByVal carpeta As String, ByVal nombre As String, ByVal orden As String) As String
        ' Writes a /bin/sh script that runs the given command, so the tests need a Unix-like host
        ' with sh and chmod; the folder is created first so WriteAllText cannot fail on a missing
        ' directory.
        Dim ruta As String = IO.Path.Combine(carpeta, nombre)
        IO.Directory.CreateDirectory(carpeta)
        IO.File.WriteAllText(ruta, "#!/bin/sh" & vbLf & orden & vbLf)
        ' Waiting for chmod to finish ensures the execute bit is set before the caller starts the
        ' script; without it the first launch could fail.
        Process.Start("chmod", "+x """ & ruta & """").WaitForExit()
        Return ruta
    End Function

    ''' <summary>Lanza el Tick de un temporizador del programa como lo hace el propio temporizador.</summary>
    Private Shared Sub Disparar(ByVal t As Timer)
        ' OnTick is protected, so it is called by reflection; the Tick handlers then run at once
        ' on the test thread, whether or not the timer is enabled and without waiting for its
        ' interval.
        GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(t, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Ejecuta la accion; cualquier dialogo modal que abra se cierra y se cuenta.</summary>
    Private Shared Function DialogosAbiertos(ByVal accion As Action) As Integer
        ' A 50 ms polling timer runs while the action is blocked inside a ShowDialog loop. Each
        ' modal form it finds gets Cancel, which ends that ShowDialog, and is counted. The extra
        ' 200 ms catches dialogs opened after the action returns, so a result of 0 means no modal
        ' dialog appeared in that span.
        Dim n As Integer = 0
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   ' Only one dialog is handled per tick, so the form that was
                                   ' just cancelled is not counted again in the same pass.
                                   If f.Modal Then n += 1 : f.DialogResult = DialogResult.Cancel : Exit For
                               Next
                           End Sub
        t.Start()
        accion()
        Esperar(200)
        t.Stop()
        Return n
    End Function

    ''' <summary>El Tick de TPTimer a la hora de una tarea nueva de este minuto.</summary>
    Private Shared Sub Tarea(ByVal p As Principal, ByVal codigo As String, ByVal borrar As Boolean)
        ' If less than two seconds remain in the minute, the helper waits 2.5 s so the task time
        ' and the Tick fall in the same minute. For example, at 10:00:58.4 it waits until
        ' 10:01:00.9 and then records that time.
        If Now.Second >= 58 Then Esperar(2500)
        ' TPhora, TPtarea and TPborrar are parallel lists, so one entry is added to each at the
        ' same index; TPborrar says whether the task is removed after it runs.
        TPhora.Add(Now.TimeOfDay)
        TPtarea.Add(codigo)
        TPborrar.Add(borrar)
        ' horaant = -1 clears the last handled minute; otherwise a Tick in a minute that was
        ' already handled would skip the new task, as the second Tick in the shutdown test shows.
        horaant = -1
        Disparar(p.TPTimer)
    End Sub

    ''' <summary>
    ''' Both lists are emptied and saved so that later tests, and the files they load, start with no
    ''' packages.
    ''' </summary>
    Private Shared Sub VaciarListas()
        LEnlaces.ClearAll()
        LHistorial.ClearAll()
        LEnlaces.Save()
        LHistorial.Save()
    End Sub

    <Fact>
    Sub ElLimiteDeVelocidadSeEligeEnLosMenusYQuedaEnConfig()
        Dim p As Principal = Ventana()
        ' One click checks the 50 KB/s item and its twin in the other menu, updates the status
        ' text and writes LimiteVelocidad to the settings file.
        p.L50TSM3.PerformClick()
        Assert.Equal(50, OpcDescarga.LimiteVelocidad)
        Assert.True(p.L50TSM3.Checked And p.KBsToolStripMenuItem4.Checked)
        Assert.Equal("Límite de velocidad: 50 KB/s", p.LimiteVelBS.Text)
        Assert.Equal("50", New CIniClass(Config).LeeIni("Opciones", "LimiteVelocidad", ""))

        ' A value of 0 means no limit; resetting it also keeps later tests from running with a
        ' download cap.
        p.SinLimiteToolStripMenuItem.PerformClick()
        Assert.Equal(0, OpcDescarga.LimiteVelocidad)
        Assert.True(p.SLTSM3.Checked And Not p.L50TSM3.Checked)
        Assert.Equal("0", New CIniClass(Config).LeeIni("Opciones", "LimiteVelocidad", ""))
    End Sub

    <Fact>
    Sub ElLimiteManualSoloAceptaUnNumero()
        Dim p As Principal = Ventana()
        ' The input box is answered with OK and "75", so the manual item and its twin end up
        ' checked and the limit becomes 75.
        Responder(DialogResult.OK, Sub(f) CType(f, frmInputBox).TextBox1.Text = "75")
        p.ManualSM.PerformClick()
        Assert.Equal(75, OpcDescarga.LimiteVelocidad)
        Assert.True(p.ManualSM.Checked And p.MTSM3.Checked)

        ' Text that is not a number leaves the previous limit of 75 unchanged.
        Responder(DialogResult.OK, Sub(f) CType(f, frmInputBox).TextBox1.Text = "rápido")
        p.MTSM3.PerformClick()
        Assert.Equal(75, OpcDescarga.LimiteVelocidad)
        ' Cancel discards even a valid number: the limit stays 75, not 20.
        Responder(DialogResult.Cancel, Sub(f) CType(f, frmInputBox).TextBox1.Text = "20")
        p.ManualSM.PerformClick()
        Assert.Equal(75, OpcDescarga.LimiteVelocidad)

        ' Returns to no limit so the shared options are left as they were found.
        p.SinLimiteToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Sub LosCaptchasManualesSeActivanYDesactivan()
        Dim p As Principal = Ventana()
        ' items(i) and marcas(i) are paired by position, so each menu item is checked against its
        ' own flag in OpcDescarga.
        Dim items() As ToolStripMenuItem = {p.CapManualSM, p.CapGManualSM, p.CapNManualSM, p.CapHManualSM}
        Dim marcas() As Func(Of Boolean) = {Function() OpcDescarga.MegaManual, Function() OpcDescarga.GigaManual,
                                            Function() OpcDescarga.NetlManual, Function() OpcDescarga.HotfManual}
        For i As Integer = 0 To items.Length - 1
            Dim antes As Boolean = items(i).Checked
            ' Each item is clicked twice. The first click flips both Checked and the flag; the
            ' second restores the flag, so the test leaves the options unchanged.
            items(i).PerformClick()
            Assert.Equal(Not antes, items(i).Checked)
            Assert.Equal(Not antes, marcas(i)())
            items(i).PerformClick()
            Assert.Equal(antes, marcas(i)())
        Next
    End Sub

    <Fact>
    Sub ElReconectorSeActivaSoloConUnProgramaConfigurado()
        Dim p As Principal = Ventana()
        ' With no reconnect program set, enabling asks a question. Answering No must leave the
        ' flag, the button and the menu item all off.
        OpcDescarga.Reconector = ""
        OpcDescarga.Reconectar = False
        Responder(DialogResult.No)
        p.ReconecSB.PerformClick()
        Assert.False(OpcDescarga.Reconectar Or p.ReconecSB.Checked Or p.ReconTSM3.Checked)

        ' Si: las opciones se abren en la pagina del reconector.
        Dim pagina As Integer = -1
        ' Answering Yes opens Opciones. The nested answer records which page of ListBox1 is
        ' selected and then cancels; index 2 is the reconnect page.
        Responder(DialogResult.Yes, Sub(f) Responder(DialogResult.Cancel, Sub(o) pagina = CType(o, Opciones).ListBox1.SelectedIndex))
        p.ReconTSM3.PerformClick()
        Assert.Equal(2, pagina)
        Assert.False(OpcDescarga.Reconectar)
        ' Clears the default Opciones instance so later tests get a new form, not the cancelled
        ' one.
        RDesc.My.MyProject.Forms.Opciones = Nothing

        ' Once a path is set, enabling goes through without a question; the path is not checked
        ' for existence here.
        OpcDescarga.Reconector = "C:\reconector\reconectar.exe"
        p.ReconecSB.PerformClick()
        Assert.True(OpcDescarga.Reconectar And p.ReconecSB.Checked And p.ReconTSM3.Checked)
        Assert.Equal("Desactivar reconector", p.ReconTSM3.Text)
        ' Al cambiar de idioma los textos siguen el estado.
        p.EspañolSM.PerformClick()
        Assert.Equal("Desactivar reconector", p.ReconecSB.ToolTipText)
        p.ReconTSM3.PerformClick()
        Assert.False(OpcDescarga.Reconectar Or p.ReconecSB.Checked Or p.ReconTSM3.Checked)
        Assert.Equal("Activar reconector", p.ReconecSB.ToolTipText)
        ' Cleared so later tests start with no reconnect program.
        OpcDescarga.Reconector = ""
    End Sub

    ''' <summary>Ejecutar ahora lanza el reconector por su ruta entera, en su carpeta y con sus parametros, y despues reanuda.</summary>
    <Fact>
    Sub EjecutarAhoraLanzaElReconectorEnSuCarpeta()
        Dim p As Principal = Ventana()
        ' The folder name contains a space, so the run only works if the program path is quoted
        ' correctly when the script is started.
        Dim carpeta As String = IO.Path.Combine(IO.Path.GetTempPath(), "rdesc reconector")
        Dim salida As String = IO.Path.Combine(carpeta, "salida.txt")
        ' The script writes its arguments and its working directory to salida.txt through a
        ' relative path. The file can only appear in carpeta if the script was started there, and
        ' its content must be "uno dos" followed by carpeta.
        OpcDescarga.Reconector = Guion(carpeta, "reconectar.sh", "echo ""$* $(pwd)"" > salida.txt")
        ' Removes output from an earlier run so a stale file cannot pass the check; Guion has
        ' already created the folder.
        IO.File.Delete(salida)
        OpcDescarga.ParamReconec = "uno dos"
        ' EsperarTermino makes the click wait for the script to end, so the file can be read right
        ' after PerformClick.
        OpcDescarga.EsperarTermino = True
        Try
            p.EjecutarAhoraSB.PerformClick()
            Assert.Equal("uno dos " & carpeta, IO.File.ReadAllText(salida).Trim)
            ' After the script ends the program resumes, which leaves ReconActivo false.
            Assert.False(OpcDescarga.ReconActivo)
        Finally
            ' Shared options are reset even when an assertion fails.
            OpcDescarga.Reconector = "" : OpcDescarga.ParamReconec = "" : OpcDescarga.EsperarTermino = False
        End Try
    End Sub

    <Fact>
    Sub ApagarTrasElArchivoActualMarcaBotonYMenu()
        Dim p As Principal = Ventana()
        ' parado = False and actualizar_interface put the window in the running state before the
        ' shutdown-after-current toggle is clicked.
        parado = False
        actualizar_interface()
        p.ApagarSigSB.PerformClick()
        ' The button and the menu item must stay in step whichever one is clicked.
        Assert.True(p.ApagarSigSB.Checked And p.ApagarSigSM.Checked)
        p.ApagarSigSM.PerformClick()
        Assert.False(p.ApagarSigSB.Checked Or p.ApagarSigSM.Checked)
        ' Restores the stopped state that the other tests expect.
        parado = True
        actualizar_interface()
    End Sub

    ''' <summary>
    ''' La tarea ApaPC abre la cuenta atras, que al acabar lanza shutdown.exe (aqui uno falso en el
    ''' PATH); cancelada no lo lanza, y sin ese programa la ventana se cierra igual.
    ''' </summary>
    <Fact>
    Sub LaTareaApagarCuentaYLanzaShutdown()
        Dim p As Principal = Ventana()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "rdesc_apagar")
        Dim salida As String = IO.Path.Combine(dir, "apagado.txt")
        ' The fake program has the Windows name but is a shell script; it records its arguments in
        ' apagado.txt.
        Guion(dir, "shutdown.exe", "echo ""$@"" > " & salida)
        IO.File.Delete(salida)
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        ' La cuenta de 30 s se acelera en cuanto la ventana esta abierta.
        Dim acelerar As Action = Sub()
                                     Dim t As New Timer With {.Interval = 50}
                                     AddHandler t.Tick, Sub()
                                                            For Each f As Form In Application.OpenForms
                                                                If TypeOf f Is PararApagado AndAlso f.Modal Then t.Stop() : CType(f, PararApagado).Timer1.Interval = 10
                                                            Next
                                                        End Sub
                                     t.Start()
                                 End Sub
        Try
            ' Puts the fake program's folder first in PATH, using ":" as the Unix separator.
            Environment.SetEnvironmentVariable("PATH", dir & ":" & path)
            acelerar()
            ' The task is run with borrar True, so once it has run it must be removed from
            ' TPtarea.
            Tarea(p, "ApaPC", True)
            ' The script may still be writing, so the test waits until the file has non-empty
            ' content before comparing it with "-s -t 0".
            Assert.True(Hasta(Function() IO.File.Exists(salida) AndAlso IO.File.ReadAllText(salida).Trim <> ""))
            Assert.Equal("-s -t 0", IO.File.ReadAllText(salida).Trim)
            Assert.DoesNotContain("ApaPC", TPtarea)
            ' Drops the used countdown window so the next Tick builds a new one.
            RDesc.My.MyProject.Forms.PararApagado = Nothing

            IO.File.Delete(salida)
            ' This time the countdown is cancelled, so the fake program must not run; borrar False
            ' keeps the task in the list.
            Responder(DialogResult.Cancel)
            Tarea(p, "ApaPC", False)
            ' Una vez por minuto: el segundo Tick del mismo minuto no la repite.
            Assert.Equal(0, DialogosAbiertos(Sub() Disparar(p.TPTimer)))
            Esperar(300)
            Assert.False(IO.File.Exists(salida))
            Assert.Contains("ApaPC", TPtarea)

            ' With PATH restored the fake program cannot be found. horaant = -1 allows the task to
            ' run again, and the window must still close with no output written.
            Environment.SetEnvironmentVariable("PATH", path)
            horaant = -1
            acelerar()
            Disparar(p.TPTimer)
            Assert.False(RDesc.My.MyProject.Forms.PararApagado.Visible)
            Assert.False(IO.File.Exists(salida))
        Finally
            ' The PATH and the task lists are restored even if an assertion fails, since other
            ' tests share them.
            Environment.SetEnvironmentVariable("PATH", path)
            RDesc.My.MyProject.Forms.PararApagado = Nothing
            TPhora.Clear()
            TPtarea.Clear()
            TPborrar.Clear()
        End Try
    End Sub

    ''' <summary>Det(host) solo para los enlaces de ese host; EjeApaTerAct activa el apagado al terminar.</summary>
    <Fact>
    Sub LasTareasProgramadasActuanSobreSuHost()
        Dim p As Principal = Ventana()
        ' Both links start in state "32". After the task, only the link of the named host becomes
        ' "33" and the other stays "32".
        LEnlaces.AddPaquete("tareas", IO.Path.Combine(IO.Path.GetTempPath(), "rdesc_tareas"))
        For Each enlace As String In {"http://rapidshare.com/files/1/tarea.bin", "http://www.megaupload.com/?d=TAREA"}
            Dim d As New DatosEnlaces
            d("enlace") = enlace
            d("estado") = "32"
            LEnlaces.AddEnlace(LEnlaces.CountPaquetes - 1, d)
        Next
        Tarea(p, "Det(rapid)", True)
        Assert.Equal("33", LEnlaces("estado", LEnlaces.CountPaquetes - 1, 0, False))
        Assert.Equal("32", LEnlaces("estado", LEnlaces.CountPaquetes - 1, 1, False))

        ' This task turns on shutdown-when-finished and checks both the button and the menu item.
        ' Both tasks were added with borrar True, so neither remains in TPtarea.
        Tarea(p, "EjeApaTerAct", True)
        Assert.True(ApagarTer And p.ApagarSB.Checked And p.ApagarSM.Checked)
        Assert.DoesNotContain("Det(rapid)", TPtarea)
        Assert.DoesNotContain("EjeApaTerAct", TPtarea)
        ' Clicking the button turns shutdown-when-finished off again for later tests.
        p.ApagarSB.PerformClick()
        VaciarListas()
    End Sub

    <Fact>
    Sub LasEstadisticasSeAbrenMaquetadas()
        Dim p As Principal = Ventana()
        ' Los tres grupos cuentan en los enlaces; el historico guardado suma esta sesion.
        estaerapid(2) = 2 : estaemega(2) = 0 : estaemedia(2) = 1 : estaerapid(1) = 5 : estatiempo(1) = 1000
        Dim opciones As Integer = 0, indice As Integer = -1, texto As String = "", dentro As Boolean = False
        Responder(DialogResult.OK, Sub(f)
                                       Dim e As Estadisticas = CType(f, Estadisticas)
                                       opciones = e.estaCB.Items.Count
                                       indice = e.estaCB.SelectedIndex
                                       texto = e.t1l.Text
                                       ' Layout check: the group box and the reset button lie
                                       ' inside the client area, the box is taller than four label
                                       ' lines, and the button sits below it.
                                       dentro = e.ClientRectangle.Contains(e.GroupBox2.Bounds) AndAlso e.ClientRectangle.Contains(e.ceroBTN.Bounds) AndAlso
                                                e.GroupBox2.Height > 4 * e.t1l.Height AndAlso e.ceroBTN.Top >= e.GroupBox2.Bottom
                                   End Sub)
        p.EstadisSB.PerformClick()
        Assert.Equal(3, opciones)
        Assert.Equal(2, indice)
        Assert.Equal("Enlaces descargados: 3", texto)
        Assert.True(dentro)
        ' After saving, the stored link count is expected to be 7 and the stored time at least
        ' 1000, given the values set above.
        guardar_estadisticas()
        Dim ini As New CIniClass(Config)
        Assert.Equal("7", ini.LeeIni("Estadisticas1", "EstaERapid", ""))
        Assert.True(CInt(ini.LeeIni("Estadisticas1", "EstaTiempo", "")) >= 1000)
        ' Counters are zeroed so other tests start from clean statistics.
        estaerapid(2) = 0 : estaemedia(2) = 0 : estaerapid(1) = 0 : estatiempo(1) = 0
    End Sub

    ''' <summary>Con la ventana oculta en la bandeja el cuadro de informacion sigue a su marca.</summary>
    <Fact>
    Sub ElCuadroDeInformacionSeMuestraDesdeLaBandeja()
        Dim p As Principal = Ventana()
        ' Starts checked so that the first click unchecks the item.
        p.CuadroInfoTSM3.Checked = True
        Try
            p.Visible = False
            ' Finds a visible info box among the open forms, or Nothing if there is none.
            Dim abierto As Func(Of CuadroInfo) = Function() Application.OpenForms.OfType(Of CuadroInfo).FirstOrDefault(Function(c) c.Visible)
            p.CuadroInfoTSM3.PerformClick()
            Assert.False(p.CuadroInfoTSM3.Checked)
            Assert.Null(abierto())
            p.CuadroInfoTSM3.PerformClick()
            Dim cuadro As CuadroInfo = abierto()
            Assert.NotNull(cuadro)
            Assert.Equal("Todo detenido", cuadro.InfoLB.Text)
            Assert.Equal(CIcolorfondo.ToArgb, cuadro.BackColor.ToArgb)
            Assert.Equal(If(CI3d, BorderStyle.Fixed3D, BorderStyle.None), cuadro.InfoLB.BorderStyle)
            ' While running, the box updates on its own; the test polls for up to 3000 ms for the
            ' empty-queue text.
            parado = False
            Assert.True(Hasta(Function() cuadro.InfoLB.Text = "Ningún enlace en cola", 3000))
            parado = True

            ' Showing the main window again must hide the info box.
            p.MostrarTSM3.PerformClick()
            Assert.True(p.Visible)
            Assert.Null(abierto())
        Finally
            parado = True
            p.CuadroInfoTSM3.Checked = False
            p.Visible = True
        End Try
    End Sub

    <Fact>
    Sub LaVistaPreviaDeOpcionesSigueLasMarcas()
        ' Ventana is called only so the main window exists; the options form is created directly.
        Ventana()
        Using o As New Opciones
            o.Show()
            ' Page 7 holds the info box options whose preview is checked below.
            o.ListBox1.SelectedIndex = 7
            o.CheckBox35.Checked = True
            o.CheckBox36.Checked = True
            o.CheckBox37.Checked = False
            o.CheckBox38.Checked = True
            o.CheckBox39.Checked = False
            o.CheckBox40.Checked = False
            ' With these boxes ticked, the preview shows two lines joined by CRLF and has no
            ' border.
            Assert.Equal("rapid - 45% completado" & vbCrLf & "Velocidad: 85 KB/s", o.PreviaLA.Text)
            Assert.Equal(BorderStyle.None, o.PreviaLA.BorderStyle)
            ' Changing two boxes gives a single-line preview with a 3D border, and the colour of
            ' PictureBox2 becomes the preview background.
            o.CheckBox37.Checked = True
            o.CheckBox40.Checked = True
            o.PictureBox2.BackColor = Color.Navy
            Assert.StartsWith("rapid - 45% completado - 85 KB/s", o.PreviaLA.Text)
            Assert.Equal(BorderStyle.Fixed3D, o.PreviaLA.BorderStyle)
            Assert.Equal(Color.Navy, o.PreviaLA.BackColor)
            o.Close()
        End Using
    End Sub

    ''' <summary>Menu del historial (añadir al inicio, copiar comentario, Forzar) y propiedades de la cola.</summary>
    <Fact>
    Sub LosMenusDelHistorialYLaColaHacenSuTrabajo()
        Dim p As Principal = Ventana()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "rdesc_historial")
        IniciarAñ = False
        LEnlaces.AddPaquete("cola", dir)
        Dim d As New DatosEnlaces
        d("enlace") = "http://rapidshare.com/files/2/cola.bin"
        d("estado") = "33"
        LEnlaces.AddEnlace(0, d)
        ' The history package has the comment that the copy-comment menu item must put on the
        ' clipboard.
        LHistorial.AddPaquete("historia", dir, "un comentario", False, 424242)
        d = New DatosEnlaces
        d("enlace") = "http://rapidshare.com/files/3/hecho.bin"
        d("estado") = "41"
        d("tamaño") = "1024"
        LHistorial.AddEnlace(0, d)
        ' Both views are refreshed, the history tab and its first row are selected, and the
        ' interface is updated so the menu items act on that row.
        p.ListaVEnlaces.Refrescar()
        p.ListaVHistorial.Refrescar()
        p.TabControl1.SelectedIndex = 1
        p.ListaVHistorial.SelectedIndices.Add(0)
        actualizar_interface()

        p.CopiComTSM2.PerformClick()
        Assert.Equal("un comentario", Clipboard.GetText())
        ' Adding to the start moves the package out of the history: the history ends up empty and
        ' the package becomes queue package 0, ahead of "cola".
        p.AñadirIniTSM2.PerformClick()
        Assert.Equal(0, LHistorial.CountAllEnlaces)
        Assert.Equal("historia", LEnlaces.Nombre(0))
        Assert.Equal("http://rapidshare.com/files/3/hecho.bin", LEnlaces("enlace", 0, 0, False))

        ' The text is cleared on purpose; the language switch must write "Forzar descarga" back.
        p.ForzarTSM2.Text = ""
        p.EspañolSM.PerformClick()
        Assert.Equal("Forzar descarga", p.ForzarTSM2.Text)

        ' Propiedades se abre para la carpeta elegida, como con el doble clic.
        p.TabControl1.SelectedIndex = 0
        ' In folder view row 0 is a package folder, and Propiedades must open for it as a double
        ' click would.
        p.ConCarpetasSM.PerformClick()
        p.ListaVEnlaces.SelectedIndices.Add(0)
        actualizar_interface()
        Dim abierto As Form = Nothing
        Responder(DialogResult.Cancel, Sub(f) abierto = f)
        p.PropiedadesTSM.PerformClick()
        Assert.IsType(Of Propiedades)(abierto)
        ' Back to the classic view for later tests.
        p.ClasicaSM.PerformClick()
        VaciarListas()
    End Sub

    ''' <summary>
    ''' Un texto nuevo con enlaces de hosts vigilados abre Añadir con ellos, o los añade sin mas con
    ''' AutoAñadir; la copia del propio programa, los hosts ignorados y el portapapeles vacio no.
    ''' </summary>
    <Fact>
    Sub ElMonitorDelPortapapelesRecogeLosEnlacesNuevos()
        Dim p As Principal = Ventana()
        Dim mega As RDHost.DGeneral = ListaClasesDG.First(Function(c) c.getNombre = "megaupload")
        IniciarAñ = False
        AutoAñadir = False
        ' Links of this host are ignored by the monitor for the whole test.
        mega.IgnorarMonitoreo = True
        Try
            Clipboard.SetText("sin enlaces")
            ' Text with no links opens no dialog.
            Assert.Equal(0, DialogosAbiertos(Sub() Disparar(p.TMonitorP)))

            Dim recibidos As String = Nothing
            ' Only the link of a watched host reaches the Añadir window; the ignored one is
            ' dropped.
            Responder(DialogResult.Cancel, Sub(f) recibidos = CType(f, Añadir).EnlacesTB.Text)
            Clipboard.SetText("mira http://rapidshare.com/files/7/m.rar y http://www.megaupload.com/?d=MONITOR")
            Disparar(p.TMonitorP)
            Assert.Equal("http://rapidshare.com/files/7/m.rar", recibidos)
            ' The same clipboard content on the next Tick is not new, so nothing opens.
            Assert.Equal(0, DialogosAbiertos(Sub() Disparar(p.TMonitorP)))

            ' With AutoAñadir the link goes straight into the queue, in state "33" with the
            ' default path, and no dialog opens.
            AutoAñadir = True
            Clipboard.SetText("http://rapidshare.com/files/8/auto.rar")
            Assert.Equal(0, DialogosAbiertos(Sub() Disparar(p.TMonitorP)))
            Assert.Equal(1, LEnlaces.CountPaquetes)
            Assert.Equal("http://rapidshare.com/files/8/auto.rar", LEnlaces("enlace", 0, 0, False))
            Assert.Equal("33", LEnlaces("estado", 0, 0, False))
            Assert.Equal(PathDefecto, LEnlaces.Destino(0))

            ' Sin AutoAñadir, lo que se tomara por nuevo abriria Añadir.
            AutoAñadir = False
            Clipboard.SetText("otra cosa")
            Disparar(p.TMonitorP)
            p.TabControl1.SelectedIndex = 0
            p.ListaVEnlaces.SelectedIndices.Add(0)
            actualizar_interface()
            p.CopiarSB.PerformClick()
            Assert.StartsWith("http://rapidshare.com/files/8/auto.rar", Clipboard.GetText())
            Assert.Equal(0, DialogosAbiertos(Sub() Disparar(p.TMonitorP)))
            ' A clipboard holding only ignored links, or nothing at all, opens no dialog.
            Clipboard.SetText("http://www.megaupload.com/?d=SOLO")
            Assert.Equal(0, DialogosAbiertos(Sub() Disparar(p.TMonitorP)))
            Clipboard.Clear()
            Assert.Equal(0, DialogosAbiertos(Sub() Disparar(p.TMonitorP)))
        Finally
            ' Restored even on failure, since the host list and AutoAñadir are shared.
            mega.IgnorarMonitoreo = False
            AutoAñadir = False
            VaciarListas()
        End Try
    End Sub

    ''' <summary>Acerca de muestra version y memoria; las paginas web no fallan sin navegador.</summary>
    <Fact>
    Sub LaAyudaYLaBusquedaNoFallanSinNavegador()
        Dim p As Principal = Ventana()
        Dim titulo As String = ""
        ' The dialog is answered with OK after its title is recorded.
        Responder(DialogResult.OK, Sub(f) titulo = f.Text)
        p.AcercaSM.PerformClick()
        Assert.Equal("Acerca de RDesc", titulo)

        ' The search text is set in black; the test puts the colour back to Silver at the end.
        p.TextSB.ForeColor = Color.Black
        p.TextSB.Text = "película"
        ' None of these four web actions may open a modal dialog, even when no browser is
        ' available.
        Assert.Equal(0, DialogosAbiertos(Sub()
                                             p.FAQSM.PerformClick()
                                             p.ConfigurarFGSM.PerformClick()
                                             p.ConfigurarRCSM.PerformClick()
                                             p.BuscarSB.PerformClick()
                                         End Sub))
        p.TextSB.ForeColor = Color.Silver
    End Sub

    ''' <summary>
    ''' La version publicada en la web se compara con la del programa; el aviso de "no hay" y el de
    ''' error solo salen cuando se pide desde el menu.
    ''' </summary>
    <Fact>
    Sub LaBusquedaDeActualizacionesAvisaDeLaVersionNueva()
        Dim p As Principal = Ventana()
        Dim titulo As String = Nothing
        Dim contestar As Action = Sub() Responder(DialogResult.No, Sub(f) titulo = f.Text)
        ' La busqueda del arranque (BuscarAct) ha de haber terminado: con el trabajador ocupado el
        ' menu no hace nada.
        Assert.True(Hasta(Function() Not p.BackgroundWorker1.IsBusy, 30000))
        Using s As New Servidor
            s.UsarComoProxy()
            ' The server, used as the proxy, serves a version on the first line and a download
            ' link on the second. Version 99.0 is newer, so the offer dialog appears and direcactu
            ' holds the link.
            s.Poner("/version.txt", "99.0" & vbLf & "http://www.descargas.example/rdesc-99.zip")
            contestar()
            p.BuscarActSM.PerformClick()
            Assert.True(Hasta(Function() titulo IsNot Nothing))
            Assert.Equal("Actualización disponible", titulo)
            Assert.Equal("http://www.descargas.example/rdesc-99.zip", direcactu)

            ' An older version, when asked for from the menu, gives the "no update" message.
            s.Poner("/version.txt", "0.9")
            titulo = Nothing
            contestar()
            p.BuscarActSM.PerformClick()
            Assert.True(Hasta(Function() titulo IsNot Nothing))
            Assert.Equal("Actualización", titulo)

            ' An empty reply is reported as an error.
            s.Poner("/version.txt", "")
            titulo = Nothing
            contestar()
            p.BuscarActSM.PerformClick()
            Assert.True(Hasta(Function() titulo IsNot Nothing))
            Assert.Equal("Error", titulo)

            ' Como al arrancar con BuscarAct: sin version nueva no se dice nada.
            GetType(Principal).GetField("BuscarActForzado", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(p, False)
            Assert.Equal(0, DialogosAbiertos(Sub()
                                                 p.BackgroundWorker1.RunWorkerAsync()
                                                 Hasta(Function() Not p.BackgroundWorker1.IsBusy)
                                             End Sub))
        End Using
        ' The proxy option is turned off for later tests.
        OpcDescarga.Proxy = False
    End Sub

    ''' <summary>Una fila por tipo de cuenta; Aceptar guarda todas y el menu Cuentas las lista.</summary>
    <Fact>
    Sub LasCuentasSeEditanPorFilasYSeListanEnElMenu()
        Dim p As Principal = Ventana()
        ' The second account type. If each row holds four controls, its row starts at index 4, and
        ' offsets 1 to 3 fill its user, password and maximum parallel downloads.
        Dim tipo As String = RDHost.GuardaCuentas.Tipos(1)
        Dim filas As Integer = 0
        Responder(DialogResult.OK, Sub(f)
                                       Dim v As VerCuentas = CType(f, VerCuentas)
                                       filas = v.CuentasPN.Controls.OfType(Of Label).Count
                                       v.CuentasPN.Controls(4 + 1).Text = "ana"
                                       v.CuentasPN.Controls(4 + 2).Text = "clave"
                                       v.CuentasPN.Controls(4 + 3).Text = "2"
                                       v.AceptarBT.PerformClick()
                                   End Sub)
        p.AñadirCuentaSM.PerformClick()
        ' The form has one label per row, so the label count must equal the number of account
        ' types.
        Assert.Equal(RDHost.GuardaCuentas.Tipos.Length, filas)
        Assert.Equal("ana", OpcDescarga.VCuentas.Usuario(tipo))
        Assert.Equal("2", OpcDescarga.VCuentas.MaxParalelas(tipo))
        ' Single requires exactly one menu entry named after the type and the user.
        Dim item As ToolStripItem = p.CuentasSM.DropDownItems.Cast(Of ToolStripItem).Single(Function(i) i.Text = tipo & " - ana")

        ' Desde el menu se abre con esa cuenta elegida; Cancelar no cambia nada.
        Dim elegida As String = Nothing
        ' Opening from that entry focuses the account's field. The edit made before Cancel must
        ' not be saved.
        Responder(DialogResult.Cancel, Sub(f)
                                           elegida = f.ActiveControl.Text
                                           CType(f, VerCuentas).CuentasPN.Controls(4 + 1).Text = "otra"
                                       End Sub)
        item.PerformClick()
        Assert.Equal("ana", elegida)
        Assert.Equal("ana", OpcDescarga.VCuentas.Usuario(tipo))

        ' Clearing every text box and accepting removes the account, and the menu goes back to two
        ' entries.
        Responder(DialogResult.OK, Sub(f)
                                       For Each c As Control In CType(f, VerCuentas).CuentasPN.Controls
                                           If TypeOf c Is TextBox Then c.Text = ""
                                       Next
                                       CType(f, VerCuentas).AceptarBT.PerformClick()
                                   End Sub)
        p.AñadirCuentaSM.PerformClick()
        Assert.Equal(2, p.CuentasSM.DropDownItems.Count)
    End Sub

End Class
