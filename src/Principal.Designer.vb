Partial Class Principal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Principal))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CMErrores = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CarpContTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.S3TSM2 = New System.Windows.Forms.ToolStripSeparator
        Me.dlcTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.s4TSM2 = New System.Windows.Forms.ToolStripSeparator
        Me.CortarTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.CopiarTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.EliminarTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.CopiComTSM2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelecTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.STSM2 = New System.Windows.Forms.ToolStripSeparator
        Me.LimpiarTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.AñadirLTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.AñadirIniTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ForzarTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.S2TSM2 = New System.Windows.Forms.ToolStripSeparator
        Me.AbrirNTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.DestinoTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.TamañoTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.EstadoTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.FechaTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ArchivoTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ComentarioTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.PassexTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.PassdesTSM2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ArchivoSM = New System.Windows.Forms.ToolStripMenuItem
        Me.PlaySM = New System.Windows.Forms.ToolStripMenuItem
        Me.PararSM = New System.Windows.Forms.ToolStripMenuItem
        Me.IniciarSSM = New System.Windows.Forms.ToolStripMenuItem
        Me.PararSSM = New System.Windows.Forms.ToolStripMenuItem
        Me.ApagarSM = New System.Windows.Forms.ToolStripMenuItem
        Me.ApagarSigSM = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.AñadirSM = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.AbrirSM = New System.Windows.Forms.ToolStripMenuItem
        Me.GuardarSM = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.SalirSM = New System.Windows.Forms.ToolStripMenuItem
        Me.EdicionSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CortarSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CopiarSM = New System.Windows.Forms.ToolStripMenuItem
        Me.EliminarSM = New System.Windows.Forms.ToolStripMenuItem
        Me.SelecSM = New System.Windows.Forms.ToolStripMenuItem
        Me.OpcionesMSM = New System.Windows.Forms.ToolStripMenuItem
        Me.BuscarActSM = New System.Windows.Forms.ToolStripMenuItem
        Me.EstadisSM = New System.Windows.Forms.ToolStripMenuItem
        Me.OpcionesSM = New System.Windows.Forms.ToolStripMenuItem
        Me.LimiteVelocidadSM = New System.Windows.Forms.ToolStripMenuItem
        Me.SinLimiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.KbsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.KBsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.KBsToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.KBsToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.KBsToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.KBsToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.KBsToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.KBsToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.KBsToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.KBsToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem
        Me.KBsToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.KBsToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.KBsToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem
        Me.KBsToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem
        Me.KBsToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CapsManualesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CapBManualSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CapESManualSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CapGManualSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CapHManualSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CapLetitbitManualSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CapLixSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CapMegasharesManualSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CapManualSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CapNManualSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CapZidduManualSM = New System.Windows.Forms.ToolStripMenuItem()
        Me.CuentasSM = New System.Windows.Forms.ToolStripMenuItem
        Me.AñadirCuentaSM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.VistaSM = New System.Windows.Forms.ToolStripMenuItem
        Me.ConCarpetasSM = New System.Windows.Forms.ToolStripMenuItem
        Me.ClasicaSM = New System.Windows.Forms.ToolStripMenuItem
        Me.IdiomaSM = New System.Windows.Forms.ToolStripMenuItem
        Me.BulgaroSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CatalanSM = New System.Windows.Forms.ToolStripMenuItem
        Me.AlemanSM = New System.Windows.Forms.ToolStripMenuItem
        Me.InglesSM = New System.Windows.Forms.ToolStripMenuItem
        Me.EspañolSM = New System.Windows.Forms.ToolStripMenuItem
        Me.FrancesSM = New System.Windows.Forms.ToolStripMenuItem
        Me.GallegoSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CroataSM = New System.Windows.Forms.ToolStripMenuItem
        Me.ItalianoSM = New System.Windows.Forms.ToolStripMenuItem
        Me.NederlandseSM = New System.Windows.Forms.ToolStripMenuItem
        Me.PortuguesSM = New System.Windows.Forms.ToolStripMenuItem
        Me.PortuguesBRSM = New System.Windows.Forms.ToolStripMenuItem
        Me.TurcoSM = New System.Windows.Forms.ToolStripMenuItem
        Me.RumanoSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CoreanoSM = New System.Windows.Forms.ToolStripMenuItem
        Me.AyudaSM = New System.Windows.Forms.ToolStripMenuItem
        Me.TutorialesSM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurarFGSM = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfigurarRCSM = New System.Windows.Forms.ToolStripMenuItem
        Me.FAQSM = New System.Windows.Forms.ToolStripMenuItem
        Me.AcercaSM = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.PlaySB = New System.Windows.Forms.ToolStripButton
        Me.PararSB = New System.Windows.Forms.ToolStripButton
        Me.IniciarSelSB = New System.Windows.Forms.ToolStripButton
        Me.ParaSelSB = New System.Windows.Forms.ToolStripButton
        Me.ApagarSB = New System.Windows.Forms.ToolStripButton
        Me.ApagarSigSB = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ExtraerSB = New System.Windows.Forms.ToolStripButton()
        Me.DetenerExtSB = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReconecSB = New System.Windows.Forms.ToolStripButton
        Me.EjecutarAhoraSB = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.AñadirSB = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.AbrirSB = New System.Windows.Forms.ToolStripButton
        Me.GuardarSB = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.CortarSB = New System.Windows.Forms.ToolStripButton
        Me.CopiarSB = New System.Windows.Forms.ToolStripButton
        Me.EliminarSB = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.PrincipioSB = New System.Windows.Forms.ToolStripButton
        Me.SubirSB = New System.Windows.Forms.ToolStripButton
        Me.BajarSB = New System.Windows.Forms.ToolStripButton
        Me.FinalSB = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.OpcionesSB = New System.Windows.Forms.ToolStripButton
        Me.EstadisSB = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ExpandirSB = New System.Windows.Forms.ToolStripButton
        Me.ContraerSB = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.SalirSB = New System.Windows.Forms.ToolStripButton
        Me.BuscarSB = New System.Windows.Forms.ToolStripButton
        Me.TextSB = New System.Windows.Forms.ToolStripTextBox()
        Me.BarraEstado = New System.Windows.Forms.StatusStrip
        Me.ColaBS = New System.Windows.Forms.ToolStripStatusLabel
        Me.Sepa1BS = New System.Windows.Forms.ToolStripStatusLabel
        Me.VelBS = New System.Windows.Forms.ToolStripStatusLabel
        Me.GuBS = New System.Windows.Forms.ToolStripStatusLabel
        Me.LimiteVelBS = New System.Windows.Forms.ToolStripDropDownButton
        Me.HostBS = New System.Windows.Forms.ToolStripDropDownButton
        Me.CMEnlaces = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PlayTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.PararTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.IniciarSTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.PararSTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.Sepa4TSM = New System.Windows.Forms.ToolStripSeparator
        Me.AñadirTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.Sepa1TSM = New System.Windows.Forms.ToolStripSeparator
        Me.AbrirTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.GuardarTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.Sepa2TSM = New System.Windows.Forms.ToolStripSeparator
        Me.CortarTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.CopiarTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.EliminarTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.SelecTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.AbrirNTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.PropiedadesTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.ComprobarTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.Sepa3TSM = New System.Windows.Forms.ToolStripSeparator
        Me.PrincipioTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.SubirTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.BajarTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.FinalTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.ArchivoCTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.DescargadoCTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.TamañoCTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.VelocidadCTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.TransCTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.RestanteCTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.ComentarioCTSM = New System.Windows.Forms.ToolStripMenuItem
        Me.OFD1 = New System.Windows.Forms.OpenFileDialog
        Me.SFD1 = New System.Windows.Forms.SaveFileDialog
        Me.NI = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.MenuIcono = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MostrarTSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.CuadroInfoTSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.PlayTSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.PararTSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.LimiteVelocidadTSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.SLTSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.L10TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.L20TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.L30TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.L40TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.L50TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.L60TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.L70TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.L80TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.L90TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.L100TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.L120TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.L140TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.L160TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.L180TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.L200TSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.MTSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.ReconTSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.AñadirTSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.OpcionesTSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.AcercadeTSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.SalirTSM3 = New System.Windows.Forms.ToolStripMenuItem
        Me.TMonitorP = New System.Windows.Forms.Timer(Me.components)
        Me.TPTimer = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ExtBW = New System.ComponentModel.BackgroundWorker()
        Me.CMExtraer = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CambiarContraseñaDesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMErrores.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.BarraEstado.SuspendLayout()
        Me.CMEnlaces.SuspendLayout()
        Me.MenuIcono.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.CMExtraer.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "AddTableHS.png")
        Me.ImageList1.Images.SetKeyName(1, "añadirlista.PNG")
        Me.ImageList1.Images.SetKeyName(2, "Arriba.PNG")
        Me.ImageList1.Images.SetKeyName(3, "Bajar.PNG")
        Me.ImageList1.Images.SetKeyName(4, "BreakpointHS.png")
        Me.ImageList1.Images.SetKeyName(5, "CopyHS.png")
        Me.ImageList1.Images.SetKeyName(6, "CutHS.png")
        Me.ImageList1.Images.SetKeyName(7, "DeleteHS.png")
        Me.ImageList1.Images.SetKeyName(8, "Final.PNG")
        Me.ImageList1.Images.SetKeyName(9, "limpiar.PNG")
        Me.ImageList1.Images.SetKeyName(10, "openHS.png")
        Me.ImageList1.Images.SetKeyName(11, "OptionsHS.png")
        Me.ImageList1.Images.SetKeyName(12, "PararSiguiente.PNG")
        Me.ImageList1.Images.SetKeyName(13, "PararSiguienteApagar.PNG")
        Me.ImageList1.Images.SetKeyName(14, "PlayHS.png")
        Me.ImageList1.Images.SetKeyName(15, "Principio.PNG")
        Me.ImageList1.Images.SetKeyName(16, "saveHS.png")
        Me.ImageList1.Images.SetKeyName(17, "StopHS.png")
        Me.ImageList1.Images.SetKeyName(18, "RD216.ico")
        Me.ImageList1.Images.SetKeyName(19, "Close.ico")
        Me.ImageList1.Images.SetKeyName(20, "Ok.ico")
        Me.ImageList1.Images.SetKeyName(21, "PlayHS2.PNG")
        Me.ImageList1.Images.SetKeyName(22, "StopHS2.PNG")
        Me.ImageList1.Images.SetKeyName(23, "historial.png")
        Me.ImageList1.Images.SetKeyName(24, "descargando.png")
        Me.ImageList1.Images.SetKeyName(25, "extraer16.png")
        '
        'CMErrores
        '
        Me.CMErrores.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CarpContTSM2, Me.S3TSM2, Me.dlcTSM2, Me.s4TSM2, Me.CortarTSM2, Me.CopiarTSM2, Me.EliminarTSM2, Me.CopiComTSM2, Me.SelecTSM2, Me.STSM2, Me.LimpiarTSM2, Me.AñadirLTSM2, Me.AñadirIniTSM2, Me.ForzarTSM2, Me.S2TSM2, Me.AbrirNTSM2, Me.DestinoTSM2, Me.TamañoTSM2, Me.EstadoTSM2, Me.FechaTSM2, Me.ArchivoTSM2, Me.ComentarioTSM2, Me.PassexTSM2, Me.PassdesTSM2})
        Me.CMErrores.Name = "CM2"
        Me.CMErrores.Size = New System.Drawing.Size(206, 490)
        '
        'CarpContTSM2
        '
        Me.CarpContTSM2.Enabled = False
        Me.CarpContTSM2.Name = "CarpContTSM2"
        Me.CarpContTSM2.Size = New System.Drawing.Size(205, 22)
        Me.CarpContTSM2.Text = "Ir a carpeta contenedora"
        '
        'S3TSM2
        '
        Me.S3TSM2.Name = "S3TSM2"
        Me.S3TSM2.Size = New System.Drawing.Size(202, 6)
        '
        'dlcTSM2
        '
        Me.dlcTSM2.Name = "dlcTSM2"
        Me.dlcTSM2.Size = New System.Drawing.Size(205, 22)
        Me.dlcTSM2.Tag = "AbrirDLC"
        Me.dlcTSM2.Text = "Abrir contenedor dlc"
        '
        's4TSM2
        '
        Me.s4TSM2.Name = "s4TSM2"
        Me.s4TSM2.Size = New System.Drawing.Size(202, 6)
        '
        'CortarTSM2
        '
        Me.CortarTSM2.Enabled = False
        Me.CortarTSM2.Image = CType(resources.GetObject("CortarTSM2.Image"), System.Drawing.Image)
        Me.CortarTSM2.Name = "CortarTSM2"
        Me.CortarTSM2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CortarTSM2.Size = New System.Drawing.Size(205, 22)
        Me.CortarTSM2.Text = "Cortar"
        '
        'CopiarTSM2
        '
        Me.CopiarTSM2.Enabled = False
        Me.CopiarTSM2.Image = CType(resources.GetObject("CopiarTSM2.Image"), System.Drawing.Image)
        Me.CopiarTSM2.Name = "CopiarTSM2"
        Me.CopiarTSM2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopiarTSM2.Size = New System.Drawing.Size(205, 22)
        Me.CopiarTSM2.Text = "Copiar"
        '
        'EliminarTSM2
        '
        Me.EliminarTSM2.Enabled = False
        Me.EliminarTSM2.Image = CType(resources.GetObject("EliminarTSM2.Image"), System.Drawing.Image)
        Me.EliminarTSM2.Name = "EliminarTSM2"
        Me.EliminarTSM2.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.EliminarTSM2.Size = New System.Drawing.Size(205, 22)
        Me.EliminarTSM2.Text = "Eliminar"
        '
        'CopiComTSM2
        '
        Me.CopiComTSM2.Enabled = False
        Me.CopiComTSM2.Name = "CopiComTSM2"
        Me.CopiComTSM2.Size = New System.Drawing.Size(205, 22)
        Me.CopiComTSM2.Text = "Copiar comentario"
        '
        'SelecTSM2
        '
        Me.SelecTSM2.Name = "SelecTSM2"
        Me.SelecTSM2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SelecTSM2.Size = New System.Drawing.Size(205, 22)
        Me.SelecTSM2.Text = "Seleccionar todo"
        '
        'STSM2
        '
        Me.STSM2.Name = "STSM2"
        Me.STSM2.Size = New System.Drawing.Size(202, 6)
        '
        'LimpiarTSM2
        '
        Me.LimpiarTSM2.Enabled = False
        Me.LimpiarTSM2.Image = CType(resources.GetObject("LimpiarTSM2.Image"), System.Drawing.Image)
        Me.LimpiarTSM2.ImageTransparentColor = System.Drawing.Color.White
        Me.LimpiarTSM2.Name = "LimpiarTSM2"
        Me.LimpiarTSM2.Size = New System.Drawing.Size(205, 22)
        Me.LimpiarTSM2.Text = "Limpiar lista"
        '
        'AñadirLTSM2
        '
        Me.AñadirLTSM2.Enabled = False
        Me.AñadirLTSM2.Name = "AñadirLTSM2"
        Me.AñadirLTSM2.Size = New System.Drawing.Size(205, 22)
        Me.AñadirLTSM2.Text = "Añadir a lista descarga"
        '
        'AñadirIniTSM2
        '
        Me.AñadirIniTSM2.Enabled = False
        Me.AñadirIniTSM2.Name = "AñadirIniTSM2"
        Me.AñadirIniTSM2.Size = New System.Drawing.Size(205, 22)
        Me.AñadirIniTSM2.Text = "Añadir al inicio de la lista"
        '
        'ForzarTSM2
        '
        Me.ForzarTSM2.Name = "ForzarTSM2"
        Me.ForzarTSM2.Size = New System.Drawing.Size(205, 22)
        Me.ForzarTSM2.Text = "Forzar descarga"
        '
        'S2TSM2
        '
        Me.S2TSM2.Name = "S2TSM2"
        Me.S2TSM2.Size = New System.Drawing.Size(202, 6)
        '
        'AbrirNTSM2
        '
        Me.AbrirNTSM2.Enabled = False
        Me.AbrirNTSM2.Name = "AbrirNTSM2"
        Me.AbrirNTSM2.Size = New System.Drawing.Size(205, 22)
        Me.AbrirNTSM2.Text = "Abrir en el navegador"
        '
        'DestinoTSM2
        '
        Me.DestinoTSM2.Name = "DestinoTSM2"
        Me.DestinoTSM2.Size = New System.Drawing.Size(205, 22)
        Me.DestinoTSM2.Tag = "Destino"
        Me.DestinoTSM2.Text = "Destino"
        '
        'TamañoTSM2
        '
        Me.TamañoTSM2.Name = "TamañoTSM2"
        Me.TamañoTSM2.Size = New System.Drawing.Size(205, 22)
        Me.TamañoTSM2.Tag = "Tamaño"
        Me.TamañoTSM2.Text = "Tamaño"
        '
        'EstadoTSM2
        '
        Me.EstadoTSM2.Name = "EstadoTSM2"
        Me.EstadoTSM2.Size = New System.Drawing.Size(205, 22)
        Me.EstadoTSM2.Tag = "Estado"
        Me.EstadoTSM2.Text = "Estado"
        '
        'FechaTSM2
        '
        Me.FechaTSM2.Name = "FechaTSM2"
        Me.FechaTSM2.Size = New System.Drawing.Size(205, 22)
        Me.FechaTSM2.Tag = "Fecha"
        Me.FechaTSM2.Text = "Fecha"
        '
        'ArchivoTSM2
        '
        Me.ArchivoTSM2.Name = "ArchivoTSM2"
        Me.ArchivoTSM2.Size = New System.Drawing.Size(205, 22)
        Me.ArchivoTSM2.Tag = "Archivo"
        Me.ArchivoTSM2.Text = "Archivo"
        '
        'ComentarioTSM2
        '
        Me.ComentarioTSM2.Name = "ComentarioTSM2"
        Me.ComentarioTSM2.Size = New System.Drawing.Size(205, 22)
        Me.ComentarioTSM2.Tag = "Comentario"
        Me.ComentarioTSM2.Text = "Comentario"
        '
        'PassexTSM2
        '
        Me.PassexTSM2.Name = "PassexTSM2"
        Me.PassexTSM2.Size = New System.Drawing.Size(205, 22)
        Me.PassexTSM2.Tag = "Passex"
        Me.PassexTSM2.Text = "Contraseña extraer"
        '
        'PassdesTSM2
        '
        Me.PassdesTSM2.Name = "PassdesTSM2"
        Me.PassdesTSM2.Size = New System.Drawing.Size(205, 22)
        Me.PassdesTSM2.Tag = "Passdes"
        Me.PassdesTSM2.Text = "Contraseña descarga "
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoSM, Me.EdicionSM, Me.OpcionesMSM, Me.VistaSM, Me.IdiomaSM, Me.AyudaSM})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(889, 24)
        Me.MenuStrip1.TabIndex = 11
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArchivoSM
        '
        Me.ArchivoSM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlaySM, Me.PararSM, Me.IniciarSSM, Me.PararSSM, Me.ApagarSM, Me.ApagarSigSM, Me.ToolStripSeparator8, Me.AñadirSM, Me.ToolStripSeparator9, Me.AbrirSM, Me.GuardarSM, Me.ToolStripSeparator10, Me.SalirSM})
        Me.ArchivoSM.Name = "ArchivoSM"
        Me.ArchivoSM.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoSM.Text = "Archivo"
        '
        'PlaySM
        '
        Me.PlaySM.Enabled = False
        Me.PlaySM.Image = CType(resources.GetObject("PlaySM.Image"), System.Drawing.Image)
        Me.PlaySM.Name = "PlaySM"
        Me.PlaySM.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.PlaySM.Size = New System.Drawing.Size(249, 22)
        Me.PlaySM.Text = "Iniciar Todo"
        '
        'PararSM
        '
        Me.PararSM.Enabled = False
        Me.PararSM.Image = CType(resources.GetObject("PararSM.Image"), System.Drawing.Image)
        Me.PararSM.Name = "PararSM"
        Me.PararSM.Size = New System.Drawing.Size(249, 22)
        Me.PararSM.Text = "Parar Todo"
        '
        'IniciarSSM
        '
        Me.IniciarSSM.Enabled = False
        Me.IniciarSSM.Image = CType(resources.GetObject("IniciarSSM.Image"), System.Drawing.Image)
        Me.IniciarSSM.ImageTransparentColor = System.Drawing.Color.White
        Me.IniciarSSM.Name = "IniciarSSM"
        Me.IniciarSSM.Size = New System.Drawing.Size(249, 22)
        Me.IniciarSSM.Text = "Iniciar Seleccionados"
        '
        'PararSSM
        '
        Me.PararSSM.Enabled = False
        Me.PararSSM.Image = CType(resources.GetObject("PararSSM.Image"), System.Drawing.Image)
        Me.PararSSM.ImageTransparentColor = System.Drawing.Color.White
        Me.PararSSM.Name = "PararSSM"
        Me.PararSSM.Size = New System.Drawing.Size(249, 22)
        Me.PararSSM.Text = "Parar Seleccionados"
        '
        'ApagarSM
        '
        Me.ApagarSM.Image = CType(resources.GetObject("ApagarSM.Image"), System.Drawing.Image)
        Me.ApagarSM.Name = "ApagarSM"
        Me.ApagarSM.Size = New System.Drawing.Size(249, 22)
        Me.ApagarSM.Text = "Apagar"
        '
        'ApagarSigSM
        '
        Me.ApagarSigSM.Enabled = False
        Me.ApagarSigSM.Image = CType(resources.GetObject("ApagarSigSM.Image"), System.Drawing.Image)
        Me.ApagarSigSM.Name = "ApagarSigSM"
        Me.ApagarSigSM.Size = New System.Drawing.Size(249, 22)
        Me.ApagarSigSM.Text = "Apagar al terminar archivo actual"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(246, 6)
        '
        'AñadirSM
        '
        Me.AñadirSM.Image = CType(resources.GetObject("AñadirSM.Image"), System.Drawing.Image)
        Me.AñadirSM.Name = "AñadirSM"
        Me.AñadirSM.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.AñadirSM.Size = New System.Drawing.Size(249, 22)
        Me.AñadirSM.Text = "Añadir"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(246, 6)
        '
        'AbrirSM
        '
        Me.AbrirSM.Image = CType(resources.GetObject("AbrirSM.Image"), System.Drawing.Image)
        Me.AbrirSM.Name = "AbrirSM"
        Me.AbrirSM.Size = New System.Drawing.Size(249, 22)
        Me.AbrirSM.Text = "Importar lista"
        '
        'GuardarSM
        '
        Me.GuardarSM.Image = CType(resources.GetObject("GuardarSM.Image"), System.Drawing.Image)
        Me.GuardarSM.Name = "GuardarSM"
        Me.GuardarSM.Size = New System.Drawing.Size(249, 22)
        Me.GuardarSM.Text = "Exportar lista"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(246, 6)
        '
        'SalirSM
        '
        Me.SalirSM.Image = CType(resources.GetObject("SalirSM.Image"), System.Drawing.Image)
        Me.SalirSM.Name = "SalirSM"
        Me.SalirSM.Size = New System.Drawing.Size(249, 22)
        Me.SalirSM.Text = "Salir"
        '
        'EdicionSM
        '
        Me.EdicionSM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CortarSM, Me.CopiarSM, Me.EliminarSM, Me.SelecSM})
        Me.EdicionSM.Name = "EdicionSM"
        Me.EdicionSM.Size = New System.Drawing.Size(58, 20)
        Me.EdicionSM.Text = "Edicion"
        '
        'CortarSM
        '
        Me.CortarSM.Enabled = False
        Me.CortarSM.Image = CType(resources.GetObject("CortarSM.Image"), System.Drawing.Image)
        Me.CortarSM.Name = "CortarSM"
        Me.CortarSM.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CortarSM.Size = New System.Drawing.Size(202, 22)
        Me.CortarSM.Text = "Cortar"
        '
        'CopiarSM
        '
        Me.CopiarSM.Enabled = False
        Me.CopiarSM.Image = CType(resources.GetObject("CopiarSM.Image"), System.Drawing.Image)
        Me.CopiarSM.Name = "CopiarSM"
        Me.CopiarSM.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopiarSM.Size = New System.Drawing.Size(202, 22)
        Me.CopiarSM.Text = "Copiar enlace"
        '
        'EliminarSM
        '
        Me.EliminarSM.Enabled = False
        Me.EliminarSM.Image = CType(resources.GetObject("EliminarSM.Image"), System.Drawing.Image)
        Me.EliminarSM.Name = "EliminarSM"
        Me.EliminarSM.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.EliminarSM.Size = New System.Drawing.Size(202, 22)
        Me.EliminarSM.Text = "Eliminar enlace"
        '
        'SelecSM
        '
        Me.SelecSM.Enabled = False
        Me.SelecSM.Name = "SelecSM"
        Me.SelecSM.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SelecSM.Size = New System.Drawing.Size(202, 22)
        Me.SelecSM.Text = "Seleccionar todo"
        '
        'OpcionesMSM
        '
        Me.OpcionesMSM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BuscarActSM, Me.EstadisSM, Me.OpcionesSM, Me.LimiteVelocidadSM, Me.CapsManualesToolStripMenuItem, Me.CuentasSM})
        Me.OpcionesMSM.Name = "OpcionesMSM"
        Me.OpcionesMSM.Size = New System.Drawing.Size(69, 20)
        Me.OpcionesMSM.Text = "Opciones"
        '
        'BuscarActSM
        '
        Me.BuscarActSM.Name = "BuscarActSM"
        Me.BuscarActSM.Size = New System.Drawing.Size(211, 22)
        Me.BuscarActSM.Text = "Buscar Actualizacion"
        '
        'EstadisSM
        '
        Me.EstadisSM.Name = "EstadisSM"
        Me.EstadisSM.Size = New System.Drawing.Size(211, 22)
        Me.EstadisSM.Text = "Estadisticas"
        '
        'OpcionesSM
        '
        Me.OpcionesSM.Image = CType(resources.GetObject("OpcionesSM.Image"), System.Drawing.Image)
        Me.OpcionesSM.Name = "OpcionesSM"
        Me.OpcionesSM.Size = New System.Drawing.Size(211, 22)
        Me.OpcionesSM.Text = "Opciones"
        '
        'LimiteVelocidadSM
        '
        Me.LimiteVelocidadSM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SinLimiteToolStripMenuItem, Me.ToolStripSeparator12, Me.KbsToolStripMenuItem, Me.KBsToolStripMenuItem1, Me.KBsToolStripMenuItem2, Me.KBsToolStripMenuItem3, Me.KBsToolStripMenuItem4, Me.KBsToolStripMenuItem5, Me.KBsToolStripMenuItem6, Me.KBsToolStripMenuItem7, Me.KBsToolStripMenuItem8, Me.KBsToolStripMenuItem9, Me.KBsToolStripMenuItem10, Me.KBsToolStripMenuItem11, Me.KBsToolStripMenuItem12, Me.KBsToolStripMenuItem13, Me.KBsToolStripMenuItem14, Me.ManualSM})
        Me.LimiteVelocidadSM.Name = "LimiteVelocidadSM"
        Me.LimiteVelocidadSM.Size = New System.Drawing.Size(211, 22)
        Me.LimiteVelocidadSM.Text = "Limite velocidad descarga"
        '
        'SinLimiteToolStripMenuItem
        '
        Me.SinLimiteToolStripMenuItem.Name = "SinLimiteToolStripMenuItem"
        Me.SinLimiteToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.SinLimiteToolStripMenuItem.Tag = "0"
        Me.SinLimiteToolStripMenuItem.Text = "Sin limite"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(120, 6)
        '
        'KbsToolStripMenuItem
        '
        Me.KbsToolStripMenuItem.Name = "KbsToolStripMenuItem"
        Me.KbsToolStripMenuItem.Size = New System.Drawing.Size(123, 22)
        Me.KbsToolStripMenuItem.Tag = "10"
        Me.KbsToolStripMenuItem.Text = "10 KB/s"
        '
        'KBsToolStripMenuItem1
        '
        Me.KBsToolStripMenuItem1.Name = "KBsToolStripMenuItem1"
        Me.KBsToolStripMenuItem1.Size = New System.Drawing.Size(123, 22)
        Me.KBsToolStripMenuItem1.Tag = "20"
        Me.KBsToolStripMenuItem1.Text = "20 KB/s"
        '
        'KBsToolStripMenuItem2
        '
        Me.KBsToolStripMenuItem2.Name = "KBsToolStripMenuItem2"
        Me.KBsToolStripMenuItem2.Size = New System.Drawing.Size(123, 22)
        Me.KBsToolStripMenuItem2.Tag = "30"
        Me.KBsToolStripMenuItem2.Text = "30 KB/s"
        '
        'KBsToolStripMenuItem3
        '
        Me.KBsToolStripMenuItem3.Name = "KBsToolStripMenuItem3"
        Me.KBsToolStripMenuItem3.Size = New System.Drawing.Size(123, 22)
        Me.KBsToolStripMenuItem3.Tag = "40"
        Me.KBsToolStripMenuItem3.Text = "40 KB/s"
        '
        'KBsToolStripMenuItem4
        '
        Me.KBsToolStripMenuItem4.Name = "KBsToolStripMenuItem4"
        Me.KBsToolStripMenuItem4.Size = New System.Drawing.Size(123, 22)
        Me.KBsToolStripMenuItem4.Tag = "50"
        Me.KBsToolStripMenuItem4.Text = "50 KB/s"
        '
        'KBsToolStripMenuItem5
        '
        Me.KBsToolStripMenuItem5.Name = "KBsToolStripMenuItem5"
        Me.KBsToolStripMenuItem5.Size = New System.Drawing.Size(123, 22)
        Me.KBsToolStripMenuItem5.Tag = "60"
        Me.KBsToolStripMenuItem5.Text = "60 KB/s"
        '
        'KBsToolStripMenuItem6
        '
        Me.KBsToolStripMenuItem6.Name = "KBsToolStripMenuItem6"
        Me.KBsToolStripMenuItem6.Size = New System.Drawing.Size(123, 22)
        Me.KBsToolStripMenuItem6.Tag = "70"
        Me.KBsToolStripMenuItem6.Text = "70 KB/s"
        '
        'KBsToolStripMenuItem7
        '
        Me.KBsToolStripMenuItem7.Name = "KBsToolStripMenuItem7"
        Me.KBsToolStripMenuItem7.Size = New System.Drawing.Size(123, 22)
        Me.KBsToolStripMenuItem7.Tag = "80"
        Me.KBsToolStripMenuItem7.Text = "80 KB/s"
        '
        'KBsToolStripMenuItem8
        '
        Me.KBsToolStripMenuItem8.Name = "KBsToolStripMenuItem8"
        Me.KBsToolStripMenuItem8.Size = New System.Drawing.Size(123, 22)
        Me.KBsToolStripMenuItem8.Tag = "90"
        Me.KBsToolStripMenuItem8.Text = "90 KB/s"
        '
        'KBsToolStripMenuItem9
        '
        Me.KBsToolStripMenuItem9.Name = "KBsToolStripMenuItem9"
        Me.KBsToolStripMenuItem9.Size = New System.Drawing.Size(123, 22)
        Me.KBsToolStripMenuItem9.Tag = "100"
        Me.KBsToolStripMenuItem9.Text = "100 KB/s"
        '
        'KBsToolStripMenuItem10
        '
        Me.KBsToolStripMenuItem10.Name = "KBsToolStripMenuItem10"
        Me.KBsToolStripMenuItem10.Size = New System.Drawing.Size(123, 22)
        Me.KBsToolStripMenuItem10.Tag = "120"
        Me.KBsToolStripMenuItem10.Text = "120 KB/s"
        '
        'KBsToolStripMenuItem11
        '
        Me.KBsToolStripMenuItem11.Name = "KBsToolStripMenuItem11"
        Me.KBsToolStripMenuItem11.Size = New System.Drawing.Size(123, 22)
        Me.KBsToolStripMenuItem11.Tag = "140"
        Me.KBsToolStripMenuItem11.Text = "140 KB/s"
        '
        'KBsToolStripMenuItem12
        '
        Me.KBsToolStripMenuItem12.Name = "KBsToolStripMenuItem12"
        Me.KBsToolStripMenuItem12.Size = New System.Drawing.Size(123, 22)
        Me.KBsToolStripMenuItem12.Tag = "160"
        Me.KBsToolStripMenuItem12.Text = "160 KB/s"
        '
        'KBsToolStripMenuItem13
        '
        Me.KBsToolStripMenuItem13.Name = "KBsToolStripMenuItem13"
        Me.KBsToolStripMenuItem13.Size = New System.Drawing.Size(123, 22)
        Me.KBsToolStripMenuItem13.Tag = "180"
        Me.KBsToolStripMenuItem13.Text = "180 KB/s"
        '
        'KBsToolStripMenuItem14
        '
        Me.KBsToolStripMenuItem14.Name = "KBsToolStripMenuItem14"
        Me.KBsToolStripMenuItem14.Size = New System.Drawing.Size(123, 22)
        Me.KBsToolStripMenuItem14.Tag = "200"
        Me.KBsToolStripMenuItem14.Text = "200 KB/s"
        '
        'ManualSM
        '
        Me.ManualSM.Name = "ManualSM"
        Me.ManualSM.Size = New System.Drawing.Size(123, 22)
        Me.ManualSM.Text = "Manual"
        '
        'CapsManualesToolStripMenuItem
        '
        Me.CapsManualesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CapBManualSM, Me.CapESManualSM, Me.CapGManualSM, Me.CapHManualSM, Me.CapLetitbitManualSM, Me.CapLixSM, Me.CapMegasharesManualSM, Me.CapManualSM, Me.CapNManualSM, Me.CapZidduManualSM})
        Me.CapsManualesToolStripMenuItem.Name = "CapsManualesToolStripMenuItem"
        Me.CapsManualesToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.CapsManualesToolStripMenuItem.Text = "Caps Manuales"
        '
        'CapBManualSM
        '
        Me.CapBManualSM.Name = "CapBManualSM"
        Me.CapBManualSM.Size = New System.Drawing.Size(268, 22)
        Me.CapBManualSM.Text = "Badongo"
        '
        'CapESManualSM
        '
        Me.CapESManualSM.Name = "CapESManualSM"
        Me.CapESManualSM.Size = New System.Drawing.Size(268, 22)
        Me.CapESManualSM.Text = "Easy-Share"
        '
        'CapGManualSM
        '
        Me.CapGManualSM.Name = "CapGManualSM"
        Me.CapGManualSM.Size = New System.Drawing.Size(268, 22)
        Me.CapGManualSM.Text = "Gigazise"
        '
        'CapHManualSM
        '
        Me.CapHManualSM.Name = "CapHManualSM"
        Me.CapHManualSM.Size = New System.Drawing.Size(268, 22)
        Me.CapHManualSM.Text = "Hotfile"
        Me.CapHManualSM.Visible = False
        '
        'CapLetitbitManualSM
        '
        Me.CapLetitbitManualSM.Name = "CapLetitbitManualSM"
        Me.CapLetitbitManualSM.Size = New System.Drawing.Size(268, 22)
        Me.CapLetitbitManualSM.Text = "Letitbit y Shareflare"
        '
        'CapLixSM
        '
        Me.CapLixSM.Name = "CapLixSM"
        Me.CapLixSM.Size = New System.Drawing.Size(268, 22)
        Me.CapLixSM.Text = "Lix.in"
        Me.CapLixSM.Visible = False
        '
        'CapMegasharesManualSM
        '
        Me.CapMegasharesManualSM.Name = "CapMegasharesManualSM"
        Me.CapMegasharesManualSM.Size = New System.Drawing.Size(268, 22)
        Me.CapMegasharesManualSM.Text = "Megashares"
        '
        'CapManualSM
        '
        Me.CapManualSM.Name = "CapManualSM"
        Me.CapManualSM.Size = New System.Drawing.Size(268, 22)
        Me.CapManualSM.Text = "Megaupload, Megarotic y Megaporn"
        '
        'CapNManualSM
        '
        Me.CapNManualSM.Name = "CapNManualSM"
        Me.CapNManualSM.Size = New System.Drawing.Size(268, 22)
        Me.CapNManualSM.Text = "Netload"
        '
        'CapZidduManualSM
        '
        Me.CapZidduManualSM.Name = "CapZidduManualSM"
        Me.CapZidduManualSM.Size = New System.Drawing.Size(268, 22)
        Me.CapZidduManualSM.Text = "Ziddu"
        '
        'CuentasSM
        '
        Me.CuentasSM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AñadirCuentaSM, Me.ToolStripSeparator17})
        Me.CuentasSM.Name = "CuentasSM"
        Me.CuentasSM.Size = New System.Drawing.Size(211, 22)
        Me.CuentasSM.Text = "Cuentas"
        '
        'AñadirCuentaSM
        '
        Me.AñadirCuentaSM.Name = "AñadirCuentaSM"
        Me.AñadirCuentaSM.Size = New System.Drawing.Size(150, 22)
        Me.AñadirCuentaSM.Text = "Añadir Cuenta"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(147, 6)
        '
        'VistaSM
        '
        Me.VistaSM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConCarpetasSM, Me.ClasicaSM})
        Me.VistaSM.Name = "VistaSM"
        Me.VistaSM.Size = New System.Drawing.Size(44, 20)
        Me.VistaSM.Text = "Vista"
        '
        'ConCarpetasSM
        '
        Me.ConCarpetasSM.Name = "ConCarpetasSM"
        Me.ConCarpetasSM.Size = New System.Drawing.Size(230, 22)
        Me.ConCarpetasSM.Text = "Con carpetas (Recomendada)"
        '
        'ClasicaSM
        '
        Me.ClasicaSM.Name = "ClasicaSM"
        Me.ClasicaSM.Size = New System.Drawing.Size(230, 22)
        Me.ClasicaSM.Text = "Clasica"
        '
        'IdiomaSM
        '
        Me.IdiomaSM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BulgaroSM, Me.CatalanSM, Me.AlemanSM, Me.InglesSM, Me.EspañolSM, Me.FrancesSM, Me.GallegoSM, Me.CroataSM, Me.ItalianoSM, Me.NederlandseSM, Me.PortuguesSM, Me.PortuguesBRSM, Me.TurcoSM, Me.RumanoSM, Me.CoreanoSM})
        Me.IdiomaSM.Name = "IdiomaSM"
        Me.IdiomaSM.Size = New System.Drawing.Size(56, 20)
        Me.IdiomaSM.Tag = "hr-HR"
        Me.IdiomaSM.Text = "Idioma"
        '
        'BulgaroSM
        '
        Me.BulgaroSM.Image = CType(resources.GetObject("BulgaroSM.Image"), System.Drawing.Image)
        Me.BulgaroSM.Name = "BulgaroSM"
        Me.BulgaroSM.Size = New System.Drawing.Size(192, 22)
        Me.BulgaroSM.Tag = "bg-BG"
        Me.BulgaroSM.Text = "Български"
        '
        'CatalanSM
        '
        Me.CatalanSM.Image = CType(resources.GetObject("CatalanSM.Image"), System.Drawing.Image)
        Me.CatalanSM.Name = "CatalanSM"
        Me.CatalanSM.Size = New System.Drawing.Size(192, 22)
        Me.CatalanSM.Tag = "ca-ES"
        Me.CatalanSM.Text = "Català"
        '
        'AlemanSM
        '
        Me.AlemanSM.Image = CType(resources.GetObject("AlemanSM.Image"), System.Drawing.Image)
        Me.AlemanSM.Name = "AlemanSM"
        Me.AlemanSM.Size = New System.Drawing.Size(192, 22)
        Me.AlemanSM.Tag = "de-DE"
        Me.AlemanSM.Text = "Deutsch"
        '
        'InglesSM
        '
        Me.InglesSM.Image = CType(resources.GetObject("InglesSM.Image"), System.Drawing.Image)
        Me.InglesSM.Name = "InglesSM"
        Me.InglesSM.Size = New System.Drawing.Size(192, 22)
        Me.InglesSM.Tag = "en"
        Me.InglesSM.Text = "English"
        '
        'EspañolSM
        '
        Me.EspañolSM.Checked = True
        Me.EspañolSM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EspañolSM.Image = CType(resources.GetObject("EspañolSM.Image"), System.Drawing.Image)
        Me.EspañolSM.Name = "EspañolSM"
        Me.EspañolSM.Size = New System.Drawing.Size(192, 22)
        Me.EspañolSM.Tag = "es"
        Me.EspañolSM.Text = "Español"
        '
        'FrancesSM
        '
        Me.FrancesSM.Image = CType(resources.GetObject("FrancesSM.Image"), System.Drawing.Image)
        Me.FrancesSM.Name = "FrancesSM"
        Me.FrancesSM.Size = New System.Drawing.Size(192, 22)
        Me.FrancesSM.Tag = "fr-FR"
        Me.FrancesSM.Text = "Français"
        '
        'GallegoSM
        '
        Me.GallegoSM.Image = CType(resources.GetObject("GallegoSM.Image"), System.Drawing.Image)
        Me.GallegoSM.Name = "GallegoSM"
        Me.GallegoSM.Size = New System.Drawing.Size(192, 22)
        Me.GallegoSM.Tag = "gl-ES"
        Me.GallegoSM.Text = "Galego"
        '
        'CroataSM
        '
        Me.CroataSM.Image = CType(resources.GetObject("CroataSM.Image"), System.Drawing.Image)
        Me.CroataSM.Name = "CroataSM"
        Me.CroataSM.Size = New System.Drawing.Size(192, 22)
        Me.CroataSM.Tag = "hr-HR"
        Me.CroataSM.Text = "Hrvatski"
        '
        'ItalianoSM
        '
        Me.ItalianoSM.Image = CType(resources.GetObject("ItalianoSM.Image"), System.Drawing.Image)
        Me.ItalianoSM.Name = "ItalianoSM"
        Me.ItalianoSM.Size = New System.Drawing.Size(192, 22)
        Me.ItalianoSM.Tag = "it-IT"
        Me.ItalianoSM.Text = "Italiano"
        '
        'NederlandseSM
        '
        Me.NederlandseSM.Image = CType(resources.GetObject("NederlandseSM.Image"), System.Drawing.Image)
        Me.NederlandseSM.Name = "NederlandseSM"
        Me.NederlandseSM.Size = New System.Drawing.Size(192, 22)
        Me.NederlandseSM.Tag = "nl-NL"
        Me.NederlandseSM.Text = "Nederlands"
        '
        'PortuguesSM
        '
        Me.PortuguesSM.Image = CType(resources.GetObject("PortuguesSM.Image"), System.Drawing.Image)
        Me.PortuguesSM.Name = "PortuguesSM"
        Me.PortuguesSM.Size = New System.Drawing.Size(192, 22)
        Me.PortuguesSM.Tag = "pt-PT"
        Me.PortuguesSM.Text = "Português de Portugal"
        '
        'PortuguesBRSM
        '
        Me.PortuguesBRSM.Image = CType(resources.GetObject("PortuguesBRSM.Image"), System.Drawing.Image)
        Me.PortuguesBRSM.Name = "PortuguesBRSM"
        Me.PortuguesBRSM.Size = New System.Drawing.Size(192, 22)
        Me.PortuguesBRSM.Tag = "pt-BR"
        Me.PortuguesBRSM.Text = "Português do Brasil"
        '
        'TurcoSM
        '
        Me.TurcoSM.Image = CType(resources.GetObject("TurcoSM.Image"), System.Drawing.Image)
        Me.TurcoSM.Name = "TurcoSM"
        Me.TurcoSM.Size = New System.Drawing.Size(192, 22)
        Me.TurcoSM.Tag = "tr-TR"
        Me.TurcoSM.Text = "Türkçe"
        '
        'RumanoSM
        '
        Me.RumanoSM.Image = CType(resources.GetObject("RumanoSM.Image"), System.Drawing.Image)
        Me.RumanoSM.Name = "RumanoSM"
        Me.RumanoSM.Size = New System.Drawing.Size(192, 22)
        Me.RumanoSM.Tag = "ro-RO"
        Me.RumanoSM.Text = "Romanian"
        '
        'CoreanoSM
        '
        Me.CoreanoSM.Image = CType(resources.GetObject("CoreanoSM.Image"), System.Drawing.Image)
        Me.CoreanoSM.Name = "CoreanoSM"
        Me.CoreanoSM.Size = New System.Drawing.Size(192, 22)
        Me.CoreanoSM.Tag = "ko-KR"
        Me.CoreanoSM.Text = "한국어"
        '
        'AyudaSM
        '
        Me.AyudaSM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TutorialesSM, Me.FAQSM, Me.AcercaSM})
        Me.AyudaSM.Name = "AyudaSM"
        Me.AyudaSM.Size = New System.Drawing.Size(53, 20)
        Me.AyudaSM.Text = "Ayuda"
        '
        'TutorialesSM
        '
        Me.TutorialesSM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurarFGSM, Me.ConfigurarRCSM})
        Me.TutorialesSM.Name = "TutorialesSM"
        Me.TutorialesSM.Size = New System.Drawing.Size(138, 22)
        Me.TutorialesSM.Text = "Tutoriales"
        '
        'ConfigurarFGSM
        '
        Me.ConfigurarFGSM.Name = "ConfigurarFGSM"
        Me.ConfigurarFGSM.Size = New System.Drawing.Size(335, 22)
        Me.ConfigurarFGSM.Text = "Como configurar FlashGot para usarlo con RDesc"
        '
        'ConfigurarRCSM
        '
        Me.ConfigurarRCSM.Name = "ConfigurarRCSM"
        Me.ConfigurarRCSM.Size = New System.Drawing.Size(335, 22)
        Me.ConfigurarRCSM.Text = "Como configurar y activar el reconector de RDesc"
        '
        'FAQSM
        '
        Me.FAQSM.Name = "FAQSM"
        Me.FAQSM.Size = New System.Drawing.Size(138, 22)
        Me.FAQSM.Text = "F.A.Q."
        '
        'AcercaSM
        '
        Me.AcercaSM.Name = "AcercaSM"
        Me.AcercaSM.Size = New System.Drawing.Size(138, 22)
        Me.AcercaSM.Text = "Acerca de ..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlaySB, Me.PararSB, Me.IniciarSelSB, Me.ParaSelSB, Me.ApagarSB, Me.ApagarSigSB, Me.ToolStripSeparator1, Me.ExtraerSB, Me.DetenerExtSB, Me.ToolStripSeparator18, Me.ReconecSB, Me.EjecutarAhoraSB, Me.ToolStripSeparator2, Me.AñadirSB, Me.ToolStripSeparator3, Me.AbrirSB, Me.GuardarSB, Me.ToolStripSeparator4, Me.CortarSB, Me.CopiarSB, Me.EliminarSB, Me.ToolStripSeparator5, Me.PrincipioSB, Me.SubirSB, Me.BajarSB, Me.FinalSB, Me.ToolStripSeparator6, Me.OpcionesSB, Me.EstadisSB, Me.ToolStripSeparator7, Me.ExpandirSB, Me.ContraerSB, Me.ToolStripSeparator16, Me.SalirSB, Me.BuscarSB, Me.TextSB})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(889, 25)
        Me.ToolStrip1.TabIndex = 12
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'PlaySB
        '
        Me.PlaySB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PlaySB.Enabled = False
        Me.PlaySB.Image = CType(resources.GetObject("PlaySB.Image"), System.Drawing.Image)
        Me.PlaySB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PlaySB.Name = "PlaySB"
        Me.PlaySB.Size = New System.Drawing.Size(23, 22)
        Me.PlaySB.Text = "ToolStripButton1"
        Me.PlaySB.ToolTipText = "Iniciar Todo"
        '
        'PararSB
        '
        Me.PararSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PararSB.Enabled = False
        Me.PararSB.Image = CType(resources.GetObject("PararSB.Image"), System.Drawing.Image)
        Me.PararSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PararSB.Name = "PararSB"
        Me.PararSB.Size = New System.Drawing.Size(23, 22)
        Me.PararSB.Text = "Parar Todo"
        '
        'IniciarSelSB
        '
        Me.IniciarSelSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IniciarSelSB.Enabled = False
        Me.IniciarSelSB.Image = CType(resources.GetObject("IniciarSelSB.Image"), System.Drawing.Image)
        Me.IniciarSelSB.ImageTransparentColor = System.Drawing.Color.White
        Me.IniciarSelSB.Name = "IniciarSelSB"
        Me.IniciarSelSB.Size = New System.Drawing.Size(23, 22)
        Me.IniciarSelSB.Text = "ToolStripButton2"
        Me.IniciarSelSB.ToolTipText = "Iniciar enlaces seleccionados"
        '
        'ParaSelSB
        '
        Me.ParaSelSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ParaSelSB.Enabled = False
        Me.ParaSelSB.Image = CType(resources.GetObject("ParaSelSB.Image"), System.Drawing.Image)
        Me.ParaSelSB.ImageTransparentColor = System.Drawing.Color.White
        Me.ParaSelSB.Name = "ParaSelSB"
        Me.ParaSelSB.Size = New System.Drawing.Size(23, 22)
        Me.ParaSelSB.Text = "Detener enlaces seleccionados"
        '
        'ApagarSB
        '
        Me.ApagarSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ApagarSB.Image = CType(resources.GetObject("ApagarSB.Image"), System.Drawing.Image)
        Me.ApagarSB.ImageTransparentColor = System.Drawing.Color.White
        Me.ApagarSB.Name = "ApagarSB"
        Me.ApagarSB.Size = New System.Drawing.Size(23, 22)
        Me.ApagarSB.Text = "ToolStripButton1"
        Me.ApagarSB.ToolTipText = "Activar apagado del pc al terminar descargas en cola"
        '
        'ApagarSigSB
        '
        Me.ApagarSigSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ApagarSigSB.Enabled = False
        Me.ApagarSigSB.Image = CType(resources.GetObject("ApagarSigSB.Image"), System.Drawing.Image)
        Me.ApagarSigSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ApagarSigSB.Name = "ApagarSigSB"
        Me.ApagarSigSB.Size = New System.Drawing.Size(23, 22)
        Me.ApagarSigSB.Text = "ToolStripButton1"
        Me.ApagarSigSB.ToolTipText = "Activar apagado del pc al terminar la descarga del archivo en curso"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ExtraerSB
        '
        Me.ExtraerSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExtraerSB.Image = CType(resources.GetObject("ExtraerSB.Image"), System.Drawing.Image)
        Me.ExtraerSB.ImageTransparentColor = System.Drawing.Color.White
        Me.ExtraerSB.Name = "ExtraerSB"
        Me.ExtraerSB.Size = New System.Drawing.Size(23, 22)
        Me.ExtraerSB.Text = "Extraer todo"
        '
        'DetenerExtSB
        '
        Me.DetenerExtSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DetenerExtSB.Image = CType(resources.GetObject("DetenerExtSB.Image"), System.Drawing.Image)
        Me.DetenerExtSB.ImageTransparentColor = System.Drawing.Color.White
        Me.DetenerExtSB.Name = "DetenerExtSB"
        Me.DetenerExtSB.Size = New System.Drawing.Size(23, 22)
        Me.DetenerExtSB.Text = "Parar extracion"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 25)
        '
        'ReconecSB
        '
        Me.ReconecSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ReconecSB.Image = CType(resources.GetObject("ReconecSB.Image"), System.Drawing.Image)
        Me.ReconecSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ReconecSB.Name = "ReconecSB"
        Me.ReconecSB.Size = New System.Drawing.Size(23, 22)
        Me.ReconecSB.Text = "ToolStripButton1"
        Me.ReconecSB.ToolTipText = "Activar reconector"
        '
        'EjecutarAhoraSB
        '
        Me.EjecutarAhoraSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EjecutarAhoraSB.Image = CType(resources.GetObject("EjecutarAhoraSB.Image"), System.Drawing.Image)
        Me.EjecutarAhoraSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EjecutarAhoraSB.Name = "EjecutarAhoraSB"
        Me.EjecutarAhoraSB.Size = New System.Drawing.Size(23, 22)
        Me.EjecutarAhoraSB.Text = "ToolStripButton1"
        Me.EjecutarAhoraSB.ToolTipText = "Ejecutar Reconector Ahora"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'AñadirSB
        '
        Me.AñadirSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AñadirSB.Image = CType(resources.GetObject("AñadirSB.Image"), System.Drawing.Image)
        Me.AñadirSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AñadirSB.Name = "AñadirSB"
        Me.AñadirSB.Size = New System.Drawing.Size(23, 22)
        Me.AñadirSB.Text = "ToolStripButton2"
        Me.AñadirSB.ToolTipText = "Añadir enlaces"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'AbrirSB
        '
        Me.AbrirSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AbrirSB.Image = CType(resources.GetObject("AbrirSB.Image"), System.Drawing.Image)
        Me.AbrirSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AbrirSB.Name = "AbrirSB"
        Me.AbrirSB.Size = New System.Drawing.Size(23, 22)
        Me.AbrirSB.Text = "ToolStripButton3"
        Me.AbrirSB.ToolTipText = "Importar lista de descarga"
        '
        'GuardarSB
        '
        Me.GuardarSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.GuardarSB.Image = CType(resources.GetObject("GuardarSB.Image"), System.Drawing.Image)
        Me.GuardarSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarSB.Name = "GuardarSB"
        Me.GuardarSB.Size = New System.Drawing.Size(23, 22)
        Me.GuardarSB.Text = "ToolStripButton1"
        Me.GuardarSB.ToolTipText = "Exportar lista de descarga"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'CortarSB
        '
        Me.CortarSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CortarSB.Enabled = False
        Me.CortarSB.Image = CType(resources.GetObject("CortarSB.Image"), System.Drawing.Image)
        Me.CortarSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CortarSB.Name = "CortarSB"
        Me.CortarSB.Size = New System.Drawing.Size(23, 22)
        Me.CortarSB.Text = "ToolStripButton1"
        Me.CortarSB.ToolTipText = "Cortar"
        '
        'CopiarSB
        '
        Me.CopiarSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CopiarSB.Enabled = False
        Me.CopiarSB.Image = CType(resources.GetObject("CopiarSB.Image"), System.Drawing.Image)
        Me.CopiarSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopiarSB.Name = "CopiarSB"
        Me.CopiarSB.Size = New System.Drawing.Size(23, 22)
        Me.CopiarSB.Text = "ToolStripButton1"
        Me.CopiarSB.ToolTipText = "Copiar"
        '
        'EliminarSB
        '
        Me.EliminarSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EliminarSB.Enabled = False
        Me.EliminarSB.Image = CType(resources.GetObject("EliminarSB.Image"), System.Drawing.Image)
        Me.EliminarSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EliminarSB.Name = "EliminarSB"
        Me.EliminarSB.Size = New System.Drawing.Size(23, 22)
        Me.EliminarSB.Text = "ToolStripButton1"
        Me.EliminarSB.ToolTipText = "Eliminar"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'PrincipioSB
        '
        Me.PrincipioSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrincipioSB.Enabled = False
        Me.PrincipioSB.Image = CType(resources.GetObject("PrincipioSB.Image"), System.Drawing.Image)
        Me.PrincipioSB.ImageTransparentColor = System.Drawing.Color.White
        Me.PrincipioSB.Name = "PrincipioSB"
        Me.PrincipioSB.Size = New System.Drawing.Size(23, 22)
        Me.PrincipioSB.Text = "ToolStripButton1"
        Me.PrincipioSB.ToolTipText = "Poner al principio de la lista"
        '
        'SubirSB
        '
        Me.SubirSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SubirSB.Enabled = False
        Me.SubirSB.Image = CType(resources.GetObject("SubirSB.Image"), System.Drawing.Image)
        Me.SubirSB.ImageTransparentColor = System.Drawing.Color.White
        Me.SubirSB.Name = "SubirSB"
        Me.SubirSB.Size = New System.Drawing.Size(23, 22)
        Me.SubirSB.Text = "ToolStripButton2"
        Me.SubirSB.ToolTipText = "Subir un nivel en la lista"
        '
        'BajarSB
        '
        Me.BajarSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BajarSB.Enabled = False
        Me.BajarSB.Image = CType(resources.GetObject("BajarSB.Image"), System.Drawing.Image)
        Me.BajarSB.ImageTransparentColor = System.Drawing.Color.White
        Me.BajarSB.Name = "BajarSB"
        Me.BajarSB.Size = New System.Drawing.Size(23, 22)
        Me.BajarSB.Text = "ToolStripButton3"
        Me.BajarSB.ToolTipText = "Bajar un nivel en la lista"
        '
        'FinalSB
        '
        Me.FinalSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.FinalSB.Enabled = False
        Me.FinalSB.Image = CType(resources.GetObject("FinalSB.Image"), System.Drawing.Image)
        Me.FinalSB.ImageTransparentColor = System.Drawing.Color.White
        Me.FinalSB.Name = "FinalSB"
        Me.FinalSB.Size = New System.Drawing.Size(23, 22)
        Me.FinalSB.Text = "ToolStripButton4"
        Me.FinalSB.ToolTipText = "Poner al final de la lista"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'OpcionesSB
        '
        Me.OpcionesSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpcionesSB.Image = CType(resources.GetObject("OpcionesSB.Image"), System.Drawing.Image)
        Me.OpcionesSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpcionesSB.Name = "OpcionesSB"
        Me.OpcionesSB.Size = New System.Drawing.Size(23, 22)
        Me.OpcionesSB.Text = "ToolStripButton1"
        Me.OpcionesSB.ToolTipText = "Opciones"
        '
        'EstadisSB
        '
        Me.EstadisSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EstadisSB.Image = CType(resources.GetObject("EstadisSB.Image"), System.Drawing.Image)
        Me.EstadisSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EstadisSB.Name = "EstadisSB"
        Me.EstadisSB.Size = New System.Drawing.Size(23, 22)
        Me.EstadisSB.Text = "ToolStripButton1"
        Me.EstadisSB.ToolTipText = "Estadisticas"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'ExpandirSB
        '
        Me.ExpandirSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpandirSB.Image = CType(resources.GetObject("ExpandirSB.Image"), System.Drawing.Image)
        Me.ExpandirSB.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ExpandirSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExpandirSB.Name = "ExpandirSB"
        Me.ExpandirSB.Size = New System.Drawing.Size(23, 22)
        Me.ExpandirSB.Text = "ToolStripButton1"
        Me.ExpandirSB.ToolTipText = "Expandir"
        '
        'ContraerSB
        '
        Me.ContraerSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ContraerSB.Image = CType(resources.GetObject("ContraerSB.Image"), System.Drawing.Image)
        Me.ContraerSB.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ContraerSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ContraerSB.Name = "ContraerSB"
        Me.ContraerSB.Size = New System.Drawing.Size(23, 22)
        Me.ContraerSB.Text = "ToolStripButton2"
        Me.ContraerSB.ToolTipText = "Contraer"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 25)
        '
        'SalirSB
        '
        Me.SalirSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SalirSB.Image = CType(resources.GetObject("SalirSB.Image"), System.Drawing.Image)
        Me.SalirSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SalirSB.Name = "SalirSB"
        Me.SalirSB.Size = New System.Drawing.Size(23, 22)
        Me.SalirSB.Text = "ToolStripButton1"
        Me.SalirSB.ToolTipText = "Salir"
        '
        'BuscarSB
        '
        Me.BuscarSB.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.BuscarSB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BuscarSB.Image = CType(resources.GetObject("BuscarSB.Image"), System.Drawing.Image)
        Me.BuscarSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BuscarSB.Name = "BuscarSB"
        Me.BuscarSB.Size = New System.Drawing.Size(23, 22)
        Me.BuscarSB.Text = "ToolStripButton1"
        Me.BuscarSB.ToolTipText = "Pulse aqui para buscar descargas en la web"
        '
        'TextSB
        '
        Me.TextSB.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TextSB.ForeColor = System.Drawing.Color.Silver
        Me.TextSB.Name = "TextSB"
        Me.TextSB.Size = New System.Drawing.Size(160, 25)
        Me.TextSB.Text = "Buscar descargas en la web"
        '
        'BarraEstado
        '
        Me.BarraEstado.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BarraEstado.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ColaBS, Me.Sepa1BS, Me.VelBS, Me.GuBS, Me.LimiteVelBS, Me.HostBS})
        Me.BarraEstado.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.BarraEstado.Location = New System.Drawing.Point(0, 602)
        Me.BarraEstado.Name = "BarraEstado"
        Me.BarraEstado.Size = New System.Drawing.Size(889, 22)
        Me.BarraEstado.TabIndex = 14
        Me.BarraEstado.Text = "StatusStrip1"
        '
        'ColaBS
        '
        Me.ColaBS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ColaBS.Margin = New System.Windows.Forms.Padding(0, 3, 1, 2)
        Me.ColaBS.Name = "ColaBS"
        Me.ColaBS.Size = New System.Drawing.Size(102, 17)
        Me.ColaBS.Text = "21 enlaces en cola"
        Me.ColaBS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Sepa1BS
        '
        Me.Sepa1BS.AutoSize = False
        Me.Sepa1BS.Name = "Sepa1BS"
        Me.Sepa1BS.Size = New System.Drawing.Size(20, 17)
        '
        'VelBS
        '
        Me.VelBS.Name = "VelBS"
        Me.VelBS.Size = New System.Drawing.Size(97, 17)
        Me.VelBS.Text = "Velocidad: 0 kb/s"
        '
        'GuBS
        '
        Me.GuBS.Name = "GuBS"
        Me.GuBS.Size = New System.Drawing.Size(17, 17)
        Me.GuBS.Text = "--"
        '
        'LimiteVelBS
        '
        Me.LimiteVelBS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.LimiteVelBS.Image = CType(resources.GetObject("LimiteVelBS.Image"), System.Drawing.Image)
        Me.LimiteVelBS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.LimiteVelBS.Name = "LimiteVelBS"
        Me.LimiteVelBS.Size = New System.Drawing.Size(111, 20)
        Me.LimiteVelBS.Text = "Limite Velocidad:"
        '
        'HostBS
        '
        Me.HostBS.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.HostBS.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.HostBS.Image = CType(resources.GetObject("HostBS.Image"), System.Drawing.Image)
        Me.HostBS.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HostBS.Name = "HostBS"
        Me.HostBS.Size = New System.Drawing.Size(108, 20)
        Me.HostBS.Text = "Host Soportados"
        '
        'CMEnlaces
        '
        Me.CMEnlaces.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlayTSM, Me.PararTSM, Me.IniciarSTSM, Me.PararSTSM, Me.Sepa4TSM, Me.AñadirTSM, Me.Sepa1TSM, Me.AbrirTSM, Me.GuardarTSM, Me.Sepa2TSM, Me.CortarTSM, Me.CopiarTSM, Me.EliminarTSM, Me.SelecTSM, Me.AbrirNTSM, Me.PropiedadesTSM, Me.ComprobarTSM, Me.Sepa3TSM, Me.PrincipioTSM, Me.SubirTSM, Me.BajarTSM, Me.FinalTSM, Me.ArchivoCTSM, Me.DescargadoCTSM, Me.TamañoCTSM, Me.VelocidadCTSM, Me.TransCTSM, Me.RestanteCTSM, Me.ComentarioCTSM})
        Me.CMEnlaces.Name = "ContextMenuStrip1"
        Me.CMEnlaces.Size = New System.Drawing.Size(255, 578)
        '
        'PlayTSM
        '
        Me.PlayTSM.Image = CType(resources.GetObject("PlayTSM.Image"), System.Drawing.Image)
        Me.PlayTSM.Name = "PlayTSM"
        Me.PlayTSM.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.PlayTSM.Size = New System.Drawing.Size(254, 22)
        Me.PlayTSM.Text = "Iniciar Todo"
        '
        'PararTSM
        '
        Me.PararTSM.Image = CType(resources.GetObject("PararTSM.Image"), System.Drawing.Image)
        Me.PararTSM.Name = "PararTSM"
        Me.PararTSM.Size = New System.Drawing.Size(254, 22)
        Me.PararTSM.Text = "Parar Todo"
        '
        'IniciarSTSM
        '
        Me.IniciarSTSM.Image = CType(resources.GetObject("IniciarSTSM.Image"), System.Drawing.Image)
        Me.IniciarSTSM.ImageTransparentColor = System.Drawing.Color.White
        Me.IniciarSTSM.Name = "IniciarSTSM"
        Me.IniciarSTSM.Size = New System.Drawing.Size(254, 22)
        Me.IniciarSTSM.Text = "Iniciar Seleccionados"
        '
        'PararSTSM
        '
        Me.PararSTSM.Image = CType(resources.GetObject("PararSTSM.Image"), System.Drawing.Image)
        Me.PararSTSM.ImageTransparentColor = System.Drawing.Color.White
        Me.PararSTSM.Name = "PararSTSM"
        Me.PararSTSM.Size = New System.Drawing.Size(254, 22)
        Me.PararSTSM.Text = "Parar Seleccionados"
        '
        'Sepa4TSM
        '
        Me.Sepa4TSM.Name = "Sepa4TSM"
        Me.Sepa4TSM.Size = New System.Drawing.Size(251, 6)
        '
        'AñadirTSM
        '
        Me.AñadirTSM.Image = CType(resources.GetObject("AñadirTSM.Image"), System.Drawing.Image)
        Me.AñadirTSM.Name = "AñadirTSM"
        Me.AñadirTSM.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.AñadirTSM.Size = New System.Drawing.Size(254, 22)
        Me.AñadirTSM.Text = "Añadir"
        '
        'Sepa1TSM
        '
        Me.Sepa1TSM.Name = "Sepa1TSM"
        Me.Sepa1TSM.Size = New System.Drawing.Size(251, 6)
        '
        'AbrirTSM
        '
        Me.AbrirTSM.Image = CType(resources.GetObject("AbrirTSM.Image"), System.Drawing.Image)
        Me.AbrirTSM.Name = "AbrirTSM"
        Me.AbrirTSM.Size = New System.Drawing.Size(254, 22)
        Me.AbrirTSM.Text = "Importar"
        '
        'GuardarTSM
        '
        Me.GuardarTSM.Image = CType(resources.GetObject("GuardarTSM.Image"), System.Drawing.Image)
        Me.GuardarTSM.Name = "GuardarTSM"
        Me.GuardarTSM.Size = New System.Drawing.Size(254, 22)
        Me.GuardarTSM.Text = "Exportar"
        '
        'Sepa2TSM
        '
        Me.Sepa2TSM.Name = "Sepa2TSM"
        Me.Sepa2TSM.Size = New System.Drawing.Size(251, 6)
        '
        'CortarTSM
        '
        Me.CortarTSM.Enabled = False
        Me.CortarTSM.Image = CType(resources.GetObject("CortarTSM.Image"), System.Drawing.Image)
        Me.CortarTSM.Name = "CortarTSM"
        Me.CortarTSM.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CortarTSM.Size = New System.Drawing.Size(254, 22)
        Me.CortarTSM.Text = "Cortar"
        '
        'CopiarTSM
        '
        Me.CopiarTSM.Enabled = False
        Me.CopiarTSM.Image = CType(resources.GetObject("CopiarTSM.Image"), System.Drawing.Image)
        Me.CopiarTSM.Name = "CopiarTSM"
        Me.CopiarTSM.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopiarTSM.Size = New System.Drawing.Size(254, 22)
        Me.CopiarTSM.Text = "Copiar"
        '
        'EliminarTSM
        '
        Me.EliminarTSM.Enabled = False
        Me.EliminarTSM.Image = CType(resources.GetObject("EliminarTSM.Image"), System.Drawing.Image)
        Me.EliminarTSM.Name = "EliminarTSM"
        Me.EliminarTSM.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.EliminarTSM.Size = New System.Drawing.Size(254, 22)
        Me.EliminarTSM.Text = "Eliminar"
        '
        'SelecTSM
        '
        Me.SelecTSM.Enabled = False
        Me.SelecTSM.Name = "SelecTSM"
        Me.SelecTSM.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SelecTSM.Size = New System.Drawing.Size(254, 22)
        Me.SelecTSM.Text = "Seleccionar todo"
        '
        'AbrirNTSM
        '
        Me.AbrirNTSM.Enabled = False
        Me.AbrirNTSM.Name = "AbrirNTSM"
        Me.AbrirNTSM.Size = New System.Drawing.Size(254, 22)
        Me.AbrirNTSM.Text = "Abrir en el navegador"
        '
        'PropiedadesTSM
        '
        Me.PropiedadesTSM.Enabled = False
        Me.PropiedadesTSM.Name = "PropiedadesTSM"
        Me.PropiedadesTSM.Size = New System.Drawing.Size(254, 22)
        Me.PropiedadesTSM.Text = "Propiedades"
        '
        'ComprobarTSM
        '
        Me.ComprobarTSM.Enabled = False
        Me.ComprobarTSM.Name = "ComprobarTSM"
        Me.ComprobarTSM.Size = New System.Drawing.Size(254, 22)
        Me.ComprobarTSM.Text = "Comprobar enlaces seleccionados"
        '
        'Sepa3TSM
        '
        Me.Sepa3TSM.Name = "Sepa3TSM"
        Me.Sepa3TSM.Size = New System.Drawing.Size(251, 6)
        '
        'PrincipioTSM
        '
        Me.PrincipioTSM.Enabled = False
        Me.PrincipioTSM.Image = CType(resources.GetObject("PrincipioTSM.Image"), System.Drawing.Image)
        Me.PrincipioTSM.ImageTransparentColor = System.Drawing.Color.White
        Me.PrincipioTSM.Name = "PrincipioTSM"
        Me.PrincipioTSM.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Left), System.Windows.Forms.Keys)
        Me.PrincipioTSM.Size = New System.Drawing.Size(254, 22)
        Me.PrincipioTSM.Text = "Poner al principio"
        '
        'SubirTSM
        '
        Me.SubirTSM.Enabled = False
        Me.SubirTSM.Image = CType(resources.GetObject("SubirTSM.Image"), System.Drawing.Image)
        Me.SubirTSM.ImageTransparentColor = System.Drawing.Color.White
        Me.SubirTSM.Name = "SubirTSM"
        Me.SubirTSM.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.SubirTSM.Size = New System.Drawing.Size(254, 22)
        Me.SubirTSM.Text = "Subir un nivel"
        '
        'BajarTSM
        '
        Me.BajarTSM.Enabled = False
        Me.BajarTSM.Image = CType(resources.GetObject("BajarTSM.Image"), System.Drawing.Image)
        Me.BajarTSM.ImageTransparentColor = System.Drawing.Color.White
        Me.BajarTSM.Name = "BajarTSM"
        Me.BajarTSM.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.BajarTSM.Size = New System.Drawing.Size(254, 22)
        Me.BajarTSM.Text = "Bajar un nivel"
        '
        'FinalTSM
        '
        Me.FinalTSM.Enabled = False
        Me.FinalTSM.Image = CType(resources.GetObject("FinalTSM.Image"), System.Drawing.Image)
        Me.FinalTSM.ImageTransparentColor = System.Drawing.Color.White
        Me.FinalTSM.Name = "FinalTSM"
        Me.FinalTSM.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Right), System.Windows.Forms.Keys)
        Me.FinalTSM.Size = New System.Drawing.Size(254, 22)
        Me.FinalTSM.Text = "Poner al final"
        '
        'ArchivoCTSM
        '
        Me.ArchivoCTSM.Name = "ArchivoCTSM"
        Me.ArchivoCTSM.Size = New System.Drawing.Size(254, 22)
        Me.ArchivoCTSM.Tag = "Archivo"
        Me.ArchivoCTSM.Text = "Archivo"
        '
        'DescargadoCTSM
        '
        Me.DescargadoCTSM.Name = "DescargadoCTSM"
        Me.DescargadoCTSM.Size = New System.Drawing.Size(254, 22)
        Me.DescargadoCTSM.Tag = "Descargado"
        Me.DescargadoCTSM.Text = "Descargado"
        '
        'TamañoCTSM
        '
        Me.TamañoCTSM.Name = "TamañoCTSM"
        Me.TamañoCTSM.Size = New System.Drawing.Size(254, 22)
        Me.TamañoCTSM.Tag = "Tamaño"
        Me.TamañoCTSM.Text = "Tamaño"
        '
        'VelocidadCTSM
        '
        Me.VelocidadCTSM.Name = "VelocidadCTSM"
        Me.VelocidadCTSM.Size = New System.Drawing.Size(254, 22)
        Me.VelocidadCTSM.Tag = "Velocidad"
        Me.VelocidadCTSM.Text = "Velocidad"
        '
        'TransCTSM
        '
        Me.TransCTSM.Name = "TransCTSM"
        Me.TransCTSM.Size = New System.Drawing.Size(254, 22)
        Me.TransCTSM.Tag = "Tiempo"
        Me.TransCTSM.Text = "Tiempo"
        '
        'RestanteCTSM
        '
        Me.RestanteCTSM.Name = "RestanteCTSM"
        Me.RestanteCTSM.Size = New System.Drawing.Size(254, 22)
        Me.RestanteCTSM.Tag = "Restante"
        Me.RestanteCTSM.Text = "Restante"
        '
        'ComentarioCTSM
        '
        Me.ComentarioCTSM.Name = "ComentarioCTSM"
        Me.ComentarioCTSM.Size = New System.Drawing.Size(254, 22)
        Me.ComentarioCTSM.Tag = "Comentario"
        Me.ComentarioCTSM.Text = "Comentario"
        '
        'OFD1
        '
        Me.OFD1.FileName = "OpenFileDialog1"
        '
        'NI
        '
        Me.NI.ContextMenuStrip = Me.MenuIcono
        Me.NI.Icon = CType(resources.GetObject("NI.Icon"), System.Drawing.Icon)
        Me.NI.Text = "NotifyIcon1"
        '
        'MenuIcono
        '
        Me.MenuIcono.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MostrarTSM3, Me.CuadroInfoTSM3, Me.ToolStripSeparator19, Me.PlayTSM3, Me.PararTSM3, Me.LimiteVelocidadTSM3, Me.ToolStripSeparator14, Me.ReconTSM3, Me.ToolStripSeparator11, Me.AñadirTSM3, Me.OpcionesTSM3, Me.AcercadeTSM3, Me.ToolStripSeparator13, Me.SalirTSM3})
        Me.MenuIcono.Name = "MenuIcono"
        Me.MenuIcono.ShowCheckMargin = True
        Me.MenuIcono.ShowImageMargin = False
        Me.MenuIcono.Size = New System.Drawing.Size(212, 248)
        '
        'MostrarTSM3
        '
        Me.MostrarTSM3.Name = "MostrarTSM3"
        Me.MostrarTSM3.Size = New System.Drawing.Size(211, 22)
        Me.MostrarTSM3.Text = "Mostrar RDesc"
        '
        'CuadroInfoTSM3
        '
        Me.CuadroInfoTSM3.Name = "CuadroInfoTSM3"
        Me.CuadroInfoTSM3.Size = New System.Drawing.Size(211, 22)
        Me.CuadroInfoTSM3.Text = "Cuadro de informacion"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(208, 6)
        '
        'PlayTSM3
        '
        Me.PlayTSM3.Name = "PlayTSM3"
        Me.PlayTSM3.Size = New System.Drawing.Size(211, 22)
        Me.PlayTSM3.Text = "Iniciar Todo"
        '
        'PararTSM3
        '
        Me.PararTSM3.Name = "PararTSM3"
        Me.PararTSM3.Size = New System.Drawing.Size(211, 22)
        Me.PararTSM3.Text = "Detener Todo"
        '
        'LimiteVelocidadTSM3
        '
        Me.LimiteVelocidadTSM3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SLTSM3, Me.ToolStripSeparator15, Me.L10TSM3, Me.L20TSM3, Me.L30TSM3, Me.L40TSM3, Me.L50TSM3, Me.L60TSM3, Me.L70TSM3, Me.L80TSM3, Me.L90TSM3, Me.L100TSM3, Me.L120TSM3, Me.L140TSM3, Me.L160TSM3, Me.L180TSM3, Me.L200TSM3, Me.MTSM3})
        Me.LimiteVelocidadTSM3.Name = "LimiteVelocidadTSM3"
        Me.LimiteVelocidadTSM3.Size = New System.Drawing.Size(211, 22)
        Me.LimiteVelocidadTSM3.Text = "Limite velocidad descarga"
        '
        'SLTSM3
        '
        Me.SLTSM3.Name = "SLTSM3"
        Me.SLTSM3.Size = New System.Drawing.Size(123, 22)
        Me.SLTSM3.Tag = "0"
        Me.SLTSM3.Text = "Sin limite"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(120, 6)
        '
        'L10TSM3
        '
        Me.L10TSM3.Name = "L10TSM3"
        Me.L10TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L10TSM3.Tag = "10"
        Me.L10TSM3.Text = "10 KB/s"
        '
        'L20TSM3
        '
        Me.L20TSM3.Name = "L20TSM3"
        Me.L20TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L20TSM3.Tag = "20"
        Me.L20TSM3.Text = "20 KB/s"
        '
        'L30TSM3
        '
        Me.L30TSM3.Name = "L30TSM3"
        Me.L30TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L30TSM3.Tag = "30"
        Me.L30TSM3.Text = "30 KB/s"
        '
        'L40TSM3
        '
        Me.L40TSM3.Name = "L40TSM3"
        Me.L40TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L40TSM3.Tag = "40"
        Me.L40TSM3.Text = "40 KB/s"
        '
        'L50TSM3
        '
        Me.L50TSM3.Name = "L50TSM3"
        Me.L50TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L50TSM3.Tag = "50"
        Me.L50TSM3.Text = "50 KB/s"
        '
        'L60TSM3
        '
        Me.L60TSM3.Name = "L60TSM3"
        Me.L60TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L60TSM3.Tag = "60"
        Me.L60TSM3.Text = "60 KB/s"
        '
        'L70TSM3
        '
        Me.L70TSM3.Name = "L70TSM3"
        Me.L70TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L70TSM3.Tag = "70"
        Me.L70TSM3.Text = "70 KB/s"
        '
        'L80TSM3
        '
        Me.L80TSM3.Name = "L80TSM3"
        Me.L80TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L80TSM3.Tag = "80"
        Me.L80TSM3.Text = "80 KB/s"
        '
        'L90TSM3
        '
        Me.L90TSM3.Name = "L90TSM3"
        Me.L90TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L90TSM3.Tag = "90"
        Me.L90TSM3.Text = "90 KB/s"
        '
        'L100TSM3
        '
        Me.L100TSM3.Name = "L100TSM3"
        Me.L100TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L100TSM3.Tag = "100"
        Me.L100TSM3.Text = "100 KB/s"
        '
        'L120TSM3
        '
        Me.L120TSM3.Name = "L120TSM3"
        Me.L120TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L120TSM3.Tag = "120"
        Me.L120TSM3.Text = "120 KB/s"
        '
        'L140TSM3
        '
        Me.L140TSM3.Name = "L140TSM3"
        Me.L140TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L140TSM3.Tag = "140"
        Me.L140TSM3.Text = "140 KB/s"
        '
        'L160TSM3
        '
        Me.L160TSM3.Name = "L160TSM3"
        Me.L160TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L160TSM3.Tag = "160"
        Me.L160TSM3.Text = "160 KB/s"
        '
        'L180TSM3
        '
        Me.L180TSM3.Name = "L180TSM3"
        Me.L180TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L180TSM3.Tag = "180"
        Me.L180TSM3.Text = "180 KB/s"
        '
        'L200TSM3
        '
        Me.L200TSM3.Name = "L200TSM3"
        Me.L200TSM3.Size = New System.Drawing.Size(123, 22)
        Me.L200TSM3.Tag = "200"
        Me.L200TSM3.Text = "200 KB/s"
        '
        'MTSM3
        '
        Me.MTSM3.Name = "MTSM3"
        Me.MTSM3.Size = New System.Drawing.Size(123, 22)
        Me.MTSM3.Text = "Manual"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(208, 6)
        '
        'ReconTSM3
        '
        Me.ReconTSM3.Name = "ReconTSM3"
        Me.ReconTSM3.Size = New System.Drawing.Size(211, 22)
        Me.ReconTSM3.Text = "Activar Reconector"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(208, 6)
        '
        'AñadirTSM3
        '
        Me.AñadirTSM3.Name = "AñadirTSM3"
        Me.AñadirTSM3.Size = New System.Drawing.Size(211, 22)
        Me.AñadirTSM3.Text = "Añadir"
        '
        'OpcionesTSM3
        '
        Me.OpcionesTSM3.Name = "OpcionesTSM3"
        Me.OpcionesTSM3.Size = New System.Drawing.Size(211, 22)
        Me.OpcionesTSM3.Text = "Opciones"
        '
        'AcercadeTSM3
        '
        Me.AcercadeTSM3.Name = "AcercadeTSM3"
        Me.AcercadeTSM3.Size = New System.Drawing.Size(211, 22)
        Me.AcercadeTSM3.Text = "Acerca de"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(208, 6)
        '
        'SalirTSM3
        '
        Me.SalirTSM3.Name = "SalirTSM3"
        Me.SalirTSM3.Size = New System.Drawing.Size(211, 22)
        Me.SalirTSM3.Text = "Salir"
        '
        'TMonitorP
        '
        Me.TMonitorP.Interval = 1000
        '
        'TPTimer
        '
        Me.TPTimer.Interval = 30000
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.ItemSize = New System.Drawing.Size(85, 22)
        Me.TabControl1.Location = New System.Drawing.Point(0, 49)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(889, 553)
        Me.TabControl1.TabIndex = 15
        '
        'TabPage1
        '
        Me.TabPage1.ImageIndex = 24
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(881, 523)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Descargas"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.ImageIndex = 23
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(881, 523)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Historial"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.ImageKey = "extraer16.png"
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(881, 523)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Extraer"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ExtBW
        '
        Me.ExtBW.WorkerReportsProgress = True
        Me.ExtBW.WorkerSupportsCancellation = True
        '
        'CMExtraer
        '
        Me.CMExtraer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CambiarContraseñaDesToolStripMenuItem})
        Me.CMExtraer.Name = "CMExtraer"
        Me.CMExtraer.Size = New System.Drawing.Size(287, 26)
        '
        'CambiarContraseñaDesToolStripMenuItem
        '
        Me.CambiarContraseñaDesToolStripMenuItem.Name = "CambiarContraseñaDesToolStripMenuItem"
        Me.CambiarContraseñaDesToolStripMenuItem.Size = New System.Drawing.Size(286, 22)
        Me.CambiarContraseñaDesToolStripMenuItem.Text = "Cambiar contraseña para descomprimir:"
        '
        'Principal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(889, 624)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.BarraEstado)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 400)
        Me.Name = "Principal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.CMErrores.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.BarraEstado.ResumeLayout(False)
        Me.BarraEstado.PerformLayout()
        Me.CMEnlaces.ResumeLayout(False)
        Me.MenuIcono.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.CMExtraer.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
