<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PararApagado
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
        Me.components = New System.ComponentModel.Container()
        Me.ApagarLB = New System.Windows.Forms.Label()
        Me.SegundosLB = New System.Windows.Forms.Label()
        Me.CuentaPB = New System.Windows.Forms.ProgressBar()
        Me.CancelarBT = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'ApagarLB
        '
        Me.ApagarLB.Location = New System.Drawing.Point(12, 12)
        Me.ApagarLB.Name = "ApagarLB"
        Me.ApagarLB.Size = New System.Drawing.Size(316, 40)
        Me.ApagarLB.TabIndex = 0
        Me.ApagarLB.Text = "El equipo se va a apagar."
        Me.ApagarLB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SegundosLB
        '
        Me.SegundosLB.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.SegundosLB.Location = New System.Drawing.Point(12, 52)
        Me.SegundosLB.Name = "SegundosLB"
        Me.SegundosLB.Size = New System.Drawing.Size(316, 24)
        Me.SegundosLB.TabIndex = 3
        Me.SegundosLB.Text = "30 s"
        Me.SegundosLB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CuentaPB
        '
        Me.CuentaPB.Location = New System.Drawing.Point(12, 82)
        Me.CuentaPB.Maximum = 30
        Me.CuentaPB.Name = "CuentaPB"
        Me.CuentaPB.Size = New System.Drawing.Size(316, 16)
        Me.CuentaPB.TabIndex = 1
        '
        'CancelarBT
        '
        Me.CancelarBT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelarBT.Location = New System.Drawing.Point(125, 110)
        Me.CancelarBT.Name = "CancelarBT"
        Me.CancelarBT.Size = New System.Drawing.Size(90, 23)
        Me.CancelarBT.TabIndex = 2
        Me.CancelarBT.Text = "Cancelar"
        Me.CancelarBT.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'PararApagado
        '
        Me.AcceptButton = Me.CancelarBT
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelarBT
        Me.ClientSize = New System.Drawing.Size(340, 145)
        Me.Controls.Add(Me.CancelarBT)
        Me.Controls.Add(Me.CuentaPB)
        Me.Controls.Add(Me.SegundosLB)
        Me.Controls.Add(Me.ApagarLB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PararApagado"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Apagar"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ApagarLB As System.Windows.Forms.Label
    Friend WithEvents SegundosLB As System.Windows.Forms.Label
    Friend WithEvents CuentaPB As System.Windows.Forms.ProgressBar
    Friend WithEvents CancelarBT As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
