' Holds the program-wide state that all forms share, and loads, saves and applies it.
' cargar_opciones reads config.dat through CIniClass and defaults or clamps each value. It then
' builds the list view columns on Principal and pushes the results into OpcDescarga, the host
' class lists and Principal's check marks. Guardar_opciones deletes the file and writes the same
' settings back, using only the per-class and TPN key formats, so the older key sets that
' cargar_opciones can still read are gone after the first save. Statistics, window geometry, the
' Windows startup entry and button enabling have their own routines that read these same module
' fields.
Imports RDHost
Imports Microsoft.Win32

Module Modulo
    ''' <summary>
    ''' Upper bound and fallback for LimitHis: cargar_opciones replaces a missing, unparsable,
    ''' below-1 or above-2000 value with this, so the file can never leave LimitHis at 0 or
    ''' negative.
    ''' </summary>
    Public Const LimiteMaximoHistorial As Integer = 2000
    'Estado del programa-------------------------------------------------------------------------------------------------------
    Public IgRepetidos As Boolean
    ''' <summary>
    ''' True while downloads are stopped; actualizar_interface disables the stop buttons and also
    ''' disables and unchecks the shut-down-after option whenever this is True.
    ''' </summary>
    Public parado As Boolean = True
    Public salir As Boolean = False
    '---------------------------------------------------------------------------------------------------------------------------

    Public DirecAnter As New List(Of String)
    ''' <summary>
    ''' Default destination folder; cargar_opciones creates it when missing and, if checking or
    ''' creating fails, switches to a fixed fallback folder without trying to create that one.
    ''' </summary>
    Public PathDefecto As String
    Public PathDefecUlt As Boolean

    ''' <summary>
    ''' Loaded as on unless the stored value is exactly "False", so a missing key enables it.
    ''' </summary>
    Public BuscarAct As Boolean = False

    'Opciones----------------------------------------------------------------------------------------------------------------------
    Public OpcDescarga As New RDHost.DGeneral.DatosOpciones() With {.StartupPath = Application.StartupPath}
    ''' <summary>
    ''' Reflects the registry rather than config.dat: it is set from comprobarEnInicio at load, and
    ''' Guardar_opciones never writes it.
    ''' </summary>
    Public AbrirIW As Boolean
    Public IniciarAb As Boolean
    Public IniciarAñ As Boolean
    Public ApagarTer As Boolean
    Public MonitorP As Boolean
    Public AutoAñadir As Boolean
    Public ReintError As Boolean
    Public BorrarHis As Boolean
    Public IniMin As Boolean
    Public GuardaComent As Boolean
    Public LimitHis As Integer
    ''' <summary>
    ''' Saved information box position kept as text; cargar_opciones sets it to Nothing unless it
    ''' converts to Integer, and Guardar_opciones writes the key only when it is not Nothing.
    ''' </summary>
    Public CuadroX As String
    Public CuadroY As String
    ''' <summary>
    ''' TPhora, TPtarea and TPborrar are parallel lists: index i in all three describes one
    ''' scheduled task (time, task code as built by dame_lista_tareas, and a flag). cargar_opciones
    ''' clears all three when their lengths differ, and Guardar_opciones reads TPhora and TPtarea
    ''' with TPborrar's indices, so the three must always have the same length.
    ''' </summary>
    Public TPhora As New List(Of TimeSpan)
    Public TPtarea As New List(Of String)
    Public TPborrar As New List(Of Boolean)
    ''' <summary>
    ''' Read with a default of 0 when absent or unparsable; no range check is applied to it here.
    ''' </summary>
    Public MaxDescParal As Integer

    Public Idioma As String
    Public VistaCarpetas As Boolean
    Public APapelera As Boolean
    Public APermanente As Boolean
    Public ExtraerPendiente As Boolean
    Public ExtraerDefecto As Boolean
    Public ExtraerSubdirectorio As Boolean
    Public PonerEnDestinoC As Boolean

    Public NoPregDete As Boolean
    '-----------------------------------------------------------------------------------------------------------------------------

    'INFORMACION DE ESTADO--------------------------------------------------------------------------------------------------------
    Public CIhost, CIestado, CIvelocidad, CIvtotal, CIcola, CI3d As Boolean
    Public CIcolorfondo, CIcolorletras As Color

    ''' <summary>
    ''' Indexed like estatiempo below. cargar_estadisticas fills only slots 0 and 1, so slot 2
    ''' starts at zero each session; guardar_estadisticas adds slot 2 into the historic totals of
    ''' the first two host groups when it writes them.
    ''' </summary>
    Public estaerapid(2), estambrapid(2), estaerrrapid(2), estavelrapid(2) As Integer
    Public estaemega(2), estambmega(2), estaerrmega(2), estavelmega(2) As Integer
    Public estaemedia(2), estambmedia(2), estaerrmedia(2), estavelmedia(2) As Integer
    Public estatiempo(2) As Integer '0 estadisticas hoy; 1 estad. hist; 2 estad de esta sesion
    Public horaant As Integer = -1
    ''' <summary>
    ''' Must hold My.Computer.Clock.TickCount taken at session start; guardar_estadisticas subtracts
    ''' it from the current tick count to get the session's elapsed seconds.
    ''' </summary>
    Public iniciosesion As Integer

    '-----------------------------------------------------------------------------------------------------------------------------

    'Ficheros de audio que se reproducirán con diferentes eventos------------------------------------------------------------------
    Public Sonidos(2, 1) As String
    '-----------------------------------------------------------------------------------------------------------------------------

    Public Cuenta_Pulsada As String
    Public EstaPrincipal As FormWindowState
    Public direcactu As String
    'Creamos una lista con los datos de descarga------------------------------------------------------------------------------------
    Public drmm As New List(Of RDHost.DGeneral)
    Public ListaDescarActivas As New List(Of Integer)

    ' Varios formularios pueden hacer referencia al mismo objeto Lista de descarga--------------------------------------------------
    Public LEnlaces As CLista
    Public LHistorial As CLista
    Public NumeroCarpeta As Integer = 0

    Public ImportandoP As Boolean
    Public ImporNombPaq As String
    Public ImporEnlaces As New List(Of String)

    'Lista de errores---------------------------------------------------------------------------------------------------------------
    Public LiErrSesion As New List(Of Integer)

    'Informacion de los encabezados de las listas----------------------------------------------------------------------------------
    Public CHenlace As New ColumnHeader
    Public CHestado As New ColumnHeader
    Public CHarchivo As New ColumnHeader
    Public CHdescargado As New ColumnHeader
    Public CHtamaño As New ColumnHeader
    Public CHvelocidad As New ColumnHeader
    Public CHtiempo As New ColumnHeader
    Public CHrestante As New ColumnHeader
    Public CHcomentario As New ColumnHeader
    Public CH3Enlace As New ColumnHeader
    Public CH3Destino As New ColumnHeader
    Public CH3Estado As New ColumnHeader
    Public CH3Tamaño As New ColumnHeader
    Public CH3Fecha As New ColumnHeader
    Public CH3Archivo As New ColumnHeader
    Public CH3Comentario As New ColumnHeader
    Public CH3Passex As New ColumnHeader
    Public CH3Passdes As New ColumnHeader
    '-----------------------------------------------------------------------------------------------------------------------------

    'Lista de reconocimiento de Lix.in------------------------------------------------------------------------------------------------
    Public ListaLixin As New List(Of String)
    Public ListaResulLixin As New List(Of String)
    'Añadido por más simplicidad. Al llamar Añadir con esta variable como valor no se mira si es pendiente. Recogida de listas pendientes.
    Public AñadirDlc As String = ""
    ''' <summary>
    ''' Its AMostrar count drives both the extraction tab title and whether the extract button is
    ''' enabled in actualizar_interface.
    ''' </summary>
    Public ListExt As New LExtraer
    Public ListComprobar As New List(Of String)
    'Clases de los hosts de descarga y de quick-leech
    Public ListaClasesDG As New List(Of RDHost.DGeneral)
    ''' <summary>
    ''' Together with ListaClasesDG, these host objects carry per-host settings (MaxDParalelas,
    ''' IgnorarMonitoreo) that cargar_opciones fills and Guardar_opciones writes. The loading loops
    ''' do nothing for hosts not yet in the lists, so both lists must be filled before
    ''' cargar_opciones runs.
    ''' </summary>
    Public ListaClasesQL As New List(Of RDHost.QGeneral)
    '----------------------------------------------------------------------------------------------------------------------------------
    'Datos para el servicio de contenedores DLC
    Public Const qdlc_cadenaC As String = "destType=jdtc5&b=xmas&p=2009&srcType=dlc&data={0}&v=9.579"
    Public Const qdlc_keyC As String = "YOUR_DLC_KEY"
    Public Const qdlc_useraC As String = "Mozilla/5.0 (X11; U; Linux i686; en-US; rv:1.9.0.10) Gecko/2009042523 Ubuntu/9.04 (jaunty) Firefox/3.0.10"
    ''' <summary>
    ''' The values Añadir hands to RDHost.Qdlc. qdlc_cadenaC holds a {0} slot for String.Format to
    ''' fill with the container data.
    ''' </summary>
    Public qdlc_cadena As String = qdlc_cadenaC
    Public qdlc_key As String = qdlc_keyC
    Public qdlc_usera As String = qdlc_useraC
    Public ultidhis As Integer = 0

    ''' <summary>
    ''' Reads every setting from config.dat beside the executable and applies it at once to module
    ''' fields, OpcDescarga, host classes and Principal's controls. A missing key comes back as the
    ''' default given to LeeIni, usually empty, so flags tested with = "True" default to off and
    ''' flags tested with &lt;&gt; "False" default to on. Columns and folder entries are added
    ''' rather than replaced, so a second call would duplicate columns in the views and entries in
    ''' DirecAnter.
    ''' </summary>
    Public Sub cargar_opciones()
        'Abrimos el archivo con la configuración--------------------------------------------------------------------------------------------
        Dim Ini As New CIniClass(Application.StartupPath & "\config.dat")
        Dim t As String
        Dim i As Integer
        Dim numero As Integer

        IgRepetidos = Ini.LeeIni("Añadir", "IgRepetidos", "").ToString = "True"
        'Recuperamos las direcciones de las ultimas 30 carpetas de destino
        For i = 1 To 30
            ' DirecAnter keeps entries in key order Direc1..Direc30, and a key that is absent
            ' reads back as the empty default and is skipped, so gaps leave no blank entries.
            ' Guardar_opciones writes every entry, so any entries beyond 30 are saved but not read
            ' back.
            t = Ini.LeeIni("DirecAnter", "Direc" & i, "").ToString
            If t <> Nothing Then
                DirecAnter.Add(t)
            End If
        Next

        'Deteminamos la visibilidad y la anchura de las columnas-------------------------------------------------------------------------
        'En la lista de Enlaces
        i = validar_anchura_col(Ini.LeeIni("ListaEnlaces", "EnlaceWI", "250").ToString, 250)
        ' Enlace and Estado are added unconditionally. Each later column is added only when its
        ' visibility key reads exactly "True", and a missing key defaults to "True", so it is
        ' shown. The width is validated first whether or not the column is added.
        CHenlace = Principal.ListaVEnlaces.Columns.Add("Enlace", i)
        CHenlace.Tag = "Enlace"
        i = validar_anchura_col(Ini.LeeIni("ListaEnlaces", "EstadoWI", "100").ToString, 100)
        CHestado = Principal.ListaVEnlaces.Columns.Add("Estado", i)
        CHestado.Tag = "Estado"
        'Archivos
        i = validar_anchura_col(Ini.LeeIni("ListaEnlaces", "ArchivoWI", "150").ToString, 150)
        If Ini.LeeIni("ListaEnlaces", "Archivo", "True").ToString = "True" Then
            CHarchivo = Principal.ListaVEnlaces.Columns.Add("Archivo", i)
        End If
        ' The Tag is set even when the column was not added. The header then stays the detached
        ' instance from the field declaration, which existe_columna cannot find among the view's
        ' columns, so Guardar_opciones records the column as hidden.
        CHarchivo.Tag = "Archivo"
        i = validar_anchura_col(Ini.LeeIni("ListaEnlaces", "DescargadoWI", "80").ToString, 80)
        If Ini.LeeIni("ListaEnlaces", "Descargado", "True").ToString = "True" Then
            CHdescargado = Principal.ListaVEnlaces.Columns.Add("Descargado", i)
        End If
        CHdescargado.Tag = "Descargado"
        i = validar_anchura_col(Ini.LeeIni("ListaEnlaces", "TamañoWI", "80").ToString, 80)
        If Ini.LeeIni("ListaEnlaces", "Tamaño", "True").ToString = "True" Then
            CHtamaño = Principal.ListaVEnlaces.Columns.Add("Tamaño", i)
        End If
        CHtamaño.Tag = "Tamaño"
        i = validar_anchura_col(Ini.LeeIni("ListaEnlaces", "VelocidadWI", "80").ToString, 80)
        If Ini.LeeIni("ListaEnlaces", "Velocidad", "True").ToString = "True" Then
            CHvelocidad = Principal.ListaVEnlaces.Columns.Add("Velocidad", i)
        End If
        CHvelocidad.Tag = "Velocidad"
        i = validar_anchura_col(Ini.LeeIni("ListaEnlaces", "TiempoWI", "80").ToString, 80)
        If Ini.LeeIni("ListaEnlaces", "Tiempo", "True").ToString = "True" Then
            CHtiempo = Principal.ListaVEnlaces.Columns.Add("Tiempo", i)
        End If
        CHtiempo.Tag = "Tiempo"
        i = validar_anchura_col(Ini.LeeIni("ListaEnlaces", "RestanteWI", "80").ToString, 80)
        If Ini.LeeIni("ListaEnlaces", "Restante", "True").ToString = "True" Then
            CHrestante = Principal.ListaVEnlaces.Columns.Add("Restante", i)
        End If
        CHrestante.Tag = "Restante"
        i = validar_anchura_col(Ini.LeeIni("ListaEnlaces", "ComentarioWI", "100").ToString, 100)
        If Ini.LeeIni("ListaEnlaces", "Comentario", "True").ToString = "True" Then
            CHcomentario = Principal.ListaVEnlaces.Columns.Add("Comentario", i)
        End If
        CHcomentario.Tag = "Comentario"
        'Comprobamos la posición en la que deben aparecer las columnas
        Try
            ' Each saved display index is text assigned to an Integer property through implicit
            ' conversion. A non-numeric or out-of-range value throws, and the shared Try then
            ' skips every later column in this block, leaving those in their added order. The
            ' default is the column's current index, so a missing key changes nothing.
            CHenlace.DisplayIndex = Ini.LeeIni("ListaEnlaces", "EnlaceDI", CHenlace.DisplayIndex.ToString).ToString
            CHestado.DisplayIndex = Ini.LeeIni("ListaEnlaces", "EstadoDI", CHestado.DisplayIndex.ToString).ToString
            CHarchivo.DisplayIndex = Ini.LeeIni("ListaEnlaces", "ArchivoDI", CHarchivo.DisplayIndex.ToString).ToString
            CHdescargado.DisplayIndex = Ini.LeeIni("ListaEnlaces", "DescargadoDI", CHdescargado.DisplayIndex.ToString).ToString
            CHtamaño.DisplayIndex = Ini.LeeIni("ListaEnlaces", "TamañoDI", CHtamaño.DisplayIndex.ToString).ToString
            CHvelocidad.DisplayIndex = Ini.LeeIni("ListaEnlaces", "VelocidadDI", CHvelocidad.DisplayIndex.ToString).ToString
            CHtiempo.DisplayIndex = Ini.LeeIni("ListaEnlaces", "TiempoDI", CHtiempo.DisplayIndex.ToString).ToString
            CHrestante.DisplayIndex = Ini.LeeIni("ListaEnlaces", "RestanteDI", CHrestante.DisplayIndex.ToString).ToString
            CHcomentario.DisplayIndex = Ini.LeeIni("ListaEnlaces", "ComentarioDI", CHcomentario.DisplayIndex.ToString).ToString
        Catch ex As Exception
        End Try

        'En la lista de Historial
        'Añadimos los encabezados de las columnas
        i = validar_anchura_col(Ini.LeeIni("ListaHistorial", "EnlaceWI", "250").ToString, 250)
        ' History columns follow the same scheme as the download list, except that only Enlace is
        ' added unconditionally; Estado is optional here.
        CH3Enlace = Principal.ListaVHistorial.Columns.Add("Enlace", i)
        CH3Enlace.Tag = "Enlace"
        'Archivos
        i = validar_anchura_col(Ini.LeeIni("ListaHistorial", "ArchivoWI", "150").ToString, 150)
        If Ini.LeeIni("ListaHistorial", "Archivo", "True").ToString = "True" Then
            CH3Archivo = Principal.ListaVHistorial.Columns.Add("Archivo", i)
        End If
        CH3Archivo.Tag = "Archivo"
        'Estados
        i = validar_anchura_col(Ini.LeeIni("ListaHistorial", "EstadoWI", "150").ToString, 150)
        If Ini.LeeIni("ListaHistorial", "Estado", "True").ToString = "True" Then
            CH3Estado = Principal.ListaVHistorial.Columns.Add("Estado", i)
        End If
        CH3Estado.Tag = "Estado"
        i = validar_anchura_col(Ini.LeeIni("ListaHistorial", "DestinoWI", "150").ToString, 150)
        If Ini.LeeIni("ListaHistorial", "Destino", "True").ToString = "True" Then
            CH3Destino = Principal.ListaVHistorial.Columns.Add("Destino", i)
        End If
        CH3Destino.Tag = "Destino"
        'Tamaños
        i = validar_anchura_col(Ini.LeeIni("ListaHistorial", "TamañoWI", "80").ToString, 80)
        If Ini.LeeIni("ListaHistorial", "Tamaño", "True").ToString = "True" Then
            CH3Tamaño = Principal.ListaVHistorial.Columns.Add("Tamaño", i)
        End If
        CH3Tamaño.Tag = "Tamaño"
        'Fechas
        i = validar_anchura_col(Ini.LeeIni("ListaHistorial", "FechaWI", "60").ToString, 60)
        If Ini.LeeIni("ListaHistorial", "Fecha", "True").ToString = "True" Then
            CH3Fecha = Principal.ListaVHistorial.Columns.Add("Fecha", i)
        End If
        CH3Fecha.Tag = "Fecha"
        'Comentario
        i = validar_anchura_col(Ini.LeeIni("ListaHistorial", "ComentarioWI", "150").ToString, 150)
        If Ini.LeeIni("ListaHistorial", "Comentario", "True").ToString = "True" Then
            CH3Comentario = Principal.ListaVHistorial.Columns.Add("Comentario", i)
        End If
        CH3Comentario.Tag = "Comentario"
        i = validar_anchura_col(Ini.LeeIni("ListaHistorial", "PassexWI", "150").ToString, 150)
        If Ini.LeeIni("ListaHistorial", "Passex", "True").ToString = "True" Then
            CH3Passex = Principal.ListaVHistorial.Columns.Add("Passex", i)
        End If
        CH3Passex.Tag = "Passex"
        i = validar_anchura_col(Ini.LeeIni("ListaHistorial", "PassdesWI", "150").ToString, 150)
        If Ini.LeeIni("ListaHistorial", "Passdes", "True").ToString = "True" Then
            CH3Passdes = Principal.ListaVHistorial.Columns.Add("Passdes", i)
        End If
        CH3Passdes.Tag = "Passdes"
        'Comprobar el orden de las columnas en el cargado/ guardado
        Try
            ' As with the download list, the first failing assignment abandons the rest of the
            ' history display indices.
            CH3Enlace.DisplayIndex = Ini.LeeIni("ListaHistorial", "EnlaceDI", CH3Enlace.DisplayIndex.ToString).ToString
            CH3Archivo.DisplayIndex = Ini.LeeIni("ListaHistorial", "ArchivoDI", CH3Archivo.DisplayIndex.ToString).ToString
            CH3Estado.DisplayIndex = Ini.LeeIni("ListaHistorial", "EstadoDI", CH3Estado.DisplayIndex.ToString).ToString
            CH3Destino.DisplayIndex = Ini.LeeIni("ListaHistorial", "DestinoDI", CH3Destino.DisplayIndex.ToString).ToString
            CH3Tamaño.DisplayIndex = Ini.LeeIni("ListaHistorial", "TamañoDI", CH3Tamaño.DisplayIndex.ToString).ToString
            CH3Fecha.DisplayIndex = Ini.LeeIni("ListaHistorial", "FechaDI", CH3Fecha.DisplayIndex.ToString).ToString
            CH3Comentario.DisplayIndex = Ini.LeeIni("ListaHistorial", "ComentarioDI", CH3Comentario.DisplayIndex.ToString).ToString
            CH3Passex.DisplayIndex = Ini.LeeIni("ListaHistorial", "PassexDI", CH3Passex.DisplayIndex.ToString).ToString
            CH3Passdes.DisplayIndex = Ini.LeeIni("ListaHistorial", "PassdesDI", CH3Passdes.DisplayIndex.ToString).ToString
        Catch ex2 As Exception
        End Try

        'En la lista de extraer
        'Añadimos los encabezados de las columnas
        'Archivos
        i = validar_anchura_col(Ini.LeeIni("ListaExtraer", "ArchivoWI", "260").ToString, 260)
        ' The extraction view's three columns are always added and are addressed by position 0, 1
        ' and 2, which Guardar_opciones also uses when saving their widths; no display order is
        ' stored for this view.
        Principal.ExtraerLV.Columns.Add("Archivo", i)
        Principal.ExtraerLV.Columns.Item(0).Tag = "Archivo"
        'Estados
        i = validar_anchura_col(Ini.LeeIni("ListaExtraer", "EstadoWI", "160").ToString, 160)
        Principal.ExtraerLV.Columns.Add("Estado", i)
        Principal.ExtraerLV.Columns.Item(1).Tag = "Estado"
        'Passwords
        i = validar_anchura_col(Ini.LeeIni("ListaExtraer", "PassWI", "160").ToString, 160)
        Principal.ExtraerLV.Columns.Add("Contraseña", i)
        Principal.ExtraerLV.Columns.Item(2).Tag = "Contraseña"

        'Determinamos si se iniciará el programa con windows
        AbrirIW = comprobarEnInicio("RDesc") <> ""
        IniMin = Ini.LeeIni("Opciones", "IniMin", "").ToString = "True"
        'Determinamos si se iniciará con las ultimas descargas sin terminar
        IniciarAb = Ini.LeeIni("Opciones", "IniciarAb", "").ToString = "True"
        'Determinamos si se iniciaran las descargas finalizadas
        IniciarAñ = Ini.LeeIni("Opciones", "IniciarAñ", "").ToString = "True"

        'Cargamos las opciones referentes a la descarga
        'Determinamos si al terminar se apagará el equipo
        ApagarTer = Ini.LeeIni("Opciones", "ApagarTer", "").ToString = "True"
        Principal.ApagarSB.Checked = ApagarTer
        Principal.ApagarSM.Checked = ApagarTer
        'Decidimos si las descargas no se harán
        OpcDescarga.IgnoDesc = Ini.LeeIni("Opciones", "IgnoDesc", "").ToString <> "False"
        'Determinamos si se usa siempre el directorio predeterminado
        PathDefecUlt = Ini.LeeIni("Opciones", "PathDefecUlt", "").ToString = "True"
        'Cargamos el directorio predeterminado
        PathDefecto = Ini.LeeIni("Opciones", "pathdefecto", "c:\downloads\").ToString
        NoPregDete = Ini.LeeIni("Opciones", "NoPregDete", "").ToString = "True"

        'Comprobar que el path destino existe
        Try
            ' The folder is created if missing; an exception from either the existence check or
            ' the creation (for example an invalid or unreachable path) replaces PathDefecto with
            ' the fixed fallback, which is not created here.
            If Not My.Computer.FileSystem.DirectoryExists(PathDefecto) Then
                My.Computer.FileSystem.CreateDirectory(PathDefecto)
            End If
        Catch ex3 As Exception
            PathDefecto = "C:\Downloads\"
        End Try

        'Determinamos si se buscan actualizaciones
        BuscarAct = Not (Ini.LeeIni("Opciones", "BuscarAct", "").ToString = "False")
        ReintError = Ini.LeeIni("Opciones", "ReintError", "").ToString = "True"

        'Determinamos si se guardan los comentarios
        GuardaComent = Not (Ini.LeeIni("Opciones", "GuardaComent", "").ToString = "False")

        'Determinamos si se borrará el historial lo último 
        BorrarHis = Ini.LeeIni("Opciones", "BorrarHis", "").ToString = "True"

        'Cargamos el límite de elementos en el historial
        Try
            ' An absent key parses to the default, and the range check below keeps LimitHis
            ' between 1 and LimiteMaximoHistorial inclusive. For example, "0" and "5000" both
            ' become 2000, "abc" becomes 2000 through the catch, and "150" stays 150.
            LimitHis = Integer.Parse(Ini.LeeIni("Opciones", "LimitHis", LimiteMaximoHistorial))
        Catch ex As Exception
            LimitHis = LimiteMaximoHistorial
        End Try
        If LimitHis < 1 Or LimitHis > LimiteMaximoHistorial Then
            LimitHis = LimiteMaximoHistorial
        End If

        'Cargamos el tiempo de espera cuando no hay descargas
        Try
            ' EsperaMax has a floor of 15 and no ceiling. An absent key parses to 0 and is raised
            ' to 15, "abc" gives 0 through the catch and is also raised to 15, and "40" stays 40.
            OpcDescarga.EsperaMax = Integer.Parse(Ini.LeeIni("Opciones", "EsperaMax", 0))
        Catch ex4 As Exception
            OpcDescarga.EsperaMax = 0
        End Try
        If OpcDescarga.EsperaMax < 15 Then
            OpcDescarga.EsperaMax = 15
        End If

        'Cargamos el tiempo que debe pasar para que continue el proceso de descarga cuando detecta un error
        Try
            ' TimEsperaReint defaults to 30 when absent or unparsable and is raised to at least
            ' 10, so a stored "4" becomes 10.
            OpcDescarga.TimEsperaReint = Integer.Parse(Ini.LeeIni("Opciones", "TimEsperaReint", 30))
        Catch ex6 As Exception
            OpcDescarga.TimEsperaReint = 30
        End Try
        If OpcDescarga.TimEsperaReint < 10 Then
            OpcDescarga.TimEsperaReint = 10
        End If

        'Cargamos el número de reintentos máximos que se hacen al detectar un error
        Try
            ' NumReintentosMax defaults to 5 when the key is absent but to 0 when the stored text
            ' fails to parse. A negative value is clamped to 0 further down, after the speed limit
            ' is read.
            OpcDescarga.NumReintentosMax = Integer.Parse(Ini.LeeIni("Opciones", "NumReintentosMax", 5))
        Catch ex7 As Exception
            OpcDescarga.NumReintentosMax = 0
        End Try

        'Cargamos el número de descargas en paralelo
        Try
            ' Unlike the neighbouring numeric options, MaxDescParal gets no minimum or maximum
            ' here.
            MaxDescParal = Integer.Parse(Ini.LeeIni("Opciones", "MaxDescParal", 0))
        Catch ex8 As Exception
            MaxDescParal = 0
        End Try
        'Cargar el número de descargas paralelas permitidas (la varibale número se reutiliza)
        'Support de antiguas versiones
        If Ini.LeeIni("Opciones", "MaxMedia", "") <> "" Then
            ' This branch runs only when the MaxMedia key exists. Each host's value is applied
            ' through adaptar_Max, matched by the name returned from a throwaway instance built
            ' with Nothing. Guardar_opciones deletes the file and never writes MaxMedia, so after
            ' one save the per-class branch below does the loading.
            numero = 0
            'MediaUpload
            Try
                numero = Integer.Parse(Ini.LeeIni("Opciones", "MaxMedia", 3))
            Catch ex9 As Exception
                numero = 3
            End Try
            adaptar_Max(numero, New DescargaMedia(Nothing).getNombre())
            'ZShare
            Try
                numero = Integer.Parse(Ini.LeeIni("Opciones", "MaxZshare", 3))
            Catch ex10 As Exception
                numero = 3
            End Try
            adaptar_Max(numero, New DescargaZShare(Nothing).getNombre())
            'Ziddu
            Try
                numero = Integer.Parse(Ini.LeeIni("Opciones", "MaxZiddu", 2))
            Catch ex18 As Exception
                numero = 2
            End Try
            adaptar_Max(numero, New DescargaZiddu(Nothing).getNombre())
            'Zippyshare
            Try
                numero = Integer.Parse(Ini.LeeIni("Opciones", "MaxZippyshare", 3))
            Catch ex19 As Exception
                numero = 3
            End Try
            adaptar_Max(numero, New DescargaZippyshare(Nothing).getNombre())

        Else
            'Busco en las listas de descarga los Hosts que admiten descargas en paralelo y les asigno el valor
            For i = 0 To ListaClasesDG.Count - 1
                ' Only classes reporting getAdmiteParalelas get a value. The key is "Max" followed
                ' by the class name, so a class named X reads MaxX. The class's getMaxDefecto
                ' serves as the default both when the key is absent and, through the TryParse
                ' failure path, when the text is unparsable.
                If ListaClasesDG.Item(i).getAdmiteParalelas Then
                    Dim valor As Integer = 0
                    If Integer.TryParse(Ini.LeeIni("Opciones", "Max" & ListaClasesDG.Item(i).getNombre, ListaClasesDG.Item(i).getMaxDefecto), valor) = False Then
                        valor = listaclasesdg.item(i).getMaxDefecto
                    End If
                    ListaClasesDG.Item(i).MaxDParalelas = valor
                End If
            Next
        End If

        'Determinamos el límite de velocidad
        Try
            ' LimiteVelocidad defaults to 0, which señalar_limite shows as no limit.
            OpcDescarga.LimiteVelocidad = Integer.Parse(Ini.LeeIni("Opciones", "LimiteVelocidad", 0))
        Catch ex11 As Exception
            OpcDescarga.LimiteVelocidad = 0
        End Try
        If OpcDescarga.NumReintentosMax < 0 Then
            OpcDescarga.NumReintentosMax = 0
        End If

        'Determinamos si se espera a que acabe la descarga del host para acabar
        OpcDescarga.EsperarTermino = Ini.LeeIni("Opciones", "EsperarTermino", "").ToString = "True"

        'Cargamos las opciones del reconector
        'Comprobamos el programa que se usará para cambiar la ip
        OpcDescarga.Reconector = Ini.LeeIni("Opciones", "Reconector", "").ToString
        ' ParamReconec is trimmed on load, so surrounding spaces in the stored value are dropped
        ' at the next save.
        OpcDescarga.ParamReconec = Ini.LeeIni("Opciones", "ParamReconec", "").ToString.Trim

        ' A reconnect program path that does not exist on disk is cleared, so after loading
        ' Reconector is either empty or names a file that existed at load time.
        If OpcDescarga.Reconector <> "" And My.Computer.FileSystem.FileExists(OpcDescarga.Reconector) = False Then
            OpcDescarga.Reconector = ""
        End If

        'Cargamos el tiempo de espera al cambiar la ip
        Try
            ' TiemEspReconec defaults to 0 and any negative value is clamped to 0; there is no
            ' upper limit.
            OpcDescarga.TiemEspReconec = Integer.Parse(Ini.LeeIni("Opciones", "TiemEspReconec", 0))
        Catch ex12 As Exception
            OpcDescarga.TiemEspReconec = 0
        End Try
        If OpcDescarga.TiemEspReconec < 0 Then
            OpcDescarga.TiemEspReconec = 0
        End If

        'Determinamos si se usa un proxy
        OpcDescarga.Proxy = Ini.LeeIni("Opciones", "Proxy", "").ToString = "True"
        OpcDescarga.ServidorP = Ini.LeeIni("Opciones", "ServidorP", "").ToString
        OpcDescarga.PuertoP = Ini.LeeIni("Opciones", "PuertoP", "").ToString
        OpcDescarga.NombreP = Ini.LeeIni("Opciones", "NombreP", "").ToString
        ' The proxy password is stored encoded: DesEncripta here reverses the Encripta that
        ' Guardar_opciones applies, so the two calls must remain a matching pair.
        OpcDescarga.PassP = RDHost.DGeneral.DesEncripta(Ini.LeeIni("Opciones", "PassP", "").ToString)

        'Aplicamos los colores a las listas--------------------------------------------------------------------------------------------
        Principal.ListaVEnlaces.BackColorImpar = Color.FromArgb(validar_color(Ini.LeeIni("Opciones", "ColEn1", "").ToString, "-5171"))
        ' Colours are stored as ARGB integers in text. validar_color replaces unconvertible text
        ' with the given default text, and Color.FromArgb then converts the result. The history
        ' list and the information box colours below follow the same path.
        Principal.ListaVEnlaces.BackColorPar = Color.FromArgb(validar_color(Ini.LeeIni("Opciones", "ColEn2", "").ToString, "-1"))
        Principal.ListaVEnlaces.ForeColor = Color.FromArgb(validar_color(Ini.LeeIni("Opciones", "ColEn3", "").ToString, "-16777216"))
        Principal.ListaVEnlaces.BackColor = Color.FromArgb(validar_color(Ini.LeeIni("Opciones", "ColEn4", "").ToString, "-1"))

        Principal.ListaVHistorial.BackColorImpar = Color.FromArgb(validar_color(Ini.LeeIni("Opciones", "ColHi1", "").ToString, "-5247250"))
        Principal.ListaVHistorial.BackColorPar = Color.FromArgb(validar_color(Ini.LeeIni("Opciones", "ColHi2", "").ToString, "-1"))
        Principal.ListaVHistorial.ForeColor = Color.FromArgb(validar_color(Ini.LeeIni("Opciones", "ColHi3", "").ToString, "-16777216"))
        Principal.ListaVHistorial.BackColor = Color.FromArgb(validar_color(Ini.LeeIni("Opciones", "ColHi4", "").ToString, "-1"))
        '------------------------------------------------------------------------------------------------------------------------------

        'Timer programado para apagar, cerrar, etc.------------------
        Principal.TPTimer.Enabled = Ini.LeeIni("Opciones", "TPactivas", "").ToString = "True"
        ' Scheduled tasks come from one of two key sets. Saved lists begin with a comma because
        ' Guardar_opciones prefixes every item, so Split yields an empty element 0 and every loop
        ' starts at 1. For example, ",True,False" splits into "", "True" and "False", and TPborrar
        ' gets True and False.
        Dim tborrar As String
        Dim thora As String
        Dim ttareas As String
        tborrar = Ini.LeeIni("Opciones", "TPborrar", "").ToString
        thora = Ini.LeeIni("Opciones", "TPhora", "").ToString
        ttareas = Ini.LeeIni("Opciones", "TPtarea", "").ToString

        ' A non-empty TPborrar key selects the set that stores numeric task codes.
        ' Guardar_opciones deletes the file and writes only the TPN keys, so this branch applies
        ' at most until the next save.
        If tborrar <> "" Then
            'Este es el método antiguo, el que usa numeraciones no válidas
            Dim sborrar As String() = tborrar.Split(",")
            Dim shora As String() = thora.Split(",")
            Dim stareas As String() = ttareas.Split(",")
            Dim val1 As TimeSpan
            Dim val2 As Integer
            For i = 1 To sborrar.Length - 1
                ' Any text other than exactly "False" counts as True, including unexpected values.
                TPborrar.Add(sborrar(i) <> "False")
            Next
            For i = 1 To shora.Length - 1
                ' Times that fail TimeSpan.TryParse are dropped rather than given a default, which
                ' can make the list lengths differ and trigger the clearing below.
                If TimeSpan.TryParse(shora(i), val1) Then
                    TPhora.Add(val1)
                End If
            Next
            For i = 1 To stareas.Length - 1
                ' Codes are stored as their canonical integer text, so adaptar_TPtarea's Case
                ' strings still match padded input: "07" becomes "7".
                If Integer.TryParse(stareas(i), val2) Then
                    TPtarea.Add(val2.ToString)
                End If
            Next
            ' If any parsed value was dropped, the three lists no longer line up, so every
            ' scheduled task is discarded rather than paired with the wrong time or flag.
            If (TPborrar.Count <> TPhora.Count) Or (TPborrar.Count <> TPtarea.Count) Or (TPhora.Count <> TPtarea.Count) Then
                TPborrar.Clear()
                TPhora.Clear()
                TPtarea.Clear()
            End If
            'Actualizamos los antiguos valores que están numerados internamente
            ' A partir de ahora se llama a una función que devuelve los valores internos en función de la cadena
            adaptar_TPtarea()
        Else
            'Este es el nuevo, que guarda las tareas como cadenas
            tborrar = Ini.LeeIni("Opciones", "TPNborrar", "").ToString
            ' The newer set stores task codes as text (IniT, Ini(name), DetT, Det(name),
            ' EjeApaTerAct, ApaPC, as built by dame_lista_tareas). They are taken verbatim,
            ' without checking them against the current host list.
            thora = Ini.LeeIni("Opciones", "TPNhora", "").ToString
            ttareas = Ini.LeeIni("Opciones", "TPNtarea", "").ToString
            Dim sborrar As String() = tborrar.Split(",")
            Dim shora As String() = thora.Split(",")
            Dim stareas As String() = ttareas.Split(",")
            Dim val1 As TimeSpan
            For i = 1 To sborrar.Length - 1
                TPborrar.Add(sborrar(i) <> "False")
            Next
            For i = 1 To shora.Length - 1
                If TimeSpan.TryParse(shora(i), val1) Then
                    TPhora.Add(val1)
                End If
            Next
            For i = 1 To stareas.Length - 1
                TPtarea.Add(stareas(i))
            Next
            If (TPborrar.Count <> TPhora.Count) Or (TPborrar.Count <> TPtarea.Count) Or (TPhora.Count <> TPtarea.Count) Then
                TPborrar.Clear()
                TPhora.Clear()
                TPtarea.Clear()
            End If
        End If

        'Opciones del monitoreo del portapapeles---------------------
        MonitorP = Ini.LeeIni("Opciones", "MonitorP", "").ToString <> "False"
        ' MonitorP is on unless the stored value is exactly "False"; AutoAñadir is off unless it
        ' is exactly "True".
        AutoAñadir = Ini.LeeIni("Opciones", "AutoAñadir", "").ToString = "True"
        'Ignorar
        If Ini.LeeIni("Opciones", "IgnoRap", "") <> "" Then
            'Formato antiguo que estaba basado en el nombre de las variables que no estaban estandarizadas
            Dim v As Boolean
            ' Used only when the IgnoRap key exists. Each host's flag is read under its individual
            ' key name and passed to adaptar_Igno together with the class name taken from a
            ' throwaway instance. The save writes IgnoM keys and no IgnoRap key, so this branch
            ' stops applying after one save.
            v = Ini.LeeIni("Opciones", "IgnoRap", "").ToString = "True"
            adaptar_Igno(v, New DescargarRapid(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoMeg", "").ToString = "True"
            adaptar_Igno(v, New DescargaMega(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoMed", "").ToString = "True"
            adaptar_Igno(v, New DescargaMedia(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "Igno4sh", "").ToString = "True"
            adaptar_Igno(v, New Descarga4Shared(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoEsh", "").ToString = "True"
            adaptar_Igno(v, New DescargarEShare(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoGG", "").ToString = "True"
            adaptar_Igno(v, New DescargaGigasize(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoHotf", "").ToString = "True"
            adaptar_Igno(v, New DescargaHotfile(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoDeps", "").ToString = "True"
            adaptar_Igno(v, New DescargaDepositFile(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoZsha", "").ToString = "True"
            adaptar_Igno(v, New DescargaZShare(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoNetl", "").ToString = "True"
            adaptar_Igno(v, New DescargarNetload(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoUploading", "").ToString = "True"
            adaptar_Igno(v, New DescargaUploading(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoFileF", "").ToString = "True"
            adaptar_Igno(v, New DescargarFilef(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoStorageTo", "").ToString = "True"
            adaptar_Igno(v, New DescargaStorageto(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoSends", "").ToString = "True"
            adaptar_Igno(v, New DescargaSendSpace(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoUploaded", "").ToString = "True"
            adaptar_Igno(v, New DescargaUploaded(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "Ignolixin", "").ToString = "True"
            adaptar_Igno(v, New QLixin(Nothing).GetNombre)
            v = Ini.LeeIni("Opciones", "IgnoBadongo", "").ToString = "True"
            adaptar_Igno(v, New DBadongo(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoMrotic", "").ToString = "True"
            adaptar_Igno(v, New DescargaMegaporn(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoMporn", "").ToString = "True"
            adaptar_Igno(v, New DescargaMegaporn(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoFreakshare", "").ToString = "True"
            adaptar_Igno(v, New DFreakshare(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoZiddu", "").ToString = "True"
            adaptar_Igno(v, New DescargaZiddu(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoX7", "").ToString = "True"
            adaptar_Igno(v, New DescargaX7(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoLetitbit", "").ToString = "True"
            adaptar_Igno(v, New Descargaletitbit(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoMegashares", "").ToString = "True"
            adaptar_Igno(v, New descargamegashares(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoZippyshare", "").ToString = "True"
            adaptar_Igno(v, New DescargaZippyshare(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "Igno2shared", "").ToString = "True"
            adaptar_Igno(v, New Descarga2shared(Nothing).getNombre)
            v = Ini.LeeIni("Opciones", "IgnoEgoshare", "").ToString = "True"
            adaptar_Igno(v, New DescargaEgoshare(Nothing).getNombre)
        Else
            'Para las siguientes versiones
            For i = 0 To listaclasesdg.Count - 1
                ' The per-class key is "IgnoM" plus the class name, for both the download and the
                ' quick-leech lists. A class whose key is absent reads an empty value and so
                ' defaults to not ignored.
                listaclasesdg.Item(i).IgnorarMonitoreo = Ini.LeeIni("Opciones", "IgnoM" & listaclasesdg.Item(i).getNombre, "").ToString = "True"
            Next
            For i = 0 To listaclasesql.Count - 1
                listaclasesql.Item(i).IgnorarMonitoreo = Ini.LeeIni("Opciones", "IgnoM" & listaclasesql.Item(i).GetNombre, "").ToString = "True"
            Next

        End If

        'Opciones del cuadro de información--------------------------
        Principal.CuadroInfoTSM3.Checked = Ini.LeeIni("Opciones", "CuadroInfo", "").ToString <> "False"
        ' The host, state, queue and 3D items default to on (<> "False"), while the speed and
        ' total-speed items default to off (= "True").
        CIhost = Ini.LeeIni("Opciones", "CIhost", "").ToString <> "False"
        CIestado = Ini.LeeIni("Opciones", "CIestado", "").ToString <> "False"
        CIvelocidad = Ini.LeeIni("Opciones", "CIvelocidad", "").ToString = "True"
        CIvtotal = Ini.LeeIni("Opciones", "CIvtotal", "").ToString = "True"
        CIcola = Ini.LeeIni("Opciones", "CIcola", "").ToString <> "False"
        CI3d = Ini.LeeIni("Opciones", "CI3d", "").ToString <> "False"
        CIcolorfondo = Color.FromArgb(validar_color(Ini.LeeIni("Opciones", "CIcolorfondo", "").ToString, "-16777216"))
        CIcolorletras = Color.FromArgb(validar_color(Ini.LeeIni("Opciones", "CIcolorletras", "").ToString, "-1"))

        'Cargamos las opciones de al añadir lista para extracción------
        ExtraerDefecto = Ini.LeeIni("Opciones", "ExtraerDefecto", "").ToString <> "False"
        ' ExtraerDefecto and ExtraerPendiente default to on; APapelera, APermanente and
        ' ExtraerSubdirectorio default to off.
        ExtraerPendiente = Ini.LeeIni("Opciones", "ExtraerPendiente", "").ToString <> "False"
        APapelera = Ini.LeeIni("Opciones", "APapelera", "").ToString = "True"
        APermanente = Ini.LeeIni("Opciones", "APermanente", "").ToString = "True"
        ExtraerSubdirectorio = Ini.LeeIni("Opciones", "ExtraerSubdirectorio", "").ToString = "True"

        'Cargamos el nombre de los ficheros a reproducir-------------
        'Cargamos los ficheros que se reproducirán----
        For i = 0 To Sonidos.GetLength(0) - 1
            ' Sonidos has 3 rows and 2 columns (upper bounds 2 and 1), so the keys run from
            ' Sonido-0-0 to Sonido-2-1 and Guardar_opciones walks the same grid.
            For j = 0 To Sonidos.GetLength(1) - 1
                Sonidos(i, j) = Ini.LeeIni("Opciones", "Sonido-" & i.ToString & "-" & j.ToString, "").ToString
            Next
        Next
        ' Only when both cells of row 2 are empty does row 2 get the bundled sound file under the
        ' program folder, with "True" in its second cell. A user value in either cell is kept as
        ' it is.
        If Sonidos(2, 0) = "" AndAlso Sonidos(2, 1) = "" Then
            Sonidos(2, 0) = Application.StartupPath & "\sonidos\Big_clun-Public_D-348.wav"
            Sonidos(2, 1) = "True"
        End If

        'Buscamos la última posición guardada del cuadro info.
        CuadroX = Ini.LeeIni("Opciones", "CuadroX", "").ToString
        Try
            ' Assigning the text to an Integer only tests the conversion. Invalid or empty text
            ' throws, CuadroX becomes Nothing, and Guardar_opciones then skips the key.
            Dim tmp As Integer = CuadroX
        Catch ex As Exception
            CuadroX = Nothing
        End Try
        CuadroY = Ini.LeeIni("Opciones", "CuadroY", "").ToString
        Try
            Dim tmp As Integer = CuadroY
        Catch ex As Exception
            CuadroY = Nothing
        End Try

        'Cargamos si solo se puede hacer una descarga al tiempo desde Megaupload--------------
        OpcDescarga.MegaManual = Ini.LeeIni("Opciones", "MegaManual2", "").ToString = "True"
        'Se incluye un menú toggle para cambiar dicha opción
        Principal.CapManualSM.Checked = OpcDescarga.MegaManual
        'Lo mismo para Filegiga
        OpcDescarga.GigaManual = Ini.LeeIni("Opciones", "GigaManual", "").ToString = "True"
        ' Each of these per-host manual flags defaults to off and is mirrored into its toggle menu
        ' item. Guardar_opciones saves the flags from OpcDescarga rather than from the menus, so
        ' only changes made to OpcDescarga are persisted.
        Principal.CapGManualSM.Checked = OpcDescarga.GigaManual
        'Lo mismo para Netload
        OpcDescarga.NetlManual = Ini.LeeIni("Opciones", "NetlManual", "").ToString = "True"
        Principal.CapNManualSM.Checked = OpcDescarga.NetlManual
        'Lo mismo para Hotfile
        OpcDescarga.HotfManual = Ini.LeeIni("Opciones", "HotfManual", "").ToString = "True"
        Principal.CapHManualSM.Checked = OpcDescarga.HotfManual
        'Lo mismo para Easy-Share
        OpcDescarga.EasyManual = Ini.LeeIni("Opciones", "EasyManual", "").ToString = "True"
        Principal.CapESManualSM.Checked = OpcDescarga.EasyManual
        'Lo mismo para Lixin
        OpcDescarga.LixinManual = Ini.LeeIni("Opciones", "LixinManual", "").ToString = "True"
        Principal.CapLixSM.Checked = OpcDescarga.LixinManual
        'Lo mismo para Badongo
        OpcDescarga.BadoManual = Ini.LeeIni("Opciones", "BadoManual", "").ToString = "True"
        Principal.CapBManualSM.Checked = OpcDescarga.BadoManual
        'Lo mismo para Ziddu
        OpcDescarga.ZidduManual = Ini.LeeIni("Opciones", "ZidduManual", "").ToString = "True"
        Principal.CapZidduManualSM.Checked = OpcDescarga.ZidduManual
        'Lo mismo para Letitbit
        OpcDescarga.LetitbitManual = Ini.LeeIni("Opciones", "LetitbitManual", "").ToString = "True"
        Principal.CapLetitbitManualSM.Checked = OpcDescarga.LetitbitManual
        'Lo mismo para Megashares
        OpcDescarga.MegasharesManual = Ini.LeeIni("Opciones", "MegasharesManual", "").ToString = "True"
        Principal.CapMegasharesManualSM.Checked = OpcDescarga.MegasharesManual

        'Cargamos si es necesario cambiar de AdSL al acabar las descargas actuales-----------
        OpcDescarga.Reconectar = Ini.LeeIni("Opciones", "Reconectar", "").ToString = "True"
        ' Reconectar is mirrored into two check marks, and the tooltip and menu caption below are
        ' taken from one of two resource strings depending on its value.
        Principal.ReconecSB.Checked = OpcDescarga.Reconectar
        Principal.ReconTSM3.Checked = OpcDescarga.Reconectar
        'El texto del botón y del menú depende de si se va a reconectar cuando acaben las descargas
        If OpcDescarga.Reconectar Then
            Principal.ReconecSB.ToolTipText = DameCadena("Modulo_DesReconector")
            Principal.ReconTSM3.Text = DameCadena("Modulo_DesReconector")
        Else
            Principal.ReconecSB.ToolTipText = DameCadena("Modulo_ActReconector")
            Principal.ReconTSM3.Text = DameCadena("Modulo_ActReconector")
        End If

        'cargar idioma en si
        Idioma = Ini.LeeIni("Opciones", "Idioma", "")

        'Preguntar por la vista de carpetas si no hay constancia de la elección en el fichero de configuración
        Dim tipoval As String
        ' When the VistaCarpetas key is absent, the user is asked with OK/Cancel, and OK picks the
        ' folder view. The answer is not written here, but Guardar_opciones saves VistaCarpetas,
        ' so the question is not repeated after a save.
        tipoval = Ini.LeeIni("Opciones", "VistaCarpetas", "").ToString
        If tipoval = "" Then
            If MessageBox.Show(DameCadena("PreguntaTipoVista"), DameCadena("TipoVista"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
                tipoval = "True"
            Else
                tipoval = "False"
            End If
        End If
        ' Any stored value except "False" turns the folder view on; the expand and collapse
        ' buttons and their separator are visible only in that view.
        VistaCarpetas = tipoval <> "False"
        Principal.ConCarpetasSM.Checked = VistaCarpetas
        Principal.ClasicaSM.Checked = Not VistaCarpetas
        Principal.ExpandirSB.Visible = VistaCarpetas
        Principal.ContraerSB.Visible = VistaCarpetas
        Principal.ToolStripSeparator16.Visible = VistaCarpetas

        'Aplicamos la vista a las listas-------------------------
        LEnlaces.VistaCarpetas = VistaCarpetas
        LHistorial.VistaCarpetas = VistaCarpetas

        'Cargar usuarios, contraseñas y máximo número de descargas paralelas
        For i = 0 To RDHost.GuardaCuentas.Tipos.Length - 1
            ' For each account type in GuardaCuentas.Tipos, the keys are the type name followed by
            ' U (user), C (password, encoded and decoded with DesEncripta) and M (maximum parallel
            ' downloads, kept as text and parsed later by MaxMegaupload and MaxRapid).
            OpcDescarga.VCuentas.Usuario(RDHost.GuardaCuentas.Tipos(i)) = Ini.LeeIni("Opciones", RDHost.GuardaCuentas.Tipos(i) & "U", "").ToString
            OpcDescarga.VCuentas.Contraseña(RDHost.GuardaCuentas.Tipos(i)) = RDHost.DGeneral.DesEncripta(Ini.LeeIni("Opciones", RDHost.GuardaCuentas.Tipos(i) & "C", "").ToString)
            OpcDescarga.VCuentas.MaxParalelas(RDHost.GuardaCuentas.Tipos(i)) = Ini.LeeIni("Opciones", RDHost.GuardaCuentas.Tipos(i) & "M", "").ToString
        Next

        '-----------------------------------------------------------------------------------------------------------------------------------
        PonerEnDestinoC = Ini.LeeIni("Opciones", "PonerEnDestinoC", "").ToString = "True"
    End Sub

    'Sustituye los caracteres numéricos antiguos, que usan códigos numéricos internos por cadenas estandarizadas
    Private Sub adaptar_TPtarea()
        ' Rewrites each numeric task code in TPtarea, in place, to the text form that
        ' dame_lista_tareas produces, taking host names from throwaway instances. Codes 0 and 11
        ' become IniT and DetT, 22 and 23 become the shut-down tasks, and the rest become
        ' Ini(name) or Det(name). A value that matches no Case, such as an already converted code,
        ' is left unchanged, so running this twice does no harm.
        Dim valor As String
        For i = 0 To TPtarea.Count - 1
            valor = TPtarea.Item(i)
            'Los códigos numéricos se pasan a "IniT", "Ini(", "DetT", "Det(" o a las tareas de apagado.
            Select Case valor
                Case "0"
                    TPtarea.Item(i) = "IniT"
                Case "1"
                    TPtarea.Item(i) = "Ini(" & New DescargaMega(Nothing).getNombre() & ")"
                Case "2"
                    TPtarea.Item(i) = "Ini(" & New DescargarRapid(Nothing).getNombre() & ")"
                Case "3"
                    TPtarea.Item(i) = "Ini(" & New DescargaMedia(Nothing).getNombre() & ")"
                Case "4"
                    TPtarea.Item(i) = "Ini(" & New Descarga4Shared(Nothing).getNombre() & ")"
                Case "5"
                    TPtarea.Item(i) = "Ini(" & New DescargarEShare(Nothing).getNombre() & ")"
                Case "6"
                    TPtarea.Item(i) = "Ini(" & New DescargaGigasize(Nothing).getNombre() & ")"
                Case "7"
                    TPtarea.Item(i) = "Ini(" & New DescargaHotfile(Nothing).getNombre() & ")"
                Case "8"
                    TPtarea.Item(i) = "Ini(" & New DescargaDepositFile(Nothing).getNombre() & ")"
                Case "9"
                    TPtarea.Item(i) = "Ini(" & New DescargaZShare(Nothing).getNombre() & ")"
                Case "10"
                    TPtarea.Item(i) = "Ini(" & New DescargarNetload(Nothing).getNombre() & ")"
                Case "24"
                    TPtarea.Item(i) = "Ini(" & New DescargaUploading(Nothing).getNombre() & ")"
                Case "26"
                    TPtarea.Item(i) = "Ini(" & New DescargarFilef(Nothing).getNombre() & ")"
                Case "28"
                    TPtarea.Item(i) = "Ini(" & New DescargaStorageto(Nothing).getNombre() & ")"
                Case "30"
                    TPtarea.Item(i) = "Ini(" & New DescargaSendSpace(Nothing).getNombre() & ")"
                Case "32"
                    TPtarea.Item(i) = "Ini(" & New DescargaUploaded(Nothing).getNombre() & ")"
                Case "36"
                    TPtarea.Item(i) = "Ini(" & New DBadongo(Nothing).getNombre() & ")"
                Case "37"
                    TPtarea.Item(i) = "Ini(" & New DescargaMegaporn(Nothing).getNombre() & ")"
                Case "38"
                    TPtarea.Item(i) = "Ini(" & New DescargaMegaporn(Nothing).getNombre() & ")"
                Case "34"
                    TPtarea.Item(i) = "Ini(" & New DFreakshare(Nothing).getNombre() & ")"
                Case "42"
                    TPtarea.Item(i) = "Ini(" & New DescargaZiddu(Nothing).getNombre() & ")"
                Case "44"
                    TPtarea.Item(i) = "Ini(" & New DescargaX7(Nothing).getNombre() & ")"
                Case "46"
                    TPtarea.Item(i) = "Ini(" & New Descargaletitbit(Nothing).getNombre() & ")"
                Case "48"
                    TPtarea.Item(i) = "Ini(" & New descargamegashares(Nothing).getNombre() & ")"
                Case "50"
                    TPtarea.Item(i) = "Ini(" & New DescargaZippyshare(Nothing).getNombre() & ")"
                Case "52"
                    TPtarea.Item(i) = "Ini(" & New Descarga2shared(Nothing).getNombre() & ")"
                Case "54"
                    TPtarea.Item(i) = "Ini(" & New DescargaEgoshare(Nothing).getNombre() & ")"

                ' Start codes are 0 to 10 plus a set from 24 upward, and stop codes are 11 to 21
                ' plus their own set. Each Case compares one exact string and no code appears
                ' twice, so the order of the Case lines does not matter.
                Case "11"
                    TPtarea.Item(i) = "DetT"
                Case "12"
                    TPtarea.Item(i) = "Det(" & New DescargaMega(Nothing).getNombre() & ")"
                Case "13"
                    TPtarea.Item(i) = "Det(" & New DescargarRapid(Nothing).getNombre() & ")"
                Case "14"
                    TPtarea.Item(i) = "Det(" & New DescargaMedia(Nothing).getNombre() & ")"
                Case "15"
                    TPtarea.Item(i) = "Det(" & New Descarga4Shared(Nothing).getNombre() & ")"
                Case "16"
                    TPtarea.Item(i) = "Det(" & New DescargarEShare(Nothing).getNombre() & ")"
                Case "17"
                    TPtarea.Item(i) = "Det(" & New DescargaGigasize(Nothing).getNombre() & ")"
                Case "18"
                    TPtarea.Item(i) = "Det(" & New DescargaHotfile(Nothing).getNombre() & ")"
                Case "19"
                    TPtarea.Item(i) = "Det(" & New DescargaDepositFile(Nothing).getNombre() & ")"
                Case "20"
                    TPtarea.Item(i) = "Det(" & New DescargaZShare(Nothing).getNombre() & ")"
                Case "21"
                    TPtarea.Item(i) = "Det(" & New DescargarNetload(Nothing).getNombre() & ")"
                Case "25"
                    TPtarea.Item(i) = "Det(" & New DescargaUploading(Nothing).getNombre() & ")"
                Case "27"
                    TPtarea.Item(i) = "Det(" & New DescargarFilef(Nothing).getNombre() & ")"
                Case "29"
                    TPtarea.Item(i) = "Det(" & New DescargaStorageto(Nothing).getNombre() & ")"
                Case "31"
                    TPtarea.Item(i) = "Det(" & New DescargaSendSpace(Nothing).getNombre() & ")"
                Case "33"
                    TPtarea.Item(i) = "Det(" & New DescargaUploaded(Nothing).getNombre() & ")"
                Case "39"
                    TPtarea.Item(i) = "Det(" & New DBadongo(Nothing).getNombre() & ")"
                Case "40"
                    TPtarea.Item(i) = "Det(" & New DescargaMegaporn(Nothing).getNombre() & ")"
                Case "41"
                    TPtarea.Item(i) = "Det(" & New DescargaMegaporn(Nothing).getNombre() & ")"
                Case "35"
                    TPtarea.Item(i) = "Det(" & New DFreakshare(Nothing).getNombre() & ")"
                Case "43"
                    TPtarea.Item(i) = "Det(" & New DescargaZiddu(Nothing).getNombre() & ")"
                Case "45"
                    TPtarea.Item(i) = "Det(" & New DescargaX7(Nothing).getNombre() & ")"
                Case "47"
                    TPtarea.Item(i) = "Det(" & New Descargaletitbit(Nothing).getNombre() & ")"
                Case "49"
                    TPtarea.Item(i) = "Det(" & New descargamegashares(Nothing).getNombre() & ")"
                Case "51"
                    TPtarea.Item(i) = "Det(" & New DescargaZippyshare(Nothing).getNombre() & ")"
                Case "53"
                    TPtarea.Item(i) = "Det(" & New Descarga2shared(Nothing).getNombre() & ")"
                Case "55"
                    TPtarea.Item(i) = "Det(" & New DescargaEgoshare(Nothing).getNombre() & ")"

                ' 22 and 23 are the only codes that name no host; they map to the last two entries
                ' of dame_lista_tareas.
                Case "22"
                    TPtarea.Item(i) = "EjeApaTerAct"
                Case "23"
                    TPtarea.Item(i) = "ApaPC"
            End Select
        Next
    End Sub

    'Pasa a la clase de descargas los nuevos valores de número máximo de descargas paralelas. Compatibilidad hacia atrás
    Private Sub adaptar_Max(ByVal t As Integer, ByVal n As String)
        ' Sets MaxDParalelas on every download class whose getNombre equals n exactly; when
        ' nothing matches, the value is silently dropped.
        For i = 0 To ListaClasesDG.Count - 1
            If ListaClasesDG.Item(i).getNombre = n Then
                ListaClasesDG.Item(i).MaxDParalelas = t
            End If
        Next
    End Sub

    'Pasa a las clases de descarga el valor de ignorar, y en las de quick-leech. Compatibilidad hacia atrás
    Private Sub adaptar_Igno(ByVal t As Boolean, ByVal n As String)
        ' The one name compared literally here is routed to the quick-leech classes and every
        ' other name to the download classes; in either list, every matching entry receives t.
        If n = "Lix.in" Then
            For i = 0 To ListaClasesQL.Count - 1
                If ListaClasesQL.Item(i).GetNombre = n Then
                    ListaClasesQL.Item(i).IgnorarMonitoreo = t
                End If
            Next
        Else
            For i = 0 To ListaClasesDG.Count - 1
                If ListaClasesDG.Item(i).getNombre = n Then
                    ListaClasesDG.Item(i).IgnorarMonitoreo = t
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Restores Principal's size, maximized state and position from the Pantalla section, with a
    ''' default size of 804 by 658. A stored position is used only when both coordinates are 0 or
    ''' more; otherwise the form is centred on the primary screen's working area. For example, a
    ''' working width of 1280 and a form width of 804 give X = 238.
    ''' </summary>
    Public Sub cargar_tamaño_pantalla()
        Dim Ini As New CIniClass(Application.StartupPath & "\config.dat")
        Dim Pos As Point
        Try
            Principal.Width = Integer.Parse(Ini.LeeIni("Pantalla", "Ancho", 804))
        Catch ex As Exception
            Principal.Width = 804
        End Try
        Try
            Principal.Height = Integer.Parse(Ini.LeeIni("Pantalla", "Alto", 658))
        Catch ex2 As Exception
            Principal.Height = 658
        End Try
        Try
            Pos.X = Integer.Parse(Ini.LeeIni("Pantalla", "PosX", -1))
        Catch ex3 As Exception
            Pos.X = -1
        End Try
        Try
            Pos.Y = Integer.Parse(Ini.LeeIni("Pantalla", "PosY", -1))
        Catch ex4 As Exception
            Pos.Y = -1
        End Try
        ' The maximized state is applied before Location is set. Guardar_opciones saves
        ' RestoreBounds whenever the form is not Normal, so the size read here is the unmaximized
        ' one.
        If Ini.LeeIni("Pantalla", "Max", "").ToString = "True" Then
            Principal.WindowState = FormWindowState.Maximized
        End If
        If Pos.X > -1 AndAlso Pos.Y > -1 Then
            Principal.Location = Pos
        Else
            Try
                ' The / produces a Double that is rounded on assignment to the Integer coordinate;
                ' a form larger than the working area gets a negative coordinate.
                Pos.X = (Screen.PrimaryScreen.WorkingArea.Width - Principal.Width) / 2
                Pos.Y = (Screen.PrimaryScreen.WorkingArea.Height - Principal.Height) / 2
            Catch ex As Exception
                Pos.X = 0
                Pos.Y = 0
            End Try
            Principal.Location = Pos
        End If
    End Sub

    ''' <summary>
    ''' Loads today's counters into slot 0 and the historic ones into slot 1 of each statistics
    ''' array, from sections Estadisticas0 and Estadisticas1. Slot 2 is not touched. Absent or
    ''' unparsable values become 0 through pasar_int.
    ''' </summary>
    Public Sub cargar_estadisticas()
        Dim Ini As New CIniClass(Application.StartupPath & "\config.dat")
        'Hoy
        estaerapid(0) = pasar_int(Ini.LeeIni("Estadisticas0", "EstaERapid", ""))
        estaerrrapid(0) = pasar_int(Ini.LeeIni("Estadisticas0", "EstaErrRapid", ""))
        estambrapid(0) = pasar_int(Ini.LeeIni("Estadisticas0", "EstaMbRapid", ""))
        estavelrapid(0) = pasar_int(Ini.LeeIni("Estadisticas0", "EstaVelRapid", ""))
        estaemega(0) = pasar_int(Ini.LeeIni("Estadisticas0", "EstaEMega", ""))
        estaerrmega(0) = pasar_int(Ini.LeeIni("Estadisticas0", "EstaErrMega", ""))
        estambmega(0) = pasar_int(Ini.LeeIni("Estadisticas0", "EstaMbMega", ""))
        estavelmega(0) = pasar_int(Ini.LeeIni("Estadisticas0", "EstaVelMega", ""))
        estaemedia(0) = pasar_int(Ini.LeeIni("Estadisticas0", "EstaEMedia", ""))
        estaerrmedia(0) = pasar_int(Ini.LeeIni("Estadisticas0", "EstaErrMedia", ""))
        estambmedia(0) = pasar_int(Ini.LeeIni("Estadisticas0", "EstaMbMedia", ""))
        estavelmedia(0) = pasar_int(Ini.LeeIni("Estadisticas0", "EstaVelMedia", ""))
        estatiempo(0) = pasar_int(Ini.LeeIni("Estadisticas0", "EstaTiempo", ""))
        'Historicas
        estaerapid(1) = pasar_int(Ini.LeeIni("Estadisticas1", "EstaERapid", ""))
        estaerrrapid(1) = pasar_int(Ini.LeeIni("Estadisticas1", "EstaErrRapid", ""))
        estambrapid(1) = pasar_int(Ini.LeeIni("Estadisticas1", "EstaMbRapid", ""))
        estavelrapid(1) = pasar_int(Ini.LeeIni("Estadisticas1", "EstaVelRapid", ""))
        estaemega(1) = pasar_int(Ini.LeeIni("Estadisticas1", "EstaEMega", ""))
        estaerrmega(1) = pasar_int(Ini.LeeIni("Estadisticas1", "EstaErrMega", ""))
        estambmega(1) = pasar_int(Ini.LeeIni("Estadisticas1", "EstaMbMega", ""))
        estavelmega(1) = pasar_int(Ini.LeeIni("Estadisticas1", "EstaVelMega", ""))
        estaemedia(1) = pasar_int(Ini.LeeIni("Estadisticas1", "EstaEMedia", ""))
        estaerrmedia(1) = pasar_int(Ini.LeeIni("Estadisticas1", "EstaErrMedia", ""))
        estambmedia(1) = pasar_int(Ini.LeeIni("Estadisticas1", "EstaMbMedia", ""))
        estavelmedia(1) = pasar_int(Ini.LeeIni("Estadisticas1", "EstaVelMedia", ""))
        estatiempo(1) = pasar_int(Ini.LeeIni("Estadisticas1", "EstaTiempo", ""))
    End Sub

    ''' <summary>
    ''' Returns Object because no return type is declared. When CInt fails it returns Nothing, which
    ''' becomes 0 once stored in an Integer array element, so "12" gives 12 and "" gives 0.
    ''' </summary>
    Private Function pasar_int(ByVal texto As String)
        Try
            Return CInt(texto)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A parsable value of at least 10 is kept, and anything smaller, negative or unparsable falls
    ''' back to df. For example, "250" stays 250, while "5" and "x" both give df.
    ''' </summary>
    Private Function validar_anchura_col(ByVal tx As String, ByVal df As Integer) As Integer
        Dim anch As Integer
        Try
            anch = Integer.Parse(tx)
            If anch < 10 Then
                anch = df
            End If
            Return anch
        Catch ex As Exception
            Return df
        End Try
    End Function

    ''' <summary>
    ''' Tests that the text converts to an ARGB integer by passing it to Color.FromArgb, then
    ''' returns the original text rather than the Color, which the caller converts again.
    ''' Unconvertible text returns colordef unchanged.
    ''' </summary>
    Private Function validar_color(ByVal color As String, ByVal colordef As String) As String
        Try
            Dim nuevoColor As Color = System.Drawing.Color.FromArgb(color)
            Return color
        Catch ex As Exception
            Return colordef
        End Try
    End Function

    ''' <summary>
    ''' Writes all settings to config.dat from scratch. The old file is deleted first and any
    ''' failure to delete is ignored, so keys not written below do not survive. That includes the
    ''' MaxMedia, IgnoRap and TPborrar sets and anything guardar_estadisticas wrote earlier.
    ''' Statistics therefore survive only if guardar_estadisticas runs after this.
    ''' </summary>
    Public Sub Guardar_opciones()
        'Borramos el fichero antiguo
        Try
            My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\config.dat")
        Catch ex As Exception
        End Try

        Dim i, indice As Integer
        Dim Ini As New CIniClass(Application.StartupPath & "\config.dat")

        'Guardamos si se ignoran los repetidos
        Ini.GrabaIni("Añadir", "IgRepetidos", IgRepetidos.ToString)

        'Guardamos las ultimas carpetas de destino
        For i = 0 To DirecAnter.Count - 1
            ' Entries are numbered from 1 so that they match the Direc1.. keys that
            ' cargar_opciones reads.
            Ini.GrabaIni("DirecAnter", "Direc" & i + 1, DirecAnter(i))
        Next

        'Guardamos la información de las columnas de las listas
        'Lista de enlaces a descargar
        indice = 0
        ' indice is passed ByRef and changes only when the column is found; the DI and WI lines
        ' after each call read whatever column indice then points to. cargar_opciones adds Enlace
        ' and Estado unconditionally, so these first two lookups find their columns.
        existe_columna("Enlace", Principal.ListaVEnlaces, indice)
        Ini.GrabaIni("ListaEnlaces", "EnlaceDI", Principal.ListaVEnlaces.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaEnlaces", "EnlaceWI", Principal.ListaVEnlaces.Columns(indice).Width.ToString)
        existe_columna("Estado", Principal.ListaVEnlaces, indice)
        Ini.GrabaIni("ListaEnlaces", "EstadoDI", Principal.ListaVEnlaces.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaEnlaces", "EstadoWI", Principal.ListaVEnlaces.Columns(indice).Width.ToString)
        ' For optional columns, the Boolean result is saved as the visibility flag ("True" or
        ' "False"), which cargar_opciones compares with "True". When the result is False, indice
        ' still holds the previous column's position for the two lines that follow.
        Ini.GrabaIni("ListaEnlaces", "Archivo", existe_columna("Archivo", Principal.ListaVEnlaces, indice).ToString)
        Ini.GrabaIni("ListaEnlaces", "ArchivoDI", Principal.ListaVEnlaces.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaEnlaces", "ArchivoWI", Principal.ListaVEnlaces.Columns(indice).Width.ToString)
        Ini.GrabaIni("ListaEnlaces", "Descargado", existe_columna("Descargado", Principal.ListaVEnlaces, indice).ToString)
        Ini.GrabaIni("ListaEnlaces", "DescargadoDI", Principal.ListaVEnlaces.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaEnlaces", "DescargadoWI", Principal.ListaVEnlaces.Columns(indice).Width.ToString)
        Ini.GrabaIni("ListaEnlaces", "Tamaño", existe_columna("Tamaño", Principal.ListaVEnlaces, indice).ToString)
        Ini.GrabaIni("ListaEnlaces", "TamañoDI", Principal.ListaVEnlaces.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaEnlaces", "TamañoWI", Principal.ListaVEnlaces.Columns(indice).Width.ToString)
        Ini.GrabaIni("ListaEnlaces", "Velocidad", existe_columna("Velocidad", Principal.ListaVEnlaces, indice).ToString)
        Ini.GrabaIni("ListaEnlaces", "VelocidadDI", Principal.ListaVEnlaces.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaEnlaces", "VelocidadWI", Principal.ListaVEnlaces.Columns(indice).Width.ToString)
        Ini.GrabaIni("ListaEnlaces", "Tiempo", existe_columna("Tiempo", Principal.ListaVEnlaces, indice).ToString)
        Ini.GrabaIni("ListaEnlaces", "TiempoDI", Principal.ListaVEnlaces.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaEnlaces", "TiempoWI", Principal.ListaVEnlaces.Columns(indice).Width.ToString)
        Ini.GrabaIni("ListaEnlaces", "Restante", existe_columna("Restante", Principal.ListaVEnlaces, indice).ToString)
        Ini.GrabaIni("ListaEnlaces", "RestanteDI", Principal.ListaVEnlaces.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaEnlaces", "RestanteWI", Principal.ListaVEnlaces.Columns(indice).Width.ToString)
        Ini.GrabaIni("ListaEnlaces", "Comentario", existe_columna("Comentario", Principal.ListaVEnlaces, indice).ToString)
        Ini.GrabaIni("ListaEnlaces", "ComentarioDI", Principal.ListaVEnlaces.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaEnlaces", "ComentarioWI", Principal.ListaVEnlaces.Columns(indice).Width.ToString)


        'Lista de enlaces descargados
        existe_columna("Enlace", Principal.ListaVHistorial, indice)
        Ini.GrabaIni("ListaHistorial", "EnlaceDI", Principal.ListaVHistorial.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaHistorial", "EnlaceWI", Principal.ListaVHistorial.Columns(indice).Width.ToString)
        Ini.GrabaIni("ListaHistorial", "Estado", existe_columna("Estado", Principal.ListaVHistorial, indice).ToString)
        Ini.GrabaIni("ListaHistorial", "EstadoDI", Principal.ListaVHistorial.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaHistorial", "EstadoWI", Principal.ListaVHistorial.Columns(indice).Width.ToString)
        Ini.GrabaIni("ListaHistorial", "Archivo", existe_columna("Archivo", Principal.ListaVHistorial, indice).ToString)
        Ini.GrabaIni("ListaHistorial", "ArchivoDI", Principal.ListaVHistorial.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaHistorial", "ArchivoWI", Principal.ListaVHistorial.Columns(indice).Width.ToString)
        Ini.GrabaIni("ListaHistorial", "Destino", existe_columna("Destino", Principal.ListaVHistorial, indice).ToString)
        Ini.GrabaIni("ListaHistorial", "DestinoDI", Principal.ListaVHistorial.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaHistorial", "DestinoWI", Principal.ListaVHistorial.Columns(indice).Width.ToString)
        Ini.GrabaIni("ListaHistorial", "Tamaño", existe_columna("Tamaño", Principal.ListaVHistorial, indice).ToString)
        Ini.GrabaIni("ListaHistorial", "TamañoDI", Principal.ListaVHistorial.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaHistorial", "TamañoWI", Principal.ListaVHistorial.Columns(indice).Width.ToString)
        Ini.GrabaIni("ListaHistorial", "Fecha", existe_columna("Fecha", Principal.ListaVHistorial, indice).ToString)
        Ini.GrabaIni("ListaHistorial", "FechaDI", Principal.ListaVHistorial.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaHistorial", "FechaWI", Principal.ListaVHistorial.Columns(indice).Width.ToString)
        Ini.GrabaIni("ListaHistorial", "Comentario", existe_columna("Comentario", Principal.ListaVHistorial, indice).ToString)
        Ini.GrabaIni("ListaHistorial", "ComentarioDI", Principal.ListaVHistorial.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaHistorial", "ComentarioWI", Principal.ListaVHistorial.Columns(indice).Width.ToString)
        Ini.GrabaIni("ListaHistorial", "Passex", existe_columna("Passex", Principal.ListaVHistorial, indice).ToString)
        Ini.GrabaIni("ListaHistorial", "PassexDI", Principal.ListaVHistorial.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaHistorial", "PassexWI", Principal.ListaVHistorial.Columns(indice).Width.ToString)
        Ini.GrabaIni("ListaHistorial", "Passdes", existe_columna("Passdes", Principal.ListaVHistorial, indice).ToString)
        Ini.GrabaIni("ListaHistorial", "PassdesDI", Principal.ListaVHistorial.Columns(indice).DisplayIndex.ToString)
        Ini.GrabaIni("ListaHistorial", "PassdesWI", Principal.ListaVHistorial.Columns(indice).Width.ToString)

        'Lista de extracción
        Ini.GrabaIni("ListaExtraer", "ArchivoWI", Principal.ExtraerLV.Columns(0).Width.ToString)
        Ini.GrabaIni("ListaExtraer", "EstadoWI", Principal.ExtraerLV.Columns(1).Width.ToString)
        Ini.GrabaIni("ListaExtraer", "PassWI", Principal.ExtraerLV.Columns(2).Width.ToString)

        'Guardamos las opciones de inicio y cierre
        Ini.GrabaIni("Opciones", "IniMin", IniMin.ToString)
        Ini.GrabaIni("Opciones", "IniciarAb", IniciarAb.ToString)
        Ini.GrabaIni("Opciones", "IniciarAñ", IniciarAñ.ToString)

        'Guardamos las opciones referentes a la descarga
        'Guardamos si al terminar apagar el pc
        Ini.GrabaIni("Opciones", "ApagarTer", ApagarTer.ToString)
        'Guardamos si descargamos o no
        Ini.GrabaIni("Opciones", "IgnoDesc", OpcDescarga.IgnoDesc.ToString)
        'Guardamos si guardamos o no la ultima carpeta de destino
        Ini.GrabaIni("Opciones", "PathDefecUlt", PathDefecUlt.ToString)
        Ini.GrabaIni("Opciones", "NoPregDete", NoPregDete.ToString)
        'Guardamos el path predeterminado
        Ini.GrabaIni("Opciones", "PathDefecto", PathDefecto.ToString)

        'Guardamos si nos lanzamos a buscar actualizaciones
        Ini.GrabaIni("Opciones", "BuscarAct", BuscarAct.ToString)

        'Guardamos el resto de opciones-------------------------------------------
        Ini.GrabaIni("Opciones", "ReintError", ReintError.ToString)
        Ini.GrabaIni("Opciones", "GuardaComent", GuardaComent.ToString)
        Ini.GrabaIni("Opciones", "BorrarHis", BorrarHis.ToString)
        Ini.GrabaIni("Opciones", "LimitHis", LimitHis.ToString)
        Ini.GrabaIni("Opciones", "EsperaMax", OpcDescarga.EsperaMax.ToString)
        Ini.GrabaIni("Opciones", "TimEsperaReint", OpcDescarga.TimEsperaReint.ToString)
        Ini.GrabaIni("Opciones", "NumReintentosMax", OpcDescarga.NumReintentosMax.ToString)
        Ini.GrabaIni("Opciones", "MaxDescParal", MaxDescParal.ToString)
        'Guardar el número de descargas paralelas permitidas
        For i = 0 To ListaClasesDG.Count - 1
            ' Only classes that support parallel downloads get a Max key, matching the load loop.
            ' The key is built from getNombre, so renaming a class changes which key it reads and
            ' writes.
            If ListaClasesDG.Item(i).getAdmiteParalelas Then
                Ini.GrabaIni("Opciones", "Max" & ListaClasesDG.Item(i).getNombre, ListaClasesDG.Item(i).MaxDParalelas.ToString)
            End If
        Next

        Ini.GrabaIni("Opciones", "LimiteVelocidad", OpcDescarga.LimiteVelocidad.ToString)
        Ini.GrabaIni("Opciones", "EsperarTermino", OpcDescarga.EsperarTermino.ToString)
        Ini.GrabaIni("Opciones", "Reconector", OpcDescarga.Reconector.ToString)
        Ini.GrabaIni("Opciones", "ParamReconec", OpcDescarga.ParamReconec.ToString)
        Ini.GrabaIni("Opciones", "TiemEspReconec", OpcDescarga.TiemEspReconec.ToString)
        Ini.GrabaIni("Opciones", "Proxy", OpcDescarga.Proxy.ToString)
        Ini.GrabaIni("Opciones", "ServidorP", OpcDescarga.ServidorP.ToString)
        Ini.GrabaIni("Opciones", "PuertoP", OpcDescarga.PuertoP.ToString)
        Ini.GrabaIni("Opciones", "NombreP", OpcDescarga.NombreP.ToString)
        ' Encoded with Encripta so that cargar_opciones can reverse it with DesEncripta.
        Ini.GrabaIni("Opciones", "PassP", RDHost.DGeneral.Encripta(OpcDescarga.PassP.ToString))

        'Guardamos los colores de las Listas--------------------------------------------------------------
        Ini.GrabaIni("Opciones", "ColEn1", Principal.ListaVEnlaces.BackColorImpar.ToArgb.ToString)
        Ini.GrabaIni("Opciones", "ColEn2", Principal.ListaVEnlaces.BackColorPar.ToArgb.ToString)
        Ini.GrabaIni("Opciones", "ColEn3", Principal.ListaVEnlaces.ForeColor.ToArgb.ToString)
        Ini.GrabaIni("Opciones", "ColEn4", Principal.ListaVEnlaces.BackColor.ToArgb.ToString)

        Ini.GrabaIni("Opciones", "ColHi1", Principal.ListaVHistorial.BackColorImpar.ToArgb.ToString)
        Ini.GrabaIni("Opciones", "ColHi2", Principal.ListaVHistorial.BackColorPar.ToArgb.ToString)
        Ini.GrabaIni("Opciones", "ColHi3", Principal.ListaVHistorial.ForeColor.ToArgb.ToString)
        Ini.GrabaIni("Opciones", "ColHi4", Principal.ListaVHistorial.BackColor.ToArgb.ToString)

        'Guardamos la información de los temporizadores programados--------------------------------------
        Ini.GrabaIni("Opciones", "TPactivas", Principal.TPTimer.Enabled)
        ' Each item is prefixed with a comma, giving for example ",True,False" for two tasks,
        ' which is why the loader skips element 0. TPhora and TPtarea are indexed by TPborrar's
        ' count, so all three lists must be the same length, as cargar_opciones ensures.
        Dim tborrar, thora, ttareas As String
        tborrar = ""
        thora = ""
        ttareas = ""
        For i = 0 To TPborrar.Count - 1
            ' Concatenating a Boolean writes "True" or "False", which the loader compares against
            ' "False".
            tborrar &= "," & TPborrar.Item(i)
            thora &= "," & TPhora.Item(i).ToString
            ttareas &= "," & TPtarea.Item(i).ToString
        Next
        Ini.GrabaIni("Opciones", "TPNborrar", tborrar)
        Ini.GrabaIni("Opciones", "TPNhora", thora)
        Ini.GrabaIni("Opciones", "TPNtarea", ttareas)

        'Guardamos las opciones del monitoreo del portapapeles------------------------------------------
        Ini.GrabaIni("Opciones", "MonitorP", MonitorP.ToString)
        Ini.GrabaIni("Opciones", "AutoAñadir", AutoAñadir.ToString)
        ' IgnoM keys are written for every class, so the next load always takes the per-class
        ' branch rather than the IgnoRap one.
        For i = 0 To listaclasesdg.Count - 1
            Ini.GrabaIni("Opciones", "IgnoM" & listaclasesdg.Item(i).getNombre, listaclasesdg.Item(i).IgnorarMonitoreo.ToString)
        Next
        For i = 0 To listaclasesql.Count - 1
            Ini.GrabaIni("Opciones", "IgnoM" & listaclasesql.Item(i).GetNombre, listaclasesql.Item(i).IgnorarMonitoreo.ToString)
        Next

        'Guardamos las opciones del cuadro de información--------------------------------------
        Ini.GrabaIni("Opciones", "CuadroInfo", Principal.CuadroInfoTSM3.Checked.ToString)
        Ini.GrabaIni("Opciones", "CIhost", CIhost.ToString)
        Ini.GrabaIni("Opciones", "CIestado", CIestado.ToString)
        Ini.GrabaIni("Opciones", "CIvelocidad", CIvelocidad.ToString)
        Ini.GrabaIni("Opciones", "CIvtotal", CIvtotal.ToString)
        Ini.GrabaIni("Opciones", "CIcola", CIcola.ToString)
        Ini.GrabaIni("Opciones", "CI3d", CI3d.ToString)
        Ini.GrabaIni("Opciones", "CIcolorfondo", CIcolorfondo.ToArgb.ToString)
        Ini.GrabaIni("Opciones", "CIcolorletras", CIcolorletras.ToArgb.ToString)

        'Guardamos las opciones de extraer la información
        Ini.GrabaIni("Opciones", "ExtraerDefecto", ExtraerDefecto.ToString)
        Ini.GrabaIni("Opciones", "ExtraerPendiente", ExtraerPendiente.ToString)
        Ini.GrabaIni("Opciones", "APapelera", APapelera.ToString)
        Ini.GrabaIni("Opciones", "APermanente", APermanente.ToString)
        Ini.GrabaIni("Opciones", "ExtraerSubdirectorio", ExtraerSubdirectorio.ToString)

        'Guardamos el nombre de los ficheros a reproducir
        'Guardamos los ficheros que se reproducirán
        For i = 0 To Sonidos.GetLength(0) - 1
            For j = 0 To Sonidos.GetLength(1) - 1
                Ini.GrabaIni("Opciones", "Sonido-" & i.ToString & "-" & j.ToString, Sonidos(i, j).ToString)
            Next
        Next

        'Guardamos la posición del cuadro de información
        If Not CuadroX = Nothing Then
            Ini.GrabaIni("Opciones", "CuadroX", CuadroX)
        End If
        If Not CuadroY = Nothing Then
            Ini.GrabaIni("Opciones", "CuadroY", CuadroY)
        End If

        'Guardamos si solo se puede hacer una descarga al tiempo desde Megaupload
        Ini.GrabaIni("Opciones", "MegaManual2", OpcDescarga.MegaManual.ToString)
        'Guardamos si solo se puede hacer una descargar al tiempo desde filegiga
        Ini.GrabaIni("Opciones", "GigaManual", OpcDescarga.GigaManual.ToString)
        Ini.GrabaIni("Opciones", "NetlManual", OpcDescarga.NetlManual.ToString)
        Ini.GrabaIni("Opciones", "HotfManual", OpcDescarga.HotfManual.ToString)
        Ini.GrabaIni("Opciones", "EasyManual", OpcDescarga.EasyManual.ToString)
        Ini.GrabaIni("Opciones", "LixinManual", OpcDescarga.LixinManual.ToString)
        Ini.GrabaIni("Opciones", "BadoManual", OpcDescarga.BadoManual.ToString)
        Ini.GrabaIni("Opciones", "ZidduManual", OpcDescarga.ZidduManual.ToString)
        Ini.GrabaIni("Opciones", "LetitbitManual", OpcDescarga.LetitbitManual.ToString)
        Ini.GrabaIni("Opciones", "MegasharesManual", OpcDescarga.MegasharesManual.ToString)

        'Guardamos si se reconectará el modem
        Ini.GrabaIni("Opciones", "Reconectar", OpcDescarga.Reconectar.ToString)

        'Guardamos las dimensiones, etc del programa-------------------------------------------------------------------------
        Ini.GrabaIni("Pantalla", "Max", (Principal.WindowState = FormWindowState.Maximized).ToString)
        ' The maximized flag is saved separately. The geometry saved is the current bounds in the
        ' Normal state and RestoreBounds otherwise (maximized or minimized), so the next start
        ' restores the unmaximized size and place.
        If Principal.WindowState = FormWindowState.Normal Then
            Ini.GrabaIni("Pantalla", "Ancho", Principal.Width.ToString)
            Ini.GrabaIni("Pantalla", "Alto", Principal.Height.ToString)
            Ini.GrabaIni("Pantalla", "PosX", Principal.Location.X.ToString)
            Ini.GrabaIni("Pantalla", "PosY", Principal.Location.Y.ToString)
        Else
            Ini.GrabaIni("Pantalla", "Ancho", Principal.RestoreBounds.Width.ToString)
            Ini.GrabaIni("Pantalla", "Alto", Principal.RestoreBounds.Height.ToString)
            Ini.GrabaIni("Pantalla", "PosX", Principal.RestoreBounds.Location.X.ToString)
            Ini.GrabaIni("Pantalla", "PosY", Principal.RestoreBounds.Location.Y.ToString)
        End If

        Ini.GrabaIni("Opciones", "Idioma", Idioma)
        ' Written as the Boolean's text, so the next load finds the key and does not ask the user
        ' again.
        Ini.GrabaIni("Opciones", "VistaCarpetas", VistaCarpetas)

        'Guardamos los nombres de usuario, contraseñas y número máximo de descargas paralelas
        '----------------------------------------------------------------------------------------------------------------------
        For i = 0 To RDHost.GuardaCuentas.Tipos.Length - 1
            ' Uses the same U/C/M key scheme as the load: the password is encoded with Encripta,
            ' and the user name and maximum are written as they are.
            Ini.GrabaIni("Opciones", RDHost.GuardaCuentas.Tipos(i) & "U", OpcDescarga.VCuentas.Usuario(RDHost.GuardaCuentas.Tipos(i)))
            Ini.GrabaIni("Opciones", RDHost.GuardaCuentas.Tipos(i) & "C", RDHost.DGeneral.Encripta(OpcDescarga.VCuentas.Contraseña(RDHost.GuardaCuentas.Tipos(i))))
            Ini.GrabaIni("Opciones", RDHost.GuardaCuentas.Tipos(i) & "M", OpcDescarga.VCuentas.MaxParalelas(RDHost.GuardaCuentas.Tipos(i)))
        Next

        'Guardar el visto bueno para incluir los carctéres "chunga" en los destinos
        Ini.GrabaIni("Opciones", "PonerEnDestinoC", PonerEnDestinoC.ToString)
    End Sub

    ''' <summary>
    ''' Writes the statistics sections without deleting config.dat. Today's counters in slot 0 are
    ''' written as held, and today's time gets the session seconds added. The historic section gets
    ''' slot 1 plus slot 2 for the counters of the first two host groups and for the time, and slot
    ''' 1 alone for the third group.
    ''' </summary>
    Public Sub guardar_estadisticas()
        Dim Ini As New CIniClass(Application.StartupPath & "\config.dat")
        'Calculamos el número de segundos transcurridos desde que se inició el programa
        Dim segtrans As Integer = (My.Computer.Clock.TickCount - iniciosesion) / 1000
        'Hoy
        Ini.GrabaIni("Estadisticas0", "EstaERapid", estaerapid(0).ToString)
        Ini.GrabaIni("Estadisticas0", "EstaErrRapid", estaerrrapid(0).ToString)
        Ini.GrabaIni("Estadisticas0", "EstaMbRapid", estambrapid(0).ToString)
        Ini.GrabaIni("Estadisticas0", "EstaVelRapid", estavelrapid(0).ToString)

        Ini.GrabaIni("Estadisticas0", "EstaEMega", estaemega(0).ToString)
        Ini.GrabaIni("Estadisticas0", "EstaErrMega", estaerrmega(0).ToString)
        Ini.GrabaIni("Estadisticas0", "EstaMbMega", estambmega(0).ToString)
        Ini.GrabaIni("Estadisticas0", "EstaVelMega", estavelmega(0).ToString)

        Ini.GrabaIni("Estadisticas0", "EstaEMedia", estaemedia(0).ToString)
        Ini.GrabaIni("Estadisticas0", "EstaErrMedia", estaerrmedia(0).ToString)
        Ini.GrabaIni("Estadisticas0", "EstaMbMedia", estambmedia(0).ToString)
        Ini.GrabaIni("Estadisticas0", "EstaVelMedia", estavelmedia(0).ToString)

        ' Today's time is the loaded value plus this session's seconds. Those seconds are
        ' (TickCount − iniciosesion) / 1000, rounded into an Integer, so 90,400 ms elapsed adds
        ' 90.
        Ini.GrabaIni("Estadisticas0", "EstaTiempo", (estatiempo(0) + segtrans))

        'Historicas
        ' The loaded totals plus this session's, as for today's time above.
        Ini.GrabaIni("Estadisticas1", "EstaERapid", (estaerapid(1) + estaerapid(2)).ToString)
        Ini.GrabaIni("Estadisticas1", "EstaErrRapid", (estaerrrapid(1) + estaerrrapid(2)).ToString)
        Ini.GrabaIni("Estadisticas1", "EstaMbRapid", (estambrapid(1) + estambrapid(2)).ToString)
        Ini.GrabaIni("Estadisticas1", "EstaVelRapid", (estavelrapid(1) + estavelrapid(2)).ToString)

        Ini.GrabaIni("Estadisticas1", "EstaEMega", (estaemega(1) + estaemega(2)).ToString)
        Ini.GrabaIni("Estadisticas1", "EstaErrMega", (estaerrmega(1) + estaerrmega(2)).ToString)
        Ini.GrabaIni("Estadisticas1", "EstaMbMega", (estambmega(1) + estambmega(2)).ToString)
        Ini.GrabaIni("Estadisticas1", "EstaVelMega", (estavelmega(1) + estavelmega(2)).ToString)

        Ini.GrabaIni("Estadisticas1", "EstaEMedia", estaemedia(1).ToString)
        Ini.GrabaIni("Estadisticas1", "EstaErrMedia", estaerrmedia(1).ToString)
        Ini.GrabaIni("Estadisticas1", "EstaMbMedia", estambmedia(1).ToString)
        Ini.GrabaIni("Estadisticas1", "EstaVelMedia", estavelmedia(1).ToString)
        'Hay que tener en cuenta que en el 2, no hay descargas de medialink
        estatiempo(2) = segtrans
        ' estatiempo(2) was set to the session seconds just above. Because neither estatiempo(0)
        ' nor estatiempo(1) is updated, calling this twice in one session stores the same running
        ' total rather than counting the session twice.
        Ini.GrabaIni("Estadisticas1", "EstaTiempo", (estatiempo(1) + estatiempo(2)).ToString)
    End Sub

    ''' <summary>
    ''' Zero gives an empty string, so idle speeds show blank; 150 gives "150 KB/s".
    ''' </summary>
    Public Function mostrar_kbs(ByVal valor As Integer) As String
        If valor = 0 Then
            Return ""
        End If
        Return valor & " KB/s"
    End Function

    ''' <summary>
    ''' Recomputes the status text, tab titles and the enabled and checked state of buttons and
    ''' menus from the current tab, the selection, the list contents and parado. The whole body sits
    ''' in one Try with an empty catch, so an exception in any step leaves the remaining controls as
    ''' they were.
    ''' </summary>
    Public Sub actualizar_interface()
        'Refrescamos los contadores------------------------------------------------------------------------------------------------------
        Try
            ' Tab 0 shows the download count, and tab 1 shows the history count and total size.
            ' The size goes through formato_tamaño with enbytes True, so LHistorial.Tamaño is
            ' treated as bytes. Other tabs leave the status text unchanged.
            Select Case Principal.TabControl1.SelectedIndex
                Case 0
                    Principal.ColaBS.Text = String.Format(DameCadena("Modulo_EnlacesLista"), LEnlaces.CountAllEnlaces)
                Case 1
                    Principal.ColaBS.Text = String.Format(DameCadena("Modulo_ArchivosHistorial"), LHistorial.CountAllEnlaces, formato_tamaño(LHistorial.Tamaño, True))
            End Select
            ' The three tab titles are refreshed on every call, whatever tab is active.
            Principal.TabPage1.Text = String.Format(DameCadena("Modulo_Descargando"), LEnlaces.CountAllEnlaces)
            Principal.TabPage2.Text = String.Format(DameCadena("Modulo_HistorialN"), LHistorial.CountAllEnlaces)
            Principal.TabPage3.Text = String.Format(DameCadena("Modulo_Extraer"), ListExt.AMostrar.Count)
            '--------------------------------------------------------------------------------------------------------------------------------
            'Comprobamos que boton de iniciar descarga se pondrá disponible
            Dim val As Boolean
            ' Start is enabled only while at least one link is in the Pendiente state.
            Principal.PlaySB.Enabled = LEnlaces.EnlacesPorEstado(RDHost.DGeneral.ClaseC.Pendiente).Count > 0
            Principal.PlaySM.Enabled = Principal.PlaySB.Enabled
            Principal.PlayTSM.Enabled = Principal.PlaySB.Enabled

            'Se comprueba si el botón de parar está accesible
            Principal.PararSB.Enabled = Not parado
            Principal.PararSM.Enabled = Principal.PararSB.Enabled
            Principal.PararTSM.Enabled = Principal.PararSB.Enabled
            '-------------------------------------------------------------------------------------------------------------------------------
            'Comprobamos si el botón de seleccionar todo debe estar activo
            Principal.SelecSM.Enabled = (((Principal.ListaVEnlaces.Items.Count > 0) And (Principal.TabControl1.SelectedIndex = 0)) Or _
                                        ((LHistorial.CountAllEnlaces > 0) And (Principal.TabControl1.SelectedIndex = 1)))
            ' This context item checks only the download list's item count, regardless of which
            ' tab is active.
            Principal.SelecTSM.Enabled = Principal.ListaVEnlaces.Items.Count > 0
            Principal.SelecTSM2.Enabled = (LHistorial.CountAllEnlaces > 0) And (Principal.TabControl1.SelectedIndex = 1)
            '-------------------------------------------------------------------------------------------------------------------------------
            'Comprobamos si el botón de apagar el SO debe estar activo o desactivado
            Principal.ApagarSigSB.Enabled = Not parado
            ' While parado is True, the shut-down-after option is unchecked as well as disabled,
            ' so its check does not carry over to the next run.
            Principal.ApagarSigSB.Checked = (Principal.ApagarSigSB.Checked And Not parado)
            Principal.ApagarSigSM.Enabled = Not parado
            Principal.ApagarSigSM.Checked = (Principal.ApagarSigSM.Checked And Not parado)
            Principal.CortarSB.Enabled = ((Principal.ListaVEnlaces.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 0)) Or _
                                         ((Principal.ListaVHistorial.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 1))
            Principal.CortarSM.Enabled = Principal.CortarSB.Enabled
            Principal.CortarTSM.Enabled = Principal.CortarSB.Enabled
            '----------------------------------------------------------------------------------------------------------------------------
            'Comprobamos si hay que activar el botón de copiar
            Principal.CopiarSB.Enabled = Principal.CortarSB.Enabled
            Principal.CopiarSM.Enabled = Principal.CopiarSB.Enabled
            Principal.CopiarTSM.Enabled = Principal.CopiarSB.Enabled
            '------------------------------------------------------------------------------------------------------------------------------
            'Comprobamos si hay que activar el botón de eliminar
            Principal.EliminarSB.Enabled = (((Principal.ListaVEnlaces.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 0)) Or _
                                           ((Principal.ListaVHistorial.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 1)) Or _
                                           ((Principal.ExtraerLV.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 2)))
            Principal.EliminarSM.Enabled = ((Principal.ListaVEnlaces.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 0)) Or _
                                           ((Principal.ListaVHistorial.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 1)) Or _
                                           ((Principal.ExtraerLV.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 2))
            Principal.EliminarTSM.Enabled = Principal.EliminarSB.Enabled
            '-------------------------------------------------------------------------------------------------------------------------------
            'Comprobamos la opción principio
            Principal.PrincipioSB.Enabled = (Not (Principal.ListaVEnlaces.SelectedIndices.Count = 0)) AndAlso (Not (Principal.ListaVEnlaces.SelectedIndices.Item(0) <= 0))
            Principal.PrincipioTSM.Enabled = (Not (Principal.ListaVEnlaces.SelectedIndices.Count = 0)) AndAlso (Not (Principal.ListaVEnlaces.SelectedIndices.Item(0) <= 0))
            '-------------------------------------------------------------------------------------------------------------------------------
            'Comprobamos la opción subir
            Principal.SubirSB.Enabled = (Not (Principal.ListaVEnlaces.SelectedIndices.Count = 0)) AndAlso (Not (Principal.ListaVEnlaces.SelectedIndices.Item(0) <= 0))
            Principal.SubirTSM.Enabled = (Not (Principal.ListaVEnlaces.SelectedIndices.Count = 0)) AndAlso (Not (Principal.ListaVEnlaces.SelectedIndices.Item(0) <= 0))
            '-------------------------------------------------------------------------------------------------------------------------------
            'Comprobamos la opción bajar
            Principal.BajarSB.Enabled = (Not (Principal.ListaVEnlaces.SelectedIndices.Count = 0)) AndAlso (Not (Principal.ListaVEnlaces.SelectedIndices.Item(Principal.ListaVEnlaces.SelectedIndices.Count - 1) >= Principal.ListaVEnlaces.Items.Count - 1))
            Principal.BajarTSM.Enabled = (Not (Principal.ListaVEnlaces.SelectedIndices.Count = 0)) AndAlso (Not (Principal.ListaVEnlaces.SelectedIndices.Item(Principal.ListaVEnlaces.SelectedIndices.Count - 1) >= Principal.ListaVEnlaces.Items.Count - 1))
            '-------------------------------------------------------------------------------------------------------------------------------
            'Comprobamos la opción final
            Principal.FinalSB.Enabled = (Not (Principal.ListaVEnlaces.SelectedIndices.Count = 0)) AndAlso (Not (Principal.ListaVEnlaces.SelectedIndices.Item(Principal.ListaVEnlaces.SelectedIndices.Count - 1) >= Principal.ListaVEnlaces.Items.Count - 1))
            Principal.FinalTSM.Enabled = (Not (Principal.ListaVEnlaces.SelectedIndices.Count = 0)) AndAlso (Not (Principal.ListaVEnlaces.SelectedIndices.Item(Principal.ListaVEnlaces.SelectedIndices.Count - 1) >= Principal.ListaVEnlaces.Items.Count - 1))
            '-------------------------------------------------------------------------------------------------------------------------------------------
            'Comprobamos si hay algún enlace seleccionable para comprobar
            Principal.ComprobarTSM.Enabled = Principal.ListaVEnlaces.SelectedIndices.Count > 0
            '-------------------------------------------------------------------------------------------------------------------------------
            'Comprobamos si hay alguna carpeta con enlaces en la selec. para ver propied
            val = False
            ' Properties is enabled as soon as any selected row is a folder (package) row.
            For i = 0 To Principal.ListaVEnlaces.SelectedIndices.Count - 1
                If LEnlaces.EsCarpeta(Principal.ListaVEnlaces.SelectedIndices.Item(i)) Then
                    val = True
                    Exit For
                End If
            Next
            Principal.PropiedadesTSM.Enabled = val
            '-------------------------------------------------------------------------------------------------------------------------------
            'Comprobamos si hay algún enlace para iniciarse
            val = False
            ' Start-selected is enabled when any selected link, or any link inside a selected
            ' folder, is Pendiente or Iniciando. For a folder, the package number is element 0 of
            ' NumPaqEnl and its links are read by index. The Exit For inside the folder loop
            ' leaves only that inner loop, but val is already True by then.
            For Each mind As Integer In Principal.ListaVEnlaces.SelectedIndices
                If LEnlaces.EsCarpeta(mind) Then
                    Dim paqNum As Integer = LEnlaces.NumPaqEnl(mind)(0)
                    For i = 0 To LEnlaces.CountEnlacesPaquete(paqNum) - 1
                        Dim estadoact As RDHost.DGeneral.ClaseC = LEnlaces("estado", paqNum, i, False)
                        If estadoact = DGeneral.ClaseC.Pendiente OrElse estadoact = DGeneral.ClaseC.Iniciando Then
                            val = True
                            Exit For
                        End If
                    Next
                Else
                    Dim estadoact As DGeneral.ClaseC = LEnlaces.DatosOrd("estado", mind)
                    If estadoact = DGeneral.ClaseC.Pendiente OrElse estadoact = DGeneral.ClaseC.Iniciando Then
                        val = True
                        Exit For
                    End If
                End If
            Next
            Principal.IniciarSelSB.Enabled = (Principal.ListaVEnlaces.SelectedIndices.Count > 0) AndAlso val
            Principal.IniciarSSM.Enabled = Principal.IniciarSelSB.Enabled
            Principal.IniciarSTSM.Enabled = Principal.IniciarSelSB.Enabled
            '------------------------------------------------------------------------------------------------------------------------------
            'Comprobamos si hay algún enlace para pararse
            val = False
            For Each mind As Integer In Principal.ListaVEnlaces.SelectedIndices
                If LEnlaces.EsCarpeta(mind) Then
                    Dim paqNum As Integer = LEnlaces.NumPaqEnl(mind)(0)
                    For i = 0 To LEnlaces.CountEnlacesPaquete(paqNum) - 1
                        Dim estadoact As RDHost.DGeneral.ClaseC = LEnlaces("estado", paqNum, i, False)
                        ' Stop-selected counts links that are not Pendiente and whose ClaseC value
                        ' is numerically below Detenido, so it depends on the order of the
                        ' enumeration's values.
                        If estadoact <> DGeneral.ClaseC.Pendiente AndAlso estadoact < RDHost.DGeneral.ClaseC.Detenido Then
                            val = True
                            Exit For
                        End If
                    Next
                Else
                    Dim estadoact As DGeneral.ClaseC = LEnlaces.DatosOrd("estado", mind)
                    If estadoact <> DGeneral.ClaseC.Pendiente AndAlso estadoact < RDHost.DGeneral.ClaseC.Detenido Then
                        val = True
                        Exit For
                    End If
                End If
            Next
            Principal.ParaSelSB.Enabled = (Principal.ListaVEnlaces.SelectedIndices.Count > 0) AndAlso val
            Principal.PararSSM.Enabled = Principal.ParaSelSB.Enabled
            Principal.PararSTSM.Enabled = Principal.ParaSelSB.Enabled
            '------------------------------------------------------------------------------------------------------------------------------
            'MENUS CONTECTUAL HISTORIAL
            Principal.CarpContTSM2.Enabled = ((Principal.ListaVHistorial.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 1))
            Principal.CortarTSM2.Enabled = ((Principal.ListaVHistorial.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 1))
            Principal.CopiarTSM2.Enabled = ((Principal.ListaVHistorial.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 1))
            Principal.CopiComTSM2.Enabled = ((Principal.ListaVHistorial.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 1))
            Principal.EliminarTSM2.Enabled = ((Principal.ListaVHistorial.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 1))
            ' Clearing the history needs at least one history link and the history tab, but no
            ' selection.
            Principal.LimpiarTSM2.Enabled = ((LHistorial.CountAllEnlaces > 0) AndAlso (Principal.TabControl1.SelectedIndex = 1))
            Principal.AñadirLTSM2.Enabled = ((Principal.ListaVHistorial.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 1))
            Principal.AñadirIniTSM2.Enabled = ((Principal.ListaVHistorial.SelectedIndices.Count > 0) AndAlso (Principal.TabControl1.SelectedIndex = 1))
            ' Opening the file needs a first selected row that is not a folder; unlike the history
            ' items above, this one does not check which tab is active.
            Principal.AbrirNTSM2.Enabled = ((Principal.ListaVHistorial.SelectedIndices.Count > 0) AndAlso Not LHistorial.EsCarpeta(Principal.ListaVHistorial.SelectedIndices.Item(0)))
            '-------------------------------------------------------------------------------------------------------------------------------------------
            'MENUS CONTEXTUALES ENLAZES DESCARGANDO
            Principal.AbrirNTSM.Enabled = ((Principal.ListaVEnlaces.SelectedIndices.Count > 0) AndAlso Not LEnlaces.EsCarpeta(Principal.ListaVEnlaces.SelectedIndices.Item(0)))
            '-------------------------------------------------------------------------------------------------------------------------------------------
            'COMPROBACIÓN DE LA EXTRACCIÓN: BOTONES
            Principal.ExtraerSB.Enabled = (ListExt.AMostrar.Count > 0) And Not Principal.ExtBW.IsBusy
            Principal.DetenerExtSB.Enabled = Principal.ExtBW.IsBusy
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates every missing folder in dest and returns False at the first one that cannot be
    ''' created; folders created before the failure remain. An empty list returns True.
    ''' </summary>
    Private Function comprobar_destino(ByVal dest As List(Of String)) As Boolean
        Dim i As Integer
        For i = 0 To dest.Count - 1
            If My.Computer.FileSystem.DirectoryExists(dest(i)) = False Then
                Try
                    My.Computer.FileSystem.CreateDirectory(dest(i))
                Catch ex As Exception
                    Return False
                End Try
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Finds a column by its Tag rather than its header text, writes its position into indice and
    ''' returns True. When no column matches, it returns False and leaves indice unchanged. The Tags
    ''' come from cargar_opciones.
    ''' </summary>
    Public Function existe_columna(ByVal nom As String, ByVal lv As ClistView, ByRef indice As Integer) As Boolean
        Dim i As Integer
        For i = 0 To lv.Columns.Count - 1
            If lv.Columns(i).Tag = nom Then
                indice = i
                Return True
            End If
        Next
        Return False
    End Function

    'Identifica el número de enlaces descargándose de un tipo concreto
    Public Function Cuantos_enlaces_tipo(ByVal tipo As String) As Integer
        ' Counts the active download objects in drmm whose getNombre equals tipo; LibresSlotMega
        ' and the two host increase and decrease routines use this count.
        Dim cont As Integer = 0

        For i = 0 To drmm.Count - 1
            If drmm.Item(i).getNombre = tipo Then
                cont = cont + 1
            End If
        Next

        Return cont
    End Function

    ''' <summary>
    ''' Decides whether a new download may start for one of two related host names. When the premium
    ''' account has a user, the first name has a free slot while its count is below the stored
    ''' maximum (unparsable means 1, 0 means unlimited), so a maximum of "3" with 2 running returns
    ''' True. The second name has a slot only when none of it runs. Without that user, both names
    ''' share one slot, which is free only when neither has a download running.
    ''' </summary>
    Public Function LibresSlotMega(ByVal megaupload As Boolean) As Boolean
        'Si tenemos premium comprobamos el número permitido de enlaces, si no los de Mega y RP
        If OpcDescarga.VCuentas.Usuario("Megaupload Premium") <> "" Then
            If megaupload Then
                Dim num As Integer = 0
                If Integer.TryParse(OpcDescarga.VCuentas.MaxParalelas("Megaupload Premium"), num) = False Then
                    num = 1
                End If
                If Cuantos_enlaces_tipo("megaupload") < num Or num = 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                If Cuantos_enlaces_tipo("megarp") = 0 Then
                    Return True
                Else
                    Return False
                End If
            End If
        Else
            If Cuantos_enlaces_tipo("megaupload") = 0 AndAlso Cuantos_enlaces_tipo("megarp") = 0 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the stored parallel maximum for the premium account when it has a user, and 1 when
    ''' the value is unparsable or there is no user. A stored "0" comes back as 0, which
    ''' LibresSlotMega treats as unlimited.
    ''' </summary>
    Public Function MaxMegaupload() As Integer
        If OpcDescarga.VCuentas.Usuario("Megaupload Premium") <> "" Then
            Dim val As Integer
            If Integer.TryParse(OpcDescarga.VCuentas.MaxParalelas("Megaupload Premium"), val) = False Then
                val = 1
            End If
            Return val
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Works like the previous function for another premium account, but also falls back to 1 while
    ''' VCuentas.SuperadoLimite is True.
    ''' </summary>
    Public Function MaxRapid() As Integer
        If OpcDescarga.VCuentas.Usuario("Rapidshare.com Premium") <> "" AndAlso OpcDescarga.VCuentas.SuperadoLimite = False Then
            Dim val As Integer
            If Integer.TryParse(OpcDescarga.VCuentas.MaxParalelas("Rapidshare.com Premium"), val) = False Then
                val = 1
            End If
            Return val
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Writes nombreApp under the machine-wide Run key, which Windows reads at sign-in. A value
    ''' that contains a space and is not already quoted gets wrapped in quotes, so C:\Program
    ''' Files\app.exe becomes "C:\Program Files\app.exe". Writing needs access to
    ''' HKEY_LOCAL_MACHINE, and any exception, including missing rights, returns False.
    ''' </summary>
    Public Function ponerEnInicio(ByVal nombreClave As String, ByVal nombreApp As String) As Boolean
        Try
            Dim rk As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            If Not nombreApp.StartsWith("""") AndAlso nombreApp.IndexOf(" ") > -1 Then
                nombreApp = """" & nombreApp & """"
            End If
            rk.SetValue(nombreClave, nombreApp)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' DeleteValue is called with throwOnMissingValue False, so removing an absent entry still
    ''' returns True; False means the key could not be opened for writing or the delete failed.
    ''' </summary>
    Public Function quitarDeInicio(ByVal nombreClave As String) As Boolean
        Try
            Dim rk As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            rk.DeleteValue(nombreClave, False)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored command for nombreClave, or an empty string when the value is absent or
    ''' the key cannot be read; cargar_opciones treats any non-empty result as starting with
    ''' Windows.
    ''' </summary>
    Public Function comprobarEnInicio(ByVal nombreClave As String) As String
        Try
            Dim rk As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", False)
            Return rk.GetValue(nombreClave, "").ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Splits the seconds into days, hours, minutes and seconds using Int flooring and formats them
    ''' through a resource pattern. For example, 3725 gives 1 h 2 min 5 s. 90000 gives h = 25, which
    ''' exceeds 24, so d = 1 and h = 1. Exactly 24 hours stays in the hours format because the test
    ''' is strictly greater. With noversicero, 0 returns an empty string.
    ''' </summary>
    Public Function pasar_seg_smh(ByVal seg As Integer, ByVal noversicero As Boolean) As String
        If noversicero AndAlso seg = 0 Then
            Return ""
        End If
        Dim mi, d As Integer
        Dim h As Double
        mi = Int(seg / 60)
        seg = seg - (mi * 60)
        h = Int(mi / 60)
        mi = mi - (h * 60)
        If h > 24 Then
            d = Int(h / 24)
            h = h - (d * 24)
            Return String.Format(DameCadena("Modulo_DiasHorasMinSeg"), d, h, mi, seg)
        Else
            Return String.Format(DameCadena("DG_HMS"), h, mi, seg)
        End If
    End Function

    ''' <summary>
    ''' With enbytes, the input is bytes: values under 1024 are shown as bytes, and larger ones are
    ''' rounded to whole KB by Convert.ToInt32. The KB value is then shown as KB up to 1024, as MB
    ''' above that, and as GB above 1024 MB. For example, 2,097,152 bytes gives 2048 KB and then
    ''' "2.00 MB"; 1500 KB with enbytes False gives "1.46 MB"; exactly 1024 KB stays in KB.
    ''' Separators follow the current culture.
    ''' </summary>
    Public Function formato_tamaño(ByVal kb As Decimal, ByVal enbytes As Boolean) As String
        Dim num As Decimal
        num = kb
        If enbytes Then
            If num < 1024 Then
                Return num.ToString("##,##0") & " B"
            Else
                num = Convert.ToInt32(num / 1024)
            End If
        End If
        If num > 1024 Then
            num = num / 1024
            If num > 1024 Then
                num = num / 1024
                Return num.ToString("##,##0.00") & " GB"
            Else
                Return num.ToString("##,##0.00") & " MB"
            End If
        Else
            Return num.ToString("##,##0") & " KB"
        End If
    End Function

    ''' <summary>
    ''' Returns the position in drmm of the download object with the given id, or -1 when there is
    ''' none; callers must check for -1 before indexing, as Disminuir_Numero_Descargas_Host does.
    ''' </summary>
    Public Function dame_num_drmm(ByVal NumeroId As Integer) As Integer
        For i = 0 To drmm.Count - 1
            If drmm.Item(i).id = NumeroId Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Clears every speed-limit check mark in both menus, then checks the pair that matches
    ''' OpcDescarga.LimiteVelocidad. 0 means no limit, 10 to 100 in steps of 10 and 120 to 200 in
    ''' steps of 20 have their own items, and any other value, such as 75, checks the manual items.
    ''' The status text then shows the limit in KB/s or the no-limit text.
    ''' </summary>
    Public Sub señalar_limite()
        'Menú edición de enlaces
        Principal.KbsToolStripMenuItem.Checked = False
        Principal.KBsToolStripMenuItem1.Checked = False
        Principal.KBsToolStripMenuItem2.Checked = False
        Principal.KBsToolStripMenuItem3.Checked = False
        Principal.KBsToolStripMenuItem4.Checked = False
        Principal.KBsToolStripMenuItem5.Checked = False
        Principal.KBsToolStripMenuItem6.Checked = False
        Principal.KBsToolStripMenuItem7.Checked = False
        Principal.KBsToolStripMenuItem8.Checked = False
        Principal.KBsToolStripMenuItem9.Checked = False
        Principal.KBsToolStripMenuItem10.Checked = False
        Principal.KBsToolStripMenuItem11.Checked = False
        Principal.KBsToolStripMenuItem12.Checked = False
        Principal.KBsToolStripMenuItem13.Checked = False
        Principal.KBsToolStripMenuItem14.Checked = False
        Principal.SinLimiteToolStripMenuItem.Checked = False
        Principal.ManualSM.Checked = False
        'En el cuadro de información
        Principal.L10TSM3.Checked = False
        Principal.L20TSM3.Checked = False
        Principal.L30TSM3.Checked = False
        Principal.L40TSM3.Checked = False
        Principal.L50TSM3.Checked = False
        Principal.L60TSM3.Checked = False
        Principal.L70TSM3.Checked = False
        Principal.L80TSM3.Checked = False
        Principal.L90TSM3.Checked = False
        Principal.L100TSM3.Checked = False
        Principal.L120TSM3.Checked = False
        Principal.L140TSM3.Checked = False
        Principal.L160TSM3.Checked = False
        Principal.L180TSM3.Checked = False
        Principal.L200TSM3.Checked = False
        Principal.SLTSM3.Checked = False
        Principal.MTSM3.Checked = False

        Dim valor As Integer = OpcDescarga.LimiteVelocidad
        If valor = 0 Then
            Principal.SinLimiteToolStripMenuItem.Checked = True
            Principal.SLTSM3.Checked = True
        ElseIf valor = 10 Then
            Principal.KbsToolStripMenuItem.Checked = True
            Principal.L10TSM3.Checked = True
        ElseIf valor = 20 Then
            Principal.KBsToolStripMenuItem1.Checked = True
            Principal.L20TSM3.Checked = True
        ElseIf valor = 30 Then
            Principal.KBsToolStripMenuItem2.Checked = True
            Principal.L30TSM3.Checked = True
        ElseIf valor = 40 Then
            Principal.KBsToolStripMenuItem3.Checked = True
            Principal.L40TSM3.Checked = True
        ElseIf valor = 50 Then
            Principal.KBsToolStripMenuItem4.Checked = True
            Principal.L50TSM3.Checked = True
        ElseIf valor = 60 Then
            Principal.KBsToolStripMenuItem5.Checked = True
            Principal.L60TSM3.Checked = True
        ElseIf valor = 70 Then
            Principal.KBsToolStripMenuItem6.Checked = True
            Principal.L70TSM3.Checked = True
        ElseIf valor = 80 Then
            Principal.KBsToolStripMenuItem7.Checked = True
            Principal.L80TSM3.Checked = True
        ElseIf valor = 90 Then
            Principal.KBsToolStripMenuItem8.Checked = True
            Principal.L90TSM3.Checked = True
        ElseIf valor = 100 Then
            Principal.KBsToolStripMenuItem9.Checked = True
            Principal.L100TSM3.Checked = True
        ElseIf valor = 120 Then
            Principal.KBsToolStripMenuItem10.Checked = True
            Principal.L120TSM3.Checked = True
        ElseIf valor = 140 Then
            Principal.KBsToolStripMenuItem11.Checked = True
            Principal.L140TSM3.Checked = True
        ElseIf valor = 160 Then
            Principal.KBsToolStripMenuItem12.Checked = True
            Principal.L160TSM3.Checked = True
        ElseIf valor = 180 Then
            Principal.KBsToolStripMenuItem13.Checked = True
            Principal.L180TSM3.Checked = True
        ElseIf valor = 200 Then
            Principal.KBsToolStripMenuItem14.Checked = True
            Principal.L200TSM3.Checked = True
        Else
            Principal.ManualSM.Checked = True
            Principal.MTSM3.Checked = True
        End If
        If OpcDescarga.LimiteVelocidad > 0 Then
            Principal.LimiteVelBS.Text = String.Format(DameCadena("Modulo_LimiteVelocidadKB"), OpcDescarga.LimiteVelocidad.ToString)
        Else
            Principal.LimiteVelBS.Text = DameCadena("Modulo_LimiteSinLimite")
        End If
    End Sub

    ''' <summary>
    ''' Maps a stored task code back to its display text. It finds the first dame_lista_tareas entry
    ''' that ends with the code and returns the part before its first comma, so "DetT" matches the
    ''' stop-all entry. An unknown code returns an empty string.
    ''' </summary>
    Public Function TareaPorValor(ByVal valor As String) As String
        Dim posibles() As String = dame_lista_tareas()
        For i = 0 To posibles.Length - 1
            If posibles(i).EndsWith(valor) Then
                Return posibles(i).Split(",")(0)
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Looks up a localized string by resource name. An empty name returns an empty string without
    ''' a lookup, and a name missing from the resources yields Nothing from
    ''' ResourceManager.GetString.
    ''' </summary>
    Public Function DameCadena(ByVal nombre As String) As String
        If nombre = "" Then
            Return ""
        End If
        Return My.Resources.Resources.ResourceManager.GetString(nombre)
    End Function

    ''' <summary>
    ''' Trims the history down to LimitHis links from the end. Each pass removes the last link of
    ''' the last package and drops that package once it is empty. For example, 2003 links with
    ''' LimitHis 2000 runs three passes.
    ''' </summary>
    Public Sub limitar_historial()
        If Modulo.LimitHis > 0 Then
            Dim eliminando As Integer = LHistorial.CountAllEnlaces - Modulo.LimitHis
            If eliminando <= 0 Then
                Exit Sub
            Else
                Dim i As Integer
                For i = 1 To eliminando
                    LHistorial.RemoveEnlace(LHistorial.CountPaquetes - 1, LHistorial.CountEnlacesPaquete(LHistorial.CountPaquetes - 1) - 1, False)
                    If LHistorial.CountEnlacesPaquete(LHistorial.CountPaquetes - 1) = 0 Then
                        LHistorial.RemovePaquete(LHistorial.CountPaquetes - 1, False)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the task entries as "display text,code" in this order: start all (IniT), start per
    ''' download class (Ini(name)), stop all (DetT), stop per class (Det(name)), then EjeApaTerAct
    ''' and ApaPC. The code part is what TPtarea stores and what TareaPorValor matches on.
    ''' </summary>
    Public Function dame_lista_tareas() As String()
        Dim lista As New List(Of String)
        lista.Add(DameCadena("Modulo_IniciarTodas") & ",IniT")
        For i As Integer = 0 To ListaClasesDG.Count - 1
            lista.Add(String.Format(DameCadena("Modulo_IniciarLasDe"), listaclasesdg.item(i).GetNombre) & ",Ini(" & listaclasesdg.item(i).getNombre & ")")
        Next
        lista.Add(DameCadena("Modulo_DetenerTodo") & ",DetT")
        For i As Integer = 0 To listaclasesdg.count - 1
            lista.Add(String.Format(DameCadena("Modulo_DeteneLasDe"), listaclasesdg.item(i).GetNombre) & ",Det(" & listaclasesdg.item(i).getNombre & ")")
        Next
        lista.Add(DameCadena("Modulo_EjecutarApagaTerminarAct") & ",EjeApaTerAct")
        lista.Add(DameCadena("Modulo_ApagaElPC") & ",ApaPC")
        Return lista.ToArray
    End Function

    ''' <summary>
    ''' Accepts a loaded list only if every link is recognised by some host class and every
    ''' destination path is valid; otherwise it shows a damaged-file error and returns False. Or
    ''' evaluates both checks even when the first one fails.
    ''' </summary>
    Public Function Validar_Lista(ByVal listaenl As List(Of String), ByVal listades As List(Of String)) As Boolean
        If Not (comprobar_enlaces(listaenl)) Or Not (ValidarPath(listades)) Then
            MessageBox.Show(DameCadena("Modulo_FalloCargarLista"), DameCadena("Modulo_ArchivoDañado"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' A link is accepted when at least one download class's Limpiar returns a non-empty result for
    ''' it. The first unrecognised link returns False, and an empty list returns True.
    ''' </summary>
    Private Function comprobar_enlaces(ByVal enla As List(Of String)) As Boolean
        Dim i, j As Integer
        Dim val As String

        For i = 0 To enla.Count - 1
            val = enla(i)
            Dim ok As Boolean = False
            For j = 0 To ListaClasesDG.Count - 1
                If ListaClasesDG.Item(j).Limpiar(val).Count > 0 Then
                    ok = True
                    Exit For
                End If
            Next
            If Not ok Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Rejects the list at the first Nothing entry or the first entry containing a character from
    ''' Path.GetInvalidPathChars; an empty list passes. Whether the folders exist is not checked
    ''' here.
    ''' </summary>
    Public Function ValidarPath(ByVal ld As List(Of String)) As Boolean
        Dim i As Integer
        Dim c As Char
        Dim dc() As Char
        Dim j As Integer
        For i = 0 To ld.Count - 1
            If ld(i) Is Nothing Then
                Return False
            End If
            dc = System.IO.Path.GetInvalidPathChars
            For j = 0 To dc.Length - 1
                c = dc(j)
                If InStr(ld(i), c) > 0 Then
                    Return False
                End If
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' Removes every package that has no links, walking from the last index down so that each
    ''' removal cannot shift indices still to be visited. With packages 0 to 3 where 1 and 3 are
    ''' empty, 3 goes first and then 1. For a non-history list, Principal.IniciarExtraer is called
    ''' with the package index before removal. The view is refreshed once at the end.
    ''' </summary>
    Public Sub limpiar_paquetes_vacios(ByRef le As CLista)
        For u As Integer = le.CountPaquetes - 1 To 0 Step -1
            If le.CountEnlacesPaquete(u) = 0 Then
                If Not le.Historial Then
                    Principal.IniciarExtraer(u)
                End If
                le.RemovePaquete(u, True)
            End If
        Next
        le.RefrescarCLV()
    End Sub

    ''' <summary>
    ''' When fewer downloads of tipo are running than NumeroMaximo, passes every link in the Listo
    ''' state to Principal.iniciar, from all hosts and not only tipo. Nothing happens when no link
    ''' is Listo.
    ''' </summary>
    Public Sub Aumentar_Numero_Descargas_Host(ByVal tipo As String, ByVal NumeroMaximo As Integer)
        Dim NumDescargando As Integer = Cuantos_enlaces_tipo(tipo)
        If NumDescargando < NumeroMaximo Then
            Dim Enlaces As List(Of Integer) = LEnlaces.EnlacesPorEstado(RDHost.DGeneral.ClaseC.Listo)
            If Enlaces.Count > 0 Then
                Principal.iniciar(Enlaces)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pauses downloads of the given host until no more than NumeroMaximo remain. For example, 5
    ''' running with a maximum of 3 pauses 2. Ids without a drmm entry are skipped.
    ''' </summary>
    Public Sub Disminuir_Numero_Descargas_Host(ByVal tipo As String, ByVal NumeroMaximo As Integer)
        ' The running count comes from drmm, and DncMx counts down how many downloads still have
        ' to be paused.
        Dim NumDescargando As Integer = Cuantos_enlaces_tipo(tipo)
        If NumDescargando > NumeroMaximo Then
            Dim DncMx As Integer = NumDescargando - NumeroMaximo 'DncMx : DescompensacionMax
            Dim aeliminiar As List(Of Integer)
            ' EnlacesNOPorEstado returns the ids of links in none of these five states. Reversing
            ' that list makes the pause loop start from its end, so the last such links are paused
            ' first.
            Dim estados() As Integer = {RDHost.DGeneral.ClaseC.Listo, RDHost.DGeneral.ClaseC.Pendiente, RDHost.DGeneral.ClaseC.Iniciando, _
                                        RDHost.DGeneral.ClaseC.ListoOcupado, RDHost.DGeneral.ClaseC.Verificando}
            aeliminiar = LEnlaces.EnlacesNOPorEstado(estados)
            aeliminiar.Reverse()
            For Each num As Integer In aeliminiar
                Dim dgorden As Integer = dame_num_drmm(num)
                ' Links that ended (Descargado, gas_error, Ignorado) are in the list too, but not in drmm.
                If dgorden <> -1 AndAlso drmm.Item(dgorden).getNombre = tipo Then
                    drmm.Item(dgorden).PausarDescarga()
                    ' Pausing stops as soon as DncMx reaches 0; if fewer matching downloads are
                    ' found, the loop simply ends after pausing fewer.
                    DncMx = DncMx - 1
                    If DncMx = 0 Then
                        Exit Sub
                    End If
                End If
            Next
        End If
    End Sub

End Module
