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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CuentasPN = New System.Windows.Forms.Panel()
        Me.AceptarBT = New System.Windows.Forms.Button()
        Me.CancelarBT = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Cuenta"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(170, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Usuario"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(310, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Contraseña"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(430, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Descargas paralelas"
        '
        'CuentasPN
        '
        Me.CuentasPN.AutoScroll = True
        Me.CuentasPN.Location = New System.Drawing.Point(12, 32)
        Me.CuentasPN.Name = "CuentasPN"
        Me.CuentasPN.Size = New System.Drawing.Size(530, 170)
        Me.CuentasPN.TabIndex = 4
        '
        'AceptarBT
        '
        Me.AceptarBT.Location = New System.Drawing.Point(177, 214)
        Me.AceptarBT.Name = "AceptarBT"
        Me.AceptarBT.Size = New System.Drawing.Size(90, 23)
        Me.AceptarBT.TabIndex = 5
        Me.AceptarBT.Text = "Aceptar"
        Me.AceptarBT.UseVisualStyleBackColor = True
        '
        'CancelarBT
        '
        Me.CancelarBT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelarBT.Location = New System.Drawing.Point(287, 214)
        Me.CancelarBT.Name = "CancelarBT"
        Me.CancelarBT.Size = New System.Drawing.Size(90, 23)
        Me.CancelarBT.TabIndex = 6
        Me.CancelarBT.Text = "Cancelar"
        Me.CancelarBT.UseVisualStyleBackColor = True
        '
        'VerCuentas
        '
        Me.AcceptButton = Me.AceptarBT
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelarBT
        Me.ClientSize = New System.Drawing.Size(554, 249)
        Me.Controls.Add(Me.CancelarBT)
        Me.Controls.Add(Me.AceptarBT)
        Me.Controls.Add(Me.CuentasPN)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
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
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CuentasPN As System.Windows.Forms.Panel
    Friend WithEvents AceptarBT As System.Windows.Forms.Button
    Friend WithEvents CancelarBT As System.Windows.Forms.Button
End Class
