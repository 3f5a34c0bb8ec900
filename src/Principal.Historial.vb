' Wires the menus, toolbar buttons and tray icon of the main form to the links list
' (ListaVEnlaces, backed by LEnlaces) and the history list (ListaVHistorial, backed by
' LHistorial). Most handlers turn the selected rows of a virtual list view into link ids or
' package keys, then pass them on to iniciar, parar or the list objects, and finally call
' actualizar_interface. Principal_Load must run first: it builds both list views, points LEnlaces
' and LHistorial at their backing lists and subscribes to the DGeneral events. The flags parado,
' ApagarTer and EstaPrincipal are shared with the rest of the form.
Imports System.Reflection
Imports System.Threading
Imports ActuRDHost
Imports RDHost

Partial Public Class Principal
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Sets up the history context menu. Whether it shows the row commands or the column toggles
   ''' depends on where the cursor was when the menu opened.
   ''' </summary>
   Private Sub CMErrores_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CMErrores.Opening
      Dim eh As Boolean
      Dim pos_l As Integer
      Dim pos_t As Integer
      Dim lhs As Integer
      Dim n As Integer
      Dim Destinos() As Integer


      pos_l = Cursor.Position.X
      pos_t = Cursor.Position.Y
      ' lhs is the height of the title bar and borders (form height minus client height) plus the
      ' tab control's offset. For example, 600 - 560 + 25 gives 65.
      lhs = Me.Height - Me.DisplayRectangle.Height + TabControl1.Location.Y
      ' eh is true when the cursor is below the column header, in the row area. With Location.Y
      ' 100, list Y 0, lhs 65 and tab item height 20, the threshold is 205, so a cursor at Y 210
      ' gives eh = True.
      eh = pos_t >= (Me.Location.Y + ListaVHistorial.Location.Y + 20 + lhs + TabControl1.ItemSize.Height)
      Dim ignorado_alguno As Boolean = False
      ' Stops at the first selected row whose estado is the string "43". Only that finding enables
      ' the force item below.
      For i = 0 To (ListaVHistorial.SelectedIndices.Count - 1)
         If LHistorial.DatosOrd("estado", ListaVHistorial.SelectedIndices(i)) = "43" Then
            ignorado_alguno = True
            Exit For
         End If
      Next

      CortarTSM2.Visible = eh
      CopiarTSM2.Visible = eh
      EliminarTSM2.Visible = eh
      CopiComTSM2.Visible = eh
      STSM2.Visible = eh
      S2TSM2.Visible = eh
      S3TSM2.Visible = eh
      LimpiarTSM2.Visible = eh
      AñadirLTSM2.Visible = eh
      AñadirIniTSM2.Visible = eh
      S2TSM2.Visible = eh
      AbrirNTSM2.Visible = eh
      CarpContTSM2.Visible = eh
      SelecTSM2.Visible = eh
      ForzarTSM2.Visible = eh And ignorado_alguno
      ' The .dlc items start hidden here and are turned back on below only in one narrow case.
      dlcTSM2.Visible = False
      s4TSM2.Visible = False


      'modo de empleo de CrearDLC con menu secundario
      If eh Then
         ' The .dlc items appear only for exactly one selected row that is a link, not a folder,
         ' and whose file name ends in ".dlc". EndsWith is case-sensitive here, so ".DLC" does not
         ' match.
         If ListaVHistorial.SelectedIndices.Count = 1 Then
            If Not LHistorial.EsCarpeta(ListaVHistorial.SelectedIndices(0)) Then
               ' NumPaqEnl gives the package index in Destinos(0) and the link index inside it in
               ' Destinos(1). The indexer then uses both to read the file name.
               Destinos = LHistorial.NumPaqEnl(ListaVHistorial.SelectedIndices(0))
               If LHistorial("archivo", Destinos(0), Destinos(1), False).EndsWith(".dlc") Then
                  dlcTSM2.Visible = True
                  s4TSM2.Visible = True
               End If
            End If
         End If
      End If

      'asignar los estados del Tree
      n = 0
      ' The column toggles show only for header clicks (Not eh). Each is checked when
      ' existe_columna reports the column as present in ListaVHistorial.
      DestinoTSM2.Checked = existe_columna("Destino", ListaVHistorial, n)
      DestinoTSM2.Visible = Not eh
      TamañoTSM2.Checked = existe_columna("Tamaño", ListaVHistorial, n)
      TamañoTSM2.Visible = Not eh
      EstadoTSM2.Checked = existe_columna("Estado", ListaVHistorial, n)
      EstadoTSM2.Visible = Not eh
      FechaTSM2.Checked = existe_columna("Fecha", ListaVHistorial, n)
      FechaTSM2.Visible = Not eh
      ArchivoTSM2.Checked = existe_columna("Archivo", ListaVHistorial, n)
      ArchivoTSM2.Visible = Not eh
      ComentarioTSM2.Checked = existe_columna("Comentario", ListaVHistorial, n)
      ComentarioTSM2.Visible = Not eh
      PassexTSM2.Checked = existe_columna("Passex", ListaVHistorial, n)
      PassexTSM2.Visible = Not eh
      PassdesTSM2.Checked = existe_columna("Passdes", ListaVHistorial, n)
      PassdesTSM2.Visible = Not eh

   End Sub

   Private Sub PrincipioSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrincipioSB.Click, PrincipioTSM.Click
      ' Moves the selected links to the top of the list, then scrolls the view to the first item
      ' so the user can see them.
      LEnlaces.mover_principio_fin(True, ListaVEnlaces.SelectedIndices)
      ListaVEnlaces.TopItem = ListaVEnlaces.Items(0)
   End Sub

   Private Sub FinalSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FinalSB.Click, FinalTSM.Click
      LEnlaces.mover_principio_fin(False, ListaVEnlaces.SelectedIndices)
      ' Scrolls to the last item, using VirtualListSize - 1, because the selection has been moved
      ' to the end.
      ListaVEnlaces.TopItem = ListaVEnlaces.Items(ListaVEnlaces.VirtualListSize - 1)
   End Sub

   Private Sub SubirSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubirSB.Click, SubirTSM.Click
      ' Moves the selection up one place. The view then scrolls to the first selected row, if any
      ' row is still selected.
      LEnlaces.mover_un_nivel(True, ListaVEnlaces.SelectedIndices)
      If ListaVEnlaces.SelectedIndices.Count > 0 Then
         ListaVEnlaces.TopItem = ListaVEnlaces.Items(ListaVEnlaces.SelectedIndices(0))
      End If
   End Sub

   Private Sub BajarSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BajarSB.Click, BajarTSM.Click
      LEnlaces.mover_un_nivel(False, ListaVEnlaces.SelectedIndices)
      If ListaVEnlaces.SelectedIndices.Count > 0 Then
         ListaVEnlaces.TopItem = ListaVEnlaces.Items(ListaVEnlaces.SelectedIndices(0))
      End If
   End Sub

   ''' <summary>
   ''' Together with LostFocus, keeps a grey prompt text in the search box. The prompt is removed on
   ''' focus and put back when the box is left empty.
   ''' </summary>
   Private Sub TextSB_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextSB.GotFocus
      If TextSB.Text = DameCadena("Principal_BuscarDescargas") Then
         TextSB.ForeColor = Color.Black
         TextSB.Text = ""
      End If
   End Sub

   Private Sub TextSB_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextSB.LostFocus
      If TextSB.Text = "" Then
         TextSB.ForeColor = Color.Silver
         TextSB.Text = DameCadena("Principal_BuscarDescargas")
      End If
   End Sub

   ''' <summary>
   ''' Starts the selected downloads. parado is cleared first so the form is no longer in the
   ''' stopped state when iniciar runs.
   ''' </summary>
   Private Sub IniciarSelSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IniciarSSM.Click, IniciarSelSB.Click, IniciarSTSM.Click
      parado = False
      Dim InicIds_PRE As New List(Of Integer)
      For Each i As Integer In ListaVEnlaces.SelectedIndices
         ' A folder row stands for its whole package. Every link in it whose state is Parado or
         ' Pausado is queued, and links in any other state are left alone.
         If LEnlaces.EsCarpeta(i) Then
            Dim Num As Integer = LEnlaces.NumPaqEnl(i)(0)
            Dim enl As DGeneral.ClaseC
            For j = 0 To LEnlaces.CountEnlacesPaquete(Num) - 1
               enl = LEnlaces("estado", Num, j, False)
               If enl = DGeneral.ClaseC.Parado Or _
                    enl = DGeneral.ClaseC.Pausado Then
                  InicIds_PRE.Add(LEnlaces("id", Num, j, False))
               End If
            Next
         Else
            ' A plain link row is queued only if it is itself Parado or Pausado.
            Dim enl As DGeneral.ClaseC = LEnlaces.DatosOrd("estado", i)
            If enl = DGeneral.ClaseC.Parado Or _
                  enl = DGeneral.ClaseC.Pausado Then
               InicIds_PRE.Add(LEnlaces.DatosOrd("id", i))
            End If
         End If

      Next

      'Quitamos los duplicados
      Dim InicIds As New List(Of Integer)
      ' Selecting a folder and one of its links queues that id twice. This pass keeps the first
      ' copy of each id and preserves the order, so iniciar gets each id once.
      For Each i As Integer In InicIds_PRE
         Dim Repetido As Boolean = False
         For j = 0 To (InicIds.Count - 1)
            If i = InicIds(j) Then
               Repetido = True
               Exit For
            End If
         Next
         If Not Repetido Then
            InicIds.Add(i)
         End If
      Next

      iniciar(InicIds)

      actualizar_interface()

   End Sub

   ''' <summary>
   ''' Stops every download. Confirmation is asked only if some drmm entry is Descargando and salir
   ''' is not set.
   ''' </summary>
   Private Sub PararSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PararSB.Click, PararSM.Click, PararTSM.Click, PararTSM3.Click
      'Preguntamos al usuario si quiere pausar si hay alguna descarga descargando. (Solo si la descarga no participa de un "apagar al acabar" ya que ya pregunto alli si quiere apagar o no y en caso de negativa suministraria datos erroneos
      Dim DeteDesc As Boolean = False
      For i As Integer = 0 To drmm.Count - 1
         If drmm(i).EstadoN = DGeneral.ClaseC.Descargando Then
            DeteDesc = True
            Exit For
         End If
      Next
      If DeteDesc And Not salir Then
         Dim RespMBox As DialogResult = MessageBox.Show(DameCadena("Principal_DeseaDetenerDesc"), DameCadena("P_Detener"), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
         If RespMBox = Windows.Forms.DialogResult.No Then
            Exit Sub
         End If
      End If

      ' parado is set before stopping so the rest of the form knows the user stopped everything.
      parado = True
      Dim estados() As DGeneral.ClaseC = {DGeneral.ClaseC.Pausado, DGeneral.ClaseC.Buscando, DGeneral.ClaseC.Parado, DGeneral.ClaseC.EsperandoSlot}
      ' Passes the four states to EnlacesNOPorEstado and stops the ids it returns.
      parar(LEnlaces.EnlacesNOPorEstado(estados))
      actualizar_interface()
   End Sub

   ''' <summary>
   ''' Stops the selected downloads. It uses the opposite filter to the start command: any link
   ''' whose state is not Parado or Pausado is collected.
   ''' </summary>
   Private Sub ParaSelSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PararSSM.Click, ParaSelSB.Click, PararSTSM.Click
      Dim ParIds_PRE As New List(Of Integer)
      For Each i As Integer In ListaVEnlaces.SelectedIndices
         If LEnlaces.EsCarpeta(i) Then
            Dim Num As Integer = LEnlaces.NumPaqEnl(i)(0)
            Dim enl As DGeneral.ClaseC
            For j = 0 To LEnlaces.CountEnlacesPaquete(Num) - 1
               enl = LEnlaces("estado", Num, j, False)
               Select Case enl
                  Case DGeneral.ClaseC.Parado, DGeneral.ClaseC.Pausado
                  Case Else
                     ParIds_PRE.Add(LEnlaces("id", Num, j, False))
               End Select
            Next
         Else
            Dim enl As DGeneral.ClaseC = LEnlaces.DatosOrd("estado", i)
            Select Case enl
               Case DGeneral.ClaseC.Parado, DGeneral.ClaseC.Pausado
               Case Else
                  ParIds_PRE.Add(LEnlaces.DatosOrd("id", i))
            End Select
         End If
      Next

      'Quitamos los duplicados
      Dim ParIds As New List(Of Integer)
      ' Removes duplicates the same way as in IniciarSelSB_Click, keeping the first copy of each
      ' id in order.
      For Each i As Integer In ParIds_PRE
         Dim Repetido As Boolean = False
         For j = 0 To (ParIds.Count - 1)
            If i = ParIds(j) Then
               Repetido = True
               Exit For
            End If
         Next
         If Not Repetido Then
            ParIds.Add(i)
         End If
      Next

      'Una vez tenemos los index 'puros' comprobamos si hay alguno en descarga y preguntamos al usuario si quiere pausarlo
      For i As Integer = 0 To ParIds.Count - 1
         ' The state is looked up by link id here, not by row, since ParIds holds the gathered
         ' ids. The question is asked at most once. Answering No cancels the whole stop, and Yes
         ' stops every collected id. For example, with ids {4, 7, 9} where 7 is downloading, one
         ' prompt appears and Yes passes all three to parar.
         If LEnlaces("estado", ParIds(i), False) = DGeneral.ClaseC.Descargando Then
            Dim RespMBox As DialogResult = MessageBox.Show(DameCadena("Principal_DeseaDetenerDesc"), DameCadena("P_Detener"), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If RespMBox = Windows.Forms.DialogResult.No Then
               Exit Sub
            Else
               Exit For
            End If
         End If
      Next

      parar(ParIds)
      actualizar_interface()
   End Sub

   Private Sub SelecTSM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelecSM.Click, SelecTSM.Click, SelecTSM2.Click
      Dim c As Integer
      ' Selects every row of the active tab: index 0 is the links list and index 1 the history
      ' list. Any other tab is left unchanged.
      Select Case TabControl1.SelectedIndex
         Case 0
            ListaVEnlaces.SelectedIndices.Clear()
            For c = 0 To ListaVEnlaces.Items.Count - 1
               ListaVEnlaces.SelectedIndices.Add(c)
            Next
         Case 1
            ListaVHistorial.SelectedIndices.Clear()
            For c = 0 To ListaVHistorial.Items.Count - 1
               ListaVHistorial.SelectedIndices.Add(c)
            Next
      End Select
   End Sub

   Private Sub Principal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

      ' Both list views are configured and placed on their tab pages here, at load time, and both
      ' start hidden.
      ListaVEnlaces.AllowColumnReorder = True
      ListaVEnlaces.ContextMenuStrip = CMEnlaces
      ListaVEnlaces.Dock = System.Windows.Forms.DockStyle.Fill
      ListaVEnlaces.FullRowSelect = True
      ListaVEnlaces.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
      ListaVEnlaces.HideSelection = False
      ListaVEnlaces.View = System.Windows.Forms.View.Details
      ' Each list gets its data file in the application's startup folder.
      ListaVEnlaces.PathDefecto = Application.StartupPath & "\enlaces.dat"
      ListaVEnlaces.VistaCarpetas = False
      ListaVEnlaces.Visible = False
      TabPage1.Controls.Add(ListaVEnlaces)

      AddHandler ListaVEnlaces.MouseDoubleClick, AddressOf ListaVEnlaces_DoubleClick
      AddHandler ListaVEnlaces.VirtualItemsSelectionRangeChanged, AddressOf ListaVEnlaces_VirtualItemsSelectionRangeChanged
      AddHandler ListaVEnlaces.SelectedIndexChanged, AddressOf ListaVEnlaces_SelectedIndexChanged

      ListaVHistorial.AllowColumnReorder = True
      ListaVHistorial.ContextMenuStrip = CMErrores
      ListaVHistorial.Dock = System.Windows.Forms.DockStyle.Fill
      ListaVHistorial.FullRowSelect = True
      ListaVHistorial.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Clickable
      ListaVHistorial.HideSelection = False
      ListaVHistorial.View = System.Windows.Forms.View.Details
      ListaVHistorial.PathDefecto = Application.StartupPath & "\historial.dat"
      ListaVHistorial.VistaCarpetas = False
      ' Marks the backing list of the second view as the history list.
      ListaVHistorial.Lista.Historial = True
      ListaVHistorial.Visible = False
      TabPage2.Controls.Add(ListaVHistorial)

      AddHandler ListaVHistorial.VirtualItemsSelectionRangeChanged, AddressOf ListaVHistorial_VirtualItemsSelectionRangeChanged
      AddHandler ListaVHistorial.SelectedIndexChanged, AddressOf ListaVHistorial_SelectedIndexChanged

      ' LEnlaces and LHistorial are the backing lists of the two views. Every handler in this
      ' class reads and changes the data through them, so they must be set before any of those
      ' handlers run.
      LEnlaces = ListaVEnlaces.Lista
      LHistorial = ListaVHistorial.Lista

      'Añadimos los handlers del evento CambiarEstado
      AddHandler DGeneral.CambiarEstado, AddressOf CambioApariencia
      AddHandler DGeneral.FinDescarga, AddressOf FinalDescarga
      AddHandler DGeneral.PausarIniciar, AddressOf PausarIniciar
      AddHandler DGeneral.Maximizar, AddressOf Maximizamelo
      AddHandler DGeneral.MostrarCapManual, AddressOf MostrarCapManualV
      AddHandler DGeneral.NumDescargando, AddressOf NumDescargas
      AddHandler DGeneral.VerSiRepetido, AddressOf VerRepetido
      AddHandler DGeneral.InsertarLog, AddressOf Inserta_log
      AddHandler QGeneral.MostrarCapManual, AddressOf MostrarCapManualV

      'Preparar la lista
      ExtraerLV.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
      ExtraerLV.View = System.Windows.Forms.View.Details
      ExtraerLV.Dock = DockStyle.Fill
      ExtraerLV.FullRowSelect = True
      ExtraerLV.ContextMenuStrip = CMExtraer
      ExtraerLV.MultiSelect = False
      TabPage3.Controls.Add(ExtraerLV)

      AddHandler ExtraerLV.DoubleClick, AddressOf ExtraerLV_DoubleClick
      AddHandler ExtraerLV.SelectedIndexChanged, AddressOf ExtraerLV_SelectedIndexChanged

      ' Unpacking progress from the decompressor is reported through inprogress.
      AddHandler Decompressor.Unpacking, AddressOf inprogress

      'Evitamos que se abra una nueva copia de RDesc
      Dim created As Boolean
      ' Creates a mutex named "RDesc" and keeps it in the mutex field.
      mutex = New Mutex(False, "RDesc", created)

      Me.Text = "RDesc " & Application.ProductVersion
      NI.Text = "RDesc " & Application.ProductVersion

      ' Stores the tick count at start-up as the start of the session.
      iniciosesion = My.Computer.Clock.TickCount

      ' Turns on lenient HTTP header parsing before any downloads run.
      SetAllowUnsafeHeaderParsing20()

      'primero hay que cargar el tamaño de pantalla que no requiere m_v.
      cargar_tamaño_pantalla()

      ' The DG and QL class lists are built from the current download options, OpcDescarga.
      ListaClasesDG = DGeneral.DameListaDG(OpcDescarga)
      ListaClasesQL = QGeneral.DameListaQL(OpcDescarga)

   End Sub

   ''' <summary>
   ''' Lets the user change the extraction password of the row double-clicked in ExtraerLV. The
   ''' current password, in sub-item 2, is offered as the default answer.
   ''' </summary>
   Private Sub ExtraerLV_DoubleClick()
      Try
         Dim Item1 As ListViewItem = ExtraerLV.SelectedItems(0)
         ' InputBox returns "" when cancelled, so an empty answer keeps PassEx.
         Dim NuevaPass As String = InputBox(DameCadena("CambiarContraseña"), , Item1.SubItems(2).Text)
         ' Item1.Index is used directly as the position in ListExt.AMostrar. The list is then
         ' redrawn with -1. With no selected row, SelectedItems(0) throws and the empty Catch
         ' ignores it.
         If NuevaPass <> "" Then ListExt.AMostrar(Item1.Index).PassEx = NuevaPass
         actualizar_ExtraerLV(-1)
      Catch ex As Exception
      End Try
   End Sub

   ' Set to true to allow unsafe header parsing (can fail).
   Private Sub SetAllowUnsafeHeaderParsing20()
      'Get the assembly that contains the internal class
      Dim aSettingsSection As New System.Net.Configuration.SettingsSection
      ' Reaches into an internal System.Net settings class by reflection. Where the field does
      ' not exist (Mono), GetField returns Nothing and nothing is set.
      Dim aNetAssembly As Assembly = Assembly.GetAssembly(aSettingsSection.GetType())
      Dim anInstance As Object
      Dim aArgs() As Object
      'Use the assembly in order to get the internal type for the internal class
      Dim aSettingsType As Type = aNetAssembly.GetType("System.Net.Configuration.SettingsSectionInternal")
      'Use the internal static property to get an instance of the internal 
      'settings class. If the static instance isn't 
      'created allready the property will create it for us.
      anInstance = aSettingsType.InvokeMember("Section", BindingFlags.Static Or BindingFlags.NonPublic Or _
                                                  BindingFlags.GetProperty, Nothing, Nothing, aArgs)
      'Locate the private bool field that tells the framework if unsafe header parsing is allowed
      Dim aUseUnsafeHeaderParsing As FieldInfo = aSettingsType.GetField("useUnsafeHeaderParsing", BindingFlags.NonPublic Or _
                                                                        BindingFlags.Instance)
      ' The field is set on the shared static Section instance, so the setting applies to later
      ' web requests throughout the process.
      If aUseUnsafeHeaderParsing IsNot Nothing Then aUseUnsafeHeaderParsing.SetValue(anInstance, True)
   End Sub

   Private Sub LimpiarTSM2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LimpiarTSM2.Click

      ' Clears the whole history after a Yes answer. The cleared list is saved at once so the
      ' history file matches the screen.
      Dim result As DialogResult = MessageBox.Show(DameCadena("Principal_SeguroEliminarLista"), DameCadena("Principal_EliminarLista"), MessageBoxButtons.YesNo, MessageBoxIcon.Question)

      If result = Windows.Forms.DialogResult.No Then
         Exit Sub
      End If

      LHistorial.ClearAll()

      actualizar_interface()
      LHistorial.Save()

   End Sub

   Private Sub AñadirLTSM2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AñadirLTSM2.Click
      ' Moves the selected history entries to the end of the links list.
      añadir_a_lista(True)
   End Sub
   ''' <summary>
   ''' Moves the selected history rows back into the links list and removes them from the history.
   ''' Each moved link gets state esperando, and it is marked forzado when forzar is set. When fin
   ''' is true, new packages are appended to the links list; otherwise they are inserted at the top.
   ''' </summary>
   Private Sub añadir_a_lista(ByVal fin As Boolean, Optional ByVal forzar As Boolean = False)
      ' UltimosId is emptied first so that, at the end, the check against it sees only links added
      ' during this call.
      LEnlaces.UltimosId.Clear()
      'Ordenamos las descargas seleccionadas
      Dim claves As New List(Of String)
      ' Row indices change as entries are removed, so each selected row is first turned into a
      ' stable key: "C;" plus the package tick count for folders, or "E;" plus the link id for
      ' links. For example, a folder with tick count 12345 and a link with id 42 give "C;12345"
      ' and "E;42".
      For i = 0 To (ListaVHistorial.SelectedIndices.Count - 1)
         If LHistorial.EsCarpeta(ListaVHistorial.SelectedIndices(i)) Then
            claves.Add("C;" & LHistorial.TickCountOrd(ListaVHistorial.SelectedIndices(i)))
         Else
            claves.Add("E;" & LHistorial.DatosOrd("id", ListaVHistorial.SelectedIndices(i)))
         End If
      Next

      Dim c As Integer = 0
      Dim plm, nplst As Integer

      Dim tc As Boolean
      Dim idEnlace As Integer
      For i = 0 To (claves.Count - 1)
         If claves(i).Substring(0, 1) = "C" Then
            ' Substring(2) removes the "C;" or "E;" prefix. VerPorTC and VerPorId then find the
            ' history package that currently holds the entry.
            plm = LHistorial.VerPorTC(claves(i).Substring(2))
            tc = True
         Else
            plm = LHistorial.VerPorId(claves(i).Substring(2))(0)
            tc = False
         End If

         ' A result of -1 means the key was no longer found, so that entry is skipped.
         If plm <> -1 Then

            'Comprobamos si existe el paquete.
            nplst = -1
            ' The links list is searched for a package with the same tick count, so entries from
            ' one history package are put back into the same package.
            For j = 0 To (LEnlaces.CountPaquetes() - 1)
               If LEnlaces.TickCount(j) = LHistorial.TickCount(plm) Then
                  nplst = j
                  Exit For
               End If
            Next
            If nplst = -1 Then
               If fin Then
                  LEnlaces.AddPaquete(LHistorial.Nombre(plm), LHistorial.Destino(plm), LHistorial.Comentario(plm), False, LHistorial.TickCount(plm), True, LHistorial.Extraer(plm), LHistorial.PassEx(plm), LHistorial.PassDes(plm), Date.MinValue)
                  nplst = LEnlaces.CountPaquetes() - 1
               Else
                  LEnlaces.InsertPaquete(0, LHistorial.Nombre(plm), LHistorial.Destino(plm), LHistorial.Comentario(plm), LHistorial.TickCount(plm), True, LHistorial.Extraer(plm), LHistorial.PassEx(plm), LHistorial.PassDes(plm), Date.MinValue)
                  nplst = 0
               End If
            End If
            If nplst <> -1 Then
               If tc Then
                  'mover el paquete y todo su contenido.
                  Dim a1 As DatosEnlaces
                  ' Copies only the enlace, archivo and tamaño fields of each link. The package
                  ' itself is removed from the history after all its links have been added.
                  For j = 0 To (LHistorial.CountEnlacesPaquete(plm) - 1)
                     a1 = New DatosEnlaces
                     a1("enlace") = LHistorial("enlace", plm, j, False)
                     a1("archivo") = LHistorial("archivo", plm, j, False)
                     a1("tamaño") = LHistorial("tamaño", plm, j, False)
                     ' Every moved link is given estado esperando, and "forzado" only when forzar is
                     ' set.
                     a1("estado") = ClaseC.esperando
                     If forzar Then
                        a1("forzado") = "True"
                     End If
                     LEnlaces.AddEnlace(nplst, a1, False, False)
                  Next
                  LHistorial.RemovePaquete(plm, False)
               Else
                  'mover el enlace
                  idEnlace = CInt(claves(i).Substring(2))
                  Dim a1 As New DatosEnlaces
                  a1("enlace") = LHistorial("enlace", idEnlace, False)
                  a1("archivo") = LHistorial("archivo", idEnlace, False)
                  a1("tamaño") = LHistorial("tamaño", idEnlace, False)
                  a1("estado") = ClaseC.esperando
                  If forzar Then
                     a1("forzado") = "True"
                  End If
                  ' A single link goes to position 0 of its package and is then removed from the
                  ' history by id.
                  LEnlaces.InsertEnlace(0, nplst, a1)
                  LHistorial.RemoveEnlace(idEnlace)
               End If
            End If
         End If
      Next
      ' Packages left empty in the history after single links were moved out are cleaned up here.
      limpiar_paquetes_vacios(LHistorial)

      ' The links just added start at once only when IniciarAñ is set and at least one link was
      ' actually added.
      If IniciarAñ And LEnlaces.UltimosId.Count > 0 Then
         parado = False
         iniciar(LEnlaces.UltimosId)
      End If

      ' The history view is refreshed and its selection cleared, because the old row indices no
      ' longer point to the same entries.
      ListaVHistorial.Refrescar()
      ListaVHistorial.SelectedIndices.Clear()

      actualizar_interface()

   End Sub

   Private Sub CarpContTSM2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CarpContTSM2.Click
      Try
         ' Opens the destination folder of the package of the first selected history row. Errors
         ' such as no selection or a failing Process.Start are caught and ignored.
         Dim g As Integer() = LHistorial.NumPaqEnl(ListaVHistorial.SelectedIndices(0))
         Process.Start(LHistorial.Destino(g(0)))
      Catch ex As Exception
      End Try
   End Sub

   Private Sub AbrirNavTSM2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AbrirNTSM2.Click, AbrirNTSM.Click
      Try
         ' Opens the link of the first selected row in the active tab with the system's default
         ' handler. Any tab other than 0 reads from the history list.
         If TabControl1.SelectedIndex = 0 Then
            Process.Start(LEnlaces.DatosOrd("enlace", ListaVEnlaces.SelectedIndices(0)))
         Else
            Process.Start(LHistorial.DatosOrd("enlace", ListaVHistorial.SelectedIndices(0)))
         End If
      Catch ex As Exception
      End Try
   End Sub

   Private Sub BuscarActSM_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BuscarActSM.Click
      ' Starts an update check requested by the user. BuscarActForzado marks it as manual, and the
      ' request is ignored while a check is still running.
      If Not BackgroundWorker1.IsBusy Then
         BuscarActForzado = True
         BackgroundWorker1.RunWorkerAsync()
      End If
   End Sub
   Private Sub OpcionesSB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpcionesSM.Click, OpcionesSB.Click, OpcionesTSM3.Click

      ' The window is restored before the modal options dialog opens. Afterwards both shutdown
      ' toggles are set from ApagarTer, which the dialog may have changed.
      mostrar()
      Opciones.ShowDialog()

      ApagarSB.Checked = ApagarTer
      ApagarSM.Checked = ApagarTer

   End Sub
   Private Sub Principal_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
      ' Minimising sends the program to the tray: the window is hidden, the tray icon shown, and
      ' the info box opened if its menu item is checked.
      If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
         NI.Visible = True
         Me.Visible = False
         If CuadroInfoTSM3.Checked Then
            CuadroInfo.Show()
         End If
      Else
         ' Remembers the last state that was not minimised, normal or maximised, so that mostrar
         ' can restore it.
         EstaPrincipal = Me.WindowState
      End If
   End Sub
   Private Sub NI_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NI.MouseClick

      'Mostramos el programa
      If e.Button = Windows.Forms.MouseButtons.Left Then
         mostrar()
      End If

   End Sub

   Public Sub mostrar()

      ' The window is restored only when it is minimised or hidden. In that case the tray icon and
      ' info box are removed.
      If Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Or Not Me.Visible Then
         Me.Visible = True
         Me.WindowState = EstaPrincipal
         ' Only after the restore: shown while still minimised, the window gets a SizeChanged
         ' that puts the tray icon and the info box back.
         CuadroInfo.Close()
         NI.Visible = False
      End If
      ' Setting TopMost on and then off brings the window to the front without leaving it always
      ' on top.
      Me.TopMost = True
      Me.TopMost = False

   End Sub

   Private Sub ApagarSB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ApagarSB.Click, ApagarSM.Click

      ' Toggles shutdown-when-finished and keeps the toolbar button and the menu item showing the
      ' same state.
      ApagarTer = Not ApagarTer

      ApagarSB.Checked = ApagarTer
      ApagarSM.Checked = ApagarTer

   End Sub

End Class
