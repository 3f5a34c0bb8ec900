<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComprobar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmComprobar))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ComprobarLA = New System.Windows.Forms.Label()
        Me.CambiarTextoTM = New System.Windows.Forms.Timer(Me.components)
        Me.ComprobarLV = New RDesc.ListViewDB()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Close.png")
        Me.ImageList1.Images.SetKeyName(1, "Ok.png")
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'ComprobarLA
        '
        Me.ComprobarLA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComprobarLA.AutoSize = True
        Me.ComprobarLA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComprobarLA.Location = New System.Drawing.Point(1, 388)
        Me.ComprobarLA.Name = "ComprobarLA"
        Me.ComprobarLA.Size = New System.Drawing.Size(0, 16)
        Me.ComprobarLA.TabIndex = 1
        '
        'CambiarTextoTM
        '
        Me.CambiarTextoTM.Interval = 300
        '
        'ComprobarLV
        '
        Me.ComprobarLV.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ComprobarLV.Location = New System.Drawing.Point(0, 0)
        Me.ComprobarLV.Name = "ComprobarLV"
        Me.ComprobarLV.Size = New System.Drawing.Size(449, 385)
        Me.ComprobarLV.SmallImageList = Me.ImageList1
        Me.ComprobarLV.TabIndex = 0
        Me.ComprobarLV.UseCompatibleStateImageBehavior = False
        Me.ComprobarLV.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Enlaces"
        Me.ColumnHeader1.Width = 408
        '
        'frmComprobar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 408)
        Me.Controls.Add(Me.ComprobarLA)
        Me.Controls.Add(Me.ComprobarLV)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmComprobar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ComprobarLV As RDesc.ListViewDB
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ComprobarLA As System.Windows.Forms.Label
    Friend WithEvents CambiarTextoTM As System.Windows.Forms.Timer
End Class
