''' <summary>
''' Lee y graba ficheros INI (config.dat): secciones [Seccion] y lineas Clave=Valor. Cada llamada
''' lee el fichero entero, asi varias instancias sobre el mismo fichero ven lo ultimo grabado.
''' </summary>
Public Class CIniClass

    Private fichero As String

    Public Sub New(ByVal Path As String)
        fichero = Path
    End Sub

    ''' <summary>Devuelve el valor de la clave, o Defecto si la seccion o la clave no existen.</summary>
    Public Function LeeIni(ByVal Seccion As String, ByVal Clave As String, ByVal Defecto As String) As String
        Dim lineas As List(Of String) = leer()
        Dim pos As Integer = buscar(lineas, Seccion, Clave)
        If pos = -1 Then Return Defecto
        Return lineas(pos).Substring(lineas(pos).IndexOf("="c) + 1).Trim
    End Function

    ''' <summary>Graba el valor en la clave, creando la seccion o la clave si faltan.</summary>
    Public Sub GrabaIni(ByVal Seccion As String, ByVal Clave As String, ByVal Valor As String)
        Dim lineas As List(Of String) = leer()
        Dim pos As Integer = buscar(lineas, Seccion, Clave)
        If pos > -1 Then
            lineas(pos) = Clave & "=" & Valor
        Else
            Dim i As Integer = lineas.FindIndex(Function(l) String.Compare(l.Trim, "[" & Seccion & "]", True) = 0)
            If i = -1 Then
                lineas.Add("[" & Seccion & "]")
                lineas.Add(Clave & "=" & Valor)
            Else
                i += 1
                While i < lineas.Count AndAlso Not lineas(i).Trim.StartsWith("[")
                    i += 1
                End While
                lineas.Insert(i, Clave & "=" & Valor)
            End If
        End If
        IO.File.WriteAllLines(fichero, lineas.ToArray, System.Text.Encoding.UTF8)
    End Sub

    Private Function leer() As List(Of String)
        If Not IO.File.Exists(fichero) Then Return New List(Of String)
        Return New List(Of String)(IO.File.ReadAllLines(fichero, System.Text.Encoding.UTF8))
    End Function

    'Posicion de la linea Clave= dentro de la seccion, o -1
    Private Function buscar(ByVal lineas As List(Of String), ByVal Seccion As String, ByVal Clave As String) As Integer
        Dim dentro As Boolean = False
        For i As Integer = 0 To lineas.Count - 1
            Dim l As String = lineas(i).Trim
            If l.StartsWith("[") Then
                dentro = String.Compare(l, "[" & Seccion & "]", True) = 0
            ElseIf dentro AndAlso l.Contains("=") AndAlso String.Compare(l.Substring(0, l.IndexOf("="c)).Trim, Clave, True) = 0 Then
                Return i
            End If
        Next
        Return -1
    End Function

End Class
