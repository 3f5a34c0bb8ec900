' Stand-in for the outside ActuRDHost assembly (class ActuRDHost.Decompressor, an unrar-style
' API), written from the program's callers (Minis.vb and Principal).
' The work is handed on to SharpCompress.

Namespace ActuRDHost

    ''' <summary>Un archivo RAR con todos sus volúmenes.</summary>
    Public Class Decompressor

        ''' <summary>Entrada ya extraída (OnUnpack).</summary>
        Public Class RAREntry
            ''' <summary>Tamaño descomprimido en bytes.</summary>
            Public UnpSize As Long
        End Class

        ''' <summary>Respuesta del manejador de Unpacking: Cancel (-1) detiene la extracción.</summary>
        Public Enum RarDisposition As Integer
            Cancel = -1
            [Continue] = 1
        End Enum

        ''' <summary>Progreso: tamaño de la entrada en curso y bytes de ella ya escritos.</summary>
        Public Shared Event Unpacking(ByVal TotalFileSize As Long, ByVal CurrentFileSize As Long, ByRef r As RarDisposition)
        ''' <summary>Tras escribir cada entrada.</summary>
        Public Event OnUnpack(ByVal entry As RAREntry)

        Private ReadOnly opciones As SharpCompress.Readers.ReaderOptions
        ''' <summary>Ruta de cada volumen del juego, existan o no (un volumen que falta al final también figura).</summary>
        Public ReadOnly Property Volumenes As New List(Of String)
        ''' <summary>Suma de los tamaños descomprimidos de las entradas.</summary>
        Public ReadOnly Property TotalArchiveSize As Long

        Public Sub New(ByVal archivo As String)
            Me.New(archivo, "")
        End Sub

        Public Sub New(ByVal archivo As String, ByVal password As String)
            opciones = New SharpCompress.Readers.ReaderOptions With {.Password = If(password = "", Nothing, password)}
            ' Volúmenes consecutivos presentes, a partir del primero.
            Dim i As Integer = 0
            Do
                Dim nom As String = NombreVolumen(archivo, i)
                If nom Is Nothing OrElse (i > 0 AndAlso Not File.Exists(RDHost.RutaLocal(nom))) Then Exit Do
                Volumenes.Add(nom)
                i += 1
            Loop
            Using a As RarArchive = RarArchive.Open(Volumenes.Select(Function(v) New FileInfo(RDHost.RutaLocal(v))), opciones)
                If a.IsComplete Then
                    TotalArchiveSize = a.TotalUncompressSize
                Else
                    ' El último volumen presente sigue en otro: ese siguiente falta.
                    Dim siguiente As String = NombreVolumen(archivo, i)
                    If siguiente IsNot Nothing Then Volumenes.Add(siguiente)
                End If
            End Using
        End Sub

        ''' <summary>
        ''' Nombre del volumen i (0 = el primero): x.part1.rar, x.part2.rar… (con los ceros del primero)
        ''' o x.rar, x.r00, x.r01…; Nothing si el nombre no admite más volúmenes.
        ''' </summary>
        Private Shared Function NombreVolumen(ByVal archivo As String, ByVal i As Integer) As String
            Dim m As Match = Regex.Match(archivo, "^(.*\.part)([0-9]+)(\.rar)$", RegexOptions.IgnoreCase)
            If m.Success Then Return m.Groups(1).Value & (i + 1).ToString.PadLeft(m.Groups(2).Length, "0"c) & m.Groups(3).Value
            If i = 0 Then Return archivo
            m = Regex.Match(archivo, "^(.*)\.rar$", RegexOptions.IgnoreCase)
            If m.Success Then Return m.Groups(1).Value & ".r" & (i - 1).ToString("00")
            Return Nothing
        End Function

        ''' <summary>Extrae todas las entradas bajo destino. Cancelar desde Unpacking lanza "Extract Cancelled".</summary>
        Public Function UnPackAll(ByVal destino As String) As Boolean
            Dim carpeta As String = RDHost.RutaLocal(destino)
            Dim flujos As List(Of Stream) = Volumenes.Select(Function(v) CType(File.OpenRead(RDHost.RutaLocal(v)), Stream)).ToList
            Try
                Using lector As RarReader = RarReader.Open(flujos, opciones)
                    While lector.MoveToNextEntry()
                        Dim e As SharpCompress.Common.Entry = lector.Entry
                        Dim ruta As String = Path.Combine(carpeta, RDHost.RutaLocal(e.Key))
                        If e.IsDirectory Then
                            Directory.CreateDirectory(ruta)
                            Continue While
                        End If
                        Directory.CreateDirectory(Path.GetDirectoryName(ruta))
                        Using origen As Stream = lector.OpenEntryStream(), f As FileStream = File.Create(ruta)
                            Dim buf(65535) As Byte, actual As Long = 0
                            Do
                                Dim n As Integer = origen.Read(buf, 0, buf.Length)
                                If n <= 0 Then Exit Do
                                f.Write(buf, 0, n)
                                actual += n
                                Dim disp As RarDisposition = RarDisposition.Continue
                                RaiseEvent Unpacking(e.Size, actual, disp)
                                If disp = RarDisposition.Cancel Then Throw New Exception("Extract Cancelled")
                            Loop
                        End Using
                        RaiseEvent OnUnpack(New RAREntry With {.UnpSize = e.Size})
                    End While
                End Using
            Finally
                For Each f As Stream In flujos
                    f.Dispose()
                Next
            End Try
            Return True
        End Function

    End Class

End Namespace
