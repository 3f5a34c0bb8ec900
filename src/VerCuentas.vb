''' <summary>
''' Edits the premium accounts of OpcDescarga.VCuentas, one account type at a time. Opens on the
''' type in Cuenta_Pulsada when it is set.
''' </summary>
Public Class VerCuentas

    ' The default instance is reused, so the boxes are filled every time it becomes visible.
    Private Sub VerCuentas_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        TipoCB.Items.Clear()
        TipoCB.Items.AddRange(RDHost.GuardaCuentas.Tipos)
        TipoCB.SelectedIndex = Math.Max(0, Array.IndexOf(RDHost.GuardaCuentas.Tipos, Cuenta_Pulsada))
    End Sub

    Private Sub TipoCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TipoCB.SelectedIndexChanged
        UsuarioTB.Text = OpcDescarga.VCuentas.Usuario(TipoCB.Text)
        ContraseñaTB.Text = OpcDescarga.VCuentas.Contraseña(TipoCB.Text)
        MaxParalelasTB.Text = OpcDescarga.VCuentas.MaxParalelas(TipoCB.Text)
    End Sub

    Private Sub AceptarBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AceptarBT.Click
        OpcDescarga.VCuentas.Usuario(TipoCB.Text) = UsuarioTB.Text
        OpcDescarga.VCuentas.Contraseña(TipoCB.Text) = ContraseñaTB.Text
        OpcDescarga.VCuentas.MaxParalelas(TipoCB.Text) = MaxParalelasTB.Text
        Me.Close()
    End Sub

    ' The account is removed at once; the dialog stays open on the emptied type.
    Private Sub EliminarBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminarBT.Click
        OpcDescarga.VCuentas.Usuario(TipoCB.Text) = ""
        OpcDescarga.VCuentas.Contraseña(TipoCB.Text) = ""
        OpcDescarga.VCuentas.MaxParalelas(TipoCB.Text) = ""
        TipoCB_SelectedIndexChanged(TipoCB, Nothing)
    End Sub

End Class
