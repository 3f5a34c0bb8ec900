<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessBox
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MessBox))
        Me.TextoM = New System.Windows.Forms.Label
        Me.SiTodoBT = New System.Windows.Forms.Button
        Me.SiBT = New System.Windows.Forms.Button
        Me.NoBT = New System.Windows.Forms.Button
        Me.NoTodoBT = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TextoM
        '
        Me.TextoM.AccessibleDescription = Nothing
        Me.TextoM.AccessibleName = Nothing
        resources.ApplyResources(Me.TextoM, "TextoM")
        Me.TextoM.Name = "TextoM"
        '
        'SiTodoBT
        '
        Me.SiTodoBT.AccessibleDescription = Nothing
        Me.SiTodoBT.AccessibleName = Nothing
        resources.ApplyResources(Me.SiTodoBT, "SiTodoBT")
        Me.SiTodoBT.BackColor = System.Drawing.Color.White
        Me.SiTodoBT.BackgroundImage = Nothing
        Me.SiTodoBT.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.SiTodoBT.Font = Nothing
        Me.SiTodoBT.Name = "SiTodoBT"
        Me.SiTodoBT.UseVisualStyleBackColor = False
        '
        'SiBT
        '
        Me.SiBT.AccessibleDescription = Nothing
        Me.SiBT.AccessibleName = Nothing
        resources.ApplyResources(Me.SiBT, "SiBT")
        Me.SiBT.BackColor = System.Drawing.Color.White
        Me.SiBT.BackgroundImage = Nothing
        Me.SiBT.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.SiBT.Font = Nothing
        Me.SiBT.Name = "SiBT"
        Me.SiBT.UseVisualStyleBackColor = False
        '
        'NoBT
        '
        Me.NoBT.AccessibleDescription = Nothing
        Me.NoBT.AccessibleName = Nothing
        resources.ApplyResources(Me.NoBT, "NoBT")
        Me.NoBT.BackColor = System.Drawing.Color.White
        Me.NoBT.BackgroundImage = Nothing
        Me.NoBT.DialogResult = System.Windows.Forms.DialogResult.No
        Me.NoBT.Font = Nothing
        Me.NoBT.Name = "NoBT"
        Me.NoBT.UseVisualStyleBackColor = False
        '
        'NoTodoBT
        '
        Me.NoTodoBT.AccessibleDescription = Nothing
        Me.NoTodoBT.AccessibleName = Nothing
        resources.ApplyResources(Me.NoTodoBT, "NoTodoBT")
        Me.NoTodoBT.BackColor = System.Drawing.Color.White
        Me.NoTodoBT.BackgroundImage = Nothing
        Me.NoTodoBT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.NoTodoBT.Font = Nothing
        Me.NoTodoBT.Name = "NoTodoBT"
        Me.NoTodoBT.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.AccessibleDescription = Nothing
        Me.PictureBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackgroundImage = Nothing
        Me.PictureBox1.Font = Nothing
        Me.PictureBox1.ImageLocation = Nothing
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'MessBox
        '
        Me.AcceptButton = Me.SiBT
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.NoBT
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.NoTodoBT)
        Me.Controls.Add(Me.NoBT)
        Me.Controls.Add(Me.SiBT)
        Me.Controls.Add(Me.SiTodoBT)
        Me.Controls.Add(Me.TextoM)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MessBox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextoM As System.Windows.Forms.Label
    Friend WithEvents SiTodoBT As System.Windows.Forms.Button
    Friend WithEvents SiBT As System.Windows.Forms.Button
    Friend WithEvents NoBT As System.Windows.Forms.Button
    Friend WithEvents NoTodoBT As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
