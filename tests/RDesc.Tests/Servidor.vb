
''' <summary>
''' Servidor HTTP de prueba en 127.0.0.1. El programa llega a el por su ajuste de proxy, asi que
''' contesta por cualquier nombre de host; las respuestas se eligen por ruta y consulta.
''' </summary>
Public Class Servidor
    Implements IDisposable

    Private oyente As TcpListener
    Private respuestas As New Concurrent.ConcurrentDictionary(Of String, Tuple(Of String, Byte()))
    ''' <summary>Cada peticion recibida: linea de peticion y cuerpo.</summary>
    Public Peticiones As New Concurrent.ConcurrentQueue(Of String)
    Public ReadOnly Puerto As Integer

    Sub New()
        ' Port 0 lets the system choose a free port, which is read from LocalEndpoint after Start.
        oyente = New TcpListener(IPAddress.Loopback, 0)
        oyente.Start()
        Puerto = CType(oyente.LocalEndpoint, IPEndPoint).Port
        ' The thread is a background thread, so a listener that was never disposed does not keep
        ' the test process running.
        Dim t As New Threading.Thread(AddressOf escuchar) With {.IsBackground = True}
        t.Start()
    End Sub

    ''' <summary>Contesta a la ruta (por ejemplo "/?d=ABC") con el cuerpo; cabeceras extra en lineas "Nombre: valor".</summary>
    Sub Poner(ByVal ruta As String, ByVal cuerpo As Byte(), Optional ByVal cabeceras As String = "")
        ' The key must equal the request path and query exactly. Setting the same path again
        ' replaces the earlier response.
        respuestas(ruta) = Tuple.Create(cabeceras, cuerpo)
    End Sub

    Sub Poner(ByVal ruta As String, ByVal texto As String, Optional ByVal cabeceras As String = "")
        Poner(ruta, Text.Encoding.UTF8.GetBytes(texto), cabeceras)
    End Sub

    ''' <summary>Apunta el ajuste de proxy del programa a este servidor.</summary>
    Sub UsarComoProxy()
        OpcDescarga.Proxy = True
        OpcDescarga.ServidorP = "127.0.0.1"
        OpcDescarga.PuertoP = Puerto.ToString
        OpcDescarga.NombreP = ""
        OpcDescarga.PassP = ""
    End Sub

    ''' <summary>
    ''' The loop ends when Dispose stops the listener and AcceptTcpClient throws. That exception is
    ''' swallowed.
    ''' </summary>
    Private Sub escuchar()
        Try
            While True
                Dim cliente As TcpClient = oyente.AcceptTcpClient()
                Threading.ThreadPool.QueueUserWorkItem(Sub() atender(cliente))
            End While
        Catch ex As Exception
        End Try
    End Sub

    Private Sub atender(ByVal cliente As TcpClient)
        Try
            Using cliente
                Dim s As NetworkStream = cliente.GetStream()
                ' The request line is read, then header lines up to the blank line. Substring(15)
                ' skips "content-length:" to read the body length.
                Dim linea As String = leer_linea(s), l As String, largo As Integer = 0
                Do
                    l = leer_linea(s)
                    If l.ToLower.StartsWith("content-length:") Then largo = CInt(l.Substring(15).Trim)
                Loop Until l = ""
                ' With no Content-Length, largo stays 0 and the array is empty, so no body is
                ' read.
                Dim cuerpo(largo - 1) As Byte, leidos As Integer = 0
                While leidos < largo
                    leidos += s.Read(cuerpo, leidos, largo - leidos)
                End While
                Peticiones.Enqueue(linea & vbLf & Text.Encoding.UTF8.GetString(cuerpo))
                Dim partes() As String = linea.Split(" "c)
                Dim ruta As String = partes(1)
                If ruta.StartsWith("http") Then ruta = New Uri(ruta).PathAndQuery
                Dim r As Tuple(Of String, Byte()) = Nothing
                Dim cab As String
                If respuestas.TryGetValue(ruta, r) Then
                    ' The extra header lines get their line break only when there are any.
                    cab = "HTTP/1.1 200 OK" & vbCrLf & If(r.Item1 = "", "", r.Item1 & vbCrLf)
                Else
                    r = Tuple.Create("", Text.Encoding.UTF8.GetBytes("no encontrado"))
                    cab = "HTTP/1.1 404 Not Found" & vbCrLf
                End If
                ' Content-Length always comes from the body, and Connection: close tells the
                ' client the connection ends after one response.
                cab &= "Content-Length: " & r.Item2.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
                Dim b() As Byte = Text.Encoding.UTF8.GetBytes(cab)
                s.Write(b, 0, b.Length)
                ' A HEAD request gets only the headers, which still give the length of the body.
                If partes(0) <> "HEAD" Then s.Write(r.Item2, 0, r.Item2.Length)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    Private Function leer_linea(ByVal s As NetworkStream) As String
        Dim sb As New Text.StringBuilder, c As Integer
        Do
            c = s.ReadByte()
            ' The line is read one byte at a time up to LF or the end of the stream, and CR is
            ' dropped. Each byte becomes one character, so only ASCII headers read correctly.
            If c = -1 OrElse c = 10 Then Exit Do
            If c <> 13 Then sb.Append(ChrW(c))
        Loop
        Return sb.ToString
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener ends the accept loop in escuchar.
        oyente.Stop()
    End Sub

End Class
