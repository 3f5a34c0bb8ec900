Imports System.Text.RegularExpressions
Imports RDHost
''' <summary>
''' Esta clase maneja los archivos que se van a extraer
''' </summary>
Public Class LExtraer
    Private ListaExt As New List(Of ArchiRar)
    ''' <summary>
    ''' Devuelve la lista de archivos visibles y que se pueden abrir
    ''' </summary>
    Public ReadOnly Property AMostrar() As List(Of ArchiRar)
        Get
            Dim ListaMostrar As New List(Of ArchiRar)
            For i As Integer = 0 To ListaExt.Count - 1
                If ListaExt(i).Visible Then
                    Dim TParte As String = DGeneral.ExpR("\.part([0-9]*)\.rar", ListaExt(i).Archivo, "$1")
                    Dim tp As Integer = 0
                    Dim esParte As Boolean = Integer.TryParse(TParte, tp)
                    ' And and AndAlso bind tighter than Or. A visible entry is listed when its
                    ' part number is 1, or when it has no part suffix and ends in ".rar".
                    If esParte AndAlso tp = 1 Or TParte = "" And ListaExt(i).Archivo.EndsWith(".rar") Then ListaMostrar.Add(ListaExt(i))
                End If
            Next
            ' Positions in this list differ from positions in ListaExt.
            Return ListaMostrar
        End Get
    End Property
    ''' <summary>
    ''' Devuelve una lista de los archivos de una carpeta
    ''' </summary>
    ''' <param name="TC">Decima parte del hash (Carpeta)</param>
    Default Public ReadOnly Property ArchivosCarpeta(ByVal TC As String) As List(Of String)
        Get
            Dim LC As New List(Of String)
            For i As Integer = 0 To ListaExt.Count - 1
                If ListaExt(i).TCCarpeta = TC Then LC.Add(ListaExt(i).Archivo)
            Next
            Return LC
        End Get
    End Property
    ''' <summary>
    ''' Devuelve el numero de archivos con la misma decima parte de hash, en la lista llamante
    ''' </summary>
    ''' <param name="TC">Decima parte del hash</param>
    Public Function CountArchivosCarpeta(ByVal TC As String) As Integer
        ' Counts only the entries AMostrar lists, so the later parts of a multi-part set are not
        ' counted.
        Dim cuenta As Integer = 0, LArchivosMostrar As List(Of ArchiRar) = AMostrar
        For i As Integer = 0 To LArchivosMostrar.Count - 1
            If LArchivosMostrar(i).TCCarpeta = TC Then cuenta += 1
        Next
        Return cuenta
    End Function
    ''' <summary>
    ''' Elimina una parte o todas las partes de un archivo
    ''' </summary>
    ''' <param name="Nombre">Nombre del archivo</param>
    Public Function EliminarPartes(ByVal Nombre As String) As List(Of String)
        Dim LE As New List(Of String)
        ' Strips the part suffix to get the base name, e.g. "C:\d\peli.part02.rar" gives
        ' "C:\d\peli". A name without it is kept whole, so only that entry matches.
        Dim nom As String = DGeneral.ExpR("(.*)\.part[0-9]*\.rar", Nombre, "$1")
        If nom <> "" Then Nombre = nom
        ' Walks backwards so RemoveAt does not shift entries still to be visited.
        For i As Integer = ListaExt.Count - 1 To 0 Step -1
            Dim resp As String = ListaExt(i).Archivo.Replace(Nombre, "")
            ' An entry matches only if removing the base name leaves just a part suffix, e.g.
            ' ".part01.rar".
            If DGeneral.ExpR("\.part[0-9]*\.rar", resp, "$0") = resp Then
                LE.Add(ListaExt(i).Archivo)
                ListaExt.RemoveAt(i)
            End If
        Next
        Return LE
    End Function
    ''' <summary>
    ''' Muestra u oculta las partes asociadas a un archivo
    ''' </summary>
    ''' <param name="Nombre">Nombre del archivo</param>
    Public Sub VisiblePartes(ByVal Nombre As String, ByVal Visible As Boolean)
        Dim nom As String = DGeneral.ExpR("(.*)\.part[0-9]*\.rar", Nombre, "$1")
        ' An empty result means the name has no part suffix, so only that exact entry changes.
        If nom = "" Then
            For i As Integer = 0 To ListaExt.Count - 1
                If ListaExt(i).Archivo = Nombre Then
                    ListaExt(i).Visible = Visible
                    Exit Sub
                End If
            Next
            Exit Sub
        End If
        For i As Integer = ListaExt.Count - 1 To 0 Step -1
            Dim mp As String = ListaExt(i).Archivo.Replace(nom, "")
            If DGeneral.ExpR("\.part[0-9]*\.rar", mp, "$0") = mp Then
                ListaExt(i).Visible = Visible
            End If
        Next
    End Sub
    ''' <summary>
    ''' Añade un Archivo a la Lista
    ''' </summary>
    ''' <param name="Datos">ArchiRar</param>
    ''' <returns> Si es una parte msayor de la 1 se devuelve un True sin añadir, si el archivo principal no se encuentra en la lista o faltan partes se devuelve un false sin añadir, si todo esta correcto se devuelve un True añadiendolo</returns>
    Public Function Add(ByVal Datos As ArchiRar) As Boolean
        ' The entry is appended before any check, so it stays in the list whichever value is
        ' returned.
        ListaExt.Add(Datos)
        ' One name per line, so a regex can look for the first part among all listed names.
        Dim TotalArchivos As String = ""
        For i As Integer = 0 To ListaExt.Count - 1
            TotalArchivos &= ListaExt(i).Archivo & ControlChars.NewLine
        Next
        ' A name without a part suffix needs no volume check.
        If DGeneral.ExpR("[.]*\.part[0-9]*\.rar", Datos.Archivo, "$0") = "" Then Return True
        Dim prim As String = ""
        ' The path is escaped so it can be used inside a pattern.
        Dim arch As String = Regex.Escape(DGeneral.ExpR("(.*)\.part[0-9]*.rar", Datos.Archivo, "$1"))
        If DGeneral.ExpR("(.*)\.part[0]*1.rar", Datos.Archivo, "$0") = "" Then
            ' For "x.part3.rar", this finds a listed "x.part1.rar" or "x.part001.rar".
            prim = DGeneral.ExpR(arch & "\.part[0]*1.rar", TotalArchivos, "$0")
            If prim = "" Then Return False
        Else
            prim = Datos.Archivo
        End If
        Dim chek As Boolean = True
        Try
            ' Any exception while reading the volumes makes the set count as incomplete.
            Dim decom As New ActuRDHost.Decompressor(prim)
            For i As Integer = 0 To decom.Volumenes.Count - 1
                If Not My.Computer.FileSystem.FileExists(decom.Volumenes(i)) Then
                    chek = False
                    Exit Try
                End If
            Next
        Catch ex As Exception
            Return False
        End Try
        Return chek
    End Function
    ''' <summary>
    ''' Elimina un Archivo
    ''' </summary>
    ''' <param name="Index">Index del archivo</param>
    ''' <returns>Archivo.ToString</returns>
    Public Function Eliminar(ByVal Index As Integer) As String
        ' Index is a position in ListaExt, not in AMostrar.
        Eliminar = ListaExt(Index).Archivo
        ListaExt.RemoveAt(Index)
    End Function
    ''' <summary>
    ''' Elimina un Archivo
    ''' </summary>
    ''' <param name="ArchiRar">ArchiRar</param>
    Public Sub Eliminar(ByVal ArchiRar As ArchiRar)
        For i As Integer = 0 To ListaExt.Count - 1
            ' Compares references, not file names.
            If ListaExt(i) Is ArchiRar Then
                ListaExt.RemoveAt(i)
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Elimina todos los archivos asociados a una decima parte de Hash
    ''' </summary>
    ''' <param name="TC">Decima parte de hash</param>
    Public Sub EliminarCarpeta(ByVal TC As String)
        For i As Integer = ListaExt.Count - 1 To 0 Step -1
            If ListaExt(i).TCCarpeta = TC Then
                ListaExt.RemoveAt(i)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Hace visibles los archivos de una carpeta, quitando las partes ocultas cuya primera parte no esta en la lista
    ''' </summary>
    ''' <param name="TC">Decima parte del hash (Carpeta)</param>
    Public Sub VisibleCarpeta(ByVal TC As String)
        ' Only hidden entries of this folder are collected, so a first part must also be hidden
        ' here to keep its later parts.
        Dim total As String = ""
        Dim index As New List(Of Integer)
        For i As Integer = 0 To ListaExt.Count - 1
            If ListaExt(i).TCCarpeta = TC AndAlso Not ListaExt(i).Visible Then
                total &= ListaExt(i).Archivo & ControlChars.NewLine
                index.Add(i)
            End If
        Next
        ' The indices ascend, so walking backwards keeps the lower indices valid after RemoveAt.
        For i As Integer = index.Count - 1 To 0 Step -1
            Dim arch As String = DGeneral.ExpR("(.*)\.part[0-9]*\.rar", ListaExt(index(i)).Archivo, "$1")
            ' Escapes regex metacharacters so the base name matches literally.
            arch = arch.Replace("\", "\\")
            arch = arch.Replace("[", "\[")
            arch = arch.Replace("]", "\]")
            arch = arch.Replace(".", "\.")
            arch = arch.Replace("(", "\(")
            arch = arch.Replace(")", "\)")
            arch = arch.Replace("-", "\-")
            arch = arch.Replace("*", "\*")
            ' Names without a part suffix are never removed here.
            If arch = "" Then
                Continue For
            End If
            Dim prim As String = DGeneral.ExpR(arch & "\.part[0]*1\.rar", total, "$0")
            If prim = "" Then
                ListaExt.RemoveAt(index(i))
            End If
        Next
        ' Runs after pruning, so every remaining entry of the folder ends up visible.
        For i As Integer = 0 To ListaExt.Count - 1
            If ListaExt(i).TCCarpeta = TC Then
                ListaExt(i).Visible = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' Devuelve el ArchiRar en uso
    ''' </summary>
    Public Function EnUso(Optional ByRef index As Integer = -1) As ArchiRar
        ' The returned index is a position in AMostrar.
        Dim LArchivosMostrar As List(Of ArchiRar) = AMostrar
        For i As Integer = 0 To LArchivosMostrar.Count - 1
            If LArchivosMostrar(i).EnUso Then
                index = i
                Return LArchivosMostrar(i)
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Devuelve el primer archivos a extraer, que sería el en uso
    ''' </summary>
    ''' <param name="Primero">devuelve la posición del archivo</param>
    Public Function PrimeroExtraer(Optional ByRef Primero As Integer = -1) As ArchiRar
        Dim LArchivosMostrar As List(Of ArchiRar) = AMostrar
        For i As Integer = 0 To LArchivosMostrar.Count - 1
            If LArchivosMostrar(i).Visible Then
                ' An entry with an error is picked only when retrying is on and it has not failed
                ' in this session.
                If Not LArchivosMostrar(i).CError Or (ReintentarConError AndAlso Not LArchivosMostrar(i).ErrorSesion) Then
                    Primero = i
                    Return LArchivosMostrar(i)
                End If
            End If
        Next
        Primero = -1
        Return Nothing
    End Function
    ''' <summary>
    ''' Guarda la lista
    ''' </summary>
    Public Sub Save()
        ' Overwrites extraer.dat next to the executable.
        Dim escribir As New IO.StreamWriter(Application.StartupPath & "\" & "extraer.dat", False)
        escribir.WriteLine("<Lista de Archivos Extraer RDesc>")
        escribir.WriteLine("<Config>")
        escribir.WriteLine("<Version=""" & 1 & """/>")
        escribir.WriteLine("</Config>")
        escribir.WriteLine("<Datos>")
        For i As Integer = 0 To ListaExt.Count - 1
            escribir.WriteLine("<P>")
            escribir.WriteLine("<A=""" & ListaExt(i).Archivo & """/>")
            escribir.WriteLine("<V=""" & ListaExt(i).Visible & """/>")
            escribir.WriteLine("<E=""" & ListaExt(i).Estado & """/>")
            escribir.WriteLine("<P=""" & ListaExt(i).PassEx & """/>")
            escribir.WriteLine("<TC=""" & ListaExt(i).TCCarpeta & """/>")
            escribir.WriteLine("<CE=""" & ListaExt(i).CError & """/>")
            escribir.WriteLine("</P>")
        Next
        escribir.WriteLine("</Datos>")
        escribir.Flush()
        escribir.Close()
    End Sub
    ''' <summary>
    ''' Carga La lista
    ''' </summary>
    Public Sub Load()
        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\" & "extraer.dat") Then
            Dim rr As New IO.StreamReader(Application.StartupPath & "\" & "extraer.dat")
            ' Line breaks are removed so each block is one run of text, because "." in these
            ' patterns does not cross lines. Save writes the platform's line end (LF under Mono).
            Dim lee As String = rr.ReadToEnd.Replace(ControlChars.Cr, "").Replace(ControlChars.Lf, "")
            rr.Close()
            Dim LArchivos As List(Of String) = ExpRg("<P>(.*?)</P>", lee, True)
            For i As Integer = 0 To LArchivos.Count - 1
                ' ExpRg returns a single empty string when nothing matches, so the file has no
                ' entries.
                If LArchivos(i) = "" Then Exit Sub
                Dim Archivo As String = ExpRg("<A=""(.*?)""/>", LArchivos(i), False)(0)
                ' Converts the "True" or "False" text that Save writes.
                Dim Visible As Boolean = ExpRg("<V=""(.*?)""/>", LArchivos(i), False)(0)
                ' This pattern has no "<", so it also fits "CE=". It relies on the E line coming
                ' before the CE line.
                Dim Estado As String = ExpRg("E=""(.*?)""/>", LArchivos(i), False)(0)
                Dim PassEx As String = ExpRg("<P=""(.*?)""/>", LArchivos(i), False)(0)
                Dim TCCarpeta As String = ExpRg("<TC=""(.*?)""/>", LArchivos(i), False)(0)
                Dim CError As Boolean = ExpRg("<CE=""(.*?)""/>", LArchivos(i), False)(0)
                ' ErrorSesion is not saved, so it starts at its default after loading.
                Dim NuevoArchi As ArchiRar = New ArchiRar
                NuevoArchi.Archivo = Archivo
                NuevoArchi.Visible = Visible
                NuevoArchi.Estado = Estado
                NuevoArchi.PassEx = PassEx
                NuevoArchi.TCCarpeta = TCCarpeta
                NuevoArchi.CError = CError
                ListaExt.Add(NuevoArchi)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Resetea todos los ErrorSesion a false
    ''' </summary>
    Public Sub ResetearErrorSesion()
        For i As Integer = 0 To ListaExt.Count - 1
            ListaExt(i).ErrorSesion = False
        Next
    End Sub
    Public Parar As Boolean = False, Apagar As Boolean = False, ReintentarConError As Boolean = False, Borrar As Boolean = False
    Private Function ExpRg(ByVal exp As String, ByVal cadena As String, ByVal todos As Boolean) As List(Of String)
        Dim rg As New Regex(exp)
        ExpRg = New List(Of String)
        If todos Then
            Dim resp As MatchCollection = rg.Matches(cadena)
            If resp.Count > 0 Then
                For Each coincidencia In resp
                    ExpRg.Add(coincidencia.Result("$1"))
                Next
            End If
        Else
            Dim res As Match = rg.Match(cadena)
            If res.Success Then
                ExpRg.Add(res.Result("$1"))
            End If
        End If
        If ExpRg.Count = 0 Then
            ExpRg.Add("")
        End If
    End Function
End Class
Public Class MiListViewDB
    Inherits ListView
    Public Sub New()
        ' Double buffering paints off-screen to reduce flicker.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.EnableNotifyMessage, True)
    End Sub
    Protected Overrides Sub OnNotifyMessage(ByVal m As System.Windows.Forms.Message)
        ' 0x14 is WM_ERASEBKGND. Dropping it skips the background erase that causes flicker.
        If m.Msg <> &H14 Then
            MyBase.OnNotifyMessage(m)
        End If
    End Sub

End Class
