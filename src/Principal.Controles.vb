' Names and types of the main window's controls, declared WithEvents so that handlers in the other
' parts of Principal can attach to them with Handles clauses, plus two private fields that those
' parts share. Nothing here runs. The class attribute marks this part as belonging to the Windows
' Forms designer, so the designer can rewrite the control list when it saves the form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Principal
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ConfigurarFGSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurarRCSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlemanSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CroataSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CoreanoSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RumanoSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FrancesSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PortuguesSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TurcoSM As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This status-bar drop-down is given the speed-limit menu's drop-down at start
    ''' (Principal_Shown), so the menu items' handlers serve it too.
    ''' </summary>
    Friend WithEvents LimiteVelBS As System.Windows.Forms.ToolStripDropDownButton
    ''' <summary>
    ''' Renaming or removing a field in this list breaks every Handles clause that names it.
    ''' ExtBW_RunWorkerCompleted and the many speed-preset handlers all hang on these declarations.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ExpandirSB As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContraerSB As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EstadoTSM2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ForzarTSM2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CapLixSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VistaSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConCarpetasSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClasicaSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CapBManualSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CuentasSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AñadirCuentaSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CapZidduManualSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtBW As System.ComponentModel.BackgroundWorker
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ExtraerSB As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DetenerExtSB As System.Windows.Forms.ToolStripButton
    Friend WithEvents NederlandseSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMExtraer As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CambiarContraseñaDesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItalianoSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComprobarTSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CapLetitbitManualSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PassexTSM2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PassdesTSM2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CapMegasharesManualSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BulgaroSM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The TSM3 suffix marks the tray icon's menu, as it does for the tray's speed presets (L10TSM3
    ''' to L200TSM3) and for ReconTSM3.
    ''' </summary>
    Friend WithEvents PlayTSM3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PararTSM3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EjecutarAhoraSB As System.Windows.Forms.ToolStripButton
    Friend WithEvents dlcTSM2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents s4TSM2 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' TMonitorP_Tick treats Nothing as "monitor not started yet" and "" as "started". For example,
    ''' if the clipboard is empty on the first tick, this becomes "", and the next text copied
    ''' counts as new. If the clipboard holds text on the first tick, that text is never added.
    ''' Setting the field back to Nothing makes the next tick take the clipboard's current text as
    ''' already seen.
    ''' </summary>
    Private PortaPAnt As String
    ''' <summary>
    ''' Shared, so one object serves every Principal instance in the process and is not tied to the
    ''' life of any single window.
    ''' </summary>
    Private Shared mutex As System.Threading.Mutex

End Class
