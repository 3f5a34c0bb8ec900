' Stand-in for the outside RDHost assembly (RDHost.LimpiarEnlaces, InforHost, Qdlc, GuardaCuentas
' and the HTTP helper they share with DGeneral), written from the program's callers.
' Every request goes through the program's proxy setting
' (OpcDescarga.Proxy, ServidorP, PuertoP, NombreP, PassP).
' The program names no DLC decrypt service, so Qdlc posts to an address of this stand-in's own
' choosing, the constant Qdlc.Servicio below; the reply is handed back as it comes.

Namespace RDHost

    ''' <summary>Peticiones HTTP con el proxy de las opciones y nombres de archivo.</summary>
    Friend Module Red

        Friend Function Peticion(ByVal url As String, ByVal o As DGeneral.DatosOpciones, ByVal metodo As String) As HttpWebRequest
            Dim r As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            r.Method = metodo
            r.Timeout = 30000
            r.ReadWriteTimeout = 30000
            If o IsNot Nothing AndAlso o.Proxy AndAlso o.ServidorP <> "" Then
                Dim puerto As Integer
                If Not Integer.TryParse(o.PuertoP, puerto) Then puerto = 80
                Dim p As New WebProxy(o.ServidorP, puerto)
                If o.NombreP <> "" Then p.Credentials = New NetworkCredential(o.NombreP, o.PassP)
                r.Proxy = p
            End If
            Return r
        End Function

        ''' <summary>Nombre de Content-Disposition o, si no lo hay, el último segmento de la URL.</summary>
        Friend Function NombreArchivo(ByVal r As WebResponse) As String
            Dim nom As String = DGeneral.ExpR("filename\s*=\s*""?([^"";]+)", If(r.Headers("Content-Disposition"), ""), "$1").Trim
            If nom = "" Then nom = NombreDeUrl(r.ResponseUri.AbsoluteUri)
            Return nom
        End Function

        Friend Function NombreDeUrl(ByVal url As String) As String
            Dim nom As String = ""
            Try
                nom = Uri.UnescapeDataString(New Uri(url).Segments.Last).Trim("/"c)
            Catch ex As UriFormatException
            End Try
            If nom = "" Then nom = "descarga"
            For Each c As Char In Path.GetInvalidFileNameChars
                nom = nom.Replace(c, "_"c)
            Next
            Return nom.Replace("\"c, "_"c)
        End Function

        ''' <summary>El programa une rutas con "\"; fuera de Windows se pasan al separador propio.</summary>
        Friend Function RutaLocal(ByVal ruta As String) As String
            If Path.DirectorySeparatorChar = "\"c Then Return ruta
            Return ruta.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

    End Module

    ''' <summary>
    ''' Extrae de un texto los enlaces de todos los hosts y de los decodificadores (lix.in); sin lista
    ''' de decodificadores usa una de cada tipo, para que Añadir conserve los enlaces lix.in.
    ''' </summary>
    Public Class LimpiarEnlaces
        Private ReadOnly dg As List(Of DGeneral)
        Private ReadOnly ql As List(Of QGeneral)

        Public Sub New(ByVal dg As List(Of DGeneral))
            Me.New(dg, QGeneral.DameListaQL(Nothing))
        End Sub

        Public Sub New(ByVal dg As List(Of DGeneral), ByVal ql As List(Of QGeneral))
            Me.dg = dg
            Me.ql = ql
        End Sub

        ''' <summary>Cada enlace soportado del texto, una vez, en el orden en que aparece.</summary>
        Public Function Limpiar(ByVal texto As String, ByVal x As Object) As List(Of String)
            Dim halladas As New List(Of Match)
            For Each h As DGeneral In dg
                halladas.AddRange(h.Coincidencias(texto).Cast(Of Match))
            Next
            If ql IsNot Nothing Then
                For Each q As QGeneral In ql
                    halladas.AddRange(q.Coincidencias(texto).Cast(Of Match))
                Next
            End If
            Dim l As New List(Of String)
            For Each m As Match In halladas.OrderBy(Function(a) a.Index)
                If Not l.Contains(m.Value) Then l.Add(m.Value)
            Next
            Return l
        End Function
    End Class

    ''' <summary>Nombre y tamaño de los archivos de una lista de enlaces (HEAD a cada uno).</summary>
    Public Class InforHost
        Private ReadOnly opc As DGeneral.DatosOpciones

        Public Sub New(ByVal o As DGeneral.DatosOpciones)
            opc = o
        End Sub

        ''' <summary>Cambia cada elemento por "enlace;archivo;tamaño" (tamaño en bytes, 0 si no se sabe).</summary>
        Public Sub sacar_tamaño_archivos(ByVal lista As List(Of String))
            For i As Integer = 0 To lista.Count - 1
                Dim enlace As String = lista(i)
                Dim nombre As String
                Dim tamaño As Long = 0
                Try
                    Using r As WebResponse = Peticion(enlace, opc, "HEAD").GetResponse()
                        nombre = NombreArchivo(r)
                        tamaño = Math.Max(r.ContentLength, 0)
                    End Using
                Catch ex As Exception
                    nombre = NombreDeUrl(enlace)
                End Try
                lista(i) = enlace & ";" & nombre & ";" & tamaño
            Next
        End Sub
    End Class

    ''' <summary>Descifra un contenedor DLC enviándolo al servicio de descifrado.</summary>
    Public Class Qdlc
        Public Const Servicio As String = "http://dlc.example/service.php"

        Private ReadOnly cadena As String
        Private ReadOnly key As String
        Private ReadOnly userAgent As String
        Private ReadOnly opc As DGeneral.DatosOpciones

        Public Sub New(ByVal cadena As String, ByVal key As String, ByVal userAgent As String)
            Me.New(cadena, key, userAgent, Nothing)
        End Sub

        Public Sub New(ByVal cadena As String, ByVal key As String, ByVal userAgent As String, ByVal o As DGeneral.DatosOpciones)
            Me.cadena = cadena
            Me.key = key
            Me.userAgent = userAgent
            opc = o
        End Sub

        Public Function Abrir(ByVal archivo As String) As String
            Return Abrir(archivo, opc)
        End Function

        ''' <summary>POST de String.Format(cadena, contenido del archivo) (más key, si la hay); devuelve la respuesta.</summary>
        Public Function Abrir(ByVal archivo As String, ByVal o As DGeneral.DatosOpciones) As String
            Dim contenido As String = File.ReadAllText(RutaLocal(archivo)).Trim
            Dim cuerpo As String = String.Format(cadena, WebUtility.UrlEncode(contenido))
            If key <> "" Then cuerpo &= "&key=" & WebUtility.UrlEncode(key)
            Dim r As HttpWebRequest = Peticion(Servicio, o, "POST")
            r.UserAgent = userAgent
            r.ContentType = "application/x-www-form-urlencoded"
            Dim datos As Byte() = Encoding.UTF8.GetBytes(cuerpo)
            Using s As Stream = r.GetRequestStream()
                s.Write(datos, 0, datos.Length)
            End Using
            Using resp As WebResponse = r.GetResponse(), lector As New StreamReader(resp.GetResponseStream())
                Return lector.ReadToEnd()
            End Using
        End Function
    End Class

    ''' <summary>Cuentas de usuario por tipo; un tipo desconocido se lee como "".</summary>
    Public Class GuardaCuentas
        Public Shared ReadOnly Tipos As String() = {"Megaupload Premium", "Rapidshare.com Premium"}

        Private usuarios As New Dictionary(Of String, String)
        Private contraseñas As New Dictionary(Of String, String)
        Private maximos As New Dictionary(Of String, String)

        ''' <summary>Se superó el límite de tráfico de la cuenta premium.</summary>
        Public SuperadoLimite As Boolean

        Private Shared Function Leer(ByVal d As Dictionary(Of String, String), ByVal tipo As String) As String
            Dim v As String = Nothing
            If tipo IsNot Nothing AndAlso d.TryGetValue(tipo, v) Then Return v
            Return ""
        End Function

        Public Property Usuario(ByVal tipo As String) As String
            Get
                Return Leer(usuarios, tipo)
            End Get
            Set(ByVal value As String)
                usuarios(tipo) = If(value, "")
            End Set
        End Property

        Public Property Contraseña(ByVal tipo As String) As String
            Get
                Return Leer(contraseñas, tipo)
            End Get
            Set(ByVal value As String)
                contraseñas(tipo) = If(value, "")
            End Set
        End Property

        ''' <summary>Máximo de descargas paralelas de la cuenta, como texto.</summary>
        Public Property MaxParalelas(ByVal tipo As String) As String
            Get
                Return Leer(maximos, tipo)
            End Get
            Set(ByVal value As String)
                maximos(tipo) = If(value, "")
            End Set
        End Property

        Public Function Clone() As GuardaCuentas
            Return New GuardaCuentas With {
                .usuarios = New Dictionary(Of String, String)(usuarios),
                .contraseñas = New Dictionary(Of String, String)(contraseñas),
                .maximos = New Dictionary(Of String, String)(maximos),
                .SuperadoLimite = SuperadoLimite}
        End Function
    End Class

End Namespace
