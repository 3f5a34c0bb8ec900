''' <summary>
''' Descargas: los enlaces de la cola bajan de un servidor HTTP local al que el programa llega por
''' su ajuste de proxy; se paran, terminan en el historial, fallan, se repiten y se comprueban.
''' </summary>
Public Class DescargasTests
    Implements IDisposable

    Private p As Principal
    Private ReadOnly srv As New Servidor
    Private ReadOnly carpeta As String = IO.Path.Combine(Application.StartupPath, "descargas")
    Private ReadOnly contestadosAntes As Integer = Contestados

    Sub New()
        p = Ventana()
        srv.UsarComoProxy()
        If IO.Directory.Exists(carpeta) Then IO.Directory.Delete(carpeta, True)
        IO.Directory.CreateDirectory(carpeta)
        LEnlaces.ClearAll()
        LHistorial.ClearAll()
        LiErrSesion.Clear()
        MaxDescParal = 0 : ReintError = False : IniciarAñ = False : IniciarAb = False : GuardaComent = False
        OpcDescarga.NumReintentosMax = 0 : OpcDescarga.LimiteVelocidad = 0 : OpcDescarga.IgnoDesc = True
        ' Los sonidos de fin y de error apuntan a archivos que no existen: no deben tumbar el programa.
        Sonidos(0, 0) = IO.Path.Combine(carpeta, "fin.wav") : Sonidos(0, 1) = "True" : Sonidos(1, 0) = IO.Path.Combine(carpeta, "error.wav") : Sonidos(1, 1) = "True"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Las listas se vacían antes de parar, para que ningún enlace en espera arranque después.
        LEnlaces.ClearAll()
        LHistorial.ClearAll()
        For Each d As RDHost.DGeneral In drmm
            d.PararDescarga = True
        Next
        Assert.True(Hasta(Function() drmm.Count = 0))
        LEnlaces.Save()
        LHistorial.Save()
        LiErrSesion.Clear()
        parado = True : salir = False
        MaxDescParal = 0 : ReintError = False : IniciarAñ = False
        OpcDescarga.LimiteVelocidad = 0 : OpcDescarga.IgnoDesc = True
        OpcDescarga.Proxy = False
        Sonidos(0, 1) = "False" : Sonidos(1, 1) = "False"
        For Each h As RDHost.DGeneral In ListaClasesDG
            h.MaxDParalelas = h.getMaxDefecto
        Next
        srv.Dispose()
        ' El contador de diálogos es de todas las pruebas: se deja como estaba.
        Contestados = contestadosAntes
        ' Como al salir del programa: una ventana abierta al acabar la prueba la finalizaría Mono sin X.
        If Not p.IsDisposed Then p.Close()
    End Sub

    ''' <summary>Un paquete con estos enlaces en estado 33, como lo crea Añadir (Añadir.vb:220-240); sus ids.</summary>
    Private Function Meter(ByVal comentario As String, ByVal pass As String, ByVal ParamArray enlaces() As String) As List(Of Integer)
        LEnlaces.ClearUltimosId()
        LEnlaces.AddPaquete("Paquete", carpeta & "\", comentario, False, -1, True, False, pass, "", Date.MinValue)
        For Each e As String In enlaces
            Dim d As New DatosEnlaces
            d("enlace") = e
            d("estado") = 33
            LEnlaces.AddEnlace(LEnlaces.CountPaquetes - 1, d, False, False)
        Next
        actualizar_interface()
        Return New List(Of Integer)(LEnlaces.UltimosId)
    End Function

    ''' <summary>Una fila de historial ya descargada.</summary>
    Private Shared Function Descargado(ByVal enlace As String, ByVal archivo As String) As DatosEnlaces
        Dim d As New DatosEnlaces
        d("enlace") = enlace
        d("archivo") = archivo
        d("estado") = "41"
        d("tamaño") = "5"
        Return d
    End Function

    Private Shared Function Datos(ByVal n As Integer) As Byte()
        Dim b(n - 1) As Byte
        For i As Integer = 0 To n - 1
            b(i) = CByte(i Mod 251)
        Next
        Return b
    End Function

    Private Shared Function Estado(ByVal id As Integer) As String
        Return LEnlaces("estado", id, False)
    End Function

    ''' <summary>Selecciona en la lista la fila del enlace con ese id.</summary>
    Private Shared Sub Seleccionar(ByVal lista As ClistView, ByVal id As Integer)
        lista.SelectedIndices.Clear()
        For i As Integer = 0 To lista.VirtualListSize - 1
            If Not lista.Lista.EsCarpeta(i) AndAlso lista.Lista.DatosOrd("id", i) = CStr(id) Then lista.SelectedIndices.Add(i)
        Next
        actualizar_interface()
    End Sub

    ''' <summary>
    ''' Play baja el enlace a su carpeta; la fila pasa arriba del paquete del historial con el mismo
    ''' TickCount, con su comentario en ComentRD.txt, el historial recortado a LimitHis y la
    ''' estadística contada.
    ''' </summary>
    <Fact>
    Sub PlayDescargaYPasaAlHistorial()
        srv.Poner("/?d=ABC", Datos(30000), "Content-Disposition: attachment; filename=""peli.avi""")
        LHistorial.AddPaquete("Viejo", carpeta & "\", "", False, 5)
        For Each a As String In {"uno.bin", "dos.bin"}
            LHistorial.AddEnlace(0, Descargado("http://rapidshare.com/files/9/" & a, a))
        Next
        LimitHis = 2
        GuardaComent = True
        Meter("hola", "clave", "http://www.megaupload.com/?d=ABC")
        Dim tc As String = LEnlaces.TickCount(0)
        Dim descargas As Integer = estaerapid(2)
        Try
            Assert.True(p.PlaySB.Enabled)
            Assert.False(p.PararSB.Enabled)
            p.PlaySB.PerformClick()
            Assert.True(p.PararSB.Enabled)
            Assert.False(p.PlaySB.Enabled)
            Assert.True(Hasta(Function() LEnlaces.CountAllEnlaces = 0))

            Assert.Equal(Datos(30000), IO.File.ReadAllBytes(IO.Path.Combine(carpeta, "peli.avi")))
            Assert.Equal(tc, LHistorial.TickCount(0))
            Assert.Equal("41", LHistorial("estado", 0, 0, False))
            Assert.Equal("peli.avi", LHistorial("archivo", 0, 0, False))
            Assert.Equal("30000", LHistorial("tamaño", 0, 0, False))
            Assert.Equal(2, LHistorial.CountAllEnlaces)
            Assert.Equal("uno.bin", LHistorial("archivo", 1, 0, False))
            Assert.Equal({"http://www.megaupload.com/?d=ABC -- peli.avi -- clave -- hola"}, IO.File.ReadAllLines(IO.Path.Combine(carpeta, "ComentRD.txt")))
            Assert.Equal(descargas + 1, estaerapid(2))
            Assert.Equal(CStr(estaerapid(0)), New CIniClass(IO.Path.Combine(Application.StartupPath, "config.dat")).LeeIni("Estadisticas0", "EstaERapid", ""))
            Assert.False(p.PararSB.Enabled)
        Finally
            LimitHis = LimiteMaximoHistorial
        End Try
    End Sub

    ''' <summary>Mientras baja, la fila muestra el avance; Parar pregunta y deja el enlace parado (33).</summary>
    <Fact>
    Sub PararTodoDetieneLaDescarga()
        OpcDescarga.LimiteVelocidad = 10
        srv.Poner("/files/1/lento.rar", Datos(300000))
        Dim id As Integer = Meter("", "", "http://rapidshare.com/files/1/lento.rar")(0)
        p.PlaySB.PerformClick()
        Assert.True(Hasta(Function() Estado(id) = "34" AndAlso CLng(LEnlaces("descargado", id, False)) > 0))
        Assert.Equal("300000", LEnlaces("tamaño", id, False))
        Assert.Equal("lento.rar", LEnlaces("archivo", id, False))

        Responder(DialogResult.Yes)
        p.PararSB.PerformClick()
        Assert.True(Hasta(Function() drmm.Count = 0, 3000))
        Assert.Equal("33", Estado(id))
        Assert.True(p.PlaySB.Enabled)
        Assert.False(p.PararSB.Enabled)
        Assert.True(New IO.FileInfo(IO.Path.Combine(carpeta, "lento.rar")).Length < 300000)
    End Sub

    ''' <summary>Iniciar seleccionados arranca la fila elegida; Parar seleccionados pregunta y solo para con Sí.</summary>
    <Fact>
    Sub IniciarYPararSeleccionados()
        OpcDescarga.LimiteVelocidad = 10
        srv.Poner("/files/2/a.rar", Datos(300000))
        Dim ids As List(Of Integer) = Meter("", "", "http://rapidshare.com/files/2/a.rar", "http://rapidshare.com/files/2/b.rar")
        Seleccionar(p.ListaVEnlaces, ids(0))
        Assert.True(p.IniciarSelSB.Enabled)
        Assert.False(p.ParaSelSB.Enabled)
        p.IniciarSelSB.PerformClick()
        Assert.Equal(1, drmm.Count)
        Assert.Equal("31", Estado(ids(0)))
        Assert.Equal("33", Estado(ids(1)))
        Assert.True(Hasta(Function() Estado(ids(0)) = "34"))
        Seleccionar(p.ListaVEnlaces, ids(0))
        Assert.True(p.ParaSelSB.Enabled)

        Responder(DialogResult.No)
        p.ParaSelSB.PerformClick()
        Esperar(300)
        Assert.Equal(1, drmm.Count)
        Responder(DialogResult.Yes)
        p.ParaSelSB.PerformClick()
        Assert.True(Hasta(Function() drmm.Count = 0, 3000))
        Assert.Equal("33", Estado(ids(0)))
    End Sub

    ''' <summary>Con IniciarAñ los enlaces recién añadidos arrancan solos (iniciar_añadidos tras Añadir).</summary>
    <Fact>
    Sub IniciarAñadidosArrancaLosNuevos()
        srv.Poner("/?d=NUEVO", Datos(1000), "Content-Disposition: attachment; filename=nuevo.bin")
        IniciarAñ = True
        Meter("", "", "http://www.megaupload.com/?d=NUEVO")
        p.iniciar_añadidos()
        Assert.True(Hasta(Function() LHistorial.CountAllEnlaces = 1))
        Assert.True(IO.File.Exists(IO.Path.Combine(carpeta, "nuevo.bin")))
    End Sub

    ''' <summary>Con IniciarAb la cola guardada arranca al abrir el programa.</summary>
    <Fact>
    Sub IniciarAlAbrirArrancaLaCola()
        srv.Poner("/files/3/al.abrir", Datos(2000))
        Meter("", "", "http://rapidshare.com/files/3/al.abrir")
        IniciarAb = True
        Try
            p.Close()
            Assert.True(p.IsDisposed)
            ' CLista.Load une las líneas de enlaces.dat por CRLF, el fin de línea que el programa escribe en Windows.
            Dim dat As String = IO.Path.Combine(Application.StartupPath, "enlaces.dat")
            IO.File.WriteAllText(dat, IO.File.ReadAllText(dat).Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf))
            p = Ventana()
            Assert.True(Hasta(Function() LHistorial.CountAllEnlaces = 1))
            Assert.True(IO.File.Exists(IO.Path.Combine(carpeta, "al.abrir")))
        Finally
            IniciarAb = False
            Guardar_opciones()
        End Try
    End Sub

    ''' <summary>Cerrar con descargas en marcha pregunta, las para y cierra cuando termina la última.</summary>
    <Fact>
    Sub CerrarConDescargasLasParaYCierra()
        OpcDescarga.LimiteVelocidad = 10
        srv.Poner("/files/4/grande.rar", Datos(300000))
        Dim id As Integer = Meter("", "", "http://rapidshare.com/files/4/grande.rar")(0)
        p.PlaySB.PerformClick()
        Assert.True(Hasta(Function() Estado(id) = "34"))
        Responder(DialogResult.Yes)
        p.Close()
        Assert.False(p.IsDisposed)
        Assert.True(Hasta(Function() p.IsDisposed, 3000))
        Assert.Equal(0, drmm.Count)
        Assert.Equal("33", Estado(id))
        Assert.Contains("<En=""http://rapidshare.com/files/4/grande.rar""/>", IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "enlaces.dat")))
        salir = False
        p = Ventana()

        ' Iniciar seleccionados sobre un enlace en espera (32) no arranca nada pero deja el programa
        ' en marcha; al cerrar no queda ninguna descarga que vuelva a cerrar, y cierra ya.
        Dim id2 As Integer = Meter("", "", "http://rapidshare.com/files/4/otro.rar")(0)
        LEnlaces("estado", id2, False) = 32
        Seleccionar(p.ListaVEnlaces, id2)
        p.IniciarSelSB.PerformClick()
        Assert.False(parado)
        Responder(DialogResult.Yes)
        p.Close()
        Assert.True(p.IsDisposed)
        salir = False
        p = Ventana()
    End Sub

    ''' <summary>
    ''' Un 404 deja el enlace en la cola con estado 42 y su texto; con ReintError se reintenta una
    ''' vez más al final. Sin servidor que conteste, el error es "El servidor no responde".
    ''' </summary>
    <Fact>
    Sub ErrorQuedaEn42YSeReintentaUnaVez()
        ReintError = True
        Dim id As Integer = Meter("", "", "http://www.mediafire.com/?falta")(0)
        p.PlaySB.PerformClick()
        Assert.True(Hasta(Function() parado AndAlso drmm.Count = 0))
        Assert.Equal("42", Estado(id))
        Assert.Equal("404 Not Found", LEnlaces("p1", id, False))
        Assert.Equal(2, srv.Peticiones.Where(Function(r) r.StartsWith("GET http://www.mediafire.com/?falta ")).Count)
        Assert.Empty(LiErrSesion)
        Assert.Equal(1, LEnlaces.CountAllEnlaces)

        ' Falla mientras otra baja; el reintento del final ya encuentra el archivo.
        LEnlaces.ClearAll()
        OpcDescarga.LimiteVelocidad = 20
        srv.Poner("/?lenta", Datos(30000))
        Dim ids As List(Of Integer) = Meter("", "", "http://www.mediafire.com/?luego", "http://www.mediafire.com/?lenta")
        p.PlaySB.PerformClick()
        Assert.True(Hasta(Function() Estado(ids(0)) = "42"))
        srv.Poner("/?luego", Datos(100))
        Assert.True(Hasta(Function() parado AndAlso drmm.Count = 0))
        Assert.Equal(2, LHistorial.CountAllEnlaces)
        Assert.Empty(LiErrSesion)
        OpcDescarga.LimiteVelocidad = 0

        ReintError = False
        Dim libre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        libre.Start()
        OpcDescarga.PuertoP = CType(libre.LocalEndpoint, Net.IPEndPoint).Port.ToString
        libre.Stop()
        Dim id2 As Integer = Meter("", "", "http://www.mediafire.com/?nadie")(0)
        p.PlaySB.PerformClick()
        Assert.True(Hasta(Function() parado AndAlso drmm.Count = 0))
        Assert.Equal("42", Estado(id2))
        Assert.Equal("@DG_NoResponde", LEnlaces("p1", id2, False))
    End Sub

    ''' <summary>
    ''' Un archivo ya descargado se ignora (43) sin tocar el del disco; Forzar en el historial lo
    ''' devuelve a la cola forzado y entonces baja.
    ''' </summary>
    <Fact>
    Sub RepetidoSeIgnoraYForzarLoDescarga()
        srv.Poner("/?nuevo", Datos(500), "Content-Disposition: attachment; filename=""doble.zip""")
        IO.File.WriteAllText(IO.Path.Combine(carpeta, "doble.zip"), "viejo")
        LHistorial.AddPaquete("Viejo", carpeta & "\", "", False, 5)
        LHistorial.AddEnlace(0, Descargado("http://www.mediafire.com/?viejo", "doble.zip"))
        Meter("", "", "http://www.mediafire.com/?nuevo")
        p.PlaySB.PerformClick()
        Assert.True(Hasta(Function() LEnlaces.CountAllEnlaces = 0 AndAlso drmm.Count = 0))
        Assert.Equal("43", LHistorial("estado", 0, 0, False))
        Assert.Equal("doble.zip", LHistorial("archivo", 0, 0, False))
        Assert.Equal("viejo", IO.File.ReadAllText(IO.Path.Combine(carpeta, "doble.zip")))

        IniciarAñ = True
        p.TabControl1.SelectedIndex = 1
        Seleccionar(p.ListaVHistorial, CInt(LHistorial("id", 0, 0, False)))
        p.ForzarTSM2.PerformClick()
        p.TabControl1.SelectedIndex = 0
        Assert.True(Hasta(Function() LEnlaces.CountAllEnlaces = 0 AndAlso drmm.Count = 0))
        Assert.Equal("41", LHistorial("estado", 0, 0, False))
        Assert.Equal(Datos(500), IO.File.ReadAllBytes(IO.Path.Combine(carpeta, "doble.zip")))

    End Sub

    ''' <summary>
    ''' MaxDescParal deja en espera (32) lo que sobra y lo arranca cuando otra termina.
    ''' </summary>
    <Fact>
    Sub LimitesDeDescargasParalelas()
        srv.Poner("/files/5/uno", Datos(1000))
        srv.Poner("/?dos", Datos(1000))
        MaxDescParal = 1
        Dim ids As List(Of Integer) = Meter("", "", "http://rapidshare.com/files/5/uno", "http://www.mediafire.com/?dos")
        p.PlaySB.PerformClick()
        Assert.Equal(1, drmm.Count)
        Assert.Equal("32", Estado(ids(1)))
        Assert.True(Hasta(Function() LHistorial.CountAllEnlaces = 2 AndAlso drmm.Count = 0))
    End Sub

    ''' <summary>Bajar el máximo global en Opciones pausa (32) las descargas que sobran entre las que corren.</summary>
    <Fact>
    Sub BajarElMaximoEnOpcionesPausaLasQueSobran()
        OpcDescarga.LimiteVelocidad = 10
        srv.Poner("/files/6/x", Datos(300000))
        srv.Poner("/?y", Datos(300000))
        Dim ids As List(Of Integer) = Meter("", "", "http://rapidshare.com/files/6/x", "http://www.mediafire.com/?y")
        p.PlaySB.PerformClick()
        Assert.True(Hasta(Function() Estado(ids(0)) = "34" AndAlso Estado(ids(1)) = "34"))
        Responder(DialogResult.OK, Sub(f)
                                        CType(f, Opciones).TextBox12.Text = "1"
                                        CType(f, Opciones).AceptarBT.PerformClick()
                                    End Sub)
        p.OpcionesSB.PerformClick()
        Assert.Equal(1, MaxDescParal)
        Assert.True(Hasta(Function() drmm.Count = 1, 3000))
        Assert.Equal("32", Estado(ids(0)))
        Assert.Equal("34", Estado(ids(1)))
    End Sub

    ''' <summary>Al cerrar, log.txt (el de la carpeta del programa) se recorta a sus 2000 últimas líneas.</summary>
    <Fact>
    Sub AlSalirSeRecortaElLog()
        Dim log As String = IO.Path.Combine(Application.StartupPath, "log.txt")
        IO.File.WriteAllLines(log, Enumerable.Range(1, 2100).Select(Function(i) "linea " & i))
        Dim dir As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = IO.Path.GetTempPath
        Try
            p.Close()
        Finally
            Environment.CurrentDirectory = dir
        End Try
        Dim lineas() As String = IO.File.ReadAllLines(log)
        Assert.Equal(2000, lineas.Length)
        Assert.Equal("linea 2100", lineas.Last)
    End Sub

    ''' <summary>Comprobar (menú de la cola) pregunta por cada enlace y los pinta en verde o rojo con el resumen.</summary>
    <Fact>
    Sub ComprobarEnlacesDeLaCola()
        srv.Poner("/files/8/esta.rar", "x")
        Meter("", "", "http://rapidshare.com/files/8/esta.rar", "http://rapidshare.com/files/8/no.rar")
        p.ListaVEnlaces.SelectedIndices.Clear()
        For i As Integer = 0 To p.ListaVEnlaces.VirtualListSize - 1
            p.ListaVEnlaces.SelectedIndices.Add(i)
        Next
        actualizar_interface()
        Assert.True(p.ComprobarTSM.Enabled)
        Dim filas As New List(Of String), resumen As String = ""
        Responder(DialogResult.Cancel, Sub(f)
                                            Dim c As Comprobar = CType(f, Comprobar)
                                            Hasta(Function() Not c.BackgroundWorker1.IsBusy AndAlso Not c.CambiarTextoTM.Enabled)
                                            For Each l As Control In c.EnlacesPN.Controls
                                                If TypeOf l Is Label Then filas.Add(l.Text & " " & l.ForeColor.Name)
                                            Next
                                            resumen = c.ComprobarLA.Text
                                        End Sub)
        p.ComprobarTSM.PerformClick()
        Assert.Equal({"http://rapidshare.com/files/8/esta.rar LimeGreen", "http://rapidshare.com/files/8/no.rar Red"}, filas)
        Assert.Equal("1 de 2 enlaces no están disponibles.", resumen)
        Assert.Contains(srv.Peticiones, Function(r) r.StartsWith("HEAD http://rapidshare.com/files/8/esta.rar "))
    End Sub

    ''' <summary>
    ''' Con el captcha manual de Megaupload, Play abre la ventana del captcha con la imagen del servidor
    ''' del enlace y manda el texto con la descarga: uno rechazado muestra el reintento y se pide otra
    ''' vez, el bueno baja el archivo y cancelar deja el enlace en error. Rapidshare no pide nada.
    ''' </summary>
    <Fact>
    Sub ElCaptchaManualSePideYViajaConLaDescarga()
        Using b As New Bitmap(60, 20), m As New IO.MemoryStream
            b.Save(m, Imaging.ImageFormat.Png)
            srv.Poner("/captcha.png", m.ToArray)
        End Using
        srv.Poner("/?d=CAP&captcha=x7k2", Datos(100), "Content-Disposition: attachment; filename=""cap.bin""")
        srv.Poner("/files/1/libre.bin", Datos(50))
        OpcDescarga.MegaManual = True : OpcDescarga.NumReintentosMax = 1 : OpcDescarga.TimEsperaReint = 1
        Dim imagenes As New List(Of String)
        Dim contestar = Sub(resultado As DialogResult, texto As String) Responder(resultado, Sub(f)
                                                                                                   Dim c As CapManual = CType(f, CapManual)
                                                                                                   imagenes.Add(texto & If(c.CaptchaPB.Image Is Nothing, " sin imagen", ""))
                                                                                                   c.TextoTB.Text = texto
                                                                                               End Sub)
        Try
            Dim ids As List(Of Integer) = Meter("", "", "http://www.megaupload.com/?d=CAP", "http://rapidshare.com/files/1/libre.bin")
            contestar(DialogResult.OK, "malo")
            p.PlaySB.PerformClick()
            Assert.True(Hasta(Function() Estado(ids(0)) = "28"))
            Assert.Equal("Captcha incorrecto; nuevo intento (1)", LEnlaces.EstadoS(0, 0))
            contestar(DialogResult.OK, "x7k2")
            Assert.True(Hasta(Function() parado AndAlso drmm.Count = 0))
            Assert.Equal({"malo", "x7k2"}, imagenes)
            Assert.Equal(Datos(100), IO.File.ReadAllBytes(IO.Path.Combine(carpeta, "cap.bin")))
            Assert.Equal(2, LHistorial.CountAllEnlaces)
            Assert.Equal({"GET http://rapidshare.com/files/1/libre.bin ", "GET http://www.megaupload.com/?d=CAP&captcha=malo ", "GET http://www.megaupload.com/?d=CAP&captcha=x7k2 "},
                         srv.Peticiones.Where(Function(r) r.StartsWith("GET http://www.megaupload.com/?") OrElse r.StartsWith("GET http://rapidshare")).Select(Function(r) r.Substring(0, r.IndexOf(" ", 4) + 1)).OrderBy(Function(r) r).ToArray)

            Dim id As Integer = Meter("", "", "http://www.megaupload.com/?d=CAP")(0)
            contestar(DialogResult.Cancel, "x7k2")
            p.PlaySB.PerformClick()
            Assert.True(Hasta(Function() parado AndAlso drmm.Count = 0))
            Assert.Equal("42", Estado(id))
            Assert.Equal("@DG_ErrorObtenerEnlace", LEnlaces("p1", id, False))
        Finally
            OpcDescarga.MegaManual = False
        End Try
    End Sub

End Class
