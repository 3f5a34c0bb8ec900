' Checks each nonblank entry of ListComprobar against the classes in ListaClasesDG on a
' BackgroundWorker and shows a colored label and icon per result. The worker reports 1 or 0 per
' entry, and the progress handler, on the UI thread, adds one row per report and counts failures
' in fallos. A timer animates trailing dots on ComprobarLA until the worker completes, when a
' summary replaces them. The salir flag, set when the form closes, stops both the worker loop and
' the row building.
Option Strict On
Option Explicit On

Public Class Comprobar
    Private salir As Boolean = False
    Private MyNewObject() As Control
    Private MyNewPic() As Control
    Private fallos As Integer = 0
    Private lista As New List(Of String)

    ''' <summary>
    ''' Setting salir first lets the worker stop at its next entry.
    ''' </summary>
    Private Sub Comprobar_FormClosed(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        salir = True
        Dispose()
    End Sub

    Private Sub Comprobar_Load(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles Me.Load


        Dim Location As New Point
        With Location
            ' Centers the form over Principal: with Principal at X 100, width 800 and a form width
            ' of 400, X is 100 + 200 = 300.
            .X = CInt(Principal.Location.X + (Principal.Width - Width) / 2)
            .Y = CInt(Principal.Location.Y + (Principal.Height - Height) / 2)
        End With
        Me.Location = Location

        With Location
            .X = CInt((Width - CerrarBT.Width) / 2)
            .Y = CerrarBT.Location.Y
        End With
        CerrarBT.Location = Location

        ComprobarLA.Text = DameCadena("Comprobar_Comprobando")

        ' lista is filled before RunWorkerAsync because the worker and the progress handler read
        ' it by index.
        lista.Clear()
        For i As Integer = 0 To ListComprobar.Count - 1
            If ListComprobar(i) <> "" Then
                lista.Add(ListComprobar(i))
            End If
        Next

        BackgroundWorker1.RunWorkerAsync()
        CambiarTextoTM.Enabled = True
    End Sub

    ''' <summary>
    ''' Keeps the label centered whenever its size changes, such as when the dots or the summary
    ''' alter its text.
    ''' </summary>
    Private Sub ComprobarLA_Resize(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles ComprobarLA.Resize

        Dim Location As New Point
        With Location
            .X = CInt((Width - ComprobarLA.Width) / 2)
            .Y = ComprobarLA.Location.Y
        End With
        ComprobarLA.Location = Location
    End Sub

    'cambiar estado en ComprobarLA
    Private Sub CambiarTextoTM_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CambiarTextoTM.Tick

        ' The text grows by one dot per tick and is reset once five dots are present, so it cycles
        ' through six states.
        If ComprobarLA.Text.IndexOf(".....") > -1 Then
            ComprobarLA.Text = DameCadena("Comprobar_Comprobando")
        Else
            ComprobarLA.Text &= "."c
        End If

        Application.DoEvents()
    End Sub

    Private Sub CerrarBT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CerrarBT.Click

        salir = True
        Close()
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork


        For uno As Integer = 0 To lista.Count - 1

            If salir Then Return
            Dim resultado As Boolean = False
            ' resultado keeps the outcome of the last class whose Limpiar returns any items; an
            ' entry that no class accepts counts as a failure.
            For dos As Integer = 0 To ListaClasesDG.Count - 1
                If ListaClasesDG(dos).Limpiar(lista.Item(uno)).Count > 0 Then
                    resultado = ListaClasesDG(dos).Comprobar(lista.Item(uno))
                End If
            Next
            If resultado Then
                ' The progress value is used only as a success flag, 1 or 0, not as a percentage.
                BackgroundWorker1.ReportProgress(1)
            Else
                BackgroundWorker1.ReportProgress(0)
            End If
        Next

        BackgroundWorker1.CancelAsync()

    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged

        Dim num As Integer = 0
        Dim num2 As Integer = 0

        If Not MyNewObject Is Nothing Then
            num = MyNewObject.Length
        End If
        If Not MyNewPic Is Nothing Then
            num2 = MyNewPic.Length
        End If

        ' Each report grows both arrays by one, so the row index equals the count of reports so
        ' far and matches the entry's index in lista.
        ReDim Preserve MyNewObject(num)
        ReDim Preserve MyNewPic(num2)

        MyNewObject(MyNewObject.Length - 1) = New Label
        MyNewPic(MyNewPic.Length - 1) = New PictureBox
        MyNewObject(MyNewObject.Length - 1).Name = "l" & CStr(MyNewObject.Length - 1)
        MyNewPic(MyNewPic.Length - 1).Name = "p" & CStr(MyNewPic.Length - 1)

        If MyNewObject.Length = 1 Then
            MyNewObject(MyNewObject.Length - 1).Location = New Point(18, 2)
            MyNewPic(MyNewPic.Length - 1).Location = New Point(2, 2)
        Else
            ' Each icon sits 16 px below the previous one and its label 1 px lower; the third row
            ' has its icon at y 34 and its label at y 35.
            MyNewPic(MyNewObject.Length - 1).Location = New Point(MyNewPic(0).Location.X _
                                                                  , MyNewPic(MyNewObject.Length - 1 - 1).Location.Y + 16)
            MyNewObject(MyNewPic.Length - 1).Location = New Point(MyNewObject(0).Location.X _
                                                                  , MyNewPic(MyNewPic.Length - 1).Location.Y + 1)
        End If

        EnlacesPN.Controls.Add(MyNewObject(MyNewObject.Length - 1))
        MyNewObject(MyNewObject.Length - 1).AutoSize = True
        With CType(MyNewPic(MyNewPic.Length - 1), PictureBox)
            .Height = 16
            .Width = 16
        End With

        ' When closing, the label is already on the panel but the icon is not added.
        If salir Then Return

        If e.ProgressPercentage = 1 Then
            MyNewObject(MyNewObject.Length - 1).ForeColor = Color.LimeGreen
            MyNewObject(MyNewObject.Length - 1).Text = lista.Item(MyNewObject.Length - 1)

            ' Image 0 marks success and image 1 marks failure.
            CType(MyNewPic(MyNewPic.Length - 1), PictureBox).Image = ImageList1.Images.Item(0)

        Else
            MyNewObject(MyNewObject.Length - 1).ForeColor = Color.Red

            MyNewObject(MyNewObject.Length - 1).Text = lista.Item(MyNewObject.Length - 1)
            CType(MyNewPic(MyNewPic.Length - 1), PictureBox).Image = ImageList1.Images.Item(1)
            fallos += 1
        End If

        EnlacesPN.Controls.Add(MyNewPic(MyNewPic.Length - 1))

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        CambiarTextoTM.Enabled = False
        If fallos = 0 Then
            ' The summary gives the number of entries checked, plus the failure count when there
            ' is any.
            ComprobarLA.Text = String.Format(DameCadena("Comprobar_Disponibles"), lista.Count)
        Else
            ComprobarLA.Text = String.Format(DameCadena("Comprobar_AlgunError"), fallos.ToString, lista.Count)
        End If

        Dim location As New Point
        With location
            .X = CInt((Width - ComprobarLA.Width) / 2)
            .Y = ComprobarLA.Location.Y
        End With
        ComprobarLA.Location = location
    End Sub

    
End Class
