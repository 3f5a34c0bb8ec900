
''' <summary>
''' Enlaces que entran y salen de la cola: el dialogo Añadir, paginas web, lix.in, DLC, FlashGot,
''' importar y exportar listas, la edicion de la cola y del historial.
''' </summary>
Public Class EnlacesTests
    Implements IDisposable, IClassFixture(Of CierreVentana)

    ''' <summary>
    ''' A scratch folder under the system temp path, apart from StartupPath where enlaces.dat and
    ''' historial.dat live; every destination, list file and DLC file built here stays out of the
    ''' program folder, and the constructor empties it before each test.
    ''' </summary>
    Private ReadOnly carpeta As String = IO.Path.Combine(IO.Path.GetTempPath(), "rdesc-enlaces")
    ''' <summary>
    ''' The main window from Ventana is kept for the whole test; tests that close and reopen the
    ''' program hold the new window in a local instead.
    ''' </summary>
    Private ReadOnly p As Principal
    ''' <summary>
    ''' Every timer created by Contestar is kept here so that Dispose can reach timers still polling
    ''' after their test ends.
    ''' </summary>
    Private ReadOnly relojes As New List(Of Timer)

    ''' <summary>
    ''' xUnit builds a new instance per test, so this runs before each one: both shared lists start
    ''' empty, and IniciarAñ and IgRepetidos are forced off so no test inherits a value another
    ''' class left set.
    ''' </summary>
    Sub New()
        p = Ventana()
        LEnlaces.ClearAll()
        LHistorial.ClearAll()
        IniciarAñ = False
        IgRepetidos = False
        ' Deleted recursively and recreated so files from an earlier test, such as lista.rd2 or
        ' the plain file named archivo, cannot change what the next one sees.
        If IO.Directory.Exists(carpeta) Then IO.Directory.Delete(carpeta, True)
        IO.Directory.CreateDirectory(carpeta)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Un dialogo que no llego a abrirse no debe contestarse en otro test.
        For Each t As Timer In relojes
            t.Stop()
        Next
        ' Clearing here as well as in the constructor leaves the shared LEnlaces and LHistorial
        ' empty for the other test classes, and the proxy option is switched off for tests that do
        ' not call UsarComoProxy.
        LEnlaces.ClearAll()
        LHistorial.ClearAll()
        OpcDescarga.Proxy = False
    End Sub

    ''' <summary>
    ''' Contesta, en orden, los proximos dialogos modales que se abran despues de esta llamada (tambien
    ''' dentro de otro); antes actua sobre cada uno.
    ''' </summary>
    Private Sub Contestar(ByVal antes As Action(Of Form), ByVal ParamArray resultados() As DialogResult)
        ' Snapshot of the forms already open when Contestar is called; a dialog that is already
        ' showing, such as the Añadir form whose Responder callback arms Contestar, is skipped, so
        ' only dialogs opened afterwards are answered, including ones opened from inside it.
        Dim vistos As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        ' n counts answered dialogs and indexes resultados; ticks bounds the wait: at 100 ms a
        ' tick, the timer gives up after about ten seconds if the expected dialogs never appear.
        Dim n As Integer = 0, ticks As Integer = 0
        Dim t As New Timer With {.Interval = 100}
        ' Registered before Start so Dispose can stop it even when an assertion fails before the
        ' dialog shows.
        relojes.Add(t)
        AddHandler t.Tick, Sub()
                               ' The stop happens on the hundred-first tick, but the loop below
                               ' still runs on that tick, so a dialog appearing right then is
                               ' still answered.
                               ticks += 1
                               If ticks > 100 Then t.Stop()
                               ' One dialog per tick (Exit For), and the form joins vistos before
                               ' its result is set, so a form still closing on the next tick is
                               ' never answered twice.
                               For Each f As Form In Application.OpenForms
                                   If f.Modal AndAlso Not vistos.Contains(f) Then
                                       vistos.Add(f)
                                       n += 1
                                       ' Stopping on the last expected dialog, before antes runs,
                                       ' means dialogs that antes itself opens are left to a
                                       ' nested Contestar instead of this timer.
                                       If n = resultados.Length Then t.Stop()
                                       ' antes runs while the form is still open so it can read or
                                       ' fill controls; with resultados {Yes, No, Yes}, the second
                                       ' new dialog has n = 2 and gets resultados(1) = No. Every
                                       ' call here passes at least one result.
                                       If antes IsNot Nothing Then antes(f)
                                       ' Setting DialogResult on a modal form closes it, and
                                       ' ShowDialog returns this value to the program code that
                                       ' opened it.
                                       f.DialogResult = resultados(n - 1)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>El texto de un MessageBox de Mono o de MessBox; de otro formulario, su titulo.</summary>
    Private Shared Function Texto(ByVal f As Form) As String
        ' MessBox is the program's own message form; its text is in the TextoM control.
        If TypeOf f Is MessBox Then Return CType(f, MessBox).TextoM.Text
        ' The runtime's message box keeps its text in a non-public instance field named
        ' msgbox_text; reflection reads it when the form's type has that field.
        Dim c As FieldInfo = f.GetType.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        ' Any other form, such as Añadir or AñadirUrl, yields its title text instead.
        Return If(c Is Nothing, f.Text, CStr(c.GetValue(f)))
    End Function

    ''' <summary>
    ''' A bare link row: state 33 unless given (the tests pass 41, 42, 34 or 43), and tamaño always
    ''' "0", which callers may overwrite, as Llenar does with "2048".
    ''' </summary>
    Private Shared Function Enlace(ByVal url As String, Optional ByVal estado As Integer = 33) As DatosEnlaces
        Dim d As New DatosEnlaces
        d.Item("enlace") = url
        ' estado goes in as an Integer; reading it back through the list gives a string such as
        ' "33".
        d.Item("estado") = estado
        d.Item("tamaño") = "0"
        Return d
    End Function

    ''' <summary>
    ''' Añadir takes only links of known hosts from the clipboard, and the HEAD request sent through
    ''' the local server fills in each link's file name and size before the package is queued.
    ''' </summary>
    <Fact>
    Sub AñadirTomaLosEnlacesDelPortapapelesConNombreYTamaño()
        Using s As New Servidor
            s.UsarComoProxy()
            ' New Byte(1233) {} has upper bound 1233, so 1234 bytes, which is the "1234" size read
            ' back; the Content-Disposition header supplies the name uno.rar.
            s.Poner("/files/1/a.rar", New Byte(1233) {}, "Content-Disposition: attachment; filename=""uno.rar""")
            ' Free text, an unsupported host and a link after a line break: only the two
            ' known-host links are expected in the box, joined by CRLF.
            Clipboard.SetText("mira http://rapidshare.com/files/1/a.rar y http://otro.org/x" & vbCrLf & "http://megaupload.com/?d=AB")
            ' Values are captured inside the callback and asserted only after the dialog closes
            ' and PerformClick returns.
            Dim caja As String = Nothing, dentro As Boolean
            Responder(DialogResult.Yes, Sub(f)
                                            Dim a As Añadir = CType(f, Añadir)
                                            caja = a.EnlacesTB.Text
                                            ' True when the Cancel button's right edge lies inside
                                            ' the client area, so the dialog layout is not cut
                                            ' off.
                                            dentro = a.CancelarBT.Right <= a.ClientSize.Width
                                            a.PathCOB.Text = carpeta
                                            a.ComboBox1.Text = "paquete"
                                            a.AceptarBT.PerformClick()
                                        End Sub)
            ' PerformClick blocks in ShowDialog until the Responder timer answers, so everything
            ' below sees the dialog's outcome.
            p.AñadirSB.PerformClick()
            Assert.Equal("http://rapidshare.com/files/1/a.rar" & vbCrLf & "http://megaupload.com/?d=AB", caja)
            Assert.True(dentro)
            Assert.Equal(1, LEnlaces.CountPaquetes)
            Assert.Equal("paquete", LEnlaces.Nombre(0))
            Assert.Equal(2, LEnlaces.CountEnlacesPaquete(0))
            ' Package 0, link 0; the name and size come from the HEAD request checked further
            ' down, while the second link, with no reply registered for it, stays in state 33.
            Assert.Equal("uno.rar", LEnlaces("archivo", 0, 0))
            Assert.Equal("1234", LEnlaces("tamaño", 0, 0))
            Assert.Equal("33", LEnlaces("estado", 0, 1))
            ' The recorded request line ends with a bare LF.
            Assert.Contains("HEAD http://rapidshare.com/files/1/a.rar HTTP/1.1" & vbLf, s.Peticiones)
            ' enlaces.dat already holds the new link after the dialog closes, with no explicit
            ' Save in the test.
            Assert.Contains("http://megaupload.com/?d=AB", IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "enlaces.dat")))
        End Using
    End Sub

    ''' <summary>
    ''' The queue holds b.rar and the history holds c.rar and d.rar; adding these plus e.rar asks
    ''' three questions, answered Yes for b, No for c and Yes for d, so the new package holds b, d
    ''' and e and the history keeps only c.
    ''' </summary>
    <Fact>
    Sub AñadirAlInicioPreguntaPorLosRepetidos()
        LEnlaces.AddPaquete("viejo", carpeta & "\")
        LEnlaces.AddEnlace(0, Enlace("http://rapidshare.com/files/2/b.rar"))
        LHistorial.AddPaquete("hecho", carpeta & "\")
        LHistorial.AddEnlace(0, Enlace("http://hotfile.com/dl/3/c.rar", 41))
        LHistorial.AddEnlace(0, Enlace("http://hotfile.com/dl/4/d.rar", 41))
        Dim textos As New List(Of String)
        Responder(DialogResult.No, Sub(f)
                                       Dim a As Añadir = CType(f, Añadir)
                                       a.EnlacesTB.Text = "http://rapidshare.com/files/2/b.rar http://hotfile.com/dl/3/c.rar http://hotfile.com/dl/4/d.rar http://netload.in/e.rar"
                                       a.PathCOB.Text = carpeta
                                       a.ComboBox1.Text = "nuevo"
                                       ' Armed inside the Añadir callback, so its snapshot already
                                       ' contains Añadir and it takes only the three questions
                                       ' raised by AñadirPBT.
                                       Contestar(Sub(m) textos.Add(Texto(m)), DialogResult.Yes, DialogResult.No, DialogResult.Yes)
                                       ' AñadirPBT places the new package ahead of the existing
                                       ' one, which is why Nombre(0) is "nuevo" below.
                                       a.AñadirPBT.PerformClick()
                                   End Sub)
        p.AñadirSM.PerformClick()
        ' One question for the queued link and one for each history link; e.rar, new everywhere,
        ' asks nothing.
        Assert.Equal(3, textos.Count)
        Assert.Equal("El enlace" & vbCrLf & "http://rapidshare.com/files/2/b.rar" & vbCrLf & vbCrLf & "ya está en la lista de descargas. ¿Quiere añadirlo otra vez?", textos(0))
        Assert.Contains("ya se descargó antes", textos(1))
        Assert.Equal(2, LEnlaces.CountPaquetes)
        Assert.Equal("nuevo", LEnlaces.Nombre(0))
        Assert.Equal({"http://rapidshare.com/files/2/b.rar", "http://hotfile.com/dl/4/d.rar", "http://netload.in/e.rar"},
                     Enumerable.Range(0, 3).Select(Function(i) LEnlaces("enlace", 0, i)))
        ' Lo que se vuelve a añadir sale del historial; lo que no, se queda.
        Assert.Equal(1, LHistorial.CountAllEnlaces)
        Assert.Equal("http://hotfile.com/dl/3/c.rar", LHistorial("enlace", 0, 0))
    End Sub

    <Fact>
    Sub AñadirSinEnlaceValidoOConCarpetaInvalidaNoAñadeNada()
        ' A plain file named archivo makes carpeta\archivo\sub impossible to create as a folder,
        ' which brings up the second message.
        IO.File.WriteAllText(IO.Path.Combine(carpeta, "archivo"), "")
        Dim textos As New List(Of String), abierto As Boolean
        Responder(DialogResult.Cancel, Sub(f)
                                           Dim a As Añadir = CType(f, Añadir)
                                           a.EnlacesTB.Text = "nada que descargar en http://otro.org/x"
                                           ' Each AceptarBT click gets its own Contestar armed
                                           ' just before it, so each message box is answered with
                                           ' OK by its own timer.
                                           Contestar(Sub(m) textos.Add(Texto(m)), DialogResult.OK)
                                           a.AceptarBT.PerformClick()
                                           a.EnlacesTB.Text = "http://rapidshare.com/files/5/f.rar"
                                           a.PathCOB.Text = IO.Path.Combine(carpeta, "archivo", "sub")
                                           Contestar(Sub(m) textos.Add(Texto(m)), DialogResult.OK)
                                           a.AceptarBT.PerformClick()
                                           ' True only if, after both failed accepts, Añadir is
                                           ' still visible with no result set; the outer Responder
                                           ' then closes it with Cancel.
                                           abierto = a.Visible AndAlso a.DialogResult = DialogResult.None
                                       End Sub)
        p.AñadirSB.PerformClick()
        Assert.Equal({"No se ha encontrado ningún enlace válido.", "No se ha podido crear la carpeta de destino. Revise la ruta indicada."}, textos)
        Assert.True(abierto)
        Assert.Equal(0, LEnlaces.CountAllEnlaces)
    End Sub

    ''' <summary>
    ''' Button1 opens AñadirUrl; the page fetched through the local server contributes known-host
    ''' links only, appended after the text already in the box, while the plain web.org anchor is
    ''' dropped.
    ''' </summary>
    <Fact>
    Sub LosEnlacesDeUnaPaginaSeAñadenALaCaja()
        Using s As New Servidor
            s.UsarComoProxy()
            s.Poner("/foro/tema", "<a href=""http://rapidshare.com/files/7/g.rar"">g</a> <a href=""http://web.org/"">no</a> http://lix.in/-abc")
            Dim caja As String = Nothing
            Responder(DialogResult.Cancel, Sub(f)
                                               Dim a As Añadir = CType(f, Añadir)
                                               a.EnlacesTB.Text = "http://hotfile.com/dl/6/h.rar"
                                               ' Armed before Button1 so it catches the AñadirUrl
                                               ' form that Button1 opens from inside Añadir.
                                               Contestar(Sub(u)
                                                             CType(u, AñadirUrl).UrlTB.Text = "http://foro.org/foro/tema"
                                                             ' The URL form's AceptarBT does the fetch; the timer
                                                             ' then closes the form with OK.
                                                             CType(u, AñadirUrl).AceptarBT.PerformClick()
                                                         End Sub, DialogResult.OK)
                                               a.Button1.PerformClick()
                                               caja = a.EnlacesTB.Text
                                           End Sub)
            p.AñadirSB.PerformClick()
            ' Page links follow the existing line in page order; the bare lix.in address in the
            ' text counts as a link too.
            Assert.Equal("http://hotfile.com/dl/6/h.rar" & vbCrLf & "http://rapidshare.com/files/7/g.rar" & vbCrLf & "http://lix.in/-abc", caja)
        End Using
    End Sub

    ''' <summary>
    ''' Both URLs are tried in one callback while the URL form is open; each failure raises a
    ''' message, and the outer Contestar finally closes the URL form with Cancel.
    ''' </summary>
    <Fact>
    Sub UnaPaginaIlegibleOSinEnlacesLoDice()
        Using s As New Servidor
            s.UsarComoProxy()
            s.Poner("/vacia", "<html>sin enlaces</html>")
            Dim textos As New List(Of String), caja As String = Nothing
            Responder(DialogResult.Cancel, Sub(f)
                                               Dim a As Añadir = CType(f, Añadir)
                                               a.EnlacesTB.Text = ""
                                               Contestar(Sub(u)
                                                             Dim w As AñadirUrl = CType(u, AñadirUrl)
                                                             ' /no-esta has no reply registered on the server,
                                                             ' while /vacia returns HTML without a supported
                                                             ' link; the two produce the two messages asserted
                                                             ' below.
                                                             For Each url As String In {"http://web.org/no-esta", "http://web.org/vacia"}
                                                                 w.UrlTB.Text = url
                                                                 ' A new Contestar for each attempt; the outer one
                                                                 ' already stopped after taking AñadirUrl, so it
                                                                 ' cannot answer these messages.
                                                                 Contestar(Sub(m) textos.Add(Texto(m)), DialogResult.OK)
                                                                 w.AceptarBT.PerformClick()
                                                             Next
                                                         End Sub, DialogResult.Cancel)
                                               a.Button1.PerformClick()
                                               caja = a.EnlacesTB.Text
                                           End Sub)
            p.AñadirSB.PerformClick()
            Assert.Equal({"No se ha podido acceder a la página.", "La página indicada no contiene enlaces de ningún servidor soportado."}, textos)
            Assert.Equal("", caja)
        End Using
    End Sub

    ''' <summary>
    ''' LixinBT replaces each lix.in line in place with the address found in its page, the iframe
    ''' src for -uno and the form action for -dos, leaving other lines and the line order unchanged.
    ''' </summary>
    <Fact>
    Sub LixinSeCambiaPorElEnlaceAlQueApunta()
        Using s As New Servidor
            s.UsarComoProxy()
            s.Poner("/-uno", "<iframe name=""ifram"" src=""http://rapidshare.com/files/8/i.rar"" marginwidth=""0""></iframe>")
            s.Poner("/-dos", "<form action=""http://megaupload.com/?d=J"" method=""post""></form>")
            Dim caja As String = Nothing, proceso As String = Nothing, activo As Boolean
            Responder(DialogResult.Cancel, Sub(f)
                                               Dim a As Añadir = CType(f, Añadir)
                                               a.EnlacesTB.Text = "http://lix.in/-dos" & vbCrLf & "http://hotfile.com/dl/9/k.rar" & vbCrLf & "http://lix.in/-uno"
                                               activo = a.LixinBT.Enabled
                                               a.LixinBT.PerformClick()
                                               caja = a.EnlacesTB.Text
                                               ' The progress text is read from the QuitarLixin
                                               ' default instance after the click; CierreVentana
                                               ' sets that instance to Nothing when the class
                                               ' finishes.
                                               proceso = RDesc.My.MyProject.Forms.QuitarLixin.ProcesoLB.Text
                                           End Sub)
            p.AñadirSB.PerformClick()
            Assert.True(activo)
            Assert.Equal("http://megaupload.com/?d=J" & vbCrLf & "http://hotfile.com/dl/9/k.rar" & vbCrLf & "http://rapidshare.com/files/8/i.rar", caja)
            ' ListaLixin holds the lix.in addresses processed, in box order.
            Assert.Equal({"http://lix.in/-dos", "http://lix.in/-uno"}, ListaLixin)
            Assert.Equal("Quitando la protección Lix.in de los enlaces...", proceso)
        End Using
    End Sub

    ''' <summary>
    ''' On accept, -tres resolves through its meta refresh target, while -roto, with no page on the
    ''' server, leaves nothing in the queue; only one link remains.
    ''' </summary>
    <Fact>
    Sub AlAñadirSeQuitaLixinYUnoIlegibleSeDescarta()
        Using s As New Servidor
            s.UsarComoProxy()
            s.Poner("/-tres", "<meta http-equiv=""refresh"" content=""0;url=http://netload.in/l.rar"">")
            Responder(DialogResult.Yes, Sub(f)
                                            Dim a As Añadir = CType(f, Añadir)
                                            a.EnlacesTB.Text = "http://lix.in/-tres http://lix.in/-roto"
                                            a.PathCOB.Text = carpeta
                                            a.AceptarBT.PerformClick()
                                        End Sub)
            p.AñadirSB.PerformClick()
            Assert.Equal(1, LEnlaces.CountAllEnlaces)
            Assert.Equal("http://netload.in/l.rar", LEnlaces("enlace", 0, 0))
        End Using
    End Sub

    ''' <summary>
    ''' The selected history row names lista.dlc; dlcTSM2 sends that file's content to the DLC
    ''' service and opens Añadir with the URLs from the reply's url elements, one per line.
    ''' </summary>
    <Fact>
    Sub UnDlcDelHistorialLlenaLaCaja()
        Using s As New Servidor
            s.UsarComoProxy()
            s.Poner("/service.php", "<dlc><file><url>http://rapidshare.com/files/10/m.rar</url></file><file><url>http://hotfile.com/dl/11/n.rar</url></file></dlc>")
            ' The file content reaches the service URL-encoded in the data field, as the last
            ' assertion shows for the characters +, / and =.
            IO.File.WriteAllText(IO.Path.Combine(carpeta, "lista.dlc"), "QUJD+/=")
            LHistorial.AddPaquete("dlc", carpeta)
            Dim d As DatosEnlaces = Enlace("http://rapidshare.com/files/12/lista.dlc", 41)
            d.Item("archivo") = "lista.dlc"
            LHistorial.AddEnlace(0, d)
            p.TabControl1.SelectedIndex = 1
            ' NumOrdenPE(0, 0) turns package 0, link 0 into its row index in the displayed order,
            ' so the right row is selected in either view.
            p.ListaVHistorial.SelectedIndices.Add(LHistorial.NumOrdenPE(0, 0))
            Dim caja As String = Nothing, pendiente As String = Nothing
            Responder(DialogResult.Cancel, Sub(f)
                                               caja = CType(f, Añadir).EnlacesTB.Text
                                               ' Otro contenedor mientras el dialogo esta abierto se ignora.
                                               p.cargar_dlc(IO.Path.Combine(carpeta, "lista.dlc"))
                                               ' Empty: the second container was ignored, not held
                                               ' back to open later.
                                               pendiente = AñadirDlc
                                           End Sub)
            p.dlcTSM2.PerformClick()
            ' Back to the queue tab so the next test starts there.
            p.TabControl1.SelectedIndex = 0
            Assert.Equal("http://rapidshare.com/files/10/m.rar" & vbCrLf & "http://hotfile.com/dl/11/n.rar", caja)
            Assert.Equal("", pendiente)
            ' Single fails if more than one request went out, so the cargar_dlc call made while
            ' the dialog was open sent nothing.
            Dim pet As String = s.Peticiones.Single
            ' Through a proxy the request line carries the absolute URL of the service rather than
            ' only its path.
            Assert.StartsWith("POST http://dlc.example/service.php ", pet)
            Assert.EndsWith(vbLf & "destType=jdtc5&b=xmas&p=2009&srcType=dlc&data=QUJD%2B%2F%3D&v=9.579&key=YOUR_DLC_KEY", pet)
        End Using
    End Sub

    <Fact>
    Sub UnDlcQueNoSeAbreLoDice()
        Using s As New Servidor
            s.UsarComoProxy()
            Dim archivo As String = IO.Path.Combine(carpeta, "c.dlc")
            IO.File.WriteAllText(archivo, "xyz")
            Dim textos As New List(Of String)
            ' Three failures in one loop: Nothing leaves /service.php without a reply, "" sends an
            ' empty reply, and a plain-text reply is shown as the message itself.
            For Each respuesta As String In {Nothing, "", "Contenedor caducado"}
                If respuesta IsNot Nothing Then s.Poner("/service.php", respuesta)
                ' El aviso sale mientras se carga Añadir: se contestan los dos, en el orden en que aparezcan.
                Contestar(Sub(m) If Not TypeOf m Is Añadir Then textos.Add(Texto(m)), DialogResult.Cancel, DialogResult.Cancel)
                p.cargar_dlc(archivo)
            Next
            ' One message per pass, in loop order.
            Assert.Equal({"No se ha podido abrir el contenedor DLC.", "No se ha encontrado ningún enlace en el contenedor DLC.", "Contenedor caducado"}, textos)
        End Using
    End Sub

    <Fact>
    Sub FlashGotAbreAñadirConLasLineasDelArchivo()
        ' flashgot_cargar opens Añadir with the file's lines joined by CRLF; accepting queues both
        ' links and writes them to enlaces.dat.
        Dim archivo As String = IO.Path.Combine(carpeta, "flashgot.txt")
        IO.File.WriteAllLines(archivo, {"http://rapidshare.com/files/13/o.rar", "http://hotfile.com/dl/14/p.rar"})
        Dim caja As String = Nothing
        Responder(DialogResult.Yes, Sub(f)
                                        Dim a As Añadir = CType(f, Añadir)
                                        caja = a.EnlacesTB.Text
                                        a.PathCOB.Text = carpeta
                                        a.AceptarBT.PerformClick()
                                    End Sub)
        p.flashgot_cargar(archivo)
        Assert.Equal("http://rapidshare.com/files/13/o.rar" & vbCrLf & "http://hotfile.com/dl/14/p.rar", caja)
        Assert.Equal(2, LEnlaces.CountAllEnlaces)
        Assert.Contains("http://hotfile.com/dl/14/p.rar", IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "enlaces.dat")))

        ' Un archivo vacio solo avisa.
        IO.File.WriteAllText(archivo, "")
        Dim textos As New List(Of String)
        ' Two results are armed in case Añadir opens as well; the filter records only the other
        ' dialog, and the queue stays at two links.
        Contestar(Sub(m) If Not TypeOf m Is Añadir Then textos.Add(Texto(m)), DialogResult.OK, DialogResult.Cancel)
        p.flashgot_cargar(archivo)
        Assert.Equal({"El archivo no contiene ningún enlace."}, textos)
        ' The import flag is not left set after an empty file.
        Assert.False(ImportandoP)
        Assert.Equal(2, LEnlaces.CountAllEnlaces)
    End Sub

    ''' <summary>Una lista de dos paquetes, con todo lo que guarda el formato.</summary>
    Private Sub Llenar(ByVal l As CLista)
        ' GuardarYCargarUnaListaConDestinos reads these back as Nombre, Destino, Comentario,
        ' TickCount 111, Extraer True, PassEx "pe" and PassDes "pd".
        l.AddPaquete("uno", carpeta & "\uno\", "comentario", False, 111, True, True, "pe", "pd")
        Dim d As DatosEnlaces = Enlace("http://rapidshare.com/files/15/q.rar", 42)
        d.Item("archivo") = "q.rar"
        d.Item("tamaño") = "2048"
        d.Item("p1") = "fallo"
        l.AddEnlace(0, d)
        ' State 34 is a link being downloaded: a reload turns it into 33, and CortarSB refuses to
        ' remove it.
        l.AddEnlace(0, Enlace("http://hotfile.com/dl/16/r.rar", 34))
        l.AddPaquete("dos", carpeta & "\dos\", "", False, 222)
        l.AddEnlace(1, Enlace("http://netload.in/s.rar"))
    End Sub

    <Fact>
    Sub GuardarYCargarUnaListaConDestinos()
        Dim archivo As String = IO.Path.Combine(carpeta, "lista.rd2")
        Llenar(LEnlaces)
        ' True keeps destinations in the file; a fresh CLista then reads back every field, with
        ' the one exception asserted below.
        LEnlaces.Save(archivo, True)
        Dim l As New CLista
        l.Load(archivo)
        Assert.Equal(2, l.CountPaquetes)
        ' Extraer(0).ToString gives "True", so all seven values compare as strings.
        Assert.Equal({"uno", carpeta & "\uno\", "comentario", "111", "True", "pe", "pd"},
                     {l.Nombre(0), l.Destino(0), l.Comentario(0), l.TickCount(0), l.Extraer(0).ToString, l.PassEx(0), l.PassDes(0)})
        Assert.Equal({"http://rapidshare.com/files/15/q.rar", "42", "q.rar", "2048", "fallo"},
                     {l("enlace", 0, 0), l("estado", 0, 0), l("archivo", 0, 0), l("tamaño", 0, 0), l("p1", 0, 0)})
        ' Un enlace que estaba en marcha se lee parado.
        Assert.Equal("33", l("estado", 0, 1))
        Assert.Equal("http://netload.in/s.rar", l("enlace", 1, 0))
    End Sub

    <Fact>
    Sub UnaListaSinDestinosPasaPorAñadirPaqueteAPaquete()
        Dim archivo As String = IO.Path.Combine(carpeta, "lista.rd2")
        Llenar(LEnlaces)
        ' With False no <D= destination is written, so importar asks for a destination package by
        ' package through Añadir, the package name already filled into ComboBox1.
        LEnlaces.Save(archivo, False)
        Assert.DoesNotContain("<D=", IO.File.ReadAllText(archivo))
        LEnlaces.ClearAll()
        Dim nombres As New List(Of String)
        Dim aceptar As Action(Of Form) = Sub(f)
                                             Dim a As Añadir = CType(f, Añadir)
                                             nombres.Add(a.ComboBox1.Text)
                                             a.PathCOB.Text = carpeta
                                             a.AceptarBT.PerformClick()
                                             ' Armed once, from inside the first package's dialog,
                                             ' so the second package's Añadir is answered the same
                                             ' way; without it that dialog would stay open.
                                             If nombres.Count = 1 Then Responder(DialogResult.Yes, aceptar)
                                         End Sub
        Responder(DialogResult.Yes, aceptar)
        p.importar(archivo)
        Assert.Equal({"uno", "dos"}, nombres)
        ' ImporNombPaq is back to "" once the import ends.
        Assert.Equal("", ImporNombPaq)
        Assert.Equal(2, LEnlaces.CountPaquetes)
        Assert.Equal({"uno", "dos"}, {LEnlaces.Nombre(0), LEnlaces.Nombre(1)})
        Assert.Equal(3, LEnlaces.CountAllEnlaces)
    End Sub

    <Fact>
    Sub ImportarAñadeSustituyeOCancela()
        Dim archivo As String = IO.Path.Combine(carpeta, "lista.rd2")
        Llenar(LEnlaces)
        LEnlaces.Save(archivo, True)
        LEnlaces.ClearAll()
        ' An empty queue imports without asking; with links present a question decides: Yes
        ' appends (3 to 6), No replaces (6 to 3).
        p.importar(archivo)
        Assert.Equal(3, LEnlaces.CountAllEnlaces)
        ' The queue tab title shows the link count.
        Assert.Equal("Descargas (3)", p.TabPage1.Text)
        Dim textos As New List(Of String)
        Contestar(Sub(m) textos.Add(Texto(m)), DialogResult.Yes)
        p.importar(archivo)
        Assert.Equal(6, LEnlaces.CountAllEnlaces)
        ' Single confirms only one question came up for the second import.
        Assert.StartsWith("Ya hay enlaces en la lista de descargas.", textos.Single)
        Contestar(Nothing, DialogResult.No)
        p.importar(archivo)
        Assert.Equal(3, LEnlaces.CountAllEnlaces)
        Contestar(Nothing, DialogResult.Cancel)
        ' An empty file answered with Cancel leaves the three links in place.
        IO.File.WriteAllText(archivo, "")
        p.importar(archivo)
        Assert.Equal(3, LEnlaces.CountAllEnlaces)
    End Sub

    <Fact>
    Sub UnaListaConEnlacesNoValidosNoSeAñade()
        Dim archivo As String = IO.Path.Combine(carpeta, "mala.rd2")
        Dim l As New CLista
        l.AddPaquete("malo", carpeta & "\")
        l.AddEnlace(0, Enlace("http://rapidshare.com/files/17/t.rar"))
        ' A single link of an unknown host makes the whole list invalid.
        l.AddEnlace(0, Enlace("http://desconocido.org/u.rar"))
        l.Save(archivo, True)
        LEnlaces.AddPaquete("bueno", carpeta & "\")
        LEnlaces.AddEnlace(0, Enlace("http://hotfile.com/dl/18/v.rar"))
        Dim textos As New List(Of String)
        Contestar(Sub(m) textos.Add(Texto(m)), DialogResult.Yes, DialogResult.OK)
        p.importar(archivo)
        ' textos(0) is the append-or-replace question; textos(1) is the error shown after
        ' answering it.
        Assert.Equal("La lista contiene enlaces o carpetas de destino no válidos y no se ha podido cargar.", textos(1))
        Assert.Equal(1, LEnlaces.CountPaquetes)
        Assert.Equal("http://hotfile.com/dl/18/v.rar", LEnlaces("enlace", 0, 0))
        ' Reemplazar con una lista no valida deja la que habia.
        Contestar(Nothing, DialogResult.No, DialogResult.OK)
        p.importar(archivo)
        Assert.Equal(1, LEnlaces.CountAllEnlaces)
        Assert.Equal("http://hotfile.com/dl/18/v.rar", LEnlaces("enlace", 0, 0))
    End Sub

    <Fact>
    Sub LasListasSeGuardanYSeLeenAlArrancar()
        Dim dat As String = IO.Path.Combine(Application.StartupPath, "enlaces.dat")
        Llenar(LEnlaces)
        ' The second Save leaves the earlier content, still holding s.rar, in enlaces.bak beside
        ' enlaces.dat.
        LEnlaces.Save()
        LEnlaces.RemovePaquete(1)
        LEnlaces.Save()
        Assert.Contains("http://netload.in/s.rar", IO.File.ReadAllText(IO.Path.ChangeExtension(dat, "bak")))
        LHistorial.AddPaquete("hecho", carpeta & "\")
        LHistorial.AddEnlace(0, Enlace("http://hotfile.com/dl/19/w.rar", 41))
        ' SalirSB saves and closes; Ventana then opens a new window that loads both files.
        p.SalirSB.PerformClick()
        Dim q As Principal = Ventana()
        ' A different instance, so the program really restarted and read its lists from disk.
        Assert.NotSame(p, q)
        Assert.Equal(2, LEnlaces.CountAllEnlaces)
        Assert.Equal("uno", LEnlaces.Nombre(0))
        Assert.Equal("http://hotfile.com/dl/19/w.rar", LHistorial("enlace", 0, 0))
    End Sub

    ''' <summary>Pone la vista con carpetas o la clasica desde el menu Vista.</summary>
    Private Sub Vista(ByVal carpetas As Boolean)
        ' Goes through the menu items so the program rebuilds the view and updates the checked
        ' item itself.
        If carpetas Then p.ConCarpetasSM.PerformClick() Else p.ClasicaSM.PerformClick()
    End Sub

    ''' <summary>
    ''' One string per visible row in displayed order: a package row in folder view becomes
    ''' "[name]", a link row the value of clave; LEnlaces is the default list.
    ''' </summary>
    Private Function Filas(ByVal clave As String, Optional ByVal l As CLista = Nothing) As String()
        l = If(l, LEnlaces)
        ' Chosen by identity: only LEnlaces maps to the queue view, any other list to the history
        ' view.
        Dim v As ClistView = If(l Is LEnlaces, p.ListaVEnlaces, p.ListaVHistorial)
        Return Enumerable.Range(0, v.VirtualListSize).Select(Function(i) If(l.EsCarpeta(i), "[" & l.NombreOrd(i) & "]", l.DatosOrd(clave, i))).ToArray
    End Function

    ''' <summary>Selecciona filas; el programa pone entonces el estado de menus y botones.</summary>
    Private Shared Sub Seleccionar(ByVal v As ClistView, ByVal ParamArray filas() As Integer)
        ' Clearing first makes the selection exactly the given rows; actualizar_interface then
        ' sets the enabled state of the menus and buttons that the clicks depend on.
        v.SelectedIndices.Clear()
        For Each f As Integer In filas
            v.SelectedIndices.Add(f)
        Next
        actualizar_interface()
    End Sub

    Private Shared Sub Pulsar(ByVal v As Control, ByVal evento As String, ByVal e As EventArgs)
        ' Invokes the control's protected On method by reflection, for example "ColumnClick" calls
        ' OnColumnClick, raising the event with the given arguments as a user action would.
        v.GetType.GetMethod("On" & evento, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(v, {e})
    End Sub

    <Fact>
    Sub CortarCopiaYQuitaMenosLoQueSeDescarga()
        Vista(False)
        Llenar(LEnlaces)
        LHistorial.AddPaquete("hecho", carpeta & "\")
        LHistorial.AddEnlace(0, Enlace("http://hotfile.com/dl/20/x.rar", 41))
        LHistorial.AddEnlace(0, Enlace("http://hotfile.com/dl/21/y.rar", 41))
        actualizar_interface()
        ' SelecSM selects the three link rows of the classic view.
        p.SelecSM.PerformClick()
        actualizar_interface()
        Assert.Equal(3, p.ListaVEnlaces.SelectedIndices.Count)
        Dim textos As New List(Of String)
        Contestar(Sub(m) textos.Add(Texto(m)), DialogResult.OK)
        p.CortarSB.PerformClick()
        ' Every selected URL is copied, each followed by CRLF, including r.rar, which stays in the
        ' queue.
        Assert.Equal("http://rapidshare.com/files/15/q.rar" & vbCrLf & "http://hotfile.com/dl/16/r.rar" & vbCrLf & "http://netload.in/s.rar" & vbCrLf, Clipboard.GetText)
        Assert.Equal({"http://hotfile.com/dl/16/r.rar"}, Filas("enlace"))
        Assert.Equal({"Algunos enlaces se están descargando y no se han quitado. Deténgalos antes de eliminarlos."}, textos)

        p.TabControl1.SelectedIndex = 1
        Seleccionar(p.ListaVHistorial, 1)
        p.CopiarSM.PerformClick()
        ' Row 1 of the history is y.rar; the copy holds that one URL plus CRLF.
        Assert.Equal("http://hotfile.com/dl/21/y.rar" & vbCrLf, Clipboard.GetText)
        p.EliminarSB.PerformClick()
        p.TabControl1.SelectedIndex = 0
        Assert.Equal({"http://hotfile.com/dl/20/x.rar"}, Filas("enlace", LHistorial))
        ' Deleting rewrites historial.dat without the removed link.
        Assert.DoesNotContain("y.rar", IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "historial.dat")))
    End Sub

    <Fact>
    Sub MoverAlPrincipioAlFinalArribaYAbajo()
        Vista(False)
        LEnlaces.AddPaquete("p", carpeta & "\")
        For Each n As String In {"0", "1", "2", "3", "4"}
            LEnlaces.AddEnlace(0, Enlace("http://netload.in/" & n))
        Next
        Seleccionar(p.ListaVEnlaces, 1, 3)
        p.PrincipioSB.PerformClick()
        Assert.Equal({"1", "3", "0", "2", "4"}, Filas("enlace").Select(Function(e) e.Substring(18)))
        p.FinalSB.PerformClick()
        ' The same two, still selected, go to the end: {0, 2, 4, 1, 3}.
        Assert.Equal({"0", "2", "4", "1", "3"}, Filas("enlace").Select(Function(e) e.Substring(18)))
        Seleccionar(p.ListaVEnlaces, 0)
        p.BajarSB.PerformClick()
        Seleccionar(p.ListaVEnlaces, 4)
        p.SubirSB.PerformClick()
        ' Bajar on row 0 gives {2, 0, 4, 1, 3}; Subir on row 4, value 3, swaps it with 1: {2, 0,
        ' 4, 3, 1}.
        Assert.Equal({"2", "0", "4", "3", "1"}, Filas("enlace").Select(Function(e) e.Substring(18)))
        Seleccionar(p.ListaVEnlaces, 4)
        p.FinalSB.PerformClick()
        Seleccionar(p.ListaVEnlaces, 0)
        p.FinalSB.PerformClick()
        ' Row 4 is already last, so the first Final changes nothing; the second sends 2 from the
        ' top to the end.
        Assert.Equal({"0", "4", "3", "1", "2"}, Filas("enlace").Select(Function(e) e.Substring(18)))

        Vista(True)
        LEnlaces.AddPaquete("q", carpeta & "\")
        ' Folder view rows: [p] at 0, its five links at 1 to 5, [q] at 6.
        Seleccionar(p.ListaVEnlaces, 6)
        p.PrincipioSB.PerformClick()
        Assert.Equal({"q", "p"}, {LEnlaces.Nombre(0), LEnlaces.Nombre(1)})
        ' Varios enlaces al final guardan su orden; varios paquetes bajan un puesto cada uno.
        Dim antes As String() = Filas("enlace")
        ' After the move [q] is row 0 and [p] row 1, so rows 2 and 3 are the first two links of p.
        Seleccionar(p.ListaVEnlaces, 2, 3)
        p.FinalSB.PerformClick()
        Assert.Equal({antes(0), antes(1), antes(4), antes(5), antes(6), antes(2), antes(3)}, Filas("enlace"))
        LEnlaces.AddPaquete("r", carpeta & "\")
        LEnlaces.AddPaquete("s", carpeta & "\")
        ' Rows 0 and 7 are packages q and r; each moves down one place, giving p, q, s, r.
        Seleccionar(p.ListaVEnlaces, 0, 7)
        p.BajarSB.PerformClick()
        Assert.Equal({"p", "q", "s", "r"}, Enumerable.Range(0, 4).Select(Function(i) LEnlaces.Nombre(i)))
    End Sub

    <Fact>
    Sub OrdenarPorUnaColumnaEnLasDosVistas()
        ' Quince filas al reves: con menos, el paso de la ordenacion que fallaba no se nota.
        Dim alReves As String() = Enumerable.Range(0, 15).Reverse.Select(Function(i) i.ToString("00")).ToArray
        ' Fifteen packages p14 down to p00 and fifteen links, all in package 0, named 14.rar down
        ' to 00.rar.
        Dim v As ClistView = p.ListaVEnlaces
        For Each carpetas As Boolean In {False, True}
            LEnlaces.ClearAll()
            Vista(carpetas)
            For Each n As String In alReves
                LEnlaces.AddPaquete("p" & n, carpeta & "")
            Next
            For Each n As String In alReves
                Dim d As DatosEnlaces = Enlace("http://netload.in/" & n)
                d.Item("archivo") = n & ".rar"
                LEnlaces.AddEnlace(0, d)
            Next
            ' SinOrden clears any sort left by an earlier pass, so the first click below always
            ' starts from the same state.
            v.SinOrden()
            ' Found by Tag rather than position, since the header menu can add or remove columns.
            Dim archivo As Integer = v.Columns.Cast(Of ColumnHeader).First(Function(c) CStr(c.Tag) = "Archivo").Index
            For Each descendente As Boolean In {True, False, True}
                Pulsar(v, "ColumnClick", New ColumnClickEventArgs(archivo))
                Dim esperado As IEnumerable(Of String) = alReves.Select(Function(n) n & ".rar")
                ' The first click gives descending order, the same 14 to 00 order the links were
                ' added in, and each later click flips it; package rows are filtered out.
                Assert.Equal(If(descendente, esperado, esperado.Reverse), Filas("archivo").Where(Function(f) Not f.StartsWith("[")))
            Next
        Next
        Pulsar(v, "ColumnClick", New ColumnClickEventArgs(0))
        Pulsar(v, "ColumnClick", New ColumnClickEventArgs(0))
        ' The second click on column 0 leaves the packages ascending in LEnlaces itself, not only
        ' in the view, since Nombre is read by package index.
        Assert.Equal(alReves.Reverse.Select(Function(n) "p" & n), Enumerable.Range(0, 15).Select(Function(i) LEnlaces.Nombre(i)))
    End Sub

    <Fact>
    Sub ColumnasYVistasSeCambianDesdeLosMenus()
        ' Cada opcion del menu de la cabecera quita la columna o la vuelve a poner.
        Dim textos As New List(Of String)
        For Each c As Tuple(Of ToolStripItem, ClistView, String) In {Tuple.Create(CType(p.ArchivoCTSM, ToolStripItem), p.ListaVEnlaces, "Archivo"),
                                                                    Tuple.Create(CType(p.PassexTSM2, ToolStripItem), p.ListaVHistorial, "Passex")}
            For i As Integer = 1 To 2
                ' Whether the column was there before the click; each click must flip it.
                Dim habia As Boolean = c.Item2.Columns.Cast(Of ColumnHeader).Any(Function(h) CStr(h.Tag) = c.Item3)
                c.Item1.PerformClick()
                Dim puesta As ColumnHeader = c.Item2.Columns.Cast(Of ColumnHeader).FirstOrDefault(Function(h) CStr(h.Tag) = c.Item3)
                Assert.Equal(Not habia, puesta IsNot Nothing)
                If puesta IsNot Nothing Then textos.Add(puesta.Text)
            Next
        Next
        ' Exactly one of each pair of clicks puts the column back, and its header text is
        ' recorded.
        Assert.Equal({"Archivo", "Contraseña para extraer"}, textos)

        Llenar(LEnlaces)
        Vista(True)
        Assert.True(p.ConCarpetasSM.Checked)
        Assert.True(p.ExpandirSB.Visible)
        ' Two package rows plus three link rows.
        Assert.Equal(5, p.ListaVEnlaces.VirtualListSize)
        p.ContraerSB.PerformClick()
        Assert.Equal({"[uno]", "[dos]"}, Filas("enlace"))
        p.ExpandirSB.PerformClick()
        Assert.Equal(5, p.ListaVEnlaces.VirtualListSize)
        ' Elegir la vista en la que ya se esta no la cambia.
        Vista(True)
        ' VistaCarpetas stays True after picking the view already in use.
        Assert.True(VistaCarpetas)
        Vista(False)
        Assert.False(p.ConCarpetasSM.Checked)
        Assert.Equal({"http://rapidshare.com/files/15/q.rar", "http://hotfile.com/dl/16/r.rar", "http://netload.in/s.rar"}, Filas("enlace"))
    End Sub

    <Fact>
    Sub PropiedadesCambiaElPaqueteYElDeSuHistorial()
        Vista(True)
        Llenar(LEnlaces)
        LHistorial.AddPaquete("uno", carpeta & "\uno\", "", False, 111)
        LHistorial.AddEnlace(0, Enlace("http://hotfile.com/dl/22/z.rar", 41))
        Dim v As ClistView = p.ListaVEnlaces
        ' NumOrdenPE(p, -1) gives the row of the package itself, so both package rows are
        ' selected.
        Dim fila As Integer = LEnlaces.NumOrdenPE(0, -1)
        Seleccionar(v, fila, LEnlaces.NumOrdenPE(1, -1))
        ' The double click below at X + 40, Y + 3 falls inside this first package row.
        Dim r As Rectangle = v.GetItemRect(fila)
        Dim dentro, separados As Boolean
        Responder(DialogResult.OK, Sub(f)
                                       Dim c As Control.ControlCollection = CType(f, Propiedades).Panel2.Controls
                                       dentro = CType(f, Propiedades).Button3.Bottom <= f.ClientSize.Height
                                       ' Once controles por paquete: el segundo empieza bajo la ultima caja del primero.
                                       separados = c(11).Top > c(10).Bottom AndAlso c(12).Text = "dos"
                                       ' Per the assertions below, controls 1, 5, 6 and 8 of the
                                       ' first package are its name, comment, extract check box
                                       ' and extract password.
                                       c(1).Text = "renombrado"
                                       c(5).Text = "nota"
                                       CType(c(6), CheckBox).Checked = False
                                       c(8).Text = "clave"
                                       ' Button2 applies the edits; the outer Responder then
                                       ' closes the form with OK.
                                       CType(f, Propiedades).Button2.PerformClick()
                                   End Sub)
        Pulsar(v, "MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, r.X + 40, r.Y + 3, 0))
        Assert.True(dentro)
        Assert.True(separados)
        Assert.Equal({"renombrado", "nota", "False", "clave"}, {LEnlaces.Nombre(0), LEnlaces.Comentario(0), LEnlaces.Extraer(0).ToString, LEnlaces.PassEx(0)})
        ' The history package, which shares name and TickCount 111 with queue package 0, receives
        ' the same four values.
        Assert.Equal({"renombrado", "nota", "False", "clave"}, {LHistorial.Nombre(0), LHistorial.Comentario(0), LHistorial.Extraer(0).ToString, LHistorial.PassEx(0)})
        ' DirecAnter starts with both destinations, the second package's first.
        Assert.Equal({carpeta & "\dos\", carpeta & "\uno\"}, DirecAnter.Take(2))

        ' Un clic o un doble clic fuera de las filas no hace nada.
        Pulsar(v, "MouseClick", New MouseEventArgs(MouseButtons.Left, 1, 5, v.ClientSize.Height - 5, 0))
        ' Both land near the bottom of the client area, below the five rows; no answer is armed,
        ' so any dialog opening here would block the test.
        Pulsar(v, "MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, v.ClientSize.Height - 5, 0))
    End Sub

    <Fact>
    Sub ElHistorialVuelveALaColaNormalOForzado()
        Vista(True)
        ' Package hecho with TickCount 500 holds a.rar and b.rar; package repetido holds c.rar in
        ' state 43, a link skipped as repeated.
        LHistorial.AddPaquete("hecho", carpeta & "\", "c", False, 500)
        LHistorial.AddEnlace(0, Enlace("http://hotfile.com/dl/23/a.rar", 41))
        LHistorial.AddEnlace(0, Enlace("http://hotfile.com/dl/24/b.rar", 41))
        LHistorial("tamaño", 0, 1) = ""
        LHistorial.AddPaquete("repetido", carpeta & "\", "", False, 600)
        LHistorial.AddEnlace(1, Enlace("http://hotfile.com/dl/25/c.rar", 43))
        LEnlaces.AddPaquete("cola", carpeta & "\")
        LEnlaces.AddEnlace(0, Enlace("http://netload.in/d.rar"))
        p.TabControl1.SelectedIndex = 1
        ' La fila del paquete suma los tamaños; uno vacío cuenta como 0.
        Assert.Equal("hecho", p.ListaVHistorial.Items(0).Text)
        Seleccionar(p.ListaVHistorial, 0)
        ' AñadirLTSM2 moves the whole package back to the queue as normal links: state 33, forzado
        ' empty, TickCount kept.
        p.AñadirLTSM2.PerformClick()
        ' With hecho gone, row 0 is [repetido] and row 1 its only link c.rar, which ForzarTSM2
        ' queues with forzado "True".
        Seleccionar(p.ListaVHistorial, 1)
        p.ForzarTSM2.PerformClick()
        p.TabControl1.SelectedIndex = 0
        Assert.Equal(0, LHistorial.CountPaquetes)
        ' Returned packages go after the existing cola, and history packages left empty disappear.
        Assert.Equal({"cola", "hecho", "repetido"}, {LEnlaces.Nombre(0), LEnlaces.Nombre(1), LEnlaces.Nombre(2)})
        Assert.Equal("500", LEnlaces.TickCount(1))
        Assert.Equal({"http://hotfile.com/dl/23/a.rar", "33", ""}, {LEnlaces("enlace", 1, 0), LEnlaces("estado", 1, 0), LEnlaces("forzado", 1, 0)})
        Assert.Equal({"http://hotfile.com/dl/25/c.rar", "33", "True"}, {LEnlaces("enlace", 2, 0), LEnlaces("estado", 2, 0), LEnlaces("forzado", 2, 0)})
    End Sub

    <Fact>
    Sub ElHistorialSeLimpiaYSeQuedaEnSuLimite()
        LHistorial.AddPaquete("nuevo", carpeta & "\")
        LHistorial.AddEnlace(0, Enlace("http://hotfile.com/dl/26/e.rar", 41))
        LHistorial.AddPaquete("viejo", carpeta & "\")
        LHistorial.AddEnlace(1, Enlace("http://hotfile.com/dl/27/f.rar", 41))
        LHistorial.AddEnlace(1, Enlace("http://hotfile.com/dl/28/g.rar", 41))
        ' LimitHis is shared by all tests, so it is saved and restored around the call.
        Dim limite As Integer = LimitHis
        LimitHis = 2
        limitar_historial()
        LimitHis = limite
        ' A limit of 2 keeps links counting from package 0, e.rar then f.rar, and drops g.rar, the
        ' last one.
        Assert.Equal({"http://hotfile.com/dl/26/e.rar", "http://hotfile.com/dl/27/f.rar"}, {LHistorial("enlace", 0, 0), LHistorial("enlace", 1, 0)})
        Assert.Equal(2, LHistorial.CountAllEnlaces)

        p.TabControl1.SelectedIndex = 1
        ' Limpiar asks first: No keeps both links, Yes empties the history.
        Contestar(Nothing, DialogResult.No)
        p.LimpiarTSM2.PerformClick()
        Assert.Equal(2, LHistorial.CountAllEnlaces)
        Contestar(Nothing, DialogResult.Yes)
        p.LimpiarTSM2.PerformClick()
        p.TabControl1.SelectedIndex = 0
        Assert.Equal(0, LHistorial.CountAllEnlaces)
        ' historial.dat is rewritten with no <E> element left.
        Assert.DoesNotContain("<E>", IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "historial.dat")))
    End Sub

End Class

''' <summary>
''' Tras los tests de la clase libera los dialogos que usaron y cierra la ventana principal: bajo
''' Mono, un formulario que queda sin liberar al terminar el proceso deja colgados sus finalizadores.
''' </summary>
Public Class CierreVentana
    Implements IDisposable

    ''' <summary>
    ''' Runs once, after the last test of EnlacesTests, because it is that class's fixture;
    ''' assigning Nothing to a My.Forms default instance disposes that form.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        With RDesc.My.MyProject.Forms
            .Añadir = Nothing
            .AñadirUrl = Nothing
            .QuitarLixin = Nothing
            .MessBox = Nothing
            .Propiedades = Nothing
        End With
        ' ToList copies the open Principal forms first, since closing one removes it from
        ' OpenForms while the loop runs.
        For Each p As Principal In Application.OpenForms.OfType(Of Principal).ToList
            p.Close()
        Next
        ' Otras clases cuentan los dialogos que contestan desde cero.
        Contestados = 0
    End Sub

End Class
