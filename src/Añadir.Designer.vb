<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Añadir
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Añadir))
        Me.DirectorioFB = New System.Windows.Forms.FolderBrowserDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.AñadirPBT = New System.Windows.Forms.Button
        Me.PathPreder = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.ComprobarBT = New System.Windows.Forms.Button
        Me.RepetCB = New System.Windows.Forms.CheckBox
        Me.ExtraerCB = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CancelarBT = New System.Windows.Forms.Button
        Me.AceptarBT = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.ComentarioGB = New System.Windows.Forms.GroupBox
        Me.ComentarioTB = New System.Windows.Forms.TextBox
        Me.GuardarGB = New System.Windows.Forms.GroupBox
        Me.PathBT = New System.Windows.Forms.Button
        Me.PathCOB = New System.Windows.Forms.ComboBox
        Me.EnlacesGB = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.PassExTB = New System.Windows.Forms.TextBox
        Me.LixinBT = New System.Windows.Forms.Button
        Me.LimpiarBT = New System.Windows.Forms.Button
        Me.EnlacesTB = New System.Windows.Forms.TextBox
        Me.OFD1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox1.SuspendLayout()
        Me.ComentarioGB.SuspendLayout()
        Me.GuardarGB.SuspendLayout()
        Me.EnlacesGB.SuspendLayout()
        Me.SuspendLayout()
        '
        'DirectorioFB
        '
        '
        'AñadirPBT
        '
        Me.AñadirPBT.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.AñadirPBT, "AñadirPBT")
        Me.AñadirPBT.Name = "AñadirPBT"
        Me.ToolTip1.SetToolTip(Me.AñadirPBT, resources.GetString("AñadirPBT.ToolTip"))
        Me.AñadirPBT.UseVisualStyleBackColor = False
        '
        'PathPreder
        '
        Me.PathPreder.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.PathPreder, "PathPreder")
        Me.PathPreder.Name = "PathPreder"
        Me.ToolTip1.SetToolTip(Me.PathPreder, resources.GetString("PathPreder.ToolTip"))
        Me.PathPreder.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.ToolTip1.SetToolTip(Me.Button1, resources.GetString("Button1.ToolTip"))
        Me.Button1.UseVisualStyleBackColor = False
        '
        'ComprobarBT
        '
        Me.ComprobarBT.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.ComprobarBT, "ComprobarBT")
        Me.ComprobarBT.Name = "ComprobarBT"
        Me.ToolTip1.SetToolTip(Me.ComprobarBT, resources.GetString("ComprobarBT.ToolTip"))
        Me.ComprobarBT.UseVisualStyleBackColor = False
        '
        'RepetCB
        '
        resources.ApplyResources(Me.RepetCB, "RepetCB")
        Me.RepetCB.Checked = True
        Me.RepetCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RepetCB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RepetCB.Name = "RepetCB"
        Me.ToolTip1.SetToolTip(Me.RepetCB, resources.GetString("RepetCB.ToolTip"))
        Me.RepetCB.UseVisualStyleBackColor = True
        '
        'ExtraerCB
        '
        resources.ApplyResources(Me.ExtraerCB, "ExtraerCB")
        Me.ExtraerCB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExtraerCB.Name = "ExtraerCB"
        Me.ToolTip1.SetToolTip(Me.ExtraerCB, resources.GetString("ExtraerCB.ToolTip"))
        Me.ExtraerCB.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, resources.GetString("CheckBox1.ToolTip"))
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CancelarBT
        '
        Me.CancelarBT.BackColor = System.Drawing.SystemColors.Control
        Me.CancelarBT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.CancelarBT, "CancelarBT")
        Me.CancelarBT.Name = "CancelarBT"
        Me.CancelarBT.UseVisualStyleBackColor = False
        '
        'AceptarBT
        '
        Me.AceptarBT.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.AceptarBT, "AceptarBT")
        Me.AceptarBT.Name = "AceptarBT"
        Me.AceptarBT.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.Name = "ComboBox1"
        '
        'ComentarioGB
        '
        resources.ApplyResources(Me.ComentarioGB, "ComentarioGB")
        Me.ComentarioGB.Controls.Add(Me.ComentarioTB)
        Me.ComentarioGB.Name = "ComentarioGB"
        Me.ComentarioGB.TabStop = False
        '
        'ComentarioTB
        '
        resources.ApplyResources(Me.ComentarioTB, "ComentarioTB")
        Me.ComentarioTB.BackColor = System.Drawing.Color.White
        Me.ComentarioTB.Name = "ComentarioTB"
        '
        'GuardarGB
        '
        resources.ApplyResources(Me.GuardarGB, "GuardarGB")
        Me.GuardarGB.Controls.Add(Me.PathPreder)
        Me.GuardarGB.Controls.Add(Me.PathBT)
        Me.GuardarGB.Controls.Add(Me.PathCOB)
        Me.GuardarGB.Name = "GuardarGB"
        Me.GuardarGB.TabStop = False
        '
        'PathBT
        '
        Me.PathBT.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.PathBT, "PathBT")
        Me.PathBT.Name = "PathBT"
        Me.PathBT.UseVisualStyleBackColor = False
        '
        'PathCOB
        '
        resources.ApplyResources(Me.PathCOB, "PathCOB")
        Me.PathCOB.BackColor = System.Drawing.Color.White
        Me.PathCOB.FormattingEnabled = True
        Me.PathCOB.Name = "PathCOB"
        '
        'EnlacesGB
        '
        resources.ApplyResources(Me.EnlacesGB, "EnlacesGB")
        Me.EnlacesGB.BackColor = System.Drawing.SystemColors.Control
        Me.EnlacesGB.Controls.Add(Me.Button2)
        Me.EnlacesGB.Controls.Add(Me.Label2)
        Me.EnlacesGB.Controls.Add(Me.Label1)
        Me.EnlacesGB.Controls.Add(Me.TextBox1)
        Me.EnlacesGB.Controls.Add(Me.PassExTB)
        Me.EnlacesGB.Controls.Add(Me.ExtraerCB)
        Me.EnlacesGB.Controls.Add(Me.LixinBT)
        Me.EnlacesGB.Controls.Add(Me.Button1)
        Me.EnlacesGB.Controls.Add(Me.ComprobarBT)
        Me.EnlacesGB.Controls.Add(Me.LimpiarBT)
        Me.EnlacesGB.Controls.Add(Me.RepetCB)
        Me.EnlacesGB.Controls.Add(Me.EnlacesTB)
        Me.EnlacesGB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EnlacesGB.Name = "EnlacesGB"
        Me.EnlacesGB.TabStop = False
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        '
        'PassExTB
        '
        resources.ApplyResources(Me.PassExTB, "PassExTB")
        Me.PassExTB.Name = "PassExTB"
        '
        'LixinBT
        '
        Me.LixinBT.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.LixinBT, "LixinBT")
        Me.LixinBT.Name = "LixinBT"
        Me.LixinBT.UseVisualStyleBackColor = True
        '
        'LimpiarBT
        '
        Me.LimpiarBT.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.LimpiarBT, "LimpiarBT")
        Me.LimpiarBT.Name = "LimpiarBT"
        Me.LimpiarBT.UseVisualStyleBackColor = False
        '
        'EnlacesTB
        '
        resources.ApplyResources(Me.EnlacesTB, "EnlacesTB")
        Me.EnlacesTB.BackColor = System.Drawing.Color.White
        Me.EnlacesTB.Name = "EnlacesTB"
        '
        'OFD1
        '
        '
        'Añadir
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelarBT
        Me.Controls.Add(Me.AñadirPBT)
        Me.Controls.Add(Me.CancelarBT)
        Me.Controls.Add(Me.AceptarBT)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ComentarioGB)
        Me.Controls.Add(Me.GuardarGB)
        Me.Controls.Add(Me.EnlacesGB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Añadir"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ComentarioGB.ResumeLayout(False)
        Me.ComentarioGB.PerformLayout()
        Me.GuardarGB.ResumeLayout(False)
        Me.EnlacesGB.ResumeLayout(False)
        Me.EnlacesGB.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DirectorioFB As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents AñadirPBT As System.Windows.Forms.Button
    Friend WithEvents CancelarBT As System.Windows.Forms.Button
    Friend WithEvents AceptarBT As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComentarioGB As System.Windows.Forms.GroupBox
    Friend WithEvents ComentarioTB As System.Windows.Forms.TextBox
    Friend WithEvents GuardarGB As System.Windows.Forms.GroupBox
    Friend WithEvents PathPreder As System.Windows.Forms.Button
    Friend WithEvents PathBT As System.Windows.Forms.Button
    Friend WithEvents PathCOB As System.Windows.Forms.ComboBox
    Friend WithEvents EnlacesGB As System.Windows.Forms.GroupBox
    Friend WithEvents LixinBT As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ComprobarBT As System.Windows.Forms.Button
    Friend WithEvents LimpiarBT As System.Windows.Forms.Button
    Friend WithEvents RepetCB As System.Windows.Forms.CheckBox
    Friend WithEvents EnlacesTB As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ExtraerCB As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PassExTB As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents OFD1 As System.Windows.Forms.OpenFileDialog
End Class
