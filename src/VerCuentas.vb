''' <summary>
''' Edits the premium accounts of OpcDescarga.VCuentas: one row per type with user, password and
''' maximum of parallel downloads. The row of the type in Cuenta_Pulsada gets the focus; Aceptar
''' stores every row, Cancelar none.
''' </summary>
Public Class VerCuentas

    ' The boxes of each row, in the order of RDHost.GuardaCuentas.Tipos.
    Private usuarios As New List(Of TextBox)
    Private contraseñas As New List(Of TextBox)
    Private maximos As New List(Of TextBox)

    ' The default instance is reused, so the rows are built again every time it becomes visible.
    Private Sub VerCuentas_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        CuentasPN.Controls.Clear()
        usuarios.Clear()
        contraseñas.Clear()
        maximos.Clear()
        ' The columns start under their headings (the form may have been scaled to its font).
        Dim xu As Integer = Label2.Left - CuentasPN.Left
        Dim xc As Integer = Label3.Left - CuentasPN.Left
        Dim xm As Integer = Label4.Left - CuentasPN.Left
        Dim y As Integer = 0
        For Each tipo As String In RDHost.GuardaCuentas.Tipos
            Dim la As New Label With {.Text = tipo, .AutoSize = True, .Location = New Point(0, y + 3)}
            Dim us As New TextBox With {.Text = OpcDescarga.VCuentas.Usuario(tipo), .Location = New Point(xu, y), .Width = xc - xu - 10}
            Dim co As New TextBox With {.Text = OpcDescarga.VCuentas.Contraseña(tipo), .Location = New Point(xc, y), .Width = xm - xc - 10, .UseSystemPasswordChar = True}
            Dim mx As New TextBox With {.Text = OpcDescarga.VCuentas.MaxParalelas(tipo), .Location = New Point(xm, y), .Width = 40}
            CuentasPN.Controls.AddRange(New Control() {la, us, co, mx})
            usuarios.Add(us)
            contraseñas.Add(co)
            maximos.Add(mx)
            If tipo = Cuenta_Pulsada Then Me.ActiveControl = us
            y += 27
        Next
    End Sub

    Private Sub AceptarBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AceptarBT.Click
        ' An emptied user removes that account from the Cuentas menu.
        For i As Integer = 0 To RDHost.GuardaCuentas.Tipos.Length - 1
            OpcDescarga.VCuentas.Usuario(RDHost.GuardaCuentas.Tipos(i)) = usuarios(i).Text
            OpcDescarga.VCuentas.Contraseña(RDHost.GuardaCuentas.Tipos(i)) = contraseñas(i).Text
            OpcDescarga.VCuentas.MaxParalelas(RDHost.GuardaCuentas.Tipos(i)) = maximos(i).Text
        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
