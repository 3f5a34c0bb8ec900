' Shows the link list held in Lista as an owner-drawn virtual ListView, building rows on demand
' through Lista.SiguientesItems and keeping one contiguous block of them in myCache starting at
' firstItem. Lista's CountChange, ItemChange and Refrescar events drive this view: a count change
' rebuilds indices, empties the cache and resets VirtualListSize, while an item change patches one
' cached row and redraws it. Column clicks sort through Lista.Ordenar by the column's Tag, and
' folder rows expand or collapse by the space key or a click left of the icon, after which the
' cache is emptied and the view refreshed.
Option Strict On
Option Explicit On

Imports System.Windows.Forms


''' <summary>
''' Clase ListView para pintar en Modo Virtual la Lista de Links
''' </summary>
Public Class ClistView
    Inherits ListViewDB

    Public Lista As New CLista
    Private myCache As List(Of ListViewItem)
    Private firstItem, firstItemAnt As Integer
    Private _backcolorimpar As Color = Color.White
    Private _backcolorpar As Color = Color.White
    ''' <summary>
    ''' The setter pushes the value into Lista, but the getter returns only the local copy, so a
    ''' change made directly on Lista is not seen here.
    ''' </summary>
    Public Property VistaCarpetas() As Boolean
        Get
            Return _vistacarpetas
        End Get
        Set(ByVal Value As Boolean)
            _vistacarpetas = Value
            Lista.VistaCarpetas = _vistacarpetas
        End Set
    End Property
    Private _vistacarpetas As Boolean = True
    Public Property BackColorImpar() As Color
        Get
            Return _backcolorimpar
        End Get
        Set(ByVal Value As Color)
            _backcolorimpar = Value
        End Set
    End Property

    Public Property BackColorPar() As Color
        Get
            Return _backcolorpar
        End Get
        Set(ByVal Value As Color)
            _backcolorpar = Value
        End Set
    End Property

    ''' <summary>
    ''' Has no storage of its own and reads and writes Lista.PathDefecto directly.
    ''' </summary>
    Public Property PathDefecto() As String
        Get
            Return Lista.PathDefecto
        End Get
        Set(ByVal Value As String)
            Lista.PathDefecto = Value
        End Set
    End Property

    Sub New()

        OwnerDraw = True
        VirtualMode = True
        AddHandler Lista.CountChange, AddressOf CambioLista
        AddHandler Lista.ItemChange, AddressOf CambioItem
        AddHandler Lista.Refrescar, AddressOf Refrescar
        ' State images are index 0 (mas) and 1 (menos); MouseClick reads StateImageIndex 1 as an
        ' expanded folder.
        Dim myimagelist As New ImageList
        myimagelist.Images.Add(My.Resources.mas)
        myimagelist.Images.Add(My.Resources.menos)
        myimagelist.ImageSize = New System.Drawing.Size(9, 16)
        ' Small images are index 0 (ccerrada) and 1 (cabierta).
        Dim myimagesmall As New ImageList
        myimagesmall.ImageSize = New System.Drawing.Size(16, 16)
        myimagesmall.Images.Add(My.Resources.ccerrada)
        myimagesmall.Images.Add(My.Resources.cabierta)
        SmallImageList = myimagesmall
        StateImageList = myimagelist

    End Sub

    Private Sub CarpListView_CacheVirtualItems(ByVal sender As Object, ByVal e As CacheVirtualItemsEventArgs) Handles Me.CacheVirtualItems

        ' A request lying inside the cached block is skipped; RetrieveVirtualItem still fetches
        ' single rows that fall outside it.
        If Not myCache Is Nothing AndAlso e.StartIndex >= firstItem AndAlso e.EndIndex <= firstItem + myCache.Count Then
            Exit Sub
        End If

        firstItem = e.StartIndex
        ' Both ends are inclusive, so StartIndex 5 and EndIndex 9 load 5 rows starting at row 5.
        Dim CantidadItems As Integer = e.EndIndex - e.StartIndex + 1
        myCache = Lista.SiguientesItems(e.StartIndex, CantidadItems, Me.Columns _
                                        , _backcolorpar, _backcolorimpar)

    End Sub

    Private Sub CambioLista()
        Lista.crear_indices()
        If Not myCache Is Nothing Then myCache.Clear()
        ' Clearing leaves Count at 0, so the range checks in RetrieveVirtualItem and CambioItem
        ' miss until CacheVirtualItems refills the cache.
        VirtualListSize = Lista.CountMostrar()
    End Sub

    Private Sub CambioItem(ByVal orden As Integer)

        ' The row is patched only if it is inside the cached block; with firstItem 10, 20 cached
        ' rows and orden 15, slot 5 is replaced.
        If firstItem <= orden AndAlso Not myCache Is Nothing AndAlso firstItem + myCache.Count > orden Then
            myCache(orden - firstItem) = Lista.SiguientesItems(orden, 1, Me.Columns, _backcolorpar, _backcolorimpar)(0)
        End If
        RedrawItems(orden, orden, False)
    End Sub

    Private Sub ClistView_ColumnClick(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
    Handles Me.ColumnClick

        ' Clicking the sorted column again flips the direction; a different column always starts
        ' with True.
        _mayormenor = CBool(IIf(_columorden = e.Column, Not _mayormenor, True))
        _columorden = e.Column

        Lista.Ordenar(_mayormenor, CStr(Columns(e.Column).Tag))
        SelectedIndices.Clear()
        Refrescar()
    End Sub
    Private _mayormenor As Boolean = True
    Private _columorden As Integer = -1

    Private Sub ClistView_DrawColumnHeader(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) _
    Handles Me.DrawColumnHeader

        e.DrawBackground()
        e.DrawText(TextFormatFlags.VerticalCenter)

        If _columorden > -1 Then
            ' True shows the descendente image; the arrow sits 20 px left of the header's right
            ' edge at a fixed y of 10.
            Dim Myimage As Bitmap = CType(IIf(_mayormenor, My.Resources.descendente, _
                                              My.Resources.ascendente), Bitmap)

            If e.ColumnIndex = _columorden Then
                e.Graphics.DrawImage(Myimage, e.Bounds.Left + e.Header.Width - 20, 10)
            End If
        End If
    End Sub

    Private Sub ClistView_DrawItem(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DrawListViewItemEventArgs) _
    Handles Me.DrawItem

        e.DrawDefault = True
    End Sub

    Private Sub ClistView_DrawSubItem(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) _
    Handles Me.DrawSubItem

        e.DrawDefault = True
    End Sub

    Private Sub ClistView_KeyPress(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles Me.KeyPress

        If e.KeyChar = " "c Then

            Dim paqsaExpandir As New List(Of Integer)

            ' Package numbers are collected for every selected folder before anything is toggled,
            ' so every lookup uses the selection as it stood.
            For Each i As Integer In SelectedIndices
                If Lista.EsCarpeta(i) Then
                    paqsaExpandir.Add(Lista.NumPaqEnl(i)(0))
                End If
            Next

            For Each i As Integer In paqsaExpandir
                Lista.Expandido(i, False) = Not Lista.Expandido(i, True)
            Next

            SelectedIndices.Clear()
            ' Each toggled entry is re-selected at the row that Lista.NumOrdenPE gives for it.
            For Each i As Integer In paqsaExpandir
                SelectedIndices.Add(Lista.NumOrdenPE(i, -1))
            Next

            If Not myCache Is Nothing Then myCache.Clear()
            Refrescar()
        End If

    End Sub

    Private Sub CarpListView_MouseClick(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles Me.MouseClick

        Dim listItem As ListViewItem = GetItemAt(e.X, e.Y)
        ' A click below the last row hits no item.
        If listItem Is Nothing Then Exit Sub
        Dim iconRect As Rectangle = GetItemRect(listItem.Index, ItemBoundsPortion.Icon)

        ' Only clicks left of the icon rectangle, where the plus or minus state image is drawn,
        ' toggle a folder.
        If e.X < iconRect.X Then
            If Lista.EsCarpeta(listItem.Index) Then

                FocusedItem = Items(listItem.Index)

                SelectedIndices.Clear()
                SelectedIndices.Add(listItem.Index)

                ' Index 1 is the menos image, so that folder is collapsed; any other index expands
                ' it.
                If listItem.StateImageIndex.Equals(1) Then
                    Lista.ExpandidoOrd(listItem.Index, True) = False
                Else
                    Lista.ExpandidoOrd(listItem.Index, True) = True
                End If
            End If
        End If


    End Sub

    Private Sub CarpListView_RetrieveVirtualItem(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) _
    Handles Me.RetrieveVirtualItem

        If Not myCache Is Nothing AndAlso e.ItemIndex >= firstItem AndAlso _
        e.ItemIndex < firstItem + myCache.Count Then
            e.Item = myCache.Item(e.ItemIndex - firstItem)
        Else
            ' A row fetched here is not added to the cache.
            e.Item = Lista.SiguientesItems(e.ItemIndex, 1, Me.Columns _
                                           , _backcolorpar, _backcolorimpar)(0)
        End If

    End Sub

    Public Sub ExpandAll()

        For i As Integer = 0 To Lista.CountPaquetes - 1
            Lista.Expandido(i, False) = True
        Next
        If Not myCache Is Nothing Then myCache.Clear()
        Refrescar()
    End Sub

    Public Sub ContraerAll()
        For i As Integer = 0 To Lista.CountPaquetes - 1
            Lista.Expandido(i, False) = False
        Next
        If Not myCache Is Nothing Then myCache.Clear()
        Refrescar()

    End Sub

    Public Sub ClearCache()
        If Not myCache Is Nothing Then myCache.Clear()
    End Sub

    ''' <summary>
    ''' Also runs when Lista raises Refrescar, so the list rebuilds its indices before the control
    ''' repaints.
    ''' </summary>
    Public Sub Refrescar()
        CambioLista()
        Refresh()
    End Sub

    Public Sub SinOrden()
        ' Any negative value keeps DrawColumnHeader from drawing an arrow, and the next column
        ' click starts a new ascending/descending cycle with True.
        _columorden = -187
    End Sub

End Class
