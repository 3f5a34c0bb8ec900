Namespace My.Resources
    
    '''<summary>
    '''  Clase de recurso fuertemente tipado, para buscar cadenas traducidas, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RDesc.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Reemplaza la propiedad CurrentUICulture del subproceso actual para todas las
        '''  búsquedas de recursos mediante esta clase de recurso fuertemente tipado.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property AbrirNSM_Text() As String
            Get
                Return ResourceManager.GetString("AbrirNSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AbrirSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("AbrirSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AbrirSM_Text() As String
            Get
                Return ResourceManager.GetString("AbrirSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Acerca_Acerca() As String
            Get
                Return ResourceManager.GetString("Acerca_Acerca", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Acerca_Memoria() As String
            Get
                Return ResourceManager.GetString("Acerca_Memoria", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Acerca_RDescVersion() As String
            Get
                Return ResourceManager.GetString("Acerca_RDescVersion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AcercaSM_Text() As String
            Get
                Return ResourceManager.GetString("AcercaSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Actu_RDHost() As String
            Get
                Return ResourceManager.GetString("Actu_RDHost", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ActualizarCap_ErrorAct() As String
            Get
                Return ResourceManager.GetString("ActualizarCap_ErrorAct", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Añ_ContraDescarga() As String
            Get
                Return ResourceManager.GetString("Añ_ContraDescarga", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Añadir_ArchivoSinEnlaces() As String
            Get
                Return ResourceManager.GetString("Añadir_ArchivoSinEnlaces", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Añadir_DirectorioInvalido() As String
            Get
                Return ResourceManager.GetString("Añadir_DirectorioInvalido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Añadir_DirectorioNoValidoT() As String
            Get
                Return ResourceManager.GetString("Añadir_DirectorioNoValidoT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Añadir_NingunEnlaceValido() As String
            Get
                Return ResourceManager.GetString("Añadir_NingunEnlaceValido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AñadirCuentaSM_Text() As String
            Get
                Return ResourceManager.GetString("AñadirCuentaSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AñadirIniSM_Text() As String
            Get
                Return ResourceManager.GetString("AñadirIniSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AñadirLSM_Text() As String
            Get
                Return ResourceManager.GetString("AñadirLSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AñadirSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("AñadirSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AñadirSM_Text() As String
            Get
                Return ResourceManager.GetString("AñadirSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AñadirUrl_DirecSinEnlaces() As String
            Get
                Return ResourceManager.GetString("AñadirUrl_DirecSinEnlaces", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property AñadirUrl_ErrorAccederPagina() As String
            Get
                Return ResourceManager.GetString("AñadirUrl_ErrorAccederPagina", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApagarSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("ApagarSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApagarSigSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("ApagarSigSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApagarSigSM_Text() As String
            Get
                Return ResourceManager.GetString("ApagarSigSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ApagarSM_Text() As String
            Get
                Return ResourceManager.GetString("ApagarSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ArchivoSM_Text() As String
            Get
                Return ResourceManager.GetString("ArchivoSM_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ascendente() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ascendente", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property AyudaSM_Text() As String
            Get
                Return ResourceManager.GetString("AyudaSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BajarSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("BajarSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BajarSM_Text() As String
            Get
                Return ResourceManager.GetString("BajarSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BuscarActSM_Text() As String
            Get
                Return ResourceManager.GetString("BuscarActSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property BuscarSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("BuscarSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cabierta() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cabierta", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CambiarContraseña() As String
            Get
                Return ResourceManager.GetString("CambiarContraseña", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CapsManualesToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("CapsManualesToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CarpContSM_Text() As String
            Get
                Return ResourceManager.GetString("CarpContSM_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ccerrada() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ccerrada", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ClasicaSM_Text() As String
            Get
                Return ResourceManager.GetString("ClasicaSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Comprobar_AlgunError() As String
            Get
                Return ResourceManager.GetString("Comprobar_AlgunError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Comprobar_Comprobando() As String
            Get
                Return ResourceManager.GetString("Comprobar_Comprobando", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Comprobar_Disponibles() As String
            Get
                Return ResourceManager.GetString("Comprobar_Disponibles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ComprobarSM_Text() As String
            Get
                Return ResourceManager.GetString("ComprobarSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ConCarpetasSM_Text() As String
            Get
                Return ResourceManager.GetString("ConCarpetasSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ConfigurarFGSM_Text() As String
            Get
                Return ResourceManager.GetString("ConfigurarFGSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ConfigurarRCSM_Text() As String
            Get
                Return ResourceManager.GetString("ConfigurarRCSM_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cont() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cont", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property ContraerSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("ContraerSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CopiarSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("CopiarSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CopiarSM_Text() As String
            Get
                Return ResourceManager.GetString("CopiarSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CopiComSM_Text() As String
            Get
                Return ResourceManager.GetString("CopiComSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CortarSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("CortarSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CortarSM_Text() As String
            Get
                Return ResourceManager.GetString("CortarSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Cuadrodeinformacion() As String
            Get
                Return ResourceManager.GetString("Cuadrodeinformacion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CuadroInfo_0cola() As String
            Get
                Return ResourceManager.GetString("CuadroInfo_0cola", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CuadroInfo_TodoDet() As String
            Get
                Return ResourceManager.GetString("CuadroInfo_TodoDet", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property CuentasSM_Text() As String
            Get
                Return ResourceManager.GetString("CuentasSM_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property descendente() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("descendente", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Det() As String
            Get
                Return ResourceManager.GetString("Det", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DetenerExtSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("DetenerExtSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Detenido() As String
            Get
                Return ResourceManager.GetString("Detenido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_BorradoNoAccesible() As String
            Get
                Return ResourceManager.GetString("DG_BorradoNoAccesible", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_CaptchaInco() As String
            Get
                Return ResourceManager.GetString("DG_CaptchaInco", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_ConError() As String
            Get
                Return ResourceManager.GetString("DG_ConError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_Descargado() As String
            Get
                Return ResourceManager.GetString("DG_Descargado", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_EnlaceNoDisponible() As String
            Get
                Return ResourceManager.GetString("DG_EnlaceNoDisponible", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_EntreEnlaces() As String
            Get
                Return ResourceManager.GetString("DG_EntreEnlaces", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_ErrorDescarga() As String
            Get
                Return ResourceManager.GetString("DG_ErrorDescarga", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_ErrorDesconocido() As String
            Get
                Return ResourceManager.GetString("DG_ErrorDesconocido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_ErrorObtener() As String
            Get
                Return ResourceManager.GetString("DG_ErrorObtener", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_ErrorObtenerEnlace() As String
            Get
                Return ResourceManager.GetString("DG_ErrorObtenerEnlace", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_HMS() As String
            Get
                Return ResourceManager.GetString("DG_HMS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_Ignorado() As String
            Get
                Return ResourceManager.GetString("DG_Ignorado", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_IPDesc() As String
            Get
                Return ResourceManager.GetString("DG_IPDesc", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_LimiteHora() As String
            Get
                Return ResourceManager.GetString("DG_LimiteHora", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_NoResponde() As String
            Get
                Return ResourceManager.GetString("DG_NoResponde", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_NoValido() As String
            Get
                Return ResourceManager.GetString("DG_NoValido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_PCCompletado() As String
            Get
                Return ResourceManager.GetString("DG_PCCompletado", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_SegIniciar() As String
            Get
                Return ResourceManager.GetString("DG_SegIniciar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_SlotLlenos() As String
            Get
                Return ResourceManager.GetString("DG_SlotLlenos", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_SupEsperaMax() As String
            Get
                Return ResourceManager.GetString("DG_SupEsperaMax", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_TempDesactivado() As String
            Get
                Return ResourceManager.GetString("DG_TempDesactivado", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_TiempoEspSuperado() As String
            Get
                Return ResourceManager.GetString("DG_TiempoEspSuperado", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property DG_TrasRecon() As String
            Get
                Return ResourceManager.GetString("DG_TrasRecon", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EdicionSM_Text() As String
            Get
                Return ResourceManager.GetString("EdicionSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ejecutando_reconexion() As String
            Get
                Return ResourceManager.GetString("Ejecutando_reconexion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EliminarSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("EliminarSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EliminarSM_Text() As String
            Get
                Return ResourceManager.GetString("EliminarSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EnCola() As String
            Get
                Return ResourceManager.GetString("EnCola", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Error_DLC1() As String
            Get
                Return ResourceManager.GetString("Error_DLC1", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Error_DLC2() As String
            Get
                Return ResourceManager.GetString("Error_DLC2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EstadisSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("EstadisSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property EstadisSM_Text() As String
            Get
                Return ResourceManager.GetString("EstadisSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Estadisticas_ACero() As String
            Get
                Return ResourceManager.GetString("Estadisticas_ACero", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Estadisticas_DeseaAcero() As String
            Get
                Return ResourceManager.GetString("Estadisticas_DeseaAcero", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Estadisticas_EnlacesDes() As String
            Get
                Return ResourceManager.GetString("Estadisticas_EnlacesDes", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Estadisticas_EnlacesError() As String
            Get
                Return ResourceManager.GetString("Estadisticas_EnlacesError", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Estadisticas_MBDes() As String
            Get
                Return ResourceManager.GetString("Estadisticas_MBDes", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Estadisticas_TiempoOcupado() As String
            Get
                Return ResourceManager.GetString("Estadisticas_TiempoOcupado", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Estadisticas_VelMedia() As String
            Get
                Return ResourceManager.GetString("Estadisticas_VelMedia", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExpandirSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("ExpandirSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ExtraerSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("ExtraerSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Falta_Framework() As String
            Get
                Return ResourceManager.GetString("Falta_Framework", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FAQSM_Text() As String
            Get
                Return ResourceManager.GetString("FAQSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FinalSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("FinalSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FinalSM_Text() As String
            Get
                Return ResourceManager.GetString("FinalSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ForzarTSM2_Text() As String
            Get
                Return ResourceManager.GetString("ForzarTSM2_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property GuardarSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("GuardarSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property GuardarSM_Text() As String
            Get
                Return ResourceManager.GetString("GuardarSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property HostSoportadosToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("HostSoportadosToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IdiomaSM_Text() As String
            Get
                Return ResourceManager.GetString("IdiomaSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Ini() As String
            Get
                Return ResourceManager.GetString("Ini", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Iniciando() As String
            Get
                Return ResourceManager.GetString("Iniciando", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IniciarSelSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("IniciarSelSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IniciarSSM_Text() As String
            Get
                Return ResourceManager.GetString("IniciarSSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LimiteVelocidadSM_Text() As String
            Get
                Return ResourceManager.GetString("LimiteVelocidadSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LimpiarSM_Text() As String
            Get
                Return ResourceManager.GetString("LimpiarSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ManualSM_Text() As String
            Get
                Return ResourceManager.GetString("ManualSM_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mas() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mas", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property menos() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("menos", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property MessBox_Elenlace() As String
            Get
                Return ResourceManager.GetString("MessBox_Elenlace", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MessBox_YaAñadido() As String
            Get
                Return ResourceManager.GetString("MessBox_YaAñadido", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MessBox_YaDescargado() As String
            Get
                Return ResourceManager.GetString("MessBox_YaDescargado", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property min() As String
            Get
                Return ResourceManager.GetString("min", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_ActReconector() As String
            Get
                Return ResourceManager.GetString("Modulo_ActReconector", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_ApagaElPC() As String
            Get
                Return ResourceManager.GetString("Modulo_ApagaElPC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_ArchivoDañado() As String
            Get
                Return ResourceManager.GetString("Modulo_ArchivoDañado", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_ArchivosHistorial() As String
            Get
                Return ResourceManager.GetString("Modulo_ArchivosHistorial", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_Descargando() As String
            Get
                Return ResourceManager.GetString("Modulo_Descargando", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_DesReconector() As String
            Get
                Return ResourceManager.GetString("Modulo_DesReconector", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_DeteneLasDe() As String
            Get
                Return ResourceManager.GetString("Modulo_DeteneLasDe", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_DetenerTodo() As String
            Get
                Return ResourceManager.GetString("Modulo_DetenerTodo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_DiasHorasMinSeg() As String
            Get
                Return ResourceManager.GetString("Modulo_DiasHorasMinSeg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_EjecutarApagaTerminarAct() As String
            Get
                Return ResourceManager.GetString("Modulo_EjecutarApagaTerminarAct", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_EnlacesErrores() As String
            Get
                Return ResourceManager.GetString("Modulo_EnlacesErrores", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_EnlacesLista() As String
            Get
                Return ResourceManager.GetString("Modulo_EnlacesLista", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_ErroresN() As String
            Get
                Return ResourceManager.GetString("Modulo_ErroresN", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_Extraer() As String
            Get
                Return ResourceManager.GetString("Modulo_Extraer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_FalloCargarLista() As String
            Get
                Return ResourceManager.GetString("Modulo_FalloCargarLista", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_HistorialN() As String
            Get
                Return ResourceManager.GetString("Modulo_HistorialN", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_IniciarLasDe() As String
            Get
                Return ResourceManager.GetString("Modulo_IniciarLasDe", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_IniciarTodas() As String
            Get
                Return ResourceManager.GetString("Modulo_IniciarTodas", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_LimiteSinLimite() As String
            Get
                Return ResourceManager.GetString("Modulo_LimiteSinLimite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_LimiteVelocidadKB() As String
            Get
                Return ResourceManager.GetString("Modulo_LimiteVelocidadKB", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Modulo_VelocidadKB() As String
            Get
                Return ResourceManager.GetString("Modulo_VelocidadKB", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property MostrarRDesc() As String
            Get
                Return ResourceManager.GetString("MostrarRDesc", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Opciones_AplicacionNoValida() As String
            Get
                Return ResourceManager.GetString("Opciones_AplicacionNoValida", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Opciones_ApliNoExiste() As String
            Get
                Return ResourceManager.GetString("Opciones_ApliNoExiste", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Opciones_MaxParalSer() As String
            Get
                Return ResourceManager.GetString("Opciones_MaxParalSer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Opciones_MaxParalSerTooltip() As String
            Get
                Return ResourceManager.GetString("Opciones_MaxParalSerTooltip", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Opciones_ReconexionNoHay() As String
            Get
                Return ResourceManager.GetString("Opciones_ReconexionNoHay", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Opciones_RutaGuarNo() As String
            Get
                Return ResourceManager.GetString("Opciones_RutaGuarNo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Opciones_RutaNoValida() As String
            Get
                Return ResourceManager.GetString("Opciones_RutaNoValida", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OpcionesMSM_Text() As String
            Get
                Return ResourceManager.GetString("OpcionesMSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OpcionesPorDefecto() As String
            Get
                Return ResourceManager.GetString("OpcionesPorDefecto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OpcionesSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("OpcionesSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property OpcionesSM_Text() As String
            Get
                Return ResourceManager.GetString("OpcionesSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_AbrirDLC() As String
            Get
                Return ResourceManager.GetString("P_AbrirDLC", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Actualizacion() As String
            Get
                Return ResourceManager.GetString("P_Actualizacion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Archivo() As String
            Get
                Return ResourceManager.GetString("P_Archivo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Comentario() As String
            Get
                Return ResourceManager.GetString("P_Comentario", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Continuar() As String
            Get
                Return ResourceManager.GetString("P_Continuar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Contraseña() As String
            Get
                Return ResourceManager.GetString("P_Contraseña", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Descargado() As String
            Get
                Return ResourceManager.GetString("P_Descargado", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Descargar() As String
            Get
                Return ResourceManager.GetString("P_Descargar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Destino() As String
            Get
                Return ResourceManager.GetString("P_Destino", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Detalles() As String
            Get
                Return ResourceManager.GetString("P_Detalles", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Detener() As String
            Get
                Return ResourceManager.GetString("P_Detener", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Enlace() As String
            Get
                Return ResourceManager.GetString("P_Enlace", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Error() As String
            Get
                Return ResourceManager.GetString("P_Error", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Estado() As String
            Get
                Return ResourceManager.GetString("P_Estado", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Fecha() As String
            Get
                Return ResourceManager.GetString("P_Fecha", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Lista() As String
            Get
                Return ResourceManager.GetString("P_Lista", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Manual() As String
            Get
                Return ResourceManager.GetString("P_Manual", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Restante() As String
            Get
                Return ResourceManager.GetString("P_Restante", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Salir() As String
            Get
                Return ResourceManager.GetString("P_Salir", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Tamaño() As String
            Get
                Return ResourceManager.GetString("P_Tamaño", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Tiempo() As String
            Get
                Return ResourceManager.GetString("P_Tiempo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property P_Velocidad() As String
            Get
                Return ResourceManager.GetString("P_Velocidad", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PararApagado_Apagar() As String
            Get
                Return ResourceManager.GetString("PararApagado_Apagar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PararSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("PararSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PararSM_Text() As String
            Get
                Return ResourceManager.GetString("PararSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PararSSM_Text() As String
            Get
                Return ResourceManager.GetString("PararSSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ParaSelSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("ParaSelSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PlaySB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("PlaySB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PlaySM_Text() As String
            Get
                Return ResourceManager.GetString("PlaySM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PreguntaPorDefecto() As String
            Get
                Return ResourceManager.GetString("PreguntaPorDefecto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PreguntaTipoVista() As String
            Get
                Return ResourceManager.GetString("PreguntaTipoVista", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_ActivarReconector() As String
            Get
                Return ResourceManager.GetString("Principal_ActivarReconector", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_AñadirALista() As String
            Get
                Return ResourceManager.GetString("Principal_AñadirALista", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_ArchivoListaDesc() As String
            Get
                Return ResourceManager.GetString("Principal_ArchivoListaDesc", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_BuscarDescargas() As String
            Get
                Return ResourceManager.GetString("Principal_BuscarDescargas", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_DesactivarReconector() As String
            Get
                Return ResourceManager.GetString("Principal_DesactivarReconector", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_DescargasCurso() As String
            Get
                Return ResourceManager.GetString("Principal_DescargasCurso", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_DeseaAñadirLista() As String
            Get
                Return ResourceManager.GetString("Principal_DeseaAñadirLista", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_DeseaDetenerDesc() As String
            Get
                Return ResourceManager.GetString("Principal_DeseaDetenerDesc", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_DetenerySalir() As String
            Get
                Return ResourceManager.GetString("Principal_DetenerySalir", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_EliminarLista() As String
            Get
                Return ResourceManager.GetString("Principal_EliminarLista", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_EnEjecucion() As String
            Get
                Return ResourceManager.GetString("Principal_EnEjecucion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_EnEjecucionEliminar() As String
            Get
                Return ResourceManager.GetString("Principal_EnEjecucionEliminar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_HayDescargas() As String
            Get
                Return ResourceManager.GetString("Principal_HayDescargas", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_ImportarDirectorios() As String
            Get
                Return ResourceManager.GetString("Principal_ImportarDirectorios", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_ImportarDirectoriosDestino() As String
            Get
                Return ResourceManager.GetString("Principal_ImportarDirectoriosDestino", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_NoApliHayReconector() As String
            Get
                Return ResourceManager.GetString("Principal_NoApliHayReconector", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_NoHayActua() As String
            Get
                Return ResourceManager.GetString("Principal_NoHayActua", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_NoPudoConectar() As String
            Get
                Return ResourceManager.GetString("Principal_NoPudoConectar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_NuevaActCap() As String
            Get
                Return ResourceManager.GetString("Principal_NuevaActCap", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_NuevaActualizacion() As String
            Get
                Return ResourceManager.GetString("Principal_NuevaActualizacion", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_SeguroEliminarLista() As String
            Get
                Return ResourceManager.GetString("Principal_SeguroEliminarLista", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_SinLimite() As String
            Get
                Return ResourceManager.GetString("Principal_SinLimite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Principal_Velocidad0() As String
            Get
                Return ResourceManager.GetString("Principal_Velocidad0", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PrincipioSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("PrincipioSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PrincipioSM_Text() As String
            Get
                Return ResourceManager.GetString("PrincipioSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prop_Comentario() As String
            Get
                Return ResourceManager.GetString("Prop_Comentario", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prop_ContraDescarga() As String
            Get
                Return ResourceManager.GetString("Prop_ContraDescarga", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prop_ContraseñaExtraer() As String
            Get
                Return ResourceManager.GetString("Prop_ContraseñaExtraer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prop_ExtraerRar() As String
            Get
                Return ResourceManager.GetString("Prop_ExtraerRar", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prop_GuardarEn() As String
            Get
                Return ResourceManager.GetString("Prop_GuardarEn", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Prop_NombreCarp() As String
            Get
                Return ResourceManager.GetString("Prop_NombreCarp", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Propiedades_RutoGuaNoValida() As String
            Get
                Return ResourceManager.GetString("Propiedades_RutoGuaNoValida", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property PropiedadesSM_Text() As String
            Get
                Return ResourceManager.GetString("PropiedadesSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property QuitarLixinProceso() As String
            Get
                Return ResourceManager.GetString("QuitarLixinProceso", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Reco() As String
            Get
                Return ResourceManager.GetString("Reco", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ReconecSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("ReconecSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SalirSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("SalirSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SalirSM_Text() As String
            Get
                Return ResourceManager.GetString("SalirSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property seg() As String
            Get
                Return ResourceManager.GetString("seg", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SelecSM_Text() As String
            Get
                Return ResourceManager.GetString("SelecSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SinLimiteToolStripMenuItem_Text() As String
            Get
                Return ResourceManager.GetString("SinLimiteToolStripMenuItem_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SubirSB_ToolTipText() As String
            Get
                Return ResourceManager.GetString("SubirSB_ToolTipText", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SubirSM_Text() As String
            Get
                Return ResourceManager.GetString("SubirSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property TextSB_Text() As String
            Get
                Return ResourceManager.GetString("TextSB_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property TipoVista() As String
            Get
                Return ResourceManager.GetString("TipoVista", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property TutorialesSM_Text() As String
            Get
                Return ResourceManager.GetString("TutorialesSM_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property VistaSM_Text() As String
            Get
                Return ResourceManager.GetString("VistaSM_Text", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
