''' <summary>
''' Public-field holder whose counters Total and Parcial start at zero and whose flags CError, EnUso
''' and ErrorSesion start False.
''' </summary>
Public Class ArchiRar
    Public Archivo As String
    Public Visible As Boolean
    Public Estado As String
    Public PassEx As String
    Public TCCarpeta As String
    Public Total As Long = 0
    Public Parcial As Long = 0
    Public CError As Boolean = False
    Public EnUso As Boolean = False
    Public ErrorSesion As Boolean = False
End Class
