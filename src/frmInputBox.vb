' Shows a modal prompt with a message, title and initial text, widening itself for long messages.
' When shown, it centres itself over Principal and spreads its two buttons evenly. Either button
' sets DialogResult, which closes the dialog.
Imports System.Windows.Forms

Public Class frmInputBox

    Public Sub Mostrar(ByVal mensaje As String, ByVal titulo As String, Optional ByVal valor As String = "")
        Label1.Text = mensaje
        Me.Text = titulo
        TextBox1.Text = valor
        btnAceptar.Text = DameCadena("P_Aceptar")
        btnCancelar.Text = DameCadena("P_Cancelar")
        ' For labels wider than 308 pixels, the width becomes label width plus 30. The height
        ' stacks label, text box and buttons with gaps of 20, 20 and 15.
        If Label1.Width > 308 Then
            Me.ClientSize = New Size(Label1.Width + 30, Label1.Location.Y + Label1.Height + 20 + TextBox1.Height + 20 + btnAceptar.Height + 15)
            TextBox1.Width = Label1.Width
        End If
        Me.ShowDialog()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub frmInputBox_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        'Centrar Cuadro en formulario
        Dim pos As Point
        pos.X = Principal.Location.X + ((Principal.Width - Me.Width) / 2)
        pos.Y = Principal.Location.Y + ((Principal.Height - Me.Height) / 2)
        Me.Location = pos

        Dim r As New Point
        'Centrar Botones
        r.X = ((ClientSize.Width - btnAceptar.Width - btnCancelar.Width) / 3)
        r.Y = btnAceptar.Location.Y
        btnAceptar.Location = r
        r.X = r.X + (r.X + btnAceptar.Width)
        btnCancelar.Location = r
    End Sub
End Class
