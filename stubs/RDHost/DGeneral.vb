' Stand-in for the outside RDHost assembly (class RDHost.DGeneral and its nested types), written
' from the program's callers.
' The download itself is a plain HTTP GET through the program's proxy setting; nothing a remote
' host alone decides (captchas, waiting times, premium limits) is imitated. A host whose manual
' captcha option is on asks for the text of its server's /captcha.png and sends it along.

Namespace RDHost

    ''' <summary>
    ''' Base of every download host. Templates come from DameListaDG; the program builds a fresh
    ''' instance per link, sets id, link, PathDescarga and Forzado and runs Descargar on esteThread.
    ''' </summary>
    Public MustInherit Class DGeneral

#Region "Tipos anidados"

        Public Enum ClaseC As Integer
            inesperado_generico = 0
            Buscando = 11
            EsperandoSlot = 12
            Verificando = 13
            Conectando_Servidor = 14
            Esperando_Reintento = 15
            Reconectando = 16
            segundos_inicio = 21
            error_obtener = 22
            slots_llenos = 23
            sup_espera_max = 24
            esperando_entre_enlaces = 25
            esperando_reconectar = 26
            ipdisponible = 27
            captcha = 28
            limite_hora = 29
            error_descarga = 30
            Inicializado = 31
            Inicializando = 32
            EnEspera = 32
            EnPrep = 32
            Iniciando = 32
            EsperaEnCola = 32
            Cola = 32
            Listo = 32
            ListoOcupado = 32
            Esperando_Descargar = 32
            esperando = 33
            Pendiente = 33
            Parado = 33
            Pausado = 33
            EnPausa = 33
            Descargando = 34
            Descomprimiendo = 35
            Ejecutando_reconexión = 36
            Detenido = 40
            En_Cola = 40
            Descargado = 41
            gas_error = 42
            Ignorado = 43
        End Enum

        ''' <summary>Opciones globales (OpcDescarga) y respuestas de los eventos síncronos.</summary>
        Public Class DatosOpciones
            Public Property StartupPath As String = ""
            Public Property IgnoDesc As Boolean
            Public Property EsperaMax As Integer
            Public Property TimEsperaReint As Integer
            Public Property NumReintentosMax As Integer
            Public Property LimiteVelocidad As Integer
            Public Property EsperarTermino As Boolean
            Public Property Reconector As String = ""
            Public Property ParamReconec As String = ""
            Public Property TiemEspReconec As Integer
            Public Property Proxy As Boolean
            Public Property ServidorP As String = ""
            Public Property PuertoP As String = ""
            Public Property NombreP As String = ""
            Public Property PassP As String = ""
            Public Property MegaManual As Boolean
            Public Property GigaManual As Boolean
            Public Property NetlManual As Boolean
            Public Property HotfManual As Boolean
            Public Property EasyManual As Boolean
            Public Property LixinManual As Boolean
            Public Property BadoManual As Boolean
            Public Property ZidduManual As Boolean
            Public Property LetitbitManual As Boolean
            Public Property MegasharesManual As Boolean
            Public Property Reconectar As Boolean
            Public Property ReconActivo As Boolean
            Public Property CountDrmm As Integer
            Public Property Ignorar As Boolean
            Public Property Tag As Object
            Public Property VCuentas As New GuardaCuentas
        End Class

        ''' <summary>
        ''' Datos de un enlace: texto por clave, sin distinguir mayúsculas (las columnas de la lista
        ''' piden "Estado", "Archivo"... y el programa escribe "estado", "archivo"...); una clave que
        ''' falta se lee como "".
        ''' </summary>
        Public Class DatosEnlaces
            Private ReadOnly d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

            Default Public Property Item(ByVal key As String) As String
                Get
                    Dim v As String = Nothing
                    If d.TryGetValue(key, v) Then Return v
                    Return ""
                End Get
                Set(ByVal value As String)
                    d(key) = value
                End Set
            End Property

            Public Property Datos(ByVal key As String) As String
                Get
                    Return Item(key)
                End Get
                Set(ByVal value As String)
                    Item(key) = value
                End Set
            End Property
        End Class

        ''' <summary>Un paquete de enlaces.</summary>
        Public Class DatosPaquete
            Public Property Nombre As String = ""
            Public Property Destino As String = ""
            Public Property Comentario As String = ""
            Public Property PassEx As String = ""
            Public Property PassDes As String = ""
            Public Property TickCount As Long
            Public Property Expandido As Boolean
            Public Property Extraer As Boolean
            Public Property Fecha As Date
            Public Property Links As New List(Of DatosEnlaces)
        End Class

#End Region

#Region "Miembros compartidos"

        Public Shared Event CambiarEstado(ByVal id As Integer)
        Public Shared Event FinDescarga(ByVal id As Integer)
        Public Shared Event PausarIniciar(ByVal id As Integer, ByVal pausar As Boolean)
        Public Shared Event Maximizar()
        Public Shared Event MostrarCapManual(ByVal tag As String)
        Public Shared Event NumDescargando()
        Public Shared Event VerSiRepetido(ByVal archivo As String, ByVal enlac As String)
        Public Shared Event InsertarLog(ByVal texto As String)

        ' Descargas en marcha por nombre de host, y máximo paralelo que el usuario fijó por host
        ' (se fija en la plantilla de ListaClasesDG y vale para las instancias creadas después).
        Private Shared ReadOnly Ocupados As New Dictionary(Of String, Integer)
        Private Shared ReadOnly MaximoHost As New Dictionary(Of String, Integer)
        ' Límite de velocidad común a todas las descargas: momento en que puede leerse el siguiente bloque.
        Private Shared ReadOnly Cerrojo As New Object
        Private Shared ReadOnly CerrojoRepetidos As New Object
        Private Shared ReadOnly CerrojoCaptchas As New Object
        Private Shared SiguienteLectura As Long

        Shared Sub New()
            ' Sin esto solo pasan dos conexiones a la vez por el mismo proxy.
            ServicePointManager.DefaultConnectionLimit = 100
        End Sub

        ''' <summary>Primera coincidencia de pattern en input pasada por replacement ("$1", "$0"); "" si no hay.</summary>
        Public Shared Function ExpR(ByVal pattern As String, ByVal input As String, ByVal replacement As String) As String
            Dim m As Match = Regex.Match(input, pattern)
            If m.Success Then Return m.Result(replacement)
            Return ""
        End Function

        Private Shared ReadOnly ClaveCifrado As Byte() = Encoding.UTF8.GetBytes("RDesc-RDHost")

        Public Shared Function Encripta(ByVal s As String) As String
            If String.IsNullOrEmpty(s) Then Return ""
            Return Convert.ToBase64String(Mezclar(Encoding.UTF8.GetBytes(s)))
        End Function

        Public Shared Function DesEncripta(ByVal s As String) As String
            If String.IsNullOrEmpty(s) Then Return ""
            Try
                Return Encoding.UTF8.GetString(Mezclar(Convert.FromBase64String(s)))
            Catch ex As FormatException
                Return s
            End Try
        End Function

        Private Shared Function Mezclar(ByVal b As Byte()) As Byte()
            For i As Integer = 0 To b.Length - 1
                b(i) = b(i) Xor ClaveCifrado(i Mod ClaveCifrado.Length)
            Next
            Return b
        End Function

        ''' <summary>Una plantilla de cada host soportado.</summary>
        Public Shared Function DameListaDG(ByVal o As DatosOpciones) As List(Of DGeneral)
            Return New List(Of DGeneral) From {
                New DescargaMega(o), New DescargarRapid(o), New DescargaMedia(o), New Descarga4Shared(o),
                New DescargarEShare(o), New DescargaGigasize(o), New DescargaHotfile(o), New DescargaDepositFile(o),
                New DescargaZShare(o), New DescargarNetload(o), New DescargaUploading(o), New DescargarFilef(o),
                New DescargaStorageto(o), New DescargaSendSpace(o), New DescargaUploaded(o), New DFreakshare(o),
                New DBadongo(o), New DescargaMegaporn(o), New DescargaZiddu(o), New DescargaX7(o),
                New Descargaletitbit(o), New descargamegashares(o), New DescargaZippyshare(o), New Descarga2shared(o),
                New DescargaEgoshare(o)}
        End Function

#End Region

#Region "Miembros de instancia"

        Protected ReadOnly Opc As DatosOpciones
        Private ReadOnly nombre As String
        Private ReadOnly patron As Regex
        Private ReadOnly maxDefecto As Integer
        Private ReadOnly param() As String = {"", ""}

        Public id As Integer
        Public link As String = ""
        Public Archivo As String = ""
        Public PathDescarga As String = ""
        ''' <summary>El usuario forzó la descarga de un archivo repetido (clave "forzado").</summary>
        Public Forzado As Boolean
        Public NombreError As String = ""
        Public PararDescarga As Boolean
        Public pausado As Boolean
        Public EstadoN As ClaseC = ClaseC.Inicializado
        Public BytesDescargados As Long
        Public TamañoArchivo As Long
        Public TiempoRestaDescarga As Integer
        Public TiempoTrasDescarga As Integer
        Public Velocidad As Integer
        Public VelocidadMedia As Integer
        Public IgnorarMonitoreo As Boolean
        Public esteThread As Thread

        ''' <param name="dominios">Alternativas de dominio para la expresión regular (ya escapadas).</param>
        ''' <param name="paralelas">Máximo por defecto; 0 = el host no admite descargas paralelas.</param>
        Protected Sub New(ByVal opciones As DatosOpciones, ByVal nombre As String, ByVal dominios As String, Optional ByVal paralelas As Integer = 0)
            Opc = If(opciones, New DatosOpciones)
            Me.nombre = nombre
            maxDefecto = paralelas
            ' Un enlace no termina en un signo de puntuación: es el texto que lo sigue.
            patron = New Regex("https?://(?:[a-z0-9-]+\.)*(?:" & dominios & ")(?::[0-9]+)?/(?:[^\s""'<>]*[^\s""'<>.,;:!?)])?", RegexOptions.IgnoreCase)
        End Sub

        Public Function getNombre() As String
            Return nombre
        End Function

        Public Function getAdmiteParalelas() As Boolean
            Return maxDefecto > 0
        End Function

        Public Function getMaxDefecto() As Integer
            Return maxDefecto
        End Function

        ''' <summary>0: el programa no limita; los huecos por host los reparte la propia descarga.</summary>
        Public Function getMaximasDescargas() As Integer
            Return 0
        End Function

        ''' <summary>Esta descarga no reanuda archivos a medias.</summary>
        Public Function getContinuable() As Boolean
            Return False
        End Function

        Public Property MaxDParalelas As Integer
            Get
                SyncLock Cerrojo
                    If MaximoHost.ContainsKey(nombre) Then Return MaximoHost(nombre)
                End SyncLock
                Return maxDefecto
            End Get
            Set(ByVal value As Integer)
                SyncLock Cerrojo
                    MaximoHost(nombre) = value
                End SyncLock
            End Set
        End Property

        Public Property ParamEstado(ByVal i As Integer) As String
            Get
                Return param(i)
            End Get
            Set(ByVal value As String)
                param(i) = value
            End Set
        End Property

        ''' <summary>Enlaces de este host presentes en el texto, en orden y sin repetir.</summary>
        Public Function Limpiar(ByVal texto As String) As List(Of String)
            Dim l As New List(Of String)
            For Each m As Match In Coincidencias(texto)
                If Not l.Contains(m.Value) Then l.Add(m.Value)
            Next
            Return l
        End Function

        Friend Function Coincidencias(ByVal texto As String) As MatchCollection
            Return patron.Matches(If(texto, ""))
        End Function

        ''' <summary>True si el servidor responde 2xx a un HEAD del enlace.</summary>
        Public Function Comprobar(ByVal enlace As String) As Boolean
            Try
                Using r As HttpWebResponse = CType(Red.Peticion(enlace, Opc, "HEAD").GetResponse(), HttpWebResponse)
                    Return CInt(r.StatusCode) >= 200 AndAlso CInt(r.StatusCode) < 300
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Sub PausarDescarga()
            pausado = True
            PararDescarga = True
        End Sub

#End Region

#Region "Descarga"

        ''' <summary>
        ''' Entrada del hilo esteThread. Lee id, link, PathDescarga (con "\" final) y Forzado, y
        ''' termina siempre con FinDescarga(id).
        ''' </summary>
        Public Sub Descargar()
            Dim conHueco As Boolean = False
            Try
                Log("Iniciando la descarga de " & link)
                Estado(ClaseC.Inicializado)
                conHueco = EsperarHueco()
                If conHueco Then Bajar()
            Catch ex As Exception
                NombreError = ex.Message
            End Try
            If conHueco Then LiberarHueco()
            If PararDescarga Then
                EstadoN = If(pausado, ClaseC.Esperando_Descargar, ClaseC.esperando)
                param(0) = "" : param(1) = ""
                Log(If(pausado, "Descarga pausada: ", "Descarga detenida: ") & link)
            ElseIf Archivo.StartsWith("&REPETIDO&") Then
                EstadoN = ClaseC.Ignorado
                Log("Archivo repetido, se ignora: " & Archivo.Substring(10))
            ElseIf NombreError <> "" Then
                EstadoN = ClaseC.gas_error
                param(0) = NombreError : param(1) = ""
                Log("Error en " & link & ": " & NombreError)
            Else
                EstadoN = ClaseC.Descargado
                Log("Descarga completada: " & PathDescarga & Archivo)
            End If
            Velocidad = 0
            RaiseEvent FinDescarga(id)
        End Sub

        Private Sub Log(ByVal texto As String)
            RaiseEvent InsertarLog(texto)
        End Sub

        Private Sub Estado(ByVal e As ClaseC, Optional ByVal p1 As String = "", Optional ByVal p2 As String = "")
            EstadoN = e
            param(0) = p1
            param(1) = p2
            RaiseEvent CambiarEstado(id)
        End Sub

        Private Function LimiteHost() As Integer
            If Not getAdmiteParalelas() Then Return 1
            Return MaxDParalelas
        End Function

        ''' <summary>
        ''' Espera (estado slots_llenos) a que este host tenga un hueco libre. Mira cada cuarto de
        ''' segundo; el estado cuenta los segundos de 5 en 5. False si se detiene antes.
        ''' </summary>
        Private Function EsperarHueco() As Boolean
            Dim paso As Integer = 0
            Do
                SyncLock Cerrojo
                    Dim n As Integer = 0
                    Ocupados.TryGetValue(nombre, n)
                    Dim max As Integer = LimiteHost()
                    If max <= 0 OrElse n < max Then
                        Ocupados(nombre) = n + 1
                        Return True
                    End If
                End SyncLock
                If paso = 0 Then Log("Sin huecos libres para " & nombre & ", esperando: " & link)
                If paso Mod 4 = 0 Then Estado(ClaseC.slots_llenos, CStr(5 - (paso \ 4) Mod 5))
                If PararDescarga Then Return False
                Thread.Sleep(250)
                paso += 1
            Loop
        End Function

        Private Sub LiberarHueco()
            SyncLock Cerrojo
                Ocupados(nombre) -= 1
            End SyncLock
        End Sub

        ''' <summary>Opción "captcha manual" de este host (OpcDescarga.*Manual).</summary>
        Private Function CaptchaManual() As Boolean
            Select Case nombre
                Case "megaupload" : Return Opc.MegaManual
                Case "gigasize" : Return Opc.GigaManual
                Case "netload" : Return Opc.NetlManual
                Case "hotfile" : Return Opc.HotfManual
                Case "easyshare" : Return Opc.EasyManual
                Case "badongo" : Return Opc.BadoManual
                Case "ziddu" : Return Opc.ZidduManual
                Case "letitbit" : Return Opc.LetitbitManual
                Case "megashares" : Return Opc.MegasharesManual
            End Select
            Return False
        End Function

        Private Sub Bajar()
            Dim intento As Integer = 0
            Do
                NombreError = ""
                Dim url As String = link, captcha As String = "", espera As ClaseC = ClaseC.error_descarga
                Try
                    If CaptchaManual() Then
                        ' El programa contesta en Opc.Tag, que comparten todas las descargas; "" es cancelar.
                        SyncLock CerrojoCaptchas
                            Opc.Tag = ""
                            RaiseEvent MostrarCapManual(New Uri(link).GetLeftPart(UriPartial.Authority) & "/captcha.png")
                            captcha = CStr(Opc.Tag)
                        End SyncLock
                        If captcha = "" Then
                            NombreError = "@DG_ErrorObtenerEnlace"
                            Return
                        End If
                        url &= If(link.Contains("?"), "&", "?") & "captcha=" & Uri.EscapeDataString(captcha)
                    End If
                    Estado(ClaseC.Conectando_Servidor)
                    Log("Conectando con " & link & If(Opc.Proxy, " a través del proxy " & Opc.ServidorP & ":" & Opc.PuertoP, ""))
                    Using resp As HttpWebResponse = CType(Red.Peticion(url, Opc, "GET").GetResponse(), HttpWebResponse)
                        Dim nom As String = Red.NombreArchivo(resp)
                        ' La respuesta llega en Opc.Ignorar, que comparten todas las descargas.
                        Dim repetido As Boolean
                        SyncLock CerrojoRepetidos
                            Opc.Ignorar = False
                            RaiseEvent VerSiRepetido(nom, link)
                            repetido = Opc.Ignorar
                        End SyncLock
                        ' IgnoDesc es la opción "No descargar los archivos que ya se han descargado".
                        If repetido AndAlso Opc.IgnoDesc AndAlso Not Forzado Then
                            Archivo = "&REPETIDO&" & nom
                            Return
                        End If
                        Archivo = nom
                        TamañoArchivo = Math.Max(resp.ContentLength, 0)
                        Using s As Stream = resp.GetResponseStream()
                            Copiar(s)
                        End Using
                    End Using
                    Return
                Catch ex As WebException When TypeOf ex.Response Is HttpWebResponse
                    Dim r As HttpWebResponse = CType(ex.Response, HttpWebResponse)
                    NombreError = CInt(r.StatusCode) & " " & r.StatusDescription
                    r.Close()
                    ' Con captcha, la negativa del servidor es un captcha incorrecto.
                    If captcha <> "" Then espera = ClaseC.captcha
                Catch ex As WebException
                    ' Sin respuesta (conexión rechazada, tiempo agotado): "@" y una clave de Resources.
                    Log(link & ": " & ex.Message)
                    NombreError = "@DG_NoResponde"
                Catch ex As Exception
                    NombreError = ex.Message
                End Try
                If PararDescarga Then Return
                If intento >= Opc.NumReintentosMax Then Return
                intento += 1
                Log(String.Format("Fallo en {0} ({1}); reintento {2} de {3} en {4} s", link, NombreError, intento, Opc.NumReintentosMax, Opc.TimEsperaReint))
                For seg As Integer = Opc.TimEsperaReint To 1 Step -1
                    Estado(espera, seg.ToString)
                    For k As Integer = 1 To 4
                        If PararDescarga Then Return
                        Thread.Sleep(250)
                    Next
                Next
            Loop
        End Sub

        ''' <summary>Escribe la respuesta en PathDescarga &amp; Archivo, con el límite de velocidad y las estadísticas.</summary>
        Private Sub Copiar(ByVal s As Stream)
            Dim ruta As String = Red.RutaLocal(PathDescarga & Archivo)
            Directory.CreateDirectory(Path.GetDirectoryName(ruta))
            BytesDescargados = 0
            Dim inicio As Long = Environment.TickCount, ultimo As Long = inicio, bytesUltimo As Long = 0
            Estado(ClaseC.Descargando, "0")
            Log("Descargando " & Archivo & " en " & PathDescarga)
            Using f As New FileStream(ruta, FileMode.Create, FileAccess.Write)
                Dim buf(8191) As Byte
                Do
                    If PararDescarga Then Return
                    Dim n As Integer = s.Read(buf, 0, buf.Length)
                    If n <= 0 Then Exit Do
                    f.Write(buf, 0, n)
                    BytesDescargados += n
                    Frenar(n)
                    Dim ahora As Long = Environment.TickCount
                    If ahora - ultimo >= 500 Then
                        Estadisticas(inicio, ahora, BytesDescargados - bytesUltimo, ahora - ultimo)
                        ultimo = ahora : bytesUltimo = BytesDescargados
                    End If
                Loop
            End Using
            If TamañoArchivo > 0 AndAlso BytesDescargados < TamañoArchivo Then
                Throw New IOException(String.Format("Descarga incompleta ({0} de {1} bytes)", BytesDescargados, TamañoArchivo))
            End If
            If TamañoArchivo = 0 Then TamañoArchivo = BytesDescargados
            Estadisticas(inicio, Environment.TickCount, 0, 0)
            TiempoRestaDescarga = 0
            param(0) = "100"
        End Sub

        Private Sub Estadisticas(ByVal inicio As Long, ByVal ahora As Long, ByVal bytesTramo As Long, ByVal msTramo As Long)
            Dim ms As Long = Math.Max(ahora - inicio, 1)
            TiempoTrasDescarga = CInt(ms \ 1000)
            VelocidadMedia = CInt(BytesDescargados * 1000 \ ms \ 1024)
            Velocidad = If(msTramo > 0, CInt(bytesTramo * 1000 \ msTramo \ 1024), 0)
            Dim porc As String = "0"
            If TamañoArchivo > 0 Then
                porc = CStr(BytesDescargados * 100 \ TamañoArchivo)
                Dim bps As Double = BytesDescargados * 1000.0 / ms
                TiempoRestaDescarga = If(bps > 0, CInt((TamañoArchivo - BytesDescargados) / bps), 0)
            End If
            Estado(ClaseC.Descargando, porc)
        End Sub

        ''' <summary>Respeta OpcDescarga.LimiteVelocidad (KB/s, 0 = sin límite) entre todas las descargas.</summary>
        Private Sub Frenar(ByVal n As Integer)
            Dim limite As Integer = Opc.LimiteVelocidad
            If limite <= 0 Then Return
            Dim espera As Long
            SyncLock Cerrojo
                Dim ahora As Long = Date.UtcNow.Ticks
                Dim turno As Long = Math.Max(ahora, SiguienteLectura)
                SiguienteLectura = turno + CLng(n * TimeSpan.TicksPerSecond / (limite * 1024.0))
                espera = turno - ahora
            End SyncLock
            ' A tramos, para atender enseguida a PararDescarga.
            Dim hasta As Long = Date.UtcNow.Ticks + espera
            Do Until PararDescarga
                Dim ms As Long = (hasta - Date.UtcNow.Ticks) \ TimeSpan.TicksPerMillisecond
                If ms <= 0 Then Exit Do
                Thread.Sleep(CInt(Math.Min(ms, 250)))
            Loop
        End Sub

#End Region

    End Class

End Namespace
