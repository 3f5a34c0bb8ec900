' Builds a properties dialog with one stacked block of editable fields for each selected folder
' entry in Principal.ListaVEnlaces, and writes the edits back when Button2 is clicked. Load reads
' each entry's name, destination, comment, extract flag and two passwords from LEnlaces into
' eleven parallel control arrays, where index i of every array belongs to the same entry. It then
' lays the blocks out and sizes the panel, group box and form around them. Button2_Click checks or
' creates each destination folder, copies changed values into LEnlaces and into LHistorial entries
' with the same tick count, refreshes both lists and updates the recent-folder list
' Modulo.DirecAnter.
Imports RDesc.Modulo

Public Class Propiedades
    ''' <summary>
    ''' Parallel arrays with one slot per block. Each starts with a single empty slot that Load
    ''' fills before growing any of them, so all eleven always keep the same length.
    ''' </summary>
    Dim MNL1(0) As Label, MyNewE(0) As TextBox
    Dim MNL2(0) As Label, MyNewC(0) As TextBox
    Dim MNL3(0) As Label, MyNewTx(0) As TextBox
    Dim MNCB(0) As CheckBox
    Dim MNL4(0) As Label, MNTB(0) As TextBox
    Dim MNL5(0) As Label, MNTB2(0) As TextBox

    Private Sub Propiedades_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close also disposes the controls that Load added to Panel2.
        Me.Dispose()
    End Sub

    Private Sub Propiedades_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim AlturaTot As Integer = 0
        For t As Integer = 0 To Principal.ListaVEnlaces.SelectedIndices.Count - 1
            ' Only entries for which EsCarpeta returns True get a block. Other entries are skipped
            ' without using a slot.
            If LEnlaces.EsCarpeta(Principal.ListaVEnlaces.SelectedIndices.Item(t)) = False Then Continue For
            ' Slot 0 stays Nothing until the first block is built, so the arrays grow only from
            ' the second folder entry on. Three folder entries leave every array with length 3.
            If MyNewE(0) IsNot Nothing Then
                ReDim Preserve MNL1(MNL1.Length), MyNewE(MyNewE.Length), MNL2(MNL2.Length), MyNewC(MyNewC.Length), MNL3(MNL3.Length), MyNewTx(MyNewTx.Length), MNCB(MNCB.Length), MNL4(MNL4.Length), MNTB(MNTB.Length), MNL5(MNL5.Length), MNTB2(MNTB2.Length)
            End If
            MNL1(MNL1.Length - 1) = New Label : MyNewE(MyNewE.Length - 1) = New TextBox : MNL2(MNL2.Length - 1) = New Label : MyNewC(MyNewC.Length - 1) = New TextBox : MNL3(MNL3.Length - 1) = New Label : MyNewTx(MyNewTx.Length - 1) = New TextBox : MNCB(MNCB.Length - 1) = New CheckBox : MNL4(MNL4.Length - 1) = New Label : MNTB(MNTB.Length - 1) = New TextBox : MNL5(MNL5.Length - 1) = New Label : MNTB2(MNTB2.Length - 1) = New TextBox
            MyNewTx(MyNewTx.Length - 1).BackColor = Color.White
            ' Both tags hold the entry's tick count. Button2_Click matches that key against
            ' LEnlaces and LHistorial, rather than relying on the entry's position in the list.
            MyNewC(MyNewC.Length - 1).Tag = LEnlaces.TickCountOrd(Principal.ListaVEnlaces.SelectedIndices.Item(t))
            MyNewTx(MyNewTx.Length - 1).Tag = LEnlaces.TickCountOrd(Principal.ListaVEnlaces.SelectedIndices.Item(t))
            ' The names use the selection position t, which also counts skipped entries, so a name
            ' need not match its array index.
            MyNewE(MyNewE.Length - 1).Name = "E" & t
            MyNewC(MyNewC.Length - 1).Name = "C" & t
            MyNewTx(MyNewTx.Length - 1).Name = "T" & t
            MNL1(MNL1.Length - 1).Width = 397 : MNL1(MNL1.Length - 1).Height = 16
            MyNewE(MyNewE.Length - 1).Width = 397 : MyNewE(MyNewE.Length - 1).Height = 20
            MNL2(MNL2.Length - 1).Width = 397 : MNL2(MNL2.Length - 1).Height = 16
            MyNewC(MyNewC.Length - 1).Width = 397 : MyNewC(MyNewC.Length - 1).Height = 21
            MNL3(MNL3.Length - 1).Width = 397 : MNL3(MNL3.Length - 1).Height = 16
            MyNewTx(MyNewTx.Length - 1).Width = 397 : MyNewTx(MyNewTx.Length - 1).Height = 20
            MNCB(MNCB.Length - 1).Width = 127 : MNCB(MNCB.Length - 1).Height = 20
            MNL4(MNL4.Length - 1).Width = 220 : MNL4(MNL4.Length - 1).Height = 20
            MNTB(MNTB.Length - 1).Width = 397 : MNTB(MNTB.Length - 1).Height = 20
            MNL5(MNL5.Length - 1).Width = 397 : MNL5(MNL5.Length - 1).Height = 20
            MNTB2(MNTB2.Length - 1).Width = 397 : MNTB2(MNTB2.Length - 1).Height = 20

            MNL1(MNL1.Length - 1).Text = Modulo.DameCadena("Prop_NombreCarp")
            MNL2(MNL2.Length - 1).Text = Modulo.DameCadena("Prop_GuardarEn")
            MNL3(MNL3.Length - 1).Text = Modulo.DameCadena("Prop_Comentario")
            MyNewC(MyNewC.Length - 1).Text = LEnlaces.DestinoPorOrd(Principal.ListaVEnlaces.SelectedIndices.Item(t))
            ' The destination is shown read-only, but Button2_Click still reads it to create the
            ' folder and update DirecAnter.
            MyNewC(MyNewC.Length - 1).Enabled = False
            MyNewE(MyNewE.Length - 1).Text = LEnlaces.NombreOrd(Principal.ListaVEnlaces.SelectedIndices.Item(t))
            MyNewTx(MyNewTx.Length - 1).Text = LEnlaces.ComentarioOrd(Principal.ListaVEnlaces.SelectedIndices.Item(t))
            MNCB(MNCB.Length - 1).Text = Modulo.DameCadena("Prop_ExtraerRar")
            MNCB(MNCB.Length - 1).Checked = LEnlaces.ExtraerOrd(Principal.ListaVEnlaces.SelectedIndices.Item(t))
            MNL4(MNL4.Length - 1).Text = Modulo.DameCadena("Prop_ContraseñaExtraer")
            MNTB(MNTB.Length - 1).Text = LEnlaces.PassExOrd(Principal.ListaVEnlaces.SelectedIndices.Item(t))
            MNL5(MNL5.Length - 1).Text = Modulo.DameCadena("Prop_ContraDescarga")
            MNTB2(MNTB2.Length - 1).Text = LEnlaces.PassDesOrd(Principal.ListaVEnlaces.SelectedIndices.Item(t))

            Me.Panel2.Controls.Add(MNL1(MNL1.Length - 1)) : Me.Panel2.Controls.Add(MyNewE(MyNewE.Length - 1)) : Me.Panel2.Controls.Add(MNL2(MNL2.Length - 1))
            Me.Panel2.Controls.Add(MyNewC(MyNewC.Length - 1)) : Me.Panel2.Controls.Add(MNL3(MNL3.Length - 1)) : Me.Panel2.Controls.Add(MyNewTx(MyNewTx.Length - 1))
            Me.Panel2.Controls.Add(MNCB(MNCB.Length - 1)) : Me.Panel2.Controls.Add(MNL4(MNL4.Length - 1)) : Me.Panel2.Controls.Add(MNTB(MNTB.Length - 1))
            Me.Panel2.Controls.Add(MNL5(MNL5.Length - 1)) : Me.Panel2.Controls.Add(MNTB2(MNTB2.Length - 1))

        Next
        AlturaTot = 0
        ' Each block is laid out top-down, with every control placed just below the previous one
        ' and gaps of 1 or 2 px.
        For c As Integer = 0 To MyNewE.Length - 1
            If c = 0 Then
                ' The first block starts at (2,2), and its name box sits 3 px under the 16 px
                ' label.
                MNL1(c).Location = New Point(2, 2) : MyNewE(c).Location = New Point(2, MNL1(c).Height + 3) : MNL2(c).Location = New Point(2, MyNewE(c).Location.Y + MyNewE(c).Height + 2) : MyNewC(c).Location = New Point(2, MNL2(c).Location.Y + MNL2(c).Height + 1) : MNL3(c).Location = New Point(2, MyNewC(c).Location.Y + MyNewC(c).Height + 2) : MyNewTx(c).Location = New Point(2, MNL3(c).Location.Y + MNL3(c).Height + 1)
                ' The checkbox shares MNL4's row at x 220, just past that label's 220 px width.
                MNL4(c).Location = New Point(2, MyNewTx(c).Location.Y + MyNewTx(c).Height + 2) : MNCB(c).Location = New Point(220, MNL4(c).Location.Y) : MNTB(c).Location = New Point(2, MNL4(c).Location.Y + MNL4(c).Height + 2) : MNL5(c).Location = New Point(2, MNTB(c).Location.Y + MNTB(c).Height + 2) : MNTB2(c).Location = New Point(2, MNL5(c).Location.Y + MNL5(c).Height + 2)
            Else
                ' Each later block starts 24 px below the previous block's last box, matching the
                ' 24 px per gap added to AlturaTot.
                MNL1(c).Location = New Point(2, MNTB2(c - 1).Location.Y + MNTB2(c - 1).Height + 24) : MyNewE(c).Location = New Point(2, MNL1(c).Location.Y + MNL1(c).Height + 1) : MNL2(c).Location = New Point(2, MyNewE(c).Location.Y + MyNewE(c).Height + 2) : MyNewC(c).Location = New Point(2, MNL2(c).Location.Y + MNL2(c).Height + 1) : MNL3(c).Location = New Point(2, MyNewC(c).Location.Y + MyNewC(c).Height + 2) : MyNewTx(c).Location = New Point(2, MNL3(c).Location.Y + MNL3(c).Height + 1)
                MNL4(c).Location = New Point(2, MyNewTx(c).Location.Y + MyNewTx(c).Height + 2) : MNCB(c).Location = New Point(220, MNL4(c).Location.Y) : MNTB(c).Location = New Point(2, MNL4(c).Location.Y + MNL4(c).Height + 2) : MNL5(c).Location = New Point(2, MNTB(c).Location.Y + MNTB(c).Height + 2) : MNTB2(c).Location = New Point(2, MNL5(c).Location.Y + MNL5(c).Height + 2)
            End If
            ' Each block adds 209 px (the ten listed heights of 189 plus 20: 17 px of gaps and 3 px
            ' below the last box, so one block needs no scroll bar). MNL4 is not counted because it
            ' shares a row with MNCB.
            AlturaTot = AlturaTot + MNL1(c).Height + MyNewE(c).Height + MNL2(c).Height + MyNewC(c).Height + MNL3(c).Height + MyNewTx(c).Height + MNCB(c).Height + MNTB(c).Height + MNL5(c).Height + MNTB2(c).Height + 20
        Next
        ' Adds 24 px for each gap between blocks. For example, two blocks give 209 * 2 + 24 = 442.
        AlturaTot = AlturaTot + ((MNL1.Length - 1) * 24)
        ' Above 308 px the panel is capped at 308 and widened to 425. For example, 442 becomes
        ' 308; a single block of 209 keeps its height at width 400.
        If AlturaTot > 308 Then
            Me.Panel2.Height = 308 : Me.Panel2.Width = 425
        Else
            Me.Panel2.Height = AlturaTot : Me.Panel2.Width = 400
        End If
        ' The group box is 30 px taller than the panel, and the form's height adds Panel3 plus 38
        ' px of frame.
        Me.GroupBox1.Height = Me.Panel2.Height + 30 : Me.Height = Me.GroupBox1.Height + Me.Panel3.Height + 38 : MyNewE(0).SelectedText = Nothing
        Dim ptReset As Point
        ' Spare width is split into three equal gaps. Button2 sits after the first gap, and
        ' Button3 sits at gap + Button3's width + gap. For example, a 300 px form with two 75 px
        ' buttons gives gaps of 50, so X is 50 and 175.
        ptReset.X = ((Me.Width - (Me.Button2.Width + Me.Button3.Width)) / 3) : ptReset.Y = Me.Button2.Location.Y : Me.Button2.Location = ptReset : ptReset.X = ptReset.X + Me.Button3.Width + ptReset.X : Me.Button3.Location = ptReset
        ' The width follows the panel (+10 for the group box, +25 for the form), and Panel3 is
        ' moved to 1 px below the group box.
        Me.GroupBox1.Width = Me.Panel2.Width + 10 : Me.Width = Me.GroupBox1.Width + 25 : ptReset.X = Me.Panel3.Location.X : ptReset.Y = Me.GroupBox1.Location.Y + Me.GroupBox1.Height + 1 : Me.Panel3.Location = ptReset
        ' Centers the dialog over Principal. The division yields a Double, which is rounded when
        ' stored into the Integer coordinate.
        ptReset.X = Principal.Location.X + ((Principal.Width - Me.Width) / 2) : ptReset.Y = Principal.Location.Y + ((Principal.Height - Me.Height) / 2) : Me.Location = ptReset
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim contD As Integer, contE As Integer
        ' Every destination is checked, and created if missing, before any entry is written. If
        ' creation fails, the block index is shown and the sub exits, leaving the form open and
        ' the stores unchanged.
        For contD = 0 To MyNewC.Length - 1
            If My.Computer.FileSystem.DirectoryExists(MyNewC(contD).Text) = False Then
                Try
                    My.Computer.FileSystem.CreateDirectory(MyNewC(contD).Text)
                Catch ex As Exception
                    MessageBox.Show(String.Format(Modulo.DameCadena("Propiedades_RutoGuaNoValida"), contD.ToString), Modulo.DameCadena("P_Error"), MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
                End Try
            End If
            ' Appends a trailing backslash, so the paths compared with DirecAnter below always end
            ' in one.
            If MyNewC(contD).Text.Substring(MyNewC(contD).Text.Length - 1) <> "\" Then MyNewC(contD).Text = MyNewC(contD).Text & "\"
        Next
        For contD = 0 To MyNewC.Length - 1
            ' Scans every stored entry for the one whose tick count equals the block's Tag.
            For contE = 0 To LEnlaces.CountPaquetes - 1
                If MyNewC(contD).Tag = LEnlaces.TickCount(contE) Then
                    ' Writes only when at least one of the five values differs. In that case all
                    ' five are copied, and the same values go to each LHistorial entry with that
                    ' tick count.
                    If LEnlaces.Nombre(contE) <> MyNewE(contD).Text Or LEnlaces.Comentario(contE) <> MyNewTx(contD).Text Or LEnlaces.Extraer(contE) <> MNCB(contD).Checked Or LEnlaces.PassEx(contE) <> MNTB(contD).Text Or LEnlaces.PassDes(contE) <> MNTB2(contD).Text Then
                        LEnlaces.Nombre(contE) = MyNewE(contD).Text : LEnlaces.Comentario(contE) = MyNewTx(contD).Text : LEnlaces.Extraer(contE) = MNCB(contD).Checked : LEnlaces.PassEx(contE) = MNTB(contD).Text : LEnlaces.PassDes(contE) = MNTB2(contD).Text
                        For cH As Integer = 0 To LHistorial.CountPaquetes - 1
                            If LHistorial.TickCount(cH) = MyNewC(contD).Tag Then
                                LHistorial.Nombre(cH) = MyNewE(contD).Text : LHistorial.Comentario(cH) = MyNewTx(contD).Text : LHistorial.Extraer(cH) = MNCB(contD).Checked : LHistorial.PassEx(cH) = MNTB(contD).Text : LHistorial.PassDes(cH) = MNTB2(contD).Text
                                ' Unticking extraction removes the entry's record from ListExt by
                                ' tick count and saves ListExt. This happens only when a matching
                                ' history entry exists.
                                If MNCB(contD).Checked = False Then
                                    Modulo.ListExt.EliminarCarpeta(MyNewC(contD).Tag) : Modulo.ListExt.Save()
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        Next
        ' The selection is cleared before both lists are refreshed, so they redraw from the
        ' updated stores.
        Principal.ListaVEnlaces.SelectedIndices.Clear()
        Principal.ListaVEnlaces.Refrescar() : Principal.ListaVHistorial.Refrescar()
        Dim Repeat As Boolean
        For contE = 0 To MyNewC.Length - 1
            Repeat = False
            ' A destination already in the recent list is moved to the front, so the count stays
            ' the same.
            For contD = 0 To Modulo.DirecAnter.Count - 1
                If MyNewC(contE).Text = Modulo.DirecAnter(contD) Then
                    Modulo.DirecAnter.RemoveAt(contD) : Modulo.DirecAnter.Insert(0, MyNewC(contE).Text) : Repeat = True : Exit For
                End If
            Next
            If Repeat = False Then
                Modulo.DirecAnter.Insert(0, MyNewC(contE).Text)
                ' A new destination is inserted at the front. When that makes 11 entries, the last
                ' one is dropped, so a list of at most 10 stays at 10.
                If Modulo.DirecAnter.Count = 11 Then Modulo.DirecAnter.RemoveAt(10)
            End If
        Next
        Me.Close()
    End Sub

End Class
