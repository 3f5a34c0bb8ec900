<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VerCuentas
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TipoCB = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UsuarioTB = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ContraseñaTB = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MaxParalelasTB = New System.Windows.Forms.TextBox()
        Me.AceptarBT = New System.Windows.Forms.Button()
        Me.EliminarBT = New System.Windows.Forms.Button()
        Me.CancelarBT = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Cuenta:"
        '
        'TipoCB
        '
        Me.TipoCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipoCB.FormattingEnabled = True
        Me.TipoCB.Location = New System.Drawing.Point(130, 12)
        Me.TipoCB.Name = "TipoCB"
        Me.TipoCB.Size = New System.Drawing.Size(190, 21)
        Me.TipoCB.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Usuario:"
        '
        'UsuarioTB
        '
        Me.UsuarioTB.Location = New System.Drawing.Point(130, 42)
        Me.UsuarioTB.Name = "UsuarioTB"
        Me.UsuarioTB.Size = New System.Drawing.Size(190, 20)
        Me.UsuarioTB.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Contraseña:"
        '
        'ContraseñaTB
        '
        Me.ContraseñaTB.Location = New System.Drawing.Point(130, 71)
        Me.ContraseñaTB.Name = "ContraseñaTB"
        Me.ContraseñaTB.Size = New System.Drawing.Size(190, 20)
        Me.ContraseñaTB.TabIndex = 5
        Me.ContraseñaTB.UseSystemPasswordChar = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Descargas paralelas:"
        '
        'MaxParalelasTB
        '
        Me.MaxParalelasTB.Location = New System.Drawing.Point(130, 100)
        Me.MaxParalelasTB.Name = "MaxParalelasTB"
        Me.MaxParalelasTB.Size = New System.Drawing.Size(40, 20)
        Me.MaxParalelasTB.TabIndex = 7
        '
        'AceptarBT
        '
        Me.AceptarBT.Location = New System.Drawing.Point(20, 138)
        Me.AceptarBT.Name = "AceptarBT"
        Me.AceptarBT.Size = New System.Drawing.Size(90, 23)
        Me.AceptarBT.TabIndex = 8
        Me.AceptarBT.Text = "Aceptar"
        Me.AceptarBT.UseVisualStyleBackColor = True
        '
        'EliminarBT
        '
        Me.EliminarBT.Location = New System.Drawing.Point(122, 138)
        Me.EliminarBT.Name = "EliminarBT"
        Me.EliminarBT.Size = New System.Drawing.Size(90, 23)
        Me.EliminarBT.TabIndex = 9
        Me.EliminarBT.Text = "Eliminar"
        Me.EliminarBT.UseVisualStyleBackColor = True
        '
        'CancelarBT
        '
        Me.CancelarBT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelarBT.Location = New System.Drawing.Point(224, 138)
        Me.CancelarBT.Name = "CancelarBT"
        Me.CancelarBT.Size = New System.Drawing.Size(90, 23)
        Me.CancelarBT.TabIndex = 10
        Me.CancelarBT.Text = "Cancelar"
        Me.CancelarBT.UseVisualStyleBackColor = True
        '
        'VerCuentas
        '
        Me.AcceptButton = Me.AceptarBT
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelarBT
        Me.ClientSize = New System.Drawing.Size(334, 175)
        Me.Controls.Add(Me.CancelarBT)
        Me.Controls.Add(Me.EliminarBT)
        Me.Controls.Add(Me.AceptarBT)
        Me.Controls.Add(Me.MaxParalelasTB)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ContraseñaTB)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.UsuarioTB)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TipoCB)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VerCuentas"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cuentas"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TipoCB As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UsuarioTB As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ContraseñaTB As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MaxParalelasTB As System.Windows.Forms.TextBox
    Friend WithEvents AceptarBT As System.Windows.Forms.Button
    Friend WithEvents EliminarBT As System.Windows.Forms.Button
    Friend WithEvents CancelarBT As System.Windows.Forms.Button
End Class
