''' <summary>
''' Shows a modal notice that a link is a repeat, centered over Principal. Load builds the text from
''' two localized strings, formatted with the link, and picks the wording by Añadir.Enlista.
''' </summary>
Public Class MessBox
    Private Sub MessBox_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Close()
    End Sub
    Private Sub MessBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim p As Point
        ' For example, a parent 800 wide at X 100 and a box 400 wide give X = 100 + 200 = 300.
        p.X = Principal.Location.X + (Principal.Width - Me.Width) / 2
        p.Y = Principal.Location.Y + (Principal.Height - Me.Height) / 2
        Me.Location = p
        If Añadir.Enlista Then
            TextoM.Text = String.Format(DameCadena("MessBox_Elenlace") & ControlChars.NewLine & ControlChars.NewLine & DameCadena("MessBox_YaAñadido"), Añadir.EnlaceRepetido)
        Else
            TextoM.Text = String.Format(DameCadena("MessBox_Elenlace") & ControlChars.NewLine & ControlChars.NewLine & DameCadena("MessBox_YaDescargado"), Añadir.EnlaceRepetido)
        End If
        ' Widens the form when the label grows past 397 pixels, leaving a 5-pixel margin to the
        ' right of the label.
        If TextoM.Width > 397 Then Me.Width = TextoM.Width + TextoM.Location.X + 5
    End Sub

    Public Sub Mostrar(ByVal enlace As String)
        ' Set before ShowDialog because Load reads it when the form opens.
        Añadir.EnlaceRepetido = enlace
        Me.ShowDialog()
    End Sub
End Class
