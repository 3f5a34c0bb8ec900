Imports System.IO.File
Imports System.Collections.Generic
Imports System.Text.RegularExpressions
Imports System.Globalization
Imports RDHost.DGeneral

Public Class CLista
    ''' <summary>
    ''' Receives the numeric id of every link passed through AddEnlace or InsertEnlace, until
    ''' ClearUltimosId empties it. UltimosId hands out this same list object.
    ''' </summary>
    Private UltimosAñadidos As New List(Of Integer)
    Private todos As New List(Of DatosPaquete)
    ''' <summary>
    ''' Last id generated for a link that arrived with an empty "id". It is incremented before use,
    ''' so the first generated id is 1. ClearAll does not reset it.
    ''' </summary>
    Private ultid As Integer = 0
    Private _pathdefecto As String
    ''' <summary>
    ''' In history mode Save makes no backup, Load turns low-numbered states into Descargado instead
    ''' of esperando, and the folder size column adds a byte total to the link count.
    ''' </summary>
    Private _historial As Boolean = False
    ''' <summary>
    ''' True selects the folder layout. False selects the flat layout, where every link needs an
    ''' integer "orden", because NumPaqEnl, the remove routines and crear_indices parse it with
    ''' Integer.Parse or use it as an index.
    ''' </summary>
    Private _vistacarpetas As Boolean = True
    ''' <summary>
    ''' CountChange is raised when rows may have been added, removed or expanded. ItemChange passes
    ''' the row number of one edited link. Refrescar asks for a redraw after the move routines.
    ''' </summary>
    Public Event CountChange()
    Public Event ItemChange(ByVal orden As Integer)
    Public Event Refrescar()

    ''' <summary>
    ''' One display row: the package index and the link index within it, where a link index of -1
    ''' marks the package's own header row.
    ''' </summary>
    Private Class DatosIndices
        Public NCarpeta As Integer
        Public NEnlace As Integer
        Public Sub New( _
            ByVal NumeroCarpeta As Integer, _
            ByVal NumeroEnlace As Integer)
            NCarpeta = NumeroCarpeta
            NEnlace = NumeroEnlace
        End Sub
    End Class
    ''' <summary>
    ''' Row table indexed by display row number. Only crear_indices fills it, so it keeps describing
    ''' the old layout after any change until that method runs again.
    ''' </summary>
    Private _indices As New List(Of DatosIndices)

#Region "Propiedades"

    Property Historial() As Boolean
        Get
            Historial = _historial
        End Get
        Set(ByVal value As Boolean)
            _historial = value
        End Set
    End Property

    ''' <summary>
    ''' The setter only stores the flag. It renumbers nothing and leaves the row table alone, so
    ''' crear_indices has to run before rows are read in the new layout.
    ''' </summary>
    Property VistaCarpetas() As Boolean
        Get
            VistaCarpetas = _vistacarpetas
        End Get
        Set(ByVal value As Boolean)
            _vistacarpetas = value
        End Set
    End Property

#Region "Datos"
    ''' <summary>
    ''' The getter indexes straight into the lists, so an out-of-range package or link index raises
    ''' an exception. The setter instead ignores -1 indexes, which lets the other overloads pass a
    ''' not-found or header-row location through without checks.
    ''' </summary>
    Default Property Datos(ByVal Key As String, ByVal NumPaquete As Integer, ByVal NumEnlace As Integer, Optional ByVal NoEvento As Boolean = False) As String
        Get
            Datos = todos(NumPaquete).Links(NumEnlace).Item(Key)
        End Get
        Set(ByVal value As String)
            If NumPaquete = -1 Or NumEnlace = -1 Then Exit Property
            todos(NumPaquete).Links(NumEnlace).Item(Key) = value
            ' NumOrdenPE turns the package and link pair into the row number the view shows, so
            ' the listener repaints only that row; passing NoEvento skips the event.
            If Not NoEvento Then RaiseEvent ItemChange(NumOrdenPE(NumPaquete, NumEnlace))
        End Set
    End Property

    ''' <summary>
    ''' Finds the link by id through VerPorId, whose {-1,-1} result means no link carries that id.
    ''' The getter then returns Nothing and the setter does nothing.
    ''' </summary>
    Default Property Datos(ByVal Key As String, ByVal IdEnlace As Integer, Optional ByVal NoEvento As Boolean = False) As String
        Get
            Dim ubicacion() As Integer = VerPorId(IdEnlace)
            If ubicacion(0) = -1 Then
                Return Nothing
            End If
            Datos = Datos(Key, ubicacion(0), ubicacion(1), False)
        End Get
        Set(ByVal value As String)
            Dim ubicacion() As Integer = VerPorId(IdEnlace)
            If ubicacion(0) = -1 Or ubicacion(1) = -1 Then Exit Property
            Datos(Key, ubicacion(0), ubicacion(1), False) = value
            If Not NoEvento Then RaiseEvent ItemChange(NumOrdenPE(ubicacion(0), ubicacion(1)))
        End Set
    End Property

    ''' <summary>
    ''' Writes several fields of one link, pairing Key(i) with value(i) by position, so value needs
    ''' at least as many entries as Key. Each single write is silenced, and one ItemChange is raised
    ''' once all of them are done.
    ''' </summary>
    Default WriteOnly Property Datos(ByVal Key As List(Of String), ByVal IdEnlace As Integer) As List(Of String)
        Set(ByVal value As List(Of String))
            Dim ubicacion() As Integer = VerPorId(IdEnlace)
            If ubicacion(0) = -1 Then Exit Property
            For i = 0 To Key.Count - 1
                Datos(Key(i), ubicacion(0), ubicacion(1), True) = value(i)
            Next
            RaiseEvent ItemChange(NumOrdenPE(ubicacion(0), ubicacion(1)))
        End Set
    End Property

#End Region

#Region "DatosOrd"
    ''' <summary>
    ''' Addresses a link by display row. A package header row resolves to link -1, so the getter
    ''' returns Nothing there and the setter's inner write is skipped.
    ''' </summary>
    Property DatosOrd(ByVal key As String, ByVal Orden As Integer) As String
        Get
            Dim temp() As Integer = NumPaqEnl(Orden)
            If temp Is Nothing OrElse temp(1) = -1 Then Return Nothing
            DatosOrd = Datos(key, temp(0), temp(1))
        End Get
        Set(ByVal value As String)
            Dim temp() As Integer = NumPaqEnl(Orden)
            If temp Is Nothing Then Exit Property
            Datos(key, temp(0), temp(1)) = value
            RaiseEvent ItemChange(NumOrdenPE(temp(0), temp(1)))
        End Set
    End Property

    ''' <summary>
    ''' True when the row is a package header. NumPaqEnl also gives link -1 for a row number it
    ''' cannot place, so such a row also reads as a header.
    ''' </summary>
    ReadOnly Property EsCarpeta(ByVal Orden As Integer) As Boolean
        Get
            Dim temp() As Integer = NumPaqEnl(Orden)
            EsCarpeta = (temp(1) = -1)
        End Get
    End Property
#End Region

    Property PathDefecto() As String
        Get
            PathDefecto = _pathdefecto
        End Get
        Set(ByVal value As String)
            _pathdefecto = value
        End Set
    End Property

#Region "DatosMostrar"
    ''' <summary>
    ''' Builds one ListViewItem for every row in the row table from Orden to the end, so
    ''' crear_indices must have run for the current layout. Header rows get the package name plus
    ''' package fields by column Tag. Link rows get the link text plus CadenaColumnas for each
    ''' column, one indent level and alternating back colours.
    ''' </summary>
    ReadOnly Property SiguientesItems(ByVal Orden As Integer, ByVal Longitud As Integer, ByVal colum As ListView.ColumnHeaderCollection, ByVal backcolor As Color, ByVal backcolorimpar As Color) As List(Of ListViewItem)
        Get
            Dim items As New List(Of ListViewItem)
            Dim nini As Integer = 0
            ' In the flat layout nini never moves from 0, so the colour parity is (row+1) mod 2
            ' and row 0 gets backcolorimpar, matching the first link under a header in the folder
            ' layout.
            Dim incrementi As Integer = IIf(_vistacarpetas, 0, 1)
            For i = Orden To _indices.Count - 1

                Dim np As Integer = _indices(i).NCarpeta
                Dim ne As Integer = _indices(i).NEnlace

                If ne = -1 Then
                    Dim imag As Integer = 0
                    ' Image index 1 marks an expanded package and 0 a collapsed one; it is used
                    ' both as the item's image and as its state image.
                    If todos(np).Expandido Then imag = 1
                    Dim stemp(colum.Count - 1) As String
                    stemp(0) = todos(np).Nombre
                    For j = 1 To colum.Count - 1

                        Select Case colum(j).Tag.tolower
                            Case "destino"

                                stemp(j) = todos(np).Destino
                            Case "comentario"
                                stemp(j) = todos(np).Comentario
                            ' In the folder layout the size cell shows the link count in
                            ' parentheses. In history mode it also shows the formatted byte total
                            ' that tamaño_byte_carpeta returns, for example "(3) " followed by
                            ' that total.
                            Case "tamaño"
                                If _historial Then
                                    stemp(j) = String.Format("({0}) {1}", todos(np).Links.Count, formato_tamaño(tamaño_byte_carpeta(np), True))
                                Else
                                    stemp(j) = String.Format("({0})", todos(np).Links.Count)
                                End If
                            Case "passex"
                                stemp(j) = todos(np).PassEx
                            Case "passdes"
                                stemp(j) = todos(np).PassDes
                            Case "fecha"
                                stemp(j) = todos(np).Fecha.ToString
                            Case Else
                                stemp(j) = ""
                        End Select


                    Next
                    Dim np_temp As New ListViewItem(stemp, imag)
                    np_temp.IndentCount = 0
                    np_temp.StateImageIndex = imag
                    items.Add(np_temp)
                    nini = i
                Else
                    Dim stemp(colum.Count - 1) As String
                    stemp(0) = todos(np).Links(ne).Item("enlace")
                    For j = 1 To colum.Count - 1

                        stemp(j) = CadenaColumnas(colum(j).Tag, np, ne)

                    Next
                    Dim np_temp As New ListViewItem(stemp)

                    ' Parity counts from the last header met. With a header at row 4, row 5 gives
                    ' 5-4=1, which is odd and so gets backcolorimpar, while row 6 gives 2 and gets
                    ' backcolor, so every folder's first link starts with the same colour.
                    np_temp.BackColor = IIf(((i + incrementi - nini) Mod 2 = 0), backcolor, backcolorimpar)

                    np_temp.IndentCount = 1
                    items.Add(np_temp)
                End If
            Next
            Return items
        End Get
    End Property
#End Region

#Region "DatosOtros"
    ''' <summary>
    ''' Combines the link's "estado" code with its p1 and p2 parameters into display text through
    ''' Cadena_Estado.
    ''' </summary>
    ReadOnly Property EstadoS(ByVal NumPaquete As Integer, ByVal NumEnlace As Integer) As String
        Get
            EstadoS = Cadena_Estado(todos(NumPaquete).Links(NumEnlace).Item("estado"), todos(NumPaquete).Links(NumEnlace).Item("p1"), todos(NumPaquete).Links(NumEnlace).Item("p2"))
        End Get
    End Property
    ''' <summary>
    ''' Returns Nothing when no link carries the id, and otherwise gives the same text as the index
    ''' overload.
    ''' </summary>
    ReadOnly Property EstadoS(ByVal IdEnlace As Integer) As String
        Get
            Dim ubicacion() As Integer = VerPorId(IdEnlace)
            If ubicacion(0) = -1 Then Return Nothing
            EstadoS = Cadena_Estado(todos(ubicacion(0)).Links(ubicacion(1)).Item("estado"), _
                todos(ubicacion(0)).Links(ubicacion(1)).Item("p1"), _
                todos(ubicacion(0)).Links(ubicacion(1)).Item("p2"))
        End Get
    End Property

    Property Destino(ByVal NumPaquete As Integer) As String
        Get
            Destino = todos(NumPaquete).Destino
        End Get
        Set(ByVal value As String)
            todos(NumPaquete).Destino = value
        End Set
    End Property

    ''' <summary>
    ''' Reads or writes the destination of the package that owns the link. The id must exist,
    ''' because a not-found result makes the lookup index the package list with -1, which throws.
    ''' </summary>
    Property DestinoPorID(ByVal IdEnlace As Integer) As String
        Get
            Dim ubicacion() As Integer = VerPorId(IdEnlace)
            DestinoPorID = todos(ubicacion(0)).Destino
        End Get
        Set(ByVal value As String)
            Dim ubicacion() As Integer = VerPorId(IdEnlace)
            todos(ubicacion(0)).Destino = value
        End Set
    End Property

    ''' <summary>
    ''' This and the other *Ord properties resolve a display row to its package, so a header row and
    ''' any link row under it reach the same package. A row that NumPaqEnl cannot place yields -1
    ''' and throws.
    ''' </summary>
    Property DestinoPorOrd(ByVal OrdenEnlace As Integer) As String
        Get
            Dim ubicacion() As Integer = NumPaqEnl(OrdenEnlace)
            DestinoPorOrd = todos(ubicacion(0)).Destino
        End Get
        Set(ByVal value As String)
            Dim ubicacion() As Integer = NumPaqEnl(OrdenEnlace)
            todos(ubicacion(0)).Destino = value
        End Set
    End Property

    Property Comentario(ByVal NumPaquete As Integer) As String
        Get
            Comentario = todos(NumPaquete).Comentario
        End Get
        Set(ByVal value As String)
            todos(NumPaquete).Comentario = value
        End Set
    End Property

    Property ComentarioOrd(ByVal Orden As Integer) As String
        Get
            Dim temp() As Integer = NumPaqEnl(Orden)
            ComentarioOrd = todos(temp(0)).Comentario
        End Get
        Set(ByVal value As String)
            Dim temp() As Integer = NumPaqEnl(Orden)
            todos(temp(0)).Comentario = value
        End Set
    End Property

    ''' <summary>
    ''' TickCount is the key that VerPorTC and both move routines use to find a package again after
    ''' indexes shift, so two packages sharing a value would both resolve to the first one.
    ''' </summary>
    Property TickCount(ByVal NumPaquete As Integer) As String
        Get
            TickCount = todos(NumPaquete).TickCount
        End Get
        Set(ByVal value As String)
            todos(NumPaquete).TickCount = value
        End Set
    End Property

    Property TickCountOrd(ByVal Orden As Integer) As String
        Get
            Dim ubicacion() As Integer = NumPaqEnl(Orden)
            TickCountOrd = todos(ubicacion(0)).TickCount
        End Get
        Set(ByVal value As String)
            Dim ubicacion() As Integer = NumPaqEnl(Orden)
            todos(ubicacion(0)).TickCount = value
        End Set
    End Property

    Property Nombre(ByVal NumPaquete As Integer) As String
        Get
            Nombre = todos(NumPaquete).Nombre
        End Get
        Set(ByVal value As String)
            todos(NumPaquete).Nombre = value
        End Set
    End Property

    Property NombreOrd(ByVal Orden As Integer) As String
        Get
            Dim ubicacion() As Integer = NumPaqEnl(Orden)
            NombreOrd = todos(ubicacion(0)).Nombre
        End Get
        Set(ByVal value As String)
            Dim ubicacion() As Integer = NumPaqEnl(Orden)
            todos(ubicacion(0)).Nombre = value
        End Set
    End Property

    Property PassEx(ByVal NumPaquete As Integer) As String
        Get
            PassEx = todos(NumPaquete).PassEx
        End Get
        Set(ByVal value As String)
            todos(NumPaquete).PassEx = value
        End Set
    End Property

    Property PassExOrd(ByVal Orden As Integer) As String
        Get
            Dim ubicacion() As Integer = NumPaqEnl(Orden)
            PassExOrd = todos(ubicacion(0)).PassEx
        End Get
        Set(ByVal value As String)
            Dim ubicacion() As Integer = NumPaqEnl(Orden)
            todos(ubicacion(0)).PassEx = value
        End Set
    End Property

    Property PassDes(ByVal NumPaquete As Integer) As String
        Get
            PassDes = todos(NumPaquete).PassDes
        End Get
        Set(ByVal value As String)
            todos(NumPaquete).PassDes = value
        End Set
    End Property

    Property PassDesOrd(ByVal Orden As Integer) As String
        Get
            Dim ubicacion() As Integer = NumPaqEnl(Orden)
            PassDesOrd = todos(ubicacion(0)).PassDes
        End Get
        Set(ByVal value As String)
            Dim ubicacion() As Integer = NumPaqEnl(Orden)
            todos(ubicacion(0)).PassDes = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the flag and raises CountChange unless Repintar is false, but it does not rebuild the
    ''' row table; the listener or the caller has to run crear_indices before rows are read.
    ''' </summary>
    Property Expandido(ByVal NumPaquete As Integer, Optional ByVal Repintar As Boolean = True) As Boolean
        Get
            Expandido = todos(NumPaquete).Expandido
        End Get
        Set(ByVal value As Boolean)
            todos(NumPaquete).Expandido = value
            If Repintar Then RaiseEvent CountChange()
        End Set
    End Property

    Property ExpandidoOrd(ByVal Orden As Integer, Optional ByVal Repintar As Boolean = True) As Boolean
        Get
            Dim ubicacion() As Integer = NumPaqEnl(Orden)
            ExpandidoOrd = todos(ubicacion(0)).Expandido
        End Get
        Set(ByVal value As Boolean)
            Dim ubicacion() As Integer = NumPaqEnl(Orden)
            todos(ubicacion(0)).Expandido = value
            If Repintar Then RaiseEvent CountChange()
        End Set
    End Property

    ''' <summary>
    ''' Unlike Expandido, this always raises CountChange, even though the flag changes no row count.
    ''' </summary>
    Property Extraer(ByVal NumPaquete As Integer) As Boolean
        Get
            Extraer = todos(NumPaquete).Extraer
        End Get
        Set(ByVal value As Boolean)
            todos(NumPaquete).Extraer = value
            RaiseEvent CountChange()
        End Set
    End Property

    Property ExtraerOrd(ByVal Orden As Integer) As Boolean
        Get
            Dim ubicacion() As Integer = NumPaqEnl(Orden)
            ExtraerOrd = todos(ubicacion(0)).Extraer
        End Get
        Set(ByVal value As Boolean)
            Dim ubicacion() As Integer = NumPaqEnl(Orden)
            todos(ubicacion(0)).Extraer = value
            RaiseEvent CountChange()
        End Set
    End Property

#End Region
#End Region

    ''' <summary>
    ''' Returns the live list rather than a copy, so changes the caller makes to it, and later
    ''' additions, are seen on both sides.
    ''' </summary>
    ReadOnly Property UltimosId() As List(Of Integer)
        Get
            UltimosId = UltimosAñadidos
        End Get
    End Property

    ''' <summary>
    ''' Sums the "tamaño" field of every link that parses as a Decimal and skips empty or
    ''' non-numeric values. For example, "1024", "" and "abc" give 1024.
    ''' </summary>
    ReadOnly Property Tamaño() As Decimal
        Get
            Tamaño = 0

            Dim tempo As Decimal
            For i = 0 To todos.Count - 1
                For j = 0 To todos(i).Links.Count - 1
                    tempo = 0
                    If Decimal.TryParse(todos(i).Links(j).Item("tamaño"), tempo) Then Tamaño += tempo
                Next
            Next
        End Get
    End Property


#Region "AñadirLista"
    ''' <summary>
    ''' Appends a package with no links, so no orden needs renumbering. Leaving fecha out stores the
    ''' default Date value, and NoEvento lets bulk loaders suppress the CountChange.
    ''' </summary>
    Sub AddPaquete(ByVal Nombre As String, _
                   ByVal Destino As String, _
                   Optional ByVal Comentario As String = "", _
                   Optional ByVal NoEvento As Boolean = False, _
                   Optional ByVal TickCount As Long = -1, _
                   Optional ByVal expandido As Boolean = True, _
                   Optional ByVal extraer As Boolean = False, _
                   Optional ByVal passex As String = "", _
                   Optional ByVal passdes As String = "", _
                   Optional ByVal fecha As Date = Nothing)

        ' -1 means stamp with the current local time in ticks, one higher while another package
        ' holds it. Moves and VerPorTC identify packages by this value.
        If TickCount = -1 Then TickCount = My.Computer.Clock.LocalTime.Ticks : While VerPorTC(TickCount) > -1 : TickCount += 1 : End While
        Dim NuevoP As New DatosPaquete With {.Nombre = Nombre, .Destino = Destino, .Comentario = Comentario, .TickCount = TickCount, .Expandido = expandido, .Extraer = extraer, .PassEx = passex, .PassDes = passdes, .Fecha = fecha}
        todos.Add(NuevoP)
        If Not NoEvento Then RaiseEvent CountChange()
    End Sub


    ''' <summary>
    ''' Same as AddPaquete, but the package is placed at index and pushes later packages down one
    ''' position. CountChange is always raised.
    ''' </summary>
    Sub InsertPaquete(ByVal index As Integer, ByVal Nombre As String, ByVal Destino As String, ByVal Comentario As String, Optional ByVal TickCount As Long = -1, Optional ByVal Expandido As Boolean = True, Optional ByVal extraer As Boolean = False, Optional ByVal passex As String = "", Optional ByVal passdes As String = "", Optional ByVal fecha As Date = Nothing)
        If TickCount = -1 Then TickCount = My.Computer.Clock.LocalTime.Ticks : While VerPorTC(TickCount) > -1 : TickCount += 1 : End While
        Dim NuevoP As New DatosPaquete With {.Nombre = Nombre, .Destino = Destino, .Comentario = Comentario, .TickCount = TickCount, .Expandido = Expandido, .Extraer = extraer, .PassEx = passex, .PassDes = passdes, .Fecha = fecha}
        todos.Insert(index, NuevoP)
        RaiseEvent CountChange()
    End Sub

    ''' <summary>
    ''' Appends a link to the package and gives it an id when "id" is empty. In the flat layout an
    ''' empty "orden" is also filled in: normally last+1, so links at 0, 1 and 2 give the new one 3;
    ''' with InicioVSC every existing link moves up by one (0, 1 and 2 become 1, 2 and 3) and the
    ''' new link takes row 0.
    ''' </summary>
    Sub AddEnlace(ByVal NumPaquete As Integer, ByVal Datos As DatosEnlaces, Optional ByVal NoEvento As Boolean = False, Optional ByVal InicioVSC As Boolean = False)

        If Datos.Item("id") = "" Then
            ultid += 1
            Datos.Item("id") = ultid
        End If

        If Not _vistacarpetas AndAlso Datos.Item("orden") = "" Then
            If InicioVSC Then
                Dim orden As Integer
                For i = 0 To todos.Count - 1
                    For j = 0 To todos(i).Links.Count - 1
                        ' Every existing link must already hold an integer orden here, because
                        ' Integer.Parse throws on an empty or non-numeric value.
                        orden = Integer.Parse(todos(i).Links(j).Item("orden"))
                        todos(i).Links(j).Item("orden") = (orden + 1).ToString
                    Next
                Next
                Datos.Item("orden") = 0
            Else
                Dim ultimo As Integer = ultimoOrden()
                Datos.Item("orden") = ultimo + 1
            End If
        End If
        todos(NumPaquete).Links.Add(Datos)
        ' The id text is converted to Integer as it is stored, so an id supplied by the caller has
        ' to be numeric.
        UltimosAñadidos.Add(Datos.Item("id"))
        If Not NoEvento Then RaiseEvent CountChange()
    End Sub

    ''' <summary>
    ''' Adds the links in list order through the single-link overload. With NoEvento false each link
    ''' raises its own CountChange and one more follows at the end; with true, none is raised.
    ''' </summary>
    Sub AddEnlace(ByVal NumPaquete As Integer, ByVal Datos As List(Of DatosEnlaces), Optional ByVal NoEvento As Boolean = False)
        For i = 0 To Datos.Count - 1
            AddEnlace(NumPaquete, Datos(i), NoEvento)
        Next
        If Not NoEvento Then RaiseEvent CountChange()
    End Sub

    ''' <summary>
    ''' Inserts the link at position index inside the package. In the flat layout an unnumbered link
    ''' always goes to row 0 and every other link's orden is raised by one; unlike AddEnlace, there
    ''' is no append option.
    ''' </summary>
    Sub InsertEnlace(ByVal index As Integer, ByVal NumPaquete As Integer, ByVal Datos As DatosEnlaces)

        If Datos.Item("id") = "" Then
            ultid += 1
            Datos.Item("id") = ultid
        End If

        If Not _vistacarpetas AndAlso Datos.Item("orden") = "" Then
            For i = 0 To todos.Count - 1
                For j = 0 To todos(i).Links.Count - 1
                    Dim orden As Integer = Integer.Parse(todos(i).Links(j).Item("orden"))
                    todos(i).Links(j).Item("orden") = (orden + 1).ToString
                Next
            Next
            Datos.Item("orden") = 0
        End If

        todos(NumPaquete).Links.Insert(index, Datos)
        UltimosAñadidos.Add(Datos.Item("id"))
        RaiseEvent CountChange()
    End Sub


#End Region

#Region "Eliminar de la Lista"
    ''' <summary>
    ''' In the flat layout the orden values of the removed package's links are collected, sorted,
    ''' and closed from the highest down. Remaining values 0, 2 and 4 with removed 1 and 3: closing
    ''' 3 turns 4 into 3, then closing 1 turns 2 into 1 and 3 into 2, giving 0, 1, 2. Closing 1
    ''' first would leave 0, 1, 3.
    ''' </summary>
    Sub RemovePaquete(ByVal index As Integer, Optional ByVal noevento As Boolean = False)
        Dim nola As New List(Of Integer)
        If Not _vistacarpetas Then
            For i = 0 To todos(index).Links.Count - 1
                nola.Add(Integer.Parse(todos(index).Links(i).Item("orden")))
            Next
            nola.Sort()
        End If

        todos.RemoveAt(index)
        If Not _vistacarpetas Then
            For k = nola.Count - 1 To 0 Step -1
                For i = 0 To todos.Count - 1
                    For j = 0 To todos(i).Links.Count - 1
                        Dim temp As Integer = Integer.Parse(todos(i).Links(j).Item("orden"))
                        If temp > nola(k) Then
                            temp -= 1
                            todos(i).Links(j).Item("orden") = temp.ToString
                        End If
                    Next
                Next
            Next
        End If

        If Not noevento Then RaiseEvent CountChange()
    End Sub

    ''' <summary>
    ''' Same renumbering as RemovePaquete, with the package taken from a display row; either its
    ''' header row or one of its link rows removes the whole package.
    ''' </summary>
    Sub RemovePaqueteOrd(ByVal Orden As Integer, Optional ByVal noevento As Boolean = False)
        Dim temp() As Integer = NumPaqEnl(Orden)
        Dim nola As New List(Of Integer)
        If Not _vistacarpetas Then
            For i = 0 To todos(temp(0)).Links.Count - 1
                nola.Add(Integer.Parse(todos(temp(0)).Links(i).Item("orden")))
            Next
            nola.Sort()
        End If

        todos.RemoveAt(temp(0))
        If Not _vistacarpetas Then
            For k = nola.Count - 1 To 0 Step -1
                For i = 0 To todos.Count - 1
                    For j = 0 To todos(i).Links.Count - 1
                        Dim temp2 As Integer = Integer.Parse(todos(i).Links(j).Item("orden"))
                        If temp2 > nola(k) Then
                            temp2 -= 1
                            todos(i).Links(j).Item("orden") = temp2.ToString
                        End If
                    Next
                Next
            Next
        End If
        If Not noevento Then RaiseEvent CountChange()
    End Sub

    ''' <summary>
    ''' Empties the package's link list and keeps the package itself; the other links' orden values
    ''' are left as they are.
    ''' </summary>
    Sub ClearPaquete(ByVal index As Integer)
        todos(index).Links.Clear()
        RaiseEvent CountChange()
    End Sub

    ''' <summary>
    ''' The removed link's orden is read before RemoveAt, because it is needed afterwards to lower
    ''' every higher orden by one. Removing orden 2 from 0 to 4 leaves 0 to 3.
    ''' </summary>
    Sub RemoveEnlace(ByVal NumPaquete As Integer, ByVal NumEnlace As Integer, Optional ByVal noevento As Boolean = False)
        Dim orden As Integer
        If Not _vistacarpetas Then orden = Integer.Parse(todos(NumPaquete).Links(NumEnlace).Item("orden"))
        todos(NumPaquete).Links.RemoveAt(NumEnlace)
        If Not _vistacarpetas Then
            For i = 0 To todos.Count - 1
                For j = 0 To todos(i).Links.Count - 1
                    Dim temp As Integer = todos(i).Links(j).Item("orden")
                    If temp > orden Then
                        temp -= 1
                        todos(i).Links(j).Item("orden") = temp.ToString
                    End If
                Next
            Next
        End If
        If Not noevento Then RaiseEvent CountChange()
    End Sub

    ''' <summary>
    ''' Same as the index overload, found by id; an unknown id returns without change or event, and
    ''' CountChange is otherwise always raised.
    ''' </summary>
    Sub RemoveEnlace(ByVal IdEnlace As Integer)
        Dim ubicacion() As Integer = VerPorId(IdEnlace)
        If ubicacion(0) = -1 Then Exit Sub

        Dim orden As Integer
        If Not _vistacarpetas Then orden = Integer.Parse(todos(ubicacion(0)).Links(ubicacion(1)).Item("orden"))

        todos(ubicacion(0)).Links.RemoveAt(ubicacion(1))
        If Not _vistacarpetas Then
            For i = 0 To todos.Count - 1
                For j = 0 To todos(i).Links.Count - 1
                    Dim temp As Integer = todos(i).Links(j).Item("orden")
                    If temp > orden Then
                        temp -= 1
                        todos(i).Links(j).Item("orden") = temp.ToString
                    End If
                Next
            Next
        End If

        RaiseEvent CountChange()
    End Sub

    ''' <summary>
    ''' The row has to be a link row. In the folder layout a header row resolves to link -1, and the
    ''' parse or RemoveAt on that index throws.
    ''' </summary>
    Sub RemoveEnlaceOrd(ByVal Orden As Integer, Optional ByVal NoEvento As Boolean = False)
        Dim ubicacion() As Integer = NumPaqEnl(Orden)
        If ubicacion Is Nothing Then Exit Sub

        Dim temp As Integer
        If Not _vistacarpetas Then temp = Integer.Parse(todos(ubicacion(0)).Links(ubicacion(1)).Item("orden"))
        todos(ubicacion(0)).Links.RemoveAt(ubicacion(1))
        If Not _vistacarpetas Then
            For i = 0 To todos.Count - 1
                For j = 0 To todos(i).Links.Count - 1
                    Dim temp2 As Integer = todos(i).Links(j).Item("orden")
                    If temp2 > temp Then
                        temp2 -= 1
                        todos(i).Links(j).Item("orden") = temp2.ToString
                    End If
                Next
            Next
        End If
        If Not NoEvento Then RaiseEvent CountChange()
    End Sub

    ''' <summary>
    ''' Drops every package and link but keeps ultid, so ids generated afterwards continue from the
    ''' old count, and UltimosAñadidos keeps its entries.
    ''' </summary>
    Sub ClearAll()
        todos.Clear()
        RaiseEvent CountChange()
    End Sub

#End Region

#Region "ConsultasLista"
    Function CountPaquetes() As Integer
        Return todos.Count
    End Function

    Function CountEnlacesPaquete(ByVal NumPaquete As Integer) As Integer
        Return todos(NumPaquete).Links.Count
    End Function

    ''' <summary>
    ''' Counts the links of the package that owns the row, which may be its header or any of its
    ''' links.
    ''' </summary>
    Function CountEnlacesPaqueteOrd(ByVal Orden As Integer) As Integer
        Dim temp() As Integer = NumPaqEnl(Orden)
        If temp Is Nothing Then Return Nothing
        Return todos(temp(0)).Links.Count
    End Function

    Function CountAllEnlaces() As Integer
        Dim resultado As Integer = 0
        For i = 0 To todos.Count - 1
            resultado += todos(i).Links.Count
        Next
        Return resultado
    End Function

    Function EnlacesPorEstado(ByVal estado As ClaseC) As List(Of Integer)
        Return EnlacesPorEstado({estado})
    End Function

    ''' <summary>
    ''' Returns the ids of links whose "estado", read through Pasar_ClaseC, equals any of the listed
    ''' states, in package and then link order. Pasar_ClaseC maps a non-numeric estado to
    ''' inesperado_generico before the comparison.
    ''' </summary>
    Function EnlacesPorEstado(ByVal estados() As ClaseC) As List(Of Integer)
        Dim temp As New List(Of Integer)

        For i = 0 To todos.Count - 1
            For j = 0 To todos(i).Links.Count - 1
                Dim checkestado As Boolean = False
                Dim temporal As ClaseC = Pasar_ClaseC(todos(i).Links(j).Item("estado"))
                For Each est As ClaseC In estados
                    If temporal = est Then
                        checkestado = True
                        Exit For
                    End If
                Next
                If checkestado Then temp.Add(todos(i).Links(j).Item("id"))
            Next
        Next
        Return temp
    End Function

    Function EnlacesNOPorEstado(ByVal estado As ClaseC) As List(Of Integer)
        Return EnlacesNOPorEstado({estado})
    End Function

    ''' <summary>
    ''' The complement of EnlacesPorEstado: ids of links whose "estado" equals none of the listed
    ''' states.
    ''' </summary>
    Function EnlacesNOPorEstado(ByVal estados() As ClaseC) As List(Of Integer)
        Dim temp As New List(Of Integer)

        For i = 0 To todos.Count - 1
            For j = 0 To todos(i).Links.Count - 1
                Dim checkestado As Boolean = True
                Dim temporal As ClaseC = todos(i).Links(j).Item("estado")
                For Each est As ClaseC In estados

                    If temporal = est Then
                        checkestado = False
                        Exit For
                    End If
                Next
                If checkestado Then temp.Add(todos(i).Links(j).Item("id"))
            Next
        Next
        Return temp
    End Function

    Sub ClearUltimosId()
        UltimosAñadidos.Clear()
    End Sub

#End Region

    ''' <summary>
    ''' Removes nameless packages together with all their links, and links with empty text in the
    ''' remaining packages. Both loops run backwards so that RemoveAt does not shift entries that
    ''' are still to be checked. CountChange is raised only when either count changed.
    ''' </summary>
    Sub ClearNull()
        Dim oldenlaces As Integer = CountAllEnlaces()
        Dim oldpaquetes As Integer = CountPaquetes()

        For i = todos.Count - 1 To 0 Step -1
            If todos(i).Nombre = "" Then
                todos.RemoveAt(i)
            Else
                For j = todos(i).Links.Count - 1 To 0 Step -1
                    If todos(i).Links(j).Item("enlace") = "" Then
                        todos(i).Links.RemoveAt(j)
                    End If
                Next
            End If
        Next
        If oldenlaces <> CountAllEnlaces() Or oldpaquetes <> CountPaquetes() Then RaiseEvent CountChange()
    End Sub

#Region "Funciones Buscar"
    ''' <summary>
    ''' Linear search over every link for the first one whose "id" equals id. It returns {package,
    ''' link}, or {-1,-1} when there is none; callers test the first element for -1.
    ''' </summary>
    Function VerPorId(ByVal id As Integer) As Integer()
        Dim temp(1) As Integer

        temp(0) = -1
        temp(1) = -1

        For i = 0 To todos.Count - 1
            For j = 0 To todos(i).Links.Count - 1
                If todos(i).Links(j).Item("id") = id Then
                    temp(0) = i
                    temp(1) = j
                    Return temp
                End If
            Next
        Next

        Return temp
    End Function

    ''' <summary>
    ''' Index of the first package with this TickCount, or -1; AddPaquete and InsertPaquete use it
    ''' to step a new stamp past values already taken.
    ''' </summary>
    Function VerPorTC(ByVal TickCount As Long) As Integer
        For i = 0 To todos.Count - 1
            If todos(i).TickCount = TickCount Then Return i
        Next

        Return -1
    End Function
#End Region


    Sub RefrescarCLV()
        RaiseEvent Refrescar()
    End Sub


    ''' <summary>
    ''' Returns True on the first link whose text matches exactly, and writes that link's id into
    ''' id. A non-numeric id makes TryParse write 0, and id keeps its value when nothing matches.
    ''' </summary>
    Function ExisteEnlace(ByVal enlace As String, Optional ByRef id As Integer = -1) As Boolean
        For i = 0 To todos.Count - 1
            For j = 0 To todos(i).links.Count - 1
                If (todos(i).links(j).Item("enlace") = enlace) Then
                    Integer.TryParse(todos(i).links(j).Item("id"), id)
                    Return True
                End If
            Next
        Next
        Return False

    End Function

    Function ExisteArchivoNoIgnorado(ByVal Archivo As String, Optional ByRef id As Integer = -1) As Boolean
        For i = 0 To todos.Count - 1
            For j = 0 To todos(i).links.Count - 1
                ' Links whose estado is Ignorado are left out of the match.
                If (todos(i).links(j).Item("archivo") = Archivo AndAlso todos(i).links(j).Item("estado") <> ClaseC.Ignorado) Then
                    Integer.TryParse(todos(i).links(j).Item("id"), id)
                    Return True
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Outside history mode, copies the current file first to the same path with its last extension
    ''' replaced by ".bak" (for example "lista.txt" becomes "lista.bak"), deleting an older backup.
    ''' Any failure here, such as a missing file or a path without a dot, is swallowed, and the save
    ''' still goes ahead.
    ''' </summary>
    Sub Save()
        Try
            If Not _historial Then
                Dim backup As String = _pathdefecto.Substring(0, _pathdefecto.LastIndexOf(".")) & ".bak"
                If My.Computer.FileSystem.FileExists(backup) Then My.Computer.FileSystem.DeleteFile(backup)
                My.Computer.FileSystem.CopyFile(_pathdefecto, backup)
            End If
        Catch ex As Exception

        End Try
        Save(_pathdefecto, True)
    End Sub

    Sub SaveSinBak()
        Save(_pathdefecto, True)
    End Sub

    ''' <summary>
    ''' Runs ClearNull first, which may raise CountChange, and then overwrites Archivo. Each package
    ''' becomes a &lt;P&gt; block and each link an &lt;E&gt; block with one tag per line. When
    ''' ConDestino is false, only package names and link texts are written, and Load then treats the
    ''' file as a list for import.
    ''' </summary>
    Sub Save(ByVal Archivo As String, ByVal ConDestino As Boolean)
        ClearNull()
        Dim sw As New IO.StreamWriter(Archivo, False)
        ' Load drops CRLF line breaks, so lines end in CRLF on every system, as on Windows.
        sw.NewLine = vbCrLf
        sw.WriteLine("<Lista de Enlaces RDesc>")

        sw.WriteLine("<Config>")
        sw.WriteLine("<Version=""3.1""/>")
        sw.WriteLine("<ConDestino=""" & ConDestino.ToString & """/>")
        sw.WriteLine("</Config>")

        sw.WriteLine("<Datos>")
        For i = 0 To todos.Count - 1
            sw.WriteLine("<P>")
            sw.WriteLine("<N=""" & todos(i).Nombre & """/>")
            If ConDestino Then
                sw.WriteLine("<D=""" & todos(i).Destino & """/>")
                sw.WriteLine("<Ti=""" & todos(i).TickCount & """/>")
                sw.WriteLine("<Ex=""" & todos(i).Expandido.ToString & """/>")
                sw.WriteLine("<C=""" & todos(i).Comentario & """/>")
                sw.WriteLine("<Ext=""" & todos(i).Extraer & """/>")
                sw.WriteLine("<PE=""" & todos(i).PassEx & """/>")
                sw.WriteLine("<PD=""" & todos(i).PassDes & """/>")
                ' The date is written as an OLE Automation number. Load reads it back with
                ' FromOADate unless the version it captures is exactly "3".
                sw.WriteLine("<FH=""" & todos(i).Fecha.ToOADate & """/>")
            End If
            For j = 0 To todos(i).Links.Count - 1
                sw.WriteLine("<E>")
                sw.WriteLine("<En=""" & todos(i).Links(j).Item("enlace") & """/>")
                If ConDestino Then
                    Dim tempestado As String = ClaseC.inesperado_generico
                    Dim tempp1 As String = ""
                    Dim tempp2 As String = ""
                    Dim asoc As Integer
                    ' States that parse as integers no greater than 40 are not persisted: they are
                    ' written as inesperado_generico with empty P1 and P2. Text states and numbers
                    ' above 40, for example 45, are written with their parameters. On load, any
                    ' state below 40 is replaced again.
                    If Not Integer.TryParse(todos(i).Links(j).Item("estado"), asoc) OrElse asoc > 40 Then
                        tempestado = todos(i).Links(j).Item("estado")
                        tempp1 = todos(i).Links(j).Item("p1")
                        tempp2 = todos(i).Links(j).Item("p2")
                    End If
                    sw.WriteLine("<Es=""" & tempestado & """/>")

                    sw.WriteLine("<A=""" & todos(i).Links(j).Item("archivo") & """/>")
                    sw.WriteLine("<P1=""" & tempp1 & """/>")
                    sw.WriteLine("<P2=""" & tempp2 & """/>")
                    sw.WriteLine("<TM=""" & todos(i).Links(j).Item("tamaño") & """/>")
                    sw.WriteLine("<FC=""" & todos(i).Links(j).Item("fecha") & """/>")
                    sw.WriteLine("<FZ=""" & todos(i).Links(j).Item("forzado") & """/>")
                    sw.WriteLine("<OR=""" & todos(i).Links(j).Item("orden") & """/>")
                End If
                sw.WriteLine("</E>")
            Next
            sw.WriteLine("</P>")
        Next
        sw.WriteLine("</Datos>")
        sw.Flush()
        sw.Close()
    End Sub

    Sub Load()
        Load(_pathdefecto)
    End Sub


    ''' <summary>
    ''' Returns silently when the file is missing. Otherwise the whole text is read and CRLF pairs
    ''' are removed, so the (.*?) patterns, which do not cross line breaks, can match a whole
    ''' &lt;P&gt; or &lt;E&gt; block. Unless AñadirEn is set, the current packages are dropped
    ''' before anything is parsed, including before the fallbacks to older formats.
    ''' </summary>
    Sub Load(ByVal Archivol As String, Optional ByVal AñadirEn As Boolean = False)
        If Not My.Computer.FileSystem.FileExists(Archivol) Then Exit Sub

        Dim sr As New IO.StreamReader(Archivol)
        Dim contenido As String = sr.ReadToEnd.Replace(vbCrLf, "")
        sr.Close()

        If Not AñadirEn Then todos.Clear()
        If Not contenido.StartsWith("<Lista de Enlaces RDesc>") Then
            ' Cargar_historial reads historial.dat from the application folder, whichever folder
            ' Archivol points to.
            If Archivol.EndsWith("historial.dat") Then
                Cargar_historial()
                Exit Sub
            End If
            ' Older line-based lists: extensions "rd2" and "dat" have a comment line in each
            ' record, and other extensions do not.
            Cargar_lista_anteriores(Archivol, Archivol.Substring(Archivol.Length - 3) = "rd2" Or Archivol.Substring(Archivol.Length - 3) = "dat")
            Exit Sub
        End If

        ' The pattern captures one character, so Version="3" yields "3", while Version="3.1" does
        ' not match and yields "" through ExpRg's empty fallback. Only the former takes the
        ' text-date branch below.
        Dim version As String = ExpRg("<Version=""([0-9\.])""/>", contenido)(0)
        Dim condestino As Boolean = (ExpRg("<ConDestino=""(.*?)""/>", contenido)(0) = "True")

        Dim busq As List(Of String) = ExpRg("<P>(.*?)</P>", contenido, True)
        For i = 0 To busq.Count - 1
            Dim nompaq As String = ExpRg("<N=""(.*?)""/>", busq(i))(0)
            Dim dest As String = ""
            Dim com As String = ""
            Dim ticout As String = ""
            Dim passex As String = ""
            Dim passdes As String = ""
            Dim exp, extraer As Boolean
            Dim esfecha As String
            Dim valorre As Double
            Dim fecha As Date
            Dim output As Integer = 0
            If condestino Then
                dest = ExpRg("<D=""(.*?)""/>", busq(i))(0)
                com = ExpRg("<C=""(.*?)""/>", busq(i))(0)
                ticout = ExpRg("<Ti=""(.*?)""/>", busq(i))(0)
                ' A missing Ti tag becomes 0. That is not -1, so AddPaquete keeps it instead of
                ' stamping the current time.
                If ticout = "" Then ticout = 0
                exp = (ExpRg("<Ex=""(.*?)""/>", busq(i))(0) = "True")
                extraer = (ExpRg("<Ext=""(.*?)""/>", busq(i))(0) = "True")
                passex = ExpRg("<PE=""(.*?)""/>", busq(i))(0)
                passdes = ExpRg("<PD=""(.*?)""/>", busq(i))(0)
                esfecha = ExpRg("<FH=""(.*?)""/>", busq(i))(0)
                ' A version "3" date that fails to parse sets output to 1, which in history mode
                ' makes the package date come from its links further down.
                If version = "3" Then
                    If Not Date.TryParse(esfecha, fecha) Then output = 1
                Else
                    If Double.TryParse(esfecha, valorre) Then fecha = Date.FromOADate(valorre)
                End If
            End If
            ' A nameless block is skipped together with all its links.
            If nompaq = "" Then
                Continue For
            End If
            If condestino Then AddPaquete(nompaq, dest, com, True, ticout, exp, extraer, passex, passdes, fecha)

            Dim lis As List(Of String) = ExpRg("<E>(.*?)</E>", busq(i), True)
            Dim lien As New List(Of DatosEnlaces)
            For j = 0 To lis.Count - 1
                lien.Add(New DatosEnlaces)
                lien(j).Item("enlace") = ExpRg("<En=""(.*?)""/>", lis(j))(0)

                If condestino Then
                    Dim vale As String = ExpRg("<Es=""(.*?)""/>", lis(j))(0)
                    ' Pasar_ClaseC takes vale by reference and turns a non-numeric state into
                    ' inesperado_generico before the comparison. States below 40 become esperando
                    ' in a normal list and Descargado in history mode.
                    If Not _historial AndAlso Pasar_ClaseC(vale) < 40 Then
                        vale = ClaseC.esperando
                    End If
                    If _historial AndAlso Pasar_ClaseC(vale) < 40 Then
                        vale = ClaseC.Descargado
                    End If
                    lien(j).Item("estado") = vale

                    lien(j).Item("archivo") = ExpRg("<A=""(.*?)""/>", lis(j))(0)
                    lien(j).Item("p1") = ExpRg("<P1=""(.*?)""/>", lis(j))(0)
                    lien(j).Item("p2") = ExpRg("<P2=""(.*?)""/>", lis(j))(0)
                    lien(j).Item("tamaño") = ExpRg("<TM=""(.*?)""/>", lis(j))(0)
                    lien(j).Item("fecha") = ExpRg("<FC=""(.*?)""/>", lis(j))(0)
                    lien(j).Item("forzado") = ExpRg("<FZ=""(.*?)""/>", lis(j))(0)
                    ' Appended links take new places after the list's own (AddEnlace numbers an
                    ' empty orden), so the flat view holds no place twice.
                    If Not AñadirEn Then lien(j).Item("orden") = ExpRg("<OR=""(.*?)""/>", lis(j))(0)
                    ' History date fallback: the first link's "fecha" is taken as is and output
                    ' moves to 2; each later link replaces it only when its date parses and is
                    ' earlier, so the package ends up with its earliest link date.
                    If _historial AndAlso output > 0 Then
                        If output = 1 Then
                            fecha = lien(j).Item("fecha")
                            output = 2
                        Else
                            Dim temp As Date
                            Try
                                temp = Date.Parse(lien(j).Item("fecha"))
                                If temp < fecha Then fecha = temp
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                End If
            Next
            If _historial AndAlso output > 0 Then todos(todos.Count - 1).Fecha = fecha
            ' A file saved without destinations creates no package here. Instead the package name
            ' and link texts go to the Añadir dialog through ImporEnlaces, ImporNombPaq and
            ' ImportandoP, and the dialog is shown modally once per package.
            If Not condestino Then
                Dim temp As New List(Of String)
                For k = 0 To lien.Count - 1
                    temp.Add(lien(k).Item("enlace"))
                Next
                ImporEnlaces = temp
                ImporNombPaq = nompaq
                ImportandoP = True
                Añadir.ShowDialog()
            Else
                ' The links are added with events suppressed; the single CountChange after
                ' ClearNull covers the whole load.
                AddEnlace(todos.Count - 1, lien, True)
            End If
        Next

        ClearNull()

        RaiseEvent CountChange()
    End Sub

#Region "Funciones Especiales"

    Function UltimaCarpeta(ByVal orden As Integer) As Boolean
        Dim temp As Boolean = False
        Dim nums() As Integer = NumPaqEnl(orden)
        If nums(0) = todos.Count - 1 Then temp = True

        Return temp
    End Function

    ''' <summary>
    ''' Number of rows the current layout shows. Packages with 3 links (expanded) and 2 links
    ''' (collapsed) give 2 headers + 3 = 5 in the folder layout and 3 + 2 = 5 in the flat layout.
    ''' </summary>
    Function CountMostrar() As Integer
        Dim temp As Integer = 0
        For i = 0 To todos.Count - 1
            If _vistacarpetas Then temp += 1
            If todos(i).Expandido Or Not _vistacarpetas Then temp += todos(i).Links.Count

        Next
        Return temp
    End Function

    Function TodosEnlaces() As List(Of String)
        Dim temp As New List(Of String)
        For i = 0 To todos.Count - 1
            For j = 0 To todos(i).Links.Count - 1
                temp.Add(todos(i).Links(j).Item("enlace"))
            Next
        Next

        Return temp
    End Function

    ''' <summary>
    ''' One destination per package in package order; duplicates are kept.
    ''' </summary>
    Function TodosPath() As List(Of String)
        Dim temp As New List(Of String)
        For i = 0 To todos.Count - 1
            temp.Add(todos(i).Destino)
        Next

        Return temp
    End Function

    ''' <summary>
    ''' Row number to {package, link}. In the folder layout it walks headers and the links of
    ''' expanded packages: with A expanded with 2 links and then B, rows 0 to 3 are A, A0, A1 and B,
    ''' so 3 gives {1,-1}. In the flat layout it finds the link whose orden equals the row. It
    ''' returns {-1,-1} when nothing matches and never returns Nothing.
    ''' </summary>
    Function NumPaqEnl(ByVal orden As Integer) As Integer()
        Dim temp(1) As Integer
        Dim temp2 As Integer
        If _vistacarpetas Then
            temp2 = -1
            For i = 0 To todos.Count - 1
                temp2 += 1
                If temp2 = orden Then
                    temp(0) = i
                    temp(1) = -1
                    Return temp
                End If
                If todos(i).Expandido Then
                    For j = 0 To todos(i).Links.Count - 1
                        temp2 += 1
                        If temp2 = orden Then
                            temp(0) = i
                            temp(1) = j
                            Return temp
                        End If
                    Next
                End If
            Next
            temp(0) = -1
            temp(1) = -1
        Else
            For i = 0 To todos.Count - 1
                For j = 0 To todos(i).Links.Count - 1
                    If Integer.Parse(todos(i).Links(j).Item("orden")) = orden Then
                        temp(0) = i
                        temp(1) = j
                        Return temp
                    End If
                Next
            Next
            temp(0) = -1
            temp(1) = -1
        End If

        Return temp
    End Function

    ''' <summary>
    ''' Inverse of NumPaqEnl. In the folder layout it counts rows up to the package and link: in the
    ''' A/B example above, (0,1) gives 2 and (1,-1) gives 3. In the flat layout the row is the
    ''' link's own orden.
    ''' </summary>
    Function NumOrdenPE(ByVal p As Integer, ByVal e As Integer) As Integer
        Dim resultado As Integer = -1
        For i = 0 To todos.Count - 1
            resultado += 1
            If p = i AndAlso e = -1 AndAlso _vistacarpetas Then Return resultado
            ' A collapsed package contributes only its header row, so its links have no row number
            ' in the folder layout.
            If Not todos(i).Expandido AndAlso _vistacarpetas Then
                Continue For
            End If
            For j = 0 To todos(i).Links.Count - 1
                resultado += 1
                If p = i AndAlso e = j Then
                    If _vistacarpetas Then Return resultado
                    Return Integer.Parse(todos(i).Links(j).Item("orden"))
                End If
            Next
        Next
    End Function

    ''' <summary>
    ''' Row number of the link with this id, counted as in NumOrdenPE; in the flat layout it is the
    ''' link's orden.
    ''' </summary>
    Function NumOrdenID(ByVal id As Integer) As Integer
        Dim resultado As Integer = -1
        For i = 0 To todos.Count - 1
            resultado += 1

            If Not todos(i).Expandido AndAlso _vistacarpetas Then
                Continue For
            End If
            For j = 0 To todos(i).Links.Count - 1
                resultado += 1
                If todos(i).Links(j).Item("id") = id Then
                    If _vistacarpetas Then Return resultado
                    Return Integer.Parse(todos(i).Links(j).Item("orden"))
                End If
            Next
        Next
    End Function

    ''' <summary>
    ''' Moves the selected rows to the start or end and reselects them at their new rows. In the
    ''' folder layout, selected packages go to the front or back of the package list, and selected
    ''' links go to the front or back of their own package. In the flat layout the selected links
    ''' take the lowest or highest orden values, and the others keep their relative order.
    ''' </summary>
    Sub mover_principio_fin(ByVal Principio As Boolean, ByRef Lista As ListView.SelectedIndexCollection)
        If _vistacarpetas Then
            Dim tempor As New List(Of Long)
            Dim temp As New List(Of DatosEnlaces)
            Dim paq As New List(Of DatosPaquete)
            Dim numpaq As Integer
            ' The selection is walked from the last row up, so each removal shifts only rows that
            ' have already been handled, and NumPaqEnl still resolves the remaining row numbers
            ' against the unchanged layout above them.
            For i = Lista.Count - 1 To 0 Step -1
                If EsCarpeta(Lista(i)) Then
                    numpaq = NumPaqEnl(Lista(i))(0)
                    ' Inserting at 0 during the backwards walk restores the packages' original
                    ' top-to-bottom order.
                    paq.Insert(0, todos(numpaq))
                    todos.RemoveAt(numpaq)
                Else
                    Dim ubicacion() As Integer = NumPaqEnl(Lista(i))
                    ' The owner is remembered by TickCount, not by index, because removing
                    ' selected packages shifts package indexes before the links are reinserted.
                    tempor.Add(todos(ubicacion(0)).TickCount)
                    temp.Add(todos(ubicacion(0)).Links(ubicacion(1)))
                    todos(ubicacion(0)).Links.RemoveAt(ubicacion(1))
                End If
            Next
            Dim tempbusq As New List(Of Integer)
            ' Appended links keep their row order only when taken in that order.
            If Not Principio Then temp.Reverse() : tempor.Reverse()
            If paq.Count > 0 Then
                If Principio Then
                    todos.InsertRange(0, paq)
                Else
                    todos.AddRange(paq)
                End If
            End If
            For i = 0 To paq.Count - 1
                ' Packages are placed before any link, so each header row computed here reflects
                ' the final package order.
                tempbusq.Add(NumOrdenTC(paq(i).TickCount))
            Next

            For i = 0 To temp.Count - 1
                For j = 0 To todos.Count - 1
                    If tempor(i) = todos(j).TickCount Then
                        If Principio Then
                            todos(j).Links.Insert(0, temp(i))
                        Else
                            todos(j).Links.Add(temp(i))
                        End If
                        tempbusq.Add(NumOrdenID(temp(i).Item("id")))
                        Exit For
                    End If
                Next
            Next
            ' Lista is refilled with the new rows so the selection follows the moved items; the
            ' rows are rebuilt first because selecting one may read it at once.
            crear_indices()
            Lista.Clear()
            For i = 0 To tempbusq.Count - 1
                Lista.Add(tempbusq(i))
            Next
        Else
            Dim temp As New List(Of Integer)
            For i = 0 To Lista.Count - 1
                ' Ids are collected before any move, because each move rewrites orden values and
                ' would change what a row number points to.
                temp.Add(Integer.Parse(DatosOrd("id", Lista(i))))
            Next
            For i = 0 To temp.Count - 1
                Dim actual As Integer = Integer.Parse(Datos("orden", temp(i)))
                For j = 0 To todos.Count - 1
                    For k = 0 To todos(j).Links.Count - 1
                        Dim ordenvariar As Integer = Integer.Parse(todos(j).Links(k).Item("orden"))
                        If Principio Then
                            ' Links already moved to rows 0 to i-1 are excluded, so only the block
                            ' between row i and the link's old row shifts down. With rows 2 and 4
                            ' selected in 0 to 4: the link at 2 goes to 0 while 0 and 1 become 1
                            ' and 2; then the link at 4 goes to 1 while 2 and 3 become 3 and 4.
                            If ordenvariar < actual AndAlso ordenvariar > i - 1 Then todos(j).Links(k).Item("orden") = (ordenvariar + 1).ToString
                        Else
                            ' The link itself is lowered too, so the highest orden left is the
                            ' last row without it.
                            If ordenvariar >= actual Then todos(j).Links(k).Item("orden") = (ordenvariar - 1).ToString
                        End If
                    Next
                Next

                If Principio Then
                    Datos("orden", temp(i)) = i.ToString
                Else
                    Datos("orden", temp(i), False) = (ultimoOrden() + 1).ToString
                End If
            Next
            crear_indices()
            Lista.Clear()
            For i = 0 To temp.Count - 1
                Lista.Add(NumOrdenID(temp(i)))
            Next
        End If
        RaiseEvent Refrescar()
    End Sub

    ''' <summary>
    ''' Moves each selected row one step up or down and reselects the rows. A package swaps places
    ''' with its neighbour in the package list, and a link with its neighbour in the same package.
    ''' In the folder layout a selected item already at the edge in that direction stays where it
    ''' is.
    ''' </summary>
    Sub mover_un_nivel(ByVal Subir As Boolean, ByRef Lista As ListView.SelectedIndexCollection)
        If _vistacarpetas Then
            Dim nueva_pos As New List(Of Integer)
            Dim paq As New List(Of DatosPaquete)
            Dim tempor As New List(Of Long)
            Dim pos_deen As New List(Of Integer)
            Dim temp As New List(Of DatosEnlaces)
            For i = Lista.Count - 1 To 0 Step -1
                ' modif is -1 for up and +1 for down, and it is applied to the package or link
                ' index, or in the flat layout to the orden.
                Dim modif As Integer = -1
                If Not Subir Then modif = 1
                If EsCarpeta(Lista(i)) Then
                    Dim numpaq As Integer = NumPaqEnl(Lista(i))(0)
                    If numpaq = 0 AndAlso Subir Then Continue For
                    If numpaq = todos.Count - 1 AndAlso Not Subir Then Continue For
                    paq.Insert(0, todos(numpaq))
                    ' The target index is taken before removal: with A, B and C, moving B up gives
                    ' 0, and after removal A, C becomes B, A, C. Moving B down gives 2, and A, C
                    ' becomes A, C, B.
                    nueva_pos.Insert(0, numpaq + modif)
                    todos.RemoveAt(numpaq)
                Else
                    Dim ubicacion() As Integer = NumPaqEnl(Lista(i))
                    If ubicacion(1) = 0 AndAlso Subir Then Continue For
                    If ubicacion(1) = todos(ubicacion(0)).Links.Count - 1 AndAlso Not Subir Then Continue For
                    ' As in mover_principio_fin, the owning package is remembered by TickCount,
                    ' because package removals in the same pass can shift its index.
                    tempor.Add(todos(ubicacion(0)).TickCount)
                    temp.Add(todos(ubicacion(0)).Links(ubicacion(1)))
                    pos_deen.Add(ubicacion(1) + modif)
                    todos(ubicacion(0)).Links.RemoveAt(ubicacion(1))
                End If
            Next
            Dim tempbusq As New List(Of Integer)
            For i = 0 To paq.Count - 1
                todos.Insert(nueva_pos(i), paq(i))
                tempbusq.Add(NumOrdenTC(paq(i).TickCount))
            Next

            For i = temp.Count - 1 To 0 Step -1
                For j = 0 To todos.Count - 1
                    If tempor(i) = todos(j).TickCount Then
                        todos(j).Links.Insert(pos_deen(i), temp(i))
                        tempbusq.Add(NumOrdenID(temp(i).Item("id")))
                        Exit For
                    End If
                Next
            Next

            crear_indices()
            Lista.Clear()
            For i = 0 To tempbusq.Count - 1
                Lista.Add(tempbusq(i))
            Next
        Else
            Dim tempor As New List(Of Integer)
            For i = 0 To Lista.Count - 1
                tempor.Add(Integer.Parse(DatosOrd("id", Lista(i))))
            Next

            Dim modif As Integer = -1
            If Not Subir Then modif = 1
            For i = 0 To tempor.Count - 1
                Dim ordenant As Integer = Integer.Parse(Datos("orden", tempor(i)))
                For j = 0 To todos.Count - 1
                    For k = 0 To todos(j).Links.Count - 1
                        Dim ordenvariar As Integer = Integer.Parse(todos(j).Links(k).Item("orden"))
                        ' Swaps orden with the neighbour: moving up from 3, the link at 2 becomes
                        ' 3 and the selected link becomes 2. At either end no link holds
                        ' ordenant+modif, so nothing changes.
                        If ordenvariar = ordenant + modif Then
                            todos(j).Links(k).Item("orden") = (ordenvariar - modif).ToString
                            Datos("orden", tempor(i)) = (ordenant + modif).ToString
                        End If
                    Next
                Next
            Next

            crear_indices()
            Lista.Clear()
            For i = 0 To tempor.Count - 1
                Lista.Add(NumOrdenID(tempor(i)))
            Next
        End If
        RaiseEvent Refrescar()
    End Sub

    ''' <summary>
    ''' Sorts by the column tag, descending when mayormenor is true. In the folder layout some tags
    ''' first reorder the packages themselves, and then the links inside each package are sorted. In
    ''' the flat layout the links are given new orden values. Every sort here is a Shell sort whose
    ''' gap starts at the first value of 1, 4, 13, 40... that is above the last index and is halved
    ''' each pass.
    ''' </summary>
    Sub Ordenar(ByVal mayormenor As Boolean, ByVal tag As String)


        Dim inter As Integer = 1
        Dim N As Integer = todos.Count - 1
        tag = tag.ToLower
        Dim temp As Object
        ' In the folder layout "enlace" sorts packages by name and "tamaño" by link count, while
        ' the other listed tags sort by the package field of the same name; text is compared
        ' lower-cased.
        If _vistacarpetas AndAlso (tag = "enlace" OrElse tag = "destino" OrElse tag = "tamaño" OrElse tag = "fecha" OrElse tag = "passex" OrElse tag = "passdes") Then
            While inter <= N
                inter = 3 * inter + 1
            End While
            While inter > 0
                inter = inter / 2
                For i = inter To N
                    temp = todos(i)
                    Dim j As Integer = i
                    While ((tag = "enlace") AndAlso (((Not mayormenor) AndAlso (todos(j - inter).Nombre.ToLower > temp.nombre.ToLower)) Or ((mayormenor) AndAlso (todos(j - inter).Nombre.ToLower < temp.nombre.ToLower))) _
                           OrElse (tag = "passex") AndAlso (((Not mayormenor) AndAlso (todos(j - inter).PassEx.ToLower > temp.PassEx.ToLower)) Or ((mayormenor) AndAlso (todos(j - inter).PassEx.ToLower < temp.PassEx.ToLower))) _
                           OrElse (tag = "passdes") AndAlso (((Not mayormenor) AndAlso (todos(j - inter).PassDes.ToLower > temp.PassDes.ToLower)) Or ((mayormenor) AndAlso (todos(j - inter).PassDes.ToLower < temp.PassDes.ToLower))) _
                           OrElse (tag = "destino") AndAlso (((Not mayormenor) AndAlso (todos(j - inter).Destino.ToLower > temp.destino.ToLower)) Or ((mayormenor) AndAlso (todos(j - inter).Destino.ToLower < temp.destino.ToLower))) _
                           OrElse (tag = "tamaño") AndAlso (((Not mayormenor) AndAlso (todos(j - inter).Links.Count > temp.links.count)) Or ((mayormenor) AndAlso (todos(j - inter).Links.Count < temp.Links.Count))) _
                           OrElse (tag = "fecha") AndAlso (((Not mayormenor) AndAlso (todos(j - inter).Fecha > temp.fecha)) Or ((mayormenor) AndAlso (todos(j - inter).Fecha < temp.fecha))) _
                           )
                        todos(j) = todos(j - inter)
                        j = j - inter
                        ' Stops shifting once the slot j - inter would fall before the start of
                        ' the list.
                        If j < inter Then Exit While
                    End While
                    todos(j) = temp
                Next
            End While
        End If

        inter = 1
        temp = Nothing
        ' Flat layout: collects one sort key per link, taken from the package for the
        ' package-level tags and from the link for others, and sorts these keys. Each link then
        ' receives the position of its key in the sorted list as its new orden.
        If Not _vistacarpetas Then
            Dim temporal As New List(Of String)
            For i = 0 To N
                For j = 0 To todos(i).Links.Count - 1
                    Dim mit As String = String.Empty
                    If tag = "destino" Then
                        mit = todos(i).Destino
                    Else
                        If tag = "comentario" Then
                            mit = todos(i).Comentario
                        Else
                            If tag = "passex" Then
                                mit = todos(i).PassEx
                            Else
                                If tag = "passdes" Then
                                    mit = todos(i).PassDes
                                Else
                                    mit = todos(i).Links(j)(tag)
                                End If
                            End If
                        End If
                    End If
                    ' An empty size counts as "0", so the Long.Parse in the comparison does not
                    ' throw.
                    If tag = "tamaño" AndAlso mit = "" Then mit = "0"
                    temporal.Add(mit)
                Next
            Next
            While inter <= temporal.Count - 1
                inter = 3 * inter + 1
            End While
            While inter > 0
                inter = inter / 2
                For i = inter To temporal.Count - 1
                    temp = temporal.Item(i)
                    Dim j As Integer = i
                    Dim tempIJ As String
                    Dim tempJ As String
                    Do
                        tempIJ = temporal.Item(j - inter)
                        tempJ = CType(temp, String)

                        ' Exit Do when the earlier key should stay in front of temp: text is
                        ' compared lower-cased, "tamaño" as Long and "fecha" as DateTime.
                        If Not (((tag <> "tamaño") AndAlso (tag <> "fecha")) AndAlso (((Not mayormenor) AndAlso (tempIJ.ToLower > tempJ.ToLower)) OrElse ((mayormenor) AndAlso (tempIJ.ToLower < tempJ.ToLower))) _
                                OrElse (tag = "tamaño") AndAlso (((Not mayormenor) AndAlso (Long.Parse(tempIJ) > Long.Parse(tempJ))) OrElse ((mayormenor) AndAlso (Long.Parse(tempIJ) < Long.Parse(tempJ)))) _
                                OrElse (tag = "fecha") AndAlso (((Not mayormenor) AndAlso (DateTime.Parse(tempIJ) > DateTime.Parse(tempJ))) OrElse ((mayormenor) AndAlso (DateTime.Parse(tempIJ) < DateTime.Parse(tempJ))))) Then Exit Do

                        temporal.Item(j) = temporal.Item(j - inter)
                        j = j - inter

                    Loop While j >= inter
                    temporal.Item(j) = CType(temp, String)
                Next
            End While
            For i = 0 To N
                For j = 0 To todos(i).Links.Count - 1
                    Dim val As String = String.Empty
                    If tag = "destino" Then
                        val = todos(i).Destino
                    Else
                        If tag = "comentario" Then
                            val = todos(i).Comentario
                        Else
                            If tag = "passex" Then
                                val = todos(i).PassEx
                            Else
                                If tag = "passdes" Then
                                    val = todos(i).PassDes
                                Else
                                    val = todos(i).Links(j)(tag)
                                End If
                            End If
                        End If
                    End If
                    If tag = "tamaño" AndAlso val = "" Then val = "0"
                    ' IndexOf finds the first unused slot with this key, and clearing the slot
                    ' hands equal keys successive positions. Keys "b", "a" and "b" sort to "a",
                    ' "b", "b", so the links get 1, 0 and 2.
                    Dim nuevolugar As Integer = temporal.IndexOf(val)
                    todos(i).Links(j).Item("orden") = nuevolugar
                    temporal(nuevolugar) = Nothing
                Next
            Next
        Else
            ' Folder layout: each package's links are sorted in place by the raw field value, and
            ' in this branch text is compared without lower-casing.
            For i = 0 To N
                If tag = "tamaño" Then
                    For k = 0 To todos(i).Links.Count - 1
                        ' Sorting by size also writes "0" permanently into every link of the
                        ' package whose size is empty.
                        If todos(i).Links(k).Item("tamaño") = "" Then todos(i).Links(k).Item("tamaño") = "0"
                    Next
                End If

                While inter <= todos(i).Links.Count - 1
                    inter = 3 * inter + 1
                End While
                While inter > 0
                    inter = inter / 2
                    For j = inter To todos(i).Links.Count - 1
                        temp = todos(i).Links(j)
                        Dim k As Integer = j
                        While (((tag <> "tamaño") AndAlso (tag <> "fecha")) AndAlso (((Not mayormenor) AndAlso (todos(i).Links(k - inter)(tag) > temp.Datos(tag))) Or ((mayormenor) AndAlso (todos(i).Links(k - inter)(tag) < temp.Datos(tag)))) _
                               Or (tag = "tamaño") AndAlso (((Not mayormenor) AndAlso (Long.Parse(todos(i).Links(k - inter)(tag)) > Long.Parse(temp.Datos(tag)))) Or ((mayormenor) AndAlso (Long.Parse(todos(i).Links(k - inter)(tag)) < Long.Parse(temp.Datos(tag))))) _
                               Or (tag = "fecha") AndAlso (((Not mayormenor) AndAlso (DateTime.Parse(todos(i).Links(k - inter)(tag)) > DateTime.Parse(temp.Datos(tag)))) Or ((mayormenor) AndAlso (DateTime.Parse(todos(i).Links(k - inter)(tag)) < DateTime.Parse(temp.Datos(tag))))) _
                            )
                            todos(i).Links(k) = todos(i).Links(k - inter)
                            k = k - inter
                            If k < inter Then Exit While
                        End While
                        todos(i).Links(k) = CType(temp, DatosEnlaces)
                    Next
                End While
            Next
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the row table for the current layout; NumPaqEnl computes its answer independently
    ''' of this table. In the flat layout the table is pre-sized to the link count and each link is
    ''' placed at its orden, so the orden values must be 0 to count-1 with each one used once, since
    ''' a value outside that range makes the indexer throw.
    ''' </summary>
    Sub crear_indices()
        _indices.Clear()
        If _vistacarpetas Then
            For i = 0 To todos.Count - 1
                _indices.Add(New DatosIndices(i, -1))
                If Not todos(i).Expandido Then Continue For
                For j = 0 To todos(i).Links.Count - 1
                    _indices.Add(New DatosIndices(i, j))
                Next
            Next
        Else

            Dim enlacesactuales As Integer = CountAllEnlaces()
            For i = 0 To enlacesactuales - 1
                _indices.Add(Nothing)
            Next
            For i = 0 To todos.Count - 1
                For j = 0 To todos(i).Links.Count - 1
                    _indices(todos(i).Links(j).Item("orden")) = New DatosIndices(i, j)
                Next
            Next
        End If
    End Sub

#End Region

#Region "Funciones Privadas"
    Private Function ExpRg(ByVal exp As String, ByVal cadena As String, Optional ByVal todos As Boolean = False) As List(Of String)
        Dim consulta As New Regex(exp)
        Dim temporal As New List(Of String)
        If todos Then
            Dim mc As MatchCollection = consulta.Matches(cadena)
            If mc.Count > 0 Then
                For Each mit In mc
                    temporal.Add(mit.Result("$1"))
                Next
            End If
        Else
            Dim temp As Match = consulta.Match(cadena)
            If temp.Success Then temporal.Add(temp.Result("$1"))
        End If
        If temporal.Count = 0 Then temporal.Add("")
        Return temporal
    End Function

    ''' <summary>
    ''' Returns capture groups 1 to 7 of the first match; when nothing matches it returns seven
    ''' fixed default strings in their place.
    ''' </summary>
    Private Function ExpRgMulti(ByVal exp As String, ByVal cadena As String) As List(Of String)
        Dim consulta As New Regex(exp)
        Dim temporal As New List(Of String)
        Dim temp As Match = consulta.Match(cadena)
        If temp.Success Then
            temporal.Add(temp.Result("$1"))
            temporal.Add(temp.Result("$2"))
            temporal.Add(temp.Result("$3"))
            temporal.Add(temp.Result("$4"))
            temporal.Add(temp.Result("$5"))
            temporal.Add(temp.Result("$6"))
            temporal.Add(temp.Result("$7"))
        Else
            temporal.Add("")
            temporal.Add("33")
            temporal.Add("")
            temporal.Add("0")
            temporal.Add("0")
            temporal.Add("")
            temporal.Add("")
        End If

        Return temporal
    End Function

    ''' <summary>
    ''' Header row of the package with this TickCount in the folder layout: rows of expanded
    ''' packages' links are counted, and a collapsed package adds only its header.
    ''' </summary>
    Private Function NumOrdenTC(ByVal tickcount As Long) As Integer
        Dim resultado As Integer = -1
        For i = 0 To todos.Count - 1
            resultado += 1
            If todos(i).TickCount = tickcount Then Return resultado
            If Not todos(i).Expandido Then
                Continue For
            End If
            For j = 0 To todos(i).Links.Count - 1
                resultado += 1
            Next
        Next
    End Function

    ''' <summary>
    ''' Display text of one link cell; the field is read under the tag as given, while the case
    ''' match uses its lower-cased form. Sizes that are empty, non-numeric or 0 show blank, speed
    ''' and time values that are not integers are shown as 0, and package-level columns are filled
    ''' only in the flat layout, where no header row carries them.
    ''' </summary>
    Private Function CadenaColumnas(ByVal tag As String, ByVal np As Integer, ByVal ne As Integer) As String
        Dim temp As String = todos(np).Links(ne).Item(tag)
        Select Case tag.tolower
            Case "estado"
                CadenaColumnas = Cadena_Estado(temp, todos(np).Links(ne).Item("p1"), todos(np).Links(ne).Item("p2"))
            Case "descargado", "tamaño"
                Dim tamaño As Long
                If temp = "" OrElse Not Long.TryParse(temp, tamaño) Then
                    CadenaColumnas = ""
                Else
                    If tamaño = 0 Then
                        CadenaColumnas = ""
                    Else
                        CadenaColumnas = formato_tamaño(tamaño, True)
                    End If
                End If
            Case "velocidad"
                Dim valor As Integer
                If temp = "" OrElse Not Integer.TryParse(temp, valor) Then
                    temp = 0
                End If
                CadenaColumnas = mostrar_kbs(temp)
            Case "tiempo", "restante"
                Dim valor As Integer
                If temp = "" OrElse Not Integer.TryParse(temp, valor) Then
                    temp = 0
                End If
                CadenaColumnas = pasar_seg_smh(temp, True)
            Case "fecha"
                Dim temp2 As String
                Dim fecha As Date
                ' The Idioma setting chooses the culture used to format dates: "en" and "es" are
                ' widened to a region culture, and any other value is passed to CultureInfo as a
                ' culture name.
                If Idioma = "en" Then
                    temp2 = "en-US"
                ElseIf Idioma = "es" Then
                    temp2 = "es-ES"
                Else
                    temp2 = Idioma
                End If
                Dim culture As New CultureInfo(temp2)
                ' A date that does not parse leaves fecha at its default Date value, and that
                ' default is what the cell then shows.
                Try
                    fecha = Date.Parse(temp)
                Catch ex As Exception
                End Try
                CadenaColumnas = fecha.ToString(culture)
            Case "destino"
                If Not _vistacarpetas Then
                    CadenaColumnas = todos(np).Destino
                End If
            Case "comentario"
                If Not _vistacarpetas Then
                    CadenaColumnas = todos(np).Comentario
                End If
            Case "passex"
                If Not _vistacarpetas Then
                    CadenaColumnas = todos(np).PassEx
                End If
            Case "passdes"
                If Not _vistacarpetas Then
                    CadenaColumnas = todos(np).PassDes
                End If
            Case Else
                CadenaColumnas = temp
        End Select
    End Function

    ''' <summary>
    ''' Reads older line-based lists. If the first line is exactly "15", every line is a link and
    ''' the whole set goes to the Añadir dialog. Otherwise each record is a link line and a package
    ''' line, plus a comment line when v2 is set.
    ''' </summary>
    Private Sub Cargar_lista_anteriores(ByVal archivo As String, ByVal v2 As Boolean)
        Dim Enlaces As New List(Of String)
        Dim Paquetes As New List(Of String)
        Dim Comentarios As New List(Of String)

        If My.Computer.FileSystem.FileExists(archivo) Then
            Dim sr As New IO.StreamReader(archivo)

            Dim temp As String = sr.ReadLine
            Dim soloenlaces As Boolean = False
            If temp = "15" Then
                soloenlaces = True
            Else
                Enlaces.Add(temp)
                Paquetes.Add(sr.ReadLine)
                If v2 Then
                    Comentarios.Add(sr.ReadLine)
                Else
                    Comentarios.Add("")
                End If
            End If
            Do
                Enlaces.Add(sr.ReadLine)
                If Not soloenlaces Then
                    Paquetes.Add(sr.ReadLine)
                    If v2 Then
                        Comentarios.Add(sr.ReadLine)
                    Else
                        Comentarios.Add("")
                    End If
                End If
            Loop Until sr.EndOfStream = True
            sr.Close()

            If soloenlaces Then
                ImporEnlaces = Enlaces
                ImportandoP = True
                Añadir.ShowDialog()
            Else
                ' ReadLine returns Nothing past the end, and in VB an empty string also equals
                ' Nothing, so both truncated records and empty link lines are dropped, along with
                ' their package and comment entries.
                For i = Enlaces.Count - 1 To 0 Step -1
                    If Enlaces(i) = Nothing Then
                        Enlaces.RemoveAt(i)
                        Paquetes.RemoveAt(i)
                        Comentarios.RemoveAt(i)
                    End If
                Next
                If Enlaces.Count > 0 Then
                    Dim paqact As String = ""
                    For i = 0 To Enlaces.Count - 1
                        ' Consecutive records with the same package name share one package, which
                        ' is created with its name as destination. A name that comes back after a
                        ' different one starts a new package.
                        If Paquetes(i) <> paqact Then
                            AddPaquete(Paquetes(i), Paquetes(i), Comentarios(i))
                            Dim enl As New DatosEnlaces
                            enl.Item("enlace") = Enlaces(i)
                            enl.Item("estado") = ClaseC.esperando
                            AddEnlace(todos.Count - 1, enl, False, False)
                            paqact = Paquetes(i)
                        Else
                            Dim enl As New DatosEnlaces
                            enl.Item("enlace") = Enlaces(i)
                            enl.Item("estado") = ClaseC.esperando
                            AddEnlace(todos.Count - 1, enl, False, False)
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' History records are six lines each: link, package name, size text, date, file name and
    ''' comment. Blank link records are dropped, and each link is filed as Descargado under a
    ''' package with its name.
    ''' </summary>
    Sub Cargar_historial()
        If Not My.Computer.FileSystem.FileExists(Application.StartupPath & "\historial.dat") Then Exit Sub

        Dim sr As New IO.StreamReader(Application.StartupPath & "\historial.dat")
        Dim Enlaces As New List(Of String)
        Dim Cont2 As New List(Of String)
        Dim Cont3 As New List(Of String)
        Dim Cont4 As New List(Of String)
        Dim Archivos As New List(Of String)
        Dim Comentarios As New List(Of String)
        Do
            Enlaces.Add(sr.ReadLine)
            Cont2.Add(sr.ReadLine)
            Cont3.Add(sr.ReadLine)
            Cont4.Add(sr.ReadLine)
            Archivos.Add(sr.ReadLine)
            Comentarios.Add(sr.ReadLine)
        Loop Until sr.EndOfStream = True
        sr.Close()

        For i = Enlaces.Count - 1 To 0 Step -1
            If Enlaces(i) = Nothing Then
                Enlaces.RemoveAt(i)
                Cont2.RemoveAt(i)
                Cont3.RemoveAt(i)
                Cont4.RemoveAt(i)
                Archivos.RemoveAt(i)
                Comentarios.RemoveAt(i)
            End If
        Next
        If Enlaces.Count > 0 Then
            For i = 0 To Enlaces.Count - 1
                Dim np As Integer = -1
                ' The package is looked up by name through LHistorial. When it is not found, a
                ' package named after it is appended here and the link goes into it.
                For j = 0 To LHistorial.CountPaquetes - 1
                    If LHistorial.Nombre(j) = Cont2(i) Then
                        np = j
                        Exit For
                    End If
                Next
                If np = -1 Then
                    AddPaquete(Cont2(i), Cont2(i), Comentarios(i))
                    np = todos.Count - 1
                End If
                Dim enl As New DatosEnlaces
                enl.Item("enlace") = Enlaces(i)
                enl.Item("tamaño") = PasarABytesTamañoHis(Cont3(i))
                enl.Item("fecha") = Cont4(i)
                enl.Item("archivo") = Archivos(i)
                enl.Item("estado") = ClaseC.Descargado
                AddEnlace(np, enl, False, False)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Creates each missing directory in turn and returns False at the first one that cannot be
    ''' created; directories made before that point are kept.
    ''' </summary>
    Private Function comprobar_destino(ByVal dest As List(Of String)) As Boolean
        For i = 0 To dest.Count - 1
            If Not My.Computer.FileSystem.DirectoryExists(dest(i)) Then
                Try
                    My.Computer.FileSystem.CreateDirectory(dest(i))
                Catch ex As Exception
                    Return False
                End Try
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Converts a size text such as "2 KB" into a byte count: the last three characters are
    ''' dropped, the number is parsed, and it is multiplied by the unit, so "2 KB" gives 2048 and
    ''' "10 MB" gives 10485760. Texts of three characters or fewer are returned unchanged, and a
    ''' number that does not parse gives "".
    ''' </summary>
    Private Function PasarABytesTamañoHis(ByVal valor As String) As String
        If valor.Length > 3 Then
            Dim bytesdefault As Decimal
            If Not (Decimal.TryParse(valor.Substring(0, valor.Length - 3), bytesdefault)) Then Return ""

            If valor.EndsWith(" KB") Then bytesdefault *= 1024
            If valor.EndsWith("MB") Then bytesdefault *= 1024 * 1024
            If valor.EndsWith("GB") Then bytesdefault *= 1024 * 1024 * 1024
            Return bytesdefault.ToString
        Else
            Return valor
        End If
    End Function

    ''' <summary>
    ''' valor is passed by reference: a non-numeric input is replaced with inesperado_generico in
    ''' the caller's variable, and the same value is returned.
    ''' </summary>
    Private Function Pasar_ClaseC(ByRef valor As String) As Integer
        Dim temp As Integer
        If (Integer.TryParse(valor, temp)) Then
            Return temp
        Else
            valor = ClaseC.inesperado_generico
            Return ClaseC.inesperado_generico
        End If
    End Function

    ''' <summary>
    ''' Adds up the "tamaño" of the package's links whose "estado" is exactly the text "41". Val
    ''' reads the leading number, so an empty or non-numeric size adds 0.
    ''' </summary>
    Private Function tamaño_byte_carpeta(ByVal numcarpeta As Integer) As Long
        Dim temporal As Long = 0
        For i = 0 To todos(numcarpeta).Links.Count - 1
            If todos(numcarpeta).Links(i).Item("estado") = "41" Then _
                temporal += Val(todos(numcarpeta).Links(i).Item("tamaño"))
        Next
        Return temporal
    End Function

    ''' <summary>
    ''' Highest orden among all links, skipping empty ones, or -1 when there are none, so the first
    ''' appended link gets orden 0.
    ''' </summary>
    Private Function ultimoOrden() As Integer
        Dim temp As String
        Dim resultado As Integer = -1
        For i = 0 To todos.Count - 1
            For j = 0 To todos(i).Links.Count - 1
                temp = todos(i).Links(j).Item("orden")
                If temp = "" Then Continue For
                If resultado < Integer.Parse(temp) Then resultado = Integer.Parse(temp)
            Next
        Next
        Return resultado
    End Function

    ''' <summary>
    ''' Maps a state code to localized text through DameCadena. Most waiting and error states put
    ''' parametro1 into the text; esperando_entre_enlaces passes parametro2 as the first argument
    ''' and parametro1 as the second, and any code not listed gives "".
    ''' </summary>
    Private Function Cadena_Estado(ByVal estado As ClaseC, ByVal parametro1 As String, ByVal parametro2 As String) As String
        Select Case estado


            Case ClaseC.segundos_inicio
                Return String.Format(DameCadena("DG_SegIniciar"), parametro1)
            Case ClaseC.error_obtener
                Return String.Format(DameCadena("DG_ErrorObtener"), parametro1)
            Case ClaseC.slots_llenos
                Return String.Format(DameCadena("DG_SlotLlenos"), parametro1)
            Case ClaseC.sup_espera_max
                Return String.Format(DameCadena("DG_SupEsperaMax"), parametro1)
            Case ClaseC.esperando_entre_enlaces
                Return String.Format(DameCadena("DG_EntreEnlaces"), parametro2, parametro1)
            Case ClaseC.esperando_reconectar
                Return String.Format(DameCadena("DG_TrasRecon"), parametro1)
            Case ClaseC.ipdisponible
                Return String.Format(DameCadena("DG_IPDesc"), parametro1)
            Case ClaseC.captcha
                Return String.Format(DameCadena("DG_CaptchaInco"), parametro1)
            Case ClaseC.limite_hora
                Return String.Format(DameCadena("DG_LimiteHora"), parametro1)
            Case ClaseC.error_descarga
                Return String.Format(DameCadena("DG_ErrorDescarga"), parametro1)

            Case ClaseC.Inicializado
                Return DameCadena("Iniciando")
            Case ClaseC.Inicializando
                Return DameCadena("EnCola")
            Case ClaseC.esperando
                Return DameCadena("Detenido")
            Case ClaseC.Descargando
                ' While downloading, parametro1 holds the progress figure and is shown just before
                ' the localized completion text.
                Return parametro1.ToString + DameCadena("DG_PCCompletado")
            Case ClaseC.Descomprimiendo
                Return parametro2.ToString & " - " & parametro1.ToString & DameCadena("DG_PCCompletado")
            Case ClaseC.Ejecutando_reconexión
                Return DameCadena("Ejecutando_reconexion")

            Case ClaseC.Descargado
                Return DameCadena("DG_Descargado")
            Case ClaseC.gas_error
                Dim temp As String = parametro1
                ' An error parameter starting with "@" is a string-table key: the "@" is dropped
                ' and the key is looked up before it is placed into the error text.
                If temp.StartsWith("@") Then
                    temp = DameCadena(temp.Substring(1))
                End If
                Return String.Format(DameCadena("DG_ConError"), temp)
            Case ClaseC.Ignorado
                Return DameCadena("DG_Ignorado")
            Case Else
                Return ""
        End Select
    End Function


#End Region
End Class
