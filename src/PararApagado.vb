''' <summary>
''' Counts down before shutting the computer down; Cancelar closes it without shutting down.
''' </summary>
Public Class PararApagado

    Private Const Espera As Integer = 30
    Private segundos As Integer

    ' The default instance is reused, so the count restarts every time it becomes visible.
    Private Sub PararApagado_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        Timer1.Enabled = Me.Visible
        If Not Me.Visible Then Exit Sub
        ApagarLB.Text = DameCadena("PararApagado_Apagar")
        segundos = Espera
        mostrar_cuenta()
    End Sub

    Private Sub mostrar_cuenta()
        SegundosLB.Text = segundos & " s"
        CuentaPB.Value = segundos
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        segundos -= 1
        mostrar_cuenta()
        If segundos > 0 Then Exit Sub
        Timer1.Enabled = False
        ' Where shutdown.exe does not exist nothing is shut down and the dialog just closes.
        Try
            Process.Start("shutdown.exe", "-s -t 0")
        Catch ex As Exception
        End Try
        Me.Close()
    End Sub

End Class
