<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CapManual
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
        Me.CaptchaPB = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextoTB = New System.Windows.Forms.TextBox()
        Me.AceptarBT = New System.Windows.Forms.Button()
        Me.CancelarBT = New System.Windows.Forms.Button()
        CType(Me.CaptchaPB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CaptchaPB
        '
        Me.CaptchaPB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CaptchaPB.Location = New System.Drawing.Point(12, 12)
        Me.CaptchaPB.Name = "CaptchaPB"
        Me.CaptchaPB.Size = New System.Drawing.Size(300, 100)
        Me.CaptchaPB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.CaptchaPB.TabIndex = 0
        Me.CaptchaPB.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 122)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Escriba el texto de la imagen:"
        '
        'TextoTB
        '
        Me.TextoTB.Location = New System.Drawing.Point(12, 140)
        Me.TextoTB.Name = "TextoTB"
        Me.TextoTB.Size = New System.Drawing.Size(300, 20)
        Me.TextoTB.TabIndex = 2
        '
        'AceptarBT
        '
        Me.AceptarBT.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.AceptarBT.Location = New System.Drawing.Point(62, 172)
        Me.AceptarBT.Name = "AceptarBT"
        Me.AceptarBT.Size = New System.Drawing.Size(90, 23)
        Me.AceptarBT.TabIndex = 3
        Me.AceptarBT.Text = "Aceptar"
        Me.AceptarBT.UseVisualStyleBackColor = True
        '
        'CancelarBT
        '
        Me.CancelarBT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelarBT.Location = New System.Drawing.Point(172, 172)
        Me.CancelarBT.Name = "CancelarBT"
        Me.CancelarBT.Size = New System.Drawing.Size(90, 23)
        Me.CancelarBT.TabIndex = 4
        Me.CancelarBT.Text = "Cancelar"
        Me.CancelarBT.UseVisualStyleBackColor = True
        '
        'CapManual
        '
        Me.AcceptButton = Me.AceptarBT
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelarBT
        Me.ClientSize = New System.Drawing.Size(324, 207)
        Me.Controls.Add(Me.CancelarBT)
        Me.Controls.Add(Me.AceptarBT)
        Me.Controls.Add(Me.TextoTB)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CaptchaPB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CapManual"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Captcha"
        CType(Me.CaptchaPB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CaptchaPB As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextoTB As System.Windows.Forms.TextBox
    Friend WithEvents AceptarBT As System.Windows.Forms.Button
    Friend WithEvents CancelarBT As System.Windows.Forms.Button
End Class
