<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Estadisticas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Estadisticas))
        Me.Label1 = New System.Windows.Forms.Label
        Me.estaCB = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.t2l = New System.Windows.Forms.Label
        Me.t4l = New System.Windows.Forms.Label
        Me.t5l = New System.Windows.Forms.Label
        Me.t3l = New System.Windows.Forms.Label
        Me.t1l = New System.Windows.Forms.Label
        Me.aceptarBTN = New System.Windows.Forms.Button
        Me.ceroBTN = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'estaCB
        '
        Me.estaCB.AccessibleDescription = Nothing
        Me.estaCB.AccessibleName = Nothing
        resources.ApplyResources(Me.estaCB, "estaCB")
        Me.estaCB.BackColor = System.Drawing.Color.White
        Me.estaCB.BackgroundImage = Nothing
        Me.estaCB.DisplayMember = "0"
        Me.estaCB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.estaCB.FormattingEnabled = True
        Me.estaCB.Items.AddRange(New Object() {resources.GetString("estaCB.Items"), resources.GetString("estaCB.Items1"), resources.GetString("estaCB.Items2")})
        Me.estaCB.Name = "estaCB"
        '
        'GroupBox2
        '
        Me.GroupBox2.AccessibleDescription = Nothing
        Me.GroupBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackgroundImage = Nothing
        Me.GroupBox2.Controls.Add(Me.t2l)
        Me.GroupBox2.Controls.Add(Me.t4l)
        Me.GroupBox2.Controls.Add(Me.t5l)
        Me.GroupBox2.Controls.Add(Me.t3l)
        Me.GroupBox2.Controls.Add(Me.t1l)
        Me.GroupBox2.Font = Nothing
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        't2l
        '
        Me.t2l.AccessibleDescription = Nothing
        Me.t2l.AccessibleName = Nothing
        resources.ApplyResources(Me.t2l, "t2l")
        Me.t2l.Name = "t2l"
        '
        't4l
        '
        Me.t4l.AccessibleDescription = Nothing
        Me.t4l.AccessibleName = Nothing
        resources.ApplyResources(Me.t4l, "t4l")
        Me.t4l.Name = "t4l"
        '
        't5l
        '
        Me.t5l.AccessibleDescription = Nothing
        Me.t5l.AccessibleName = Nothing
        resources.ApplyResources(Me.t5l, "t5l")
        Me.t5l.Name = "t5l"
        '
        't3l
        '
        Me.t3l.AccessibleDescription = Nothing
        Me.t3l.AccessibleName = Nothing
        resources.ApplyResources(Me.t3l, "t3l")
        Me.t3l.Name = "t3l"
        '
        't1l
        '
        Me.t1l.AccessibleDescription = Nothing
        Me.t1l.AccessibleName = Nothing
        resources.ApplyResources(Me.t1l, "t1l")
        Me.t1l.Name = "t1l"
        '
        'aceptarBTN
        '
        Me.aceptarBTN.AccessibleDescription = Nothing
        Me.aceptarBTN.AccessibleName = Nothing
        resources.ApplyResources(Me.aceptarBTN, "aceptarBTN")
        Me.aceptarBTN.BackColor = System.Drawing.Color.White
        Me.aceptarBTN.BackgroundImage = Nothing
        Me.aceptarBTN.Font = Nothing
        Me.aceptarBTN.Name = "aceptarBTN"
        Me.aceptarBTN.UseVisualStyleBackColor = False
        '
        'ceroBTN
        '
        Me.ceroBTN.AccessibleDescription = Nothing
        Me.ceroBTN.AccessibleName = Nothing
        resources.ApplyResources(Me.ceroBTN, "ceroBTN")
        Me.ceroBTN.BackColor = System.Drawing.Color.White
        Me.ceroBTN.BackgroundImage = Nothing
        Me.ceroBTN.Font = Nothing
        Me.ceroBTN.Name = "ceroBTN"
        Me.ceroBTN.UseVisualStyleBackColor = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        '
        'Estadisticas
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.ceroBTN)
        Me.Controls.Add(Me.aceptarBTN)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.estaCB)
        Me.Controls.Add(Me.Label1)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.Name = "Estadisticas"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents estaCB As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents t2l As System.Windows.Forms.Label
    Friend WithEvents t4l As System.Windows.Forms.Label
    Friend WithEvents t5l As System.Windows.Forms.Label
    Friend WithEvents t3l As System.Windows.Forms.Label
    Friend WithEvents t1l As System.Windows.Forms.Label
    Friend WithEvents aceptarBTN As System.Windows.Forms.Button
    Friend WithEvents ceroBTN As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
