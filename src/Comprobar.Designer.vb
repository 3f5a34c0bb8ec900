<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Comprobar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Comprobar))
        Me.EnlacesGB = New System.Windows.Forms.GroupBox()
        Me.EnlacesPN = New System.Windows.Forms.Panel()
        Me.ComprobarLA = New System.Windows.Forms.Label()
        Me.CerrarBT = New System.Windows.Forms.Button()
        Me.CambiarTextoTM = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.EnlacesGB.SuspendLayout()
        Me.SuspendLayout()
        '
        'EnlacesGB
        '
        Me.EnlacesGB.AccessibleDescription = Nothing
        Me.EnlacesGB.AccessibleName = Nothing
        resources.ApplyResources(Me.EnlacesGB, "EnlacesGB")
        Me.EnlacesGB.BackgroundImage = Nothing
        Me.EnlacesGB.Controls.Add(Me.EnlacesPN)
        Me.EnlacesGB.Font = Nothing
        Me.EnlacesGB.Name = "EnlacesGB"
        Me.EnlacesGB.TabStop = False
        '
        'EnlacesPN
        '
        Me.EnlacesPN.AccessibleDescription = Nothing
        Me.EnlacesPN.AccessibleName = Nothing
        resources.ApplyResources(Me.EnlacesPN, "EnlacesPN")
        Me.EnlacesPN.BackColor = System.Drawing.Color.White
        Me.EnlacesPN.BackgroundImage = Nothing
        Me.EnlacesPN.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EnlacesPN.Font = Nothing
        Me.EnlacesPN.Name = "EnlacesPN"
        '
        'ComprobarLA
        '
        Me.ComprobarLA.AccessibleDescription = Nothing
        Me.ComprobarLA.AccessibleName = Nothing
        resources.ApplyResources(Me.ComprobarLA, "ComprobarLA")
        Me.ComprobarLA.Name = "ComprobarLA"
        '
        'CerrarBT
        '
        Me.CerrarBT.AccessibleDescription = Nothing
        Me.CerrarBT.AccessibleName = Nothing
        resources.ApplyResources(Me.CerrarBT, "CerrarBT")
        Me.CerrarBT.BackColor = System.Drawing.Color.White
        Me.CerrarBT.BackgroundImage = Nothing
        Me.CerrarBT.Font = Nothing
        Me.CerrarBT.Name = "CerrarBT"
        Me.CerrarBT.UseVisualStyleBackColor = False
        '
        'CambiarTextoTM
        '
        Me.CambiarTextoTM.Interval = 300
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Ok.ico")
        Me.ImageList1.Images.SetKeyName(1, "Close.ico")
        Me.ImageList1.Images.SetKeyName(2, "openHS.png")
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'Comprobar
        '
        Me.AcceptButton = Me.CerrarBT
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.CerrarBT)
        Me.Controls.Add(Me.ComprobarLA)
        Me.Controls.Add(Me.EnlacesGB)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.Name = "Comprobar"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.EnlacesGB.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EnlacesGB As System.Windows.Forms.GroupBox
    Friend WithEvents EnlacesPN As System.Windows.Forms.Panel
    Friend WithEvents ComprobarLA As System.Windows.Forms.Label
    Friend WithEvents CerrarBT As System.Windows.Forms.Button
    Friend WithEvents CambiarTextoTM As System.Windows.Forms.Timer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class
