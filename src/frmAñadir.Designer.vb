<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAñadir
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAñadir))
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.CancelarBT = New System.Windows.Forms.Button()
        Me.AceptarBT = New System.Windows.Forms.Button()
        Me.AñadirPBT = New System.Windows.Forms.Button()
        Me.OpcionesGB = New System.Windows.Forms.GroupBox()
        Me.dlcBT = New System.Windows.Forms.Button()
        Me.EnlacesPaginaBT = New System.Windows.Forms.Button()
        Me.ComprobarBT = New System.Windows.Forms.Button()
        Me.LimpiarBT = New System.Windows.Forms.Button()
        Me.PassDesLBL = New System.Windows.Forms.Label()
        Me.PassExLBL = New System.Windows.Forms.Label()
        Me.PassDesTB = New System.Windows.Forms.TextBox()
        Me.PassExTB = New System.Windows.Forms.TextBox()
        Me.ExtraerCB = New System.Windows.Forms.CheckBox()
        Me.LixinBT = New System.Windows.Forms.Button()
        Me.ComprobarAutoCB = New System.Windows.Forms.CheckBox()
        Me.RepetCB = New System.Windows.Forms.CheckBox()
        Me.CarpetasGB = New System.Windows.Forms.GroupBox()
        Me.AñadirNombreCHB = New System.Windows.Forms.CheckBox()
        Me.CarpetasCB = New System.Windows.Forms.ComboBox()
        Me.ComentarioGB = New System.Windows.Forms.GroupBox()
        Me.ComentarioTB = New System.Windows.Forms.TextBox()
        Me.GuardarGB = New System.Windows.Forms.GroupBox()
        Me.PathPreder = New System.Windows.Forms.Button()
        Me.PathBT = New System.Windows.Forms.Button()
        Me.PathCOB = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComprobandoGB = New System.Windows.Forms.GroupBox()
        Me.EnlacesGB = New System.Windows.Forms.GroupBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DirectorioFB = New System.Windows.Forms.FolderBrowserDialog()
        Me.OFD1 = New System.Windows.Forms.OpenFileDialog()
        Me.EnlacesTBX = New RDesc.TextBoxConPaste()
        Me.Panel3.SuspendLayout()
        Me.OpcionesGB.SuspendLayout()
        Me.CarpetasGB.SuspendLayout()
        Me.ComentarioGB.SuspendLayout()
        Me.GuardarGB.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.EnlacesGB.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.CancelarBT)
        Me.Panel3.Controls.Add(Me.AceptarBT)
        Me.Panel3.Controls.Add(Me.AñadirPBT)
        Me.Panel3.Controls.Add(Me.OpcionesGB)
        Me.Panel3.Controls.Add(Me.CarpetasGB)
        Me.Panel3.Controls.Add(Me.ComentarioGB)
        Me.Panel3.Controls.Add(Me.GuardarGB)
        Me.Panel3.Location = New System.Drawing.Point(531, 0)
        Me.Panel3.MinimumSize = New System.Drawing.Size(469, 555)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(469, 561)
        Me.Panel3.TabIndex = 10
        '
        'CancelarBT
        '
        Me.CancelarBT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelarBT.Location = New System.Drawing.Point(359, 527)
        Me.CancelarBT.Name = "CancelarBT"
        Me.CancelarBT.Size = New System.Drawing.Size(75, 23)
        Me.CancelarBT.TabIndex = 33
        Me.CancelarBT.Text = "&Cancelar"
        Me.CancelarBT.UseVisualStyleBackColor = True
        '
        'AceptarBT
        '
        Me.AceptarBT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AceptarBT.Location = New System.Drawing.Point(214, 527)
        Me.AceptarBT.Name = "AceptarBT"
        Me.AceptarBT.Size = New System.Drawing.Size(75, 23)
        Me.AceptarBT.TabIndex = 32
        Me.AceptarBT.Text = "&Añadir"
        Me.AceptarBT.UseVisualStyleBackColor = True
        '
        'AñadirPBT
        '
        Me.AñadirPBT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AñadirPBT.AutoSize = True
        Me.AñadirPBT.Location = New System.Drawing.Point(35, 527)
        Me.AñadirPBT.Name = "AñadirPBT"
        Me.AñadirPBT.Size = New System.Drawing.Size(91, 23)
        Me.AñadirPBT.TabIndex = 29
        Me.AñadirPBT.Text = "Añadir al &inicio"
        Me.ToolTip1.SetToolTip(Me.AñadirPBT, "Coloca los enlaces al principio de la lista")
        Me.AñadirPBT.UseVisualStyleBackColor = True
        '
        'OpcionesGB
        '
        Me.OpcionesGB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OpcionesGB.Controls.Add(Me.dlcBT)
        Me.OpcionesGB.Controls.Add(Me.EnlacesPaginaBT)
        Me.OpcionesGB.Controls.Add(Me.ComprobarBT)
        Me.OpcionesGB.Controls.Add(Me.LimpiarBT)
        Me.OpcionesGB.Controls.Add(Me.PassDesLBL)
        Me.OpcionesGB.Controls.Add(Me.PassExLBL)
        Me.OpcionesGB.Controls.Add(Me.PassDesTB)
        Me.OpcionesGB.Controls.Add(Me.PassExTB)
        Me.OpcionesGB.Controls.Add(Me.ExtraerCB)
        Me.OpcionesGB.Controls.Add(Me.LixinBT)
        Me.OpcionesGB.Controls.Add(Me.ComprobarAutoCB)
        Me.OpcionesGB.Controls.Add(Me.RepetCB)
        Me.OpcionesGB.Location = New System.Drawing.Point(8, 72)
        Me.OpcionesGB.Name = "OpcionesGB"
        Me.OpcionesGB.Size = New System.Drawing.Size(458, 168)
        Me.OpcionesGB.TabIndex = 31
        Me.OpcionesGB.TabStop = False
        Me.OpcionesGB.Text = "Opciones:"
        '
        'dlcBT
        '
        Me.dlcBT.Location = New System.Drawing.Point(11, 20)
        Me.dlcBT.Name = "dlcBT"
        Me.dlcBT.Size = New System.Drawing.Size(131, 23)
        Me.dlcBT.TabIndex = 25
        Me.dlcBT.Text = "Abrir contenedor DLC"
        Me.dlcBT.UseVisualStyleBackColor = True
        '
        'EnlacesPaginaBT
        '
        Me.EnlacesPaginaBT.Location = New System.Drawing.Point(164, 48)
        Me.EnlacesPaginaBT.Name = "EnlacesPaginaBT"
        Me.EnlacesPaginaBT.Size = New System.Drawing.Size(218, 23)
        Me.EnlacesPaginaBT.TabIndex = 24
        Me.EnlacesPaginaBT.Text = "Añadir todos los enlaces de una pagina"
        Me.EnlacesPaginaBT.UseVisualStyleBackColor = True
        '
        'ComprobarBT
        '
        Me.ComprobarBT.Location = New System.Drawing.Point(11, 49)
        Me.ComprobarBT.Name = "ComprobarBT"
        Me.ComprobarBT.Size = New System.Drawing.Size(147, 23)
        Me.ComprobarBT.TabIndex = 23
        Me.ComprobarBT.Text = "Comprobar Enlaces"
        Me.ComprobarBT.UseVisualStyleBackColor = True
        '
        'LimpiarBT
        '
        Me.LimpiarBT.Location = New System.Drawing.Point(148, 19)
        Me.LimpiarBT.Name = "LimpiarBT"
        Me.LimpiarBT.Size = New System.Drawing.Size(147, 23)
        Me.LimpiarBT.TabIndex = 22
        Me.LimpiarBT.Text = "Limpiar Enlaces"
        Me.LimpiarBT.UseVisualStyleBackColor = True
        '
        'PassDesLBL
        '
        Me.PassDesLBL.AutoSize = True
        Me.PassDesLBL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PassDesLBL.Location = New System.Drawing.Point(234, 121)
        Me.PassDesLBL.Name = "PassDesLBL"
        Me.PassDesLBL.Size = New System.Drawing.Size(135, 13)
        Me.PassDesLBL.TabIndex = 20
        Me.PassDesLBL.Text = "Contraseña para descarga:"
        '
        'PassExLBL
        '
        Me.PassExLBL.AutoSize = True
        Me.PassExLBL.Enabled = False
        Me.PassExLBL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PassExLBL.Location = New System.Drawing.Point(8, 121)
        Me.PassExLBL.Name = "PassExLBL"
        Me.PassExLBL.Size = New System.Drawing.Size(123, 13)
        Me.PassExLBL.TabIndex = 21
        Me.PassExLBL.Text = "Contraseña para extraer:"
        '
        'PassDesTB
        '
        Me.PassDesTB.Location = New System.Drawing.Point(234, 137)
        Me.PassDesTB.Name = "PassDesTB"
        Me.PassDesTB.Size = New System.Drawing.Size(219, 20)
        Me.PassDesTB.TabIndex = 19
        '
        'PassExTB
        '
        Me.PassExTB.Enabled = False
        Me.PassExTB.Location = New System.Drawing.Point(8, 137)
        Me.PassExTB.Name = "PassExTB"
        Me.PassExTB.Size = New System.Drawing.Size(219, 20)
        Me.PassExTB.TabIndex = 18
        '
        'ExtraerCB
        '
        Me.ExtraerCB.AutoSize = True
        Me.ExtraerCB.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ExtraerCB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ExtraerCB.Location = New System.Drawing.Point(286, 78)
        Me.ExtraerCB.Name = "ExtraerCB"
        Me.ExtraerCB.Size = New System.Drawing.Size(117, 17)
        Me.ExtraerCB.TabIndex = 17
        Me.ExtraerCB.Text = "Extraer archivos rar"
        Me.ExtraerCB.UseVisualStyleBackColor = True
        '
        'LixinBT
        '
        Me.LixinBT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LixinBT.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LixinBT.Location = New System.Drawing.Point(301, 19)
        Me.LixinBT.Name = "LixinBT"
        Me.LixinBT.Size = New System.Drawing.Size(148, 24)
        Me.LixinBT.TabIndex = 14
        Me.LixinBT.Text = "Quitar Lix.in"
        Me.LixinBT.UseVisualStyleBackColor = True
        '
        'ComprobarAutoCB
        '
        Me.ComprobarAutoCB.AutoSize = True
        Me.ComprobarAutoCB.Checked = True
        Me.ComprobarAutoCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ComprobarAutoCB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ComprobarAutoCB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ComprobarAutoCB.Location = New System.Drawing.Point(11, 78)
        Me.ComprobarAutoCB.Name = "ComprobarAutoCB"
        Me.ComprobarAutoCB.Size = New System.Drawing.Size(201, 17)
        Me.ComprobarAutoCB.TabIndex = 15
        Me.ComprobarAutoCB.Text = "Comprobar enlaces automaticamente"
        Me.ComprobarAutoCB.UseVisualStyleBackColor = True
        '
        'RepetCB
        '
        Me.RepetCB.AutoSize = True
        Me.RepetCB.Checked = True
        Me.RepetCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RepetCB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RepetCB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RepetCB.Location = New System.Drawing.Point(11, 101)
        Me.RepetCB.Name = "RepetCB"
        Me.RepetCB.Size = New System.Drawing.Size(164, 17)
        Me.RepetCB.TabIndex = 15
        Me.RepetCB.Text = "No añadir enlaces ya en cola"
        Me.RepetCB.UseVisualStyleBackColor = True
        '
        'CarpetasGB
        '
        Me.CarpetasGB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CarpetasGB.BackColor = System.Drawing.SystemColors.Control
        Me.CarpetasGB.Controls.Add(Me.AñadirNombreCHB)
        Me.CarpetasGB.Controls.Add(Me.CarpetasCB)
        Me.CarpetasGB.Location = New System.Drawing.Point(8, 4)
        Me.CarpetasGB.Name = "CarpetasGB"
        Me.CarpetasGB.Size = New System.Drawing.Size(458, 61)
        Me.CarpetasGB.TabIndex = 21
        Me.CarpetasGB.TabStop = False
        Me.CarpetasGB.Text = "NOMBRE CARPETA:"
        '
        'AñadirNombreCHB
        '
        Me.AñadirNombreCHB.AutoSize = True
        Me.AñadirNombreCHB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.AñadirNombreCHB.Location = New System.Drawing.Point(11, 38)
        Me.AñadirNombreCHB.Name = "AñadirNombreCHB"
        Me.AñadirNombreCHB.Size = New System.Drawing.Size(226, 17)
        Me.AñadirNombreCHB.TabIndex = 2
        Me.AñadirNombreCHB.Text = "Añadir nombre al destino automaticamente"
        Me.AñadirNombreCHB.UseVisualStyleBackColor = True
        '
        'CarpetasCB
        '
        Me.CarpetasCB.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CarpetasCB.FormattingEnabled = True
        Me.CarpetasCB.Location = New System.Drawing.Point(10, 16)
        Me.CarpetasCB.MaxDropDownItems = 10
        Me.CarpetasCB.Name = "CarpetasCB"
        Me.CarpetasCB.Size = New System.Drawing.Size(438, 21)
        Me.CarpetasCB.TabIndex = 1
        '
        'ComentarioGB
        '
        Me.ComentarioGB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComentarioGB.BackColor = System.Drawing.SystemColors.Control
        Me.ComentarioGB.Controls.Add(Me.ComentarioTB)
        Me.ComentarioGB.Location = New System.Drawing.Point(8, 307)
        Me.ComentarioGB.Name = "ComentarioGB"
        Me.ComentarioGB.Size = New System.Drawing.Size(458, 209)
        Me.ComentarioGB.TabIndex = 20
        Me.ComentarioGB.TabStop = False
        Me.ComentarioGB.Text = "COMENTARIO:"
        '
        'ComentarioTB
        '
        Me.ComentarioTB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComentarioTB.BackColor = System.Drawing.Color.White
        Me.ComentarioTB.Location = New System.Drawing.Point(10, 23)
        Me.ComentarioTB.Multiline = True
        Me.ComentarioTB.Name = "ComentarioTB"
        Me.ComentarioTB.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ComentarioTB.Size = New System.Drawing.Size(438, 180)
        Me.ComentarioTB.TabIndex = 14
        Me.ComentarioTB.WordWrap = False
        '
        'GuardarGB
        '
        Me.GuardarGB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GuardarGB.BackColor = System.Drawing.SystemColors.Control
        Me.GuardarGB.Controls.Add(Me.PathPreder)
        Me.GuardarGB.Controls.Add(Me.PathBT)
        Me.GuardarGB.Controls.Add(Me.PathCOB)
        Me.GuardarGB.Location = New System.Drawing.Point(8, 246)
        Me.GuardarGB.Name = "GuardarGB"
        Me.GuardarGB.Size = New System.Drawing.Size(458, 55)
        Me.GuardarGB.TabIndex = 19
        Me.GuardarGB.TabStop = False
        Me.GuardarGB.Text = "GUARDAR EN:"
        '
        'PathPreder
        '
        Me.PathPreder.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PathPreder.BackColor = System.Drawing.SystemColors.Control
        Me.PathPreder.Image = CType(resources.GetObject("PathPreder.Image"), System.Drawing.Image)
        Me.PathPreder.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.PathPreder.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PathPreder.Location = New System.Drawing.Point(416, 19)
        Me.PathPreder.Name = "PathPreder"
        Me.PathPreder.Size = New System.Drawing.Size(33, 23)
        Me.PathPreder.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.PathPreder, "Hacer este destino el predeterminado")
        Me.PathPreder.UseVisualStyleBackColor = False
        '
        'PathBT
        '
        Me.PathBT.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PathBT.BackColor = System.Drawing.SystemColors.Control
        Me.PathBT.Image = CType(resources.GetObject("PathBT.Image"), System.Drawing.Image)
        Me.PathBT.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PathBT.Location = New System.Drawing.Point(380, 19)
        Me.PathBT.Name = "PathBT"
        Me.PathBT.Size = New System.Drawing.Size(33, 23)
        Me.PathBT.TabIndex = 12
        Me.PathBT.UseVisualStyleBackColor = False
        '
        'PathCOB
        '
        Me.PathCOB.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PathCOB.BackColor = System.Drawing.Color.White
        Me.PathCOB.FormattingEnabled = True
        Me.PathCOB.Location = New System.Drawing.Point(10, 20)
        Me.PathCOB.Name = "PathCOB"
        Me.PathCOB.Size = New System.Drawing.Size(361, 21)
        Me.PathCOB.TabIndex = 11
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.ComprobandoGB)
        Me.Panel1.Controls.Add(Me.EnlacesGB)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(528, 561)
        Me.Panel1.TabIndex = 9
        '
        'ComprobandoGB
        '
        Me.ComprobandoGB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComprobandoGB.BackColor = System.Drawing.SystemColors.Control
        Me.ComprobandoGB.Location = New System.Drawing.Point(3, 272)
        Me.ComprobandoGB.Name = "ComprobandoGB"
        Me.ComprobandoGB.Size = New System.Drawing.Size(522, 286)
        Me.ComprobandoGB.TabIndex = 2
        Me.ComprobandoGB.TabStop = False
        Me.ComprobandoGB.Text = "Comprobar:"
        '
        'EnlacesGB
        '
        Me.EnlacesGB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EnlacesGB.BackColor = System.Drawing.SystemColors.Control
        Me.EnlacesGB.Controls.Add(Me.EnlacesTBX)
        Me.EnlacesGB.Location = New System.Drawing.Point(3, 3)
        Me.EnlacesGB.Name = "EnlacesGB"
        Me.EnlacesGB.Size = New System.Drawing.Size(522, 266)
        Me.EnlacesGB.TabIndex = 1
        Me.EnlacesGB.TabStop = False
        Me.EnlacesGB.Text = "Enlaces:"
        '
        'OFD1
        '
        Me.OFD1.FileName = "OpenFileDialog1"
        Me.OFD1.Filter = "Archivos dlc | *.dlc"
        '
        'EnlacesTBX
        '
        Me.EnlacesTBX.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EnlacesTBX.Location = New System.Drawing.Point(6, 16)
        Me.EnlacesTBX.Multiline = True
        Me.EnlacesTBX.Name = "EnlacesTBX"
        Me.EnlacesTBX.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.EnlacesTBX.Size = New System.Drawing.Size(510, 244)
        Me.EnlacesTBX.TabIndex = 0
        Me.EnlacesTBX.WordWrap = False
        '
        'frmAñadir
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 561)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MinimumSize = New System.Drawing.Size(1000, 561)
        Me.Name = "frmAñadir"
        Me.Text = "frmAñadir"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.OpcionesGB.ResumeLayout(False)
        Me.OpcionesGB.PerformLayout()
        Me.CarpetasGB.ResumeLayout(False)
        Me.CarpetasGB.PerformLayout()
        Me.ComentarioGB.ResumeLayout(False)
        Me.ComentarioGB.PerformLayout()
        Me.GuardarGB.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.EnlacesGB.ResumeLayout(False)
        Me.EnlacesGB.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents CancelarBT As System.Windows.Forms.Button
    Friend WithEvents AceptarBT As System.Windows.Forms.Button
    Friend WithEvents AñadirPBT As System.Windows.Forms.Button
    Friend WithEvents OpcionesGB As System.Windows.Forms.GroupBox
    Friend WithEvents EnlacesPaginaBT As System.Windows.Forms.Button
    Friend WithEvents ComprobarBT As System.Windows.Forms.Button
    Friend WithEvents LimpiarBT As System.Windows.Forms.Button
    Friend WithEvents PassDesLBL As System.Windows.Forms.Label
    Friend WithEvents PassExLBL As System.Windows.Forms.Label
    Friend WithEvents PassDesTB As System.Windows.Forms.TextBox
    Friend WithEvents PassExTB As System.Windows.Forms.TextBox
    Friend WithEvents ExtraerCB As System.Windows.Forms.CheckBox
    Friend WithEvents LixinBT As System.Windows.Forms.Button
    Friend WithEvents ComprobarAutoCB As System.Windows.Forms.CheckBox
    Friend WithEvents RepetCB As System.Windows.Forms.CheckBox
    Friend WithEvents CarpetasGB As System.Windows.Forms.GroupBox
    Friend WithEvents AñadirNombreCHB As System.Windows.Forms.CheckBox
    Friend WithEvents CarpetasCB As System.Windows.Forms.ComboBox
    Friend WithEvents ComentarioGB As System.Windows.Forms.GroupBox
    Friend WithEvents ComentarioTB As System.Windows.Forms.TextBox
    Friend WithEvents GuardarGB As System.Windows.Forms.GroupBox
    Friend WithEvents PathPreder As System.Windows.Forms.Button
    Friend WithEvents PathBT As System.Windows.Forms.Button
    Friend WithEvents PathCOB As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ComprobandoGB As System.Windows.Forms.GroupBox
    Friend WithEvents EnlacesGB As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents DirectorioFB As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents dlcBT As System.Windows.Forms.Button
    Friend WithEvents OFD1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents EnlacesTBX As RDesc.TextBoxConPaste
End Class
