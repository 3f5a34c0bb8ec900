''' <summary>
''' Warns that a required framework is missing and lets the user open its download page, which ends
''' the program, or continue by disposing the form.
''' </summary>
Public Class frmAvisoFramework

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Opens the download page in the default browser, then ends the application.
        System.Diagnostics.Process.Start("http://www.microsoft.com/downloads/details.aspx?displaylang=es&FamilyID=333325fd-ae52-4e35-b531-508d977d32a6")
        Application.Exit()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub

    Private Sub frmAvisoFramework_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = DameCadena("Falta_Framework")
        Button1.Text = DameCadena("P_Descargar")
        Button2.Text = DameCadena("P_Continuar")
    End Sub
End Class
