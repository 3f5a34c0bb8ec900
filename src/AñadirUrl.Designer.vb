<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AñadirUrl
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
        Me.UrlTB = New System.Windows.Forms.TextBox()
        Me.AceptarBT = New System.Windows.Forms.Button()
        Me.CancelarBT = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(182, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Dirección de la página con enlaces:"
        '
        'UrlTB
        '
        Me.UrlTB.Location = New System.Drawing.Point(15, 35)
        Me.UrlTB.Name = "UrlTB"
        Me.UrlTB.Size = New System.Drawing.Size(370, 20)
        Me.UrlTB.TabIndex = 1
        Me.UrlTB.Text = "http://"
        '
        'AceptarBT
        '
        Me.AceptarBT.Location = New System.Drawing.Point(100, 70)
        Me.AceptarBT.Name = "AceptarBT"
        Me.AceptarBT.Size = New System.Drawing.Size(90, 23)
        Me.AceptarBT.TabIndex = 2
        Me.AceptarBT.Text = "Aceptar"
        Me.AceptarBT.UseVisualStyleBackColor = True
        '
        'CancelarBT
        '
        Me.CancelarBT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelarBT.Location = New System.Drawing.Point(210, 70)
        Me.CancelarBT.Name = "CancelarBT"
        Me.CancelarBT.Size = New System.Drawing.Size(90, 23)
        Me.CancelarBT.TabIndex = 3
        Me.CancelarBT.Text = "Cancelar"
        Me.CancelarBT.UseVisualStyleBackColor = True
        '
        'AñadirUrl
        '
        Me.AcceptButton = Me.AceptarBT
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelarBT
        Me.ClientSize = New System.Drawing.Size(400, 106)
        Me.Controls.Add(Me.CancelarBT)
        Me.Controls.Add(Me.AceptarBT)
        Me.Controls.Add(Me.UrlTB)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AñadirUrl"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enlaces de una página web"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UrlTB As System.Windows.Forms.TextBox
    Friend WithEvents AceptarBT As System.Windows.Forms.Button
    Friend WithEvents CancelarBT As System.Windows.Forms.Button
End Class
