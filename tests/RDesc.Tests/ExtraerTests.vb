''' <summary>
''' La pestaña Extraer: los RAR de un paquete "Extraer" se descomprimen con ExtBW. Los archivos de
''' prueba se escribieron con shared/tools/rar-store.py (datos/); los pasos de una descarga que termina son los
''' de terminar_descarga (ListExt.Add, VisiblePartes, IniciarExtraer al acabar el paquete).
''' </summary>
Public Class ExtraerTests
    Implements IDisposable

    ''' <summary>RAR 3 con secreto.txt ("contenido secreto" y salto de línea) cifrado con la contraseña "clave".</summary>
    Private Const ClaveRar As String = "UmFyIRoHAM+QcwAADQAAAAAAAABjbHQEhDMAIAAAABIAAAACMUHB6kp7jl0dMAsAIAAAAHNlY3JldG8udHh0lhgkm7SfiDVEmeNIjXk/YwAFrOUN/Yp2fvpHjmWl5WNPOzZDQ69038Q9ewBABwA="

    Private ReadOnly p As Principal = Ventana()
    ''' <summary>Carpeta de descarga del test, con "\" al final como la guarda el programa; con paréntesis.</summary>
    Private ReadOnly dir As String = IO.Path.Combine(IO.Path.GetTempPath, "rdesc-ext (" & Guid.NewGuid.ToString("N") & ")") & "\"

    Sub New()
        ' Como en el hilo de la ventana del programa: ExtBW informa y termina en este hilo (xunit
        ' deja si no otro contexto, que lo manda al ThreadPool).
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        IO.Directory.CreateDirectory(dir)
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        Assert.True(Hasta(Function() Not p.ExtBW.IsBusy), "tiempo agotado")
        ListExt = New LExtraer
        ListExt.Save()
        APermanente = False : ExtraerSubdirectorio = False
        While LEnlaces.CountPaquetes > 0
            LEnlaces.RemovePaquete(0)
        End While
        IO.Directory.Delete(dir, True)
    End Sub

    ''' <summary>Un paquete "Extraer" con destino dir; devuelve su número.</summary>
    Private Function Paquete(Optional ByVal pass As String = "") As Integer
        LEnlaces.AddPaquete("Paquete", dir, "", False, -1, True, True, pass)
        Return LEnlaces.CountPaquetes - 1
    End Function

    ''' <summary>Termina la descarga de un .rar del paquete np, como terminar_descarga.</summary>
    Private Function Descargado(ByVal np As Integer, ByVal archivo As String) As Boolean
        Dim a As New ArchiRar With {.Archivo = dir & archivo, .PassEx = LEnlaces.PassEx(np), .TCCarpeta = LEnlaces.TickCount(np), .Visible = False}
        Descargado = ListExt.Add(a)
        If Descargado Then ListExt.VisiblePartes(a.Archivo, True)
    End Function

    ''' <summary>
    ''' Pone en dir nombre.rar (o, con partes, nombre.part1.rar…) de datos/, archivos escritos con
    ''' shared/tools/rar-store.py que guardan nombre.bin, de 300000 bytes.
    ''' </summary>
    Private Sub Rar(ByVal nombre As String, Optional ByVal partes As Integer = 0)
        For Each f As String In IO.Directory.GetFiles(IO.Path.Combine(Application.StartupPath, "datos", partes.ToString), nombre & ".*")
            IO.File.Copy(f, dir.Replace("\", "/") & IO.Path.GetFileName(f), True)
        Next
    End Sub

    Private Function Extraido(ByVal archivo As String) As Boolean
        Dim f As New IO.FileInfo(archivo.Replace("\", "/"))
        Return f.Exists AndAlso f.Length = 300000
    End Function

    Private Function Existe(ByVal archivo As String) As Boolean
        Return IO.File.Exists(dir & archivo)
    End Function

    ''' <summary>Texto de la columna Estado de la fila de la pestaña Extraer.</summary>
    Private Function EstadoFila(ByVal fila As Integer) As String
        Return p.ExtraerLV.Items(fila).SubItems(1).Text
    End Function

    ''' <summary>
    ''' Un .rar suelto y un juego de tres partes de un paquete "Extraer": cada parte que termina sin
    ''' sus compañeras espera oculta; con todas se muestra y, al acabar el paquete, todo se extrae en
    ''' su carpeta y sale de la lista, sin borrar nada si no se pidió.
    ''' </summary>
    <Fact>
    Sub ExtraeElPaqueteAlTerminar()
        Rar("uno")
        Rar("juego", 3)
        IO.File.Move(dir & "juego.part3.rar", dir & "juego.part3.tmp")
        Dim np As Integer = Paquete()
        Assert.False(Descargado(np, "juego.part1.rar"))
        Assert.False(Descargado(np, "juego.part2.rar"))
        Assert.Equal(0, ListExt.AMostrar.Count)
        IO.File.Move(dir & "juego.part3.tmp", dir & "juego.part3.rar")
        Assert.True(Descargado(np, "juego.part3.rar"))
        Assert.True(Descargado(np, "uno.rar"))
        p.IniciarExtraer(np)
        Assert.True(Hasta(Function() ListExt.AMostrar.Count = 0 AndAlso Not p.ExtBW.IsBusy), "tiempo agotado")
        Assert.True(Extraido(dir & "uno.bin"))
        Assert.True(Extraido(dir & "juego.bin"))
        Assert.Equal(0, p.ExtraerLV.Items.Count)
        Assert.True(Existe("uno.rar") AndAlso Existe("juego.part1.rar") AndAlso Existe("juego.part3.rar"))
    End Sub

    ''' <summary>
    ''' Con APermanente se borran los archivos extraídos y nada más: el .rar suelto, aunque en la
    ''' lista haya antes partes ocultas de otro paquete que aún se descarga (se quitaba la entrada por
    ''' la posición de la fila), y luego todas las partes de ese juego.
    ''' </summary>
    <Fact>
    Sub BorraSoloSusArchivos()
        Rar("juego", 3)
        IO.File.Move(dir & "juego.part3.rar", dir & "juego.part3.tmp")
        Dim otro As Integer = Paquete()
        Assert.False(Descargado(otro, "juego.part1.rar"))
        Assert.False(Descargado(otro, "juego.part2.rar"))
        ' Un .rar suelto cuyo nombre lleva "part".
        Rar("uno")
        IO.File.Move(dir & "uno.rar", dir & "contrapart.rar")
        Dim np As Integer = Paquete()
        Assert.True(Descargado(np, "contrapart.rar"))
        APermanente = True
        p.IniciarExtraer(np)
        Assert.True(Hasta(Function() Existe("uno.bin") AndAlso Not p.ExtBW.IsBusy), "tiempo agotado")
        Assert.False(Existe("contrapart.rar"))
        Assert.True(Existe("juego.part1.rar") AndAlso Existe("juego.part2.rar"))
        Assert.Equal({dir & "juego.part1.rar", dir & "juego.part2.rar"}, ListExt(LEnlaces.TickCount(otro)))
        IO.File.Move(dir & "juego.part3.tmp", dir & "juego.part3.rar")
        Assert.True(Descargado(otro, "juego.part3.rar"))
        p.IniciarExtraer(otro)
        Assert.True(Hasta(Function() ListExt.AMostrar.Count = 0 AndAlso Not p.ExtBW.IsBusy), "tiempo agotado")
        Assert.Equal({"juego.bin", "uno.bin"}, IO.Directory.GetFiles(dir.Replace("\", "/")).Select(Function(f) IO.Path.GetFileName(f)).OrderBy(Function(f) f))
    End Sub

    ''' <summary>
    ''' Con ExtraerSubdirectorio cada archivo va a una carpeta con su nombre (sin ".partN.rar").
    ''' </summary>
    <Fact>
    Sub ExtraeEnSubcarpeta()
        Rar("uno")
        Rar("juego", 2)
        Dim np As Integer = Paquete()
        Descargado(np, "uno.rar")
        Descargado(np, "juego.part1.rar")
        Descargado(np, "juego.part2.rar")
        ExtraerSubdirectorio = True
        p.IniciarExtraer(np)
        Assert.True(Hasta(Function() ListExt.AMostrar.Count = 0 AndAlso Not p.ExtBW.IsBusy), "tiempo agotado")
        Assert.True(Extraido(dir & "uno\uno.bin"))
        Assert.True(Extraido(dir & "juego\juego.bin"))
    End Sub

    ''' <summary>
    ''' Un juego al que le falta una parte falla con el mensaje de la biblioteca y se queda en la
    ''' lista; "Extraer todo" lo reintenta cuando la parte ya está.
    ''' </summary>
    <Fact>
    Sub ExtraerTodoReintentaLosFallidos()
        Rar("juego", 3)
        IO.File.Move(dir & "juego.part3.rar", dir & "juego.part3.tmp")
        Dim np As Integer = Paquete()
        Descargado(np, "juego.part1.rar")
        Descargado(np, "juego.part2.rar")
        p.IniciarExtraer(np)
        Assert.True(Hasta(Function() ListExt.AMostrar(0).CError AndAlso Not p.ExtBW.IsBusy), "tiempo agotado")
        Assert.Contains("juego.part3.rar", EstadoFila(0))
        Assert.False(Existe("juego.bin"))
        IO.File.Move(dir & "juego.part3.tmp", dir & "juego.part3.rar")
        p.ExtraerSB.PerformClick()
        Assert.True(Hasta(Function() ListExt.AMostrar.Count = 0 AndAlso Not p.ExtBW.IsBusy), "tiempo agotado")
        Assert.True(Extraido(dir & "juego.bin"))
    End Sub

    ''' <summary>
    ''' Un archivo dañado queda en la lista con el mensaje de la biblioteca y sin borrar; se sigue con
    ''' el siguiente.
    ''' </summary>
    <Fact>
    Sub DanadoQuedaConElErrorYSigueElSiguiente()
        Rar("malo")
        Dim b() As Byte = IO.File.ReadAllBytes(dir & "malo.rar")
        b(5000) = b(5000) Xor CByte(255)
        IO.File.WriteAllBytes(dir & "malo.rar", b)
        Rar("uno")
        Dim np As Integer = Paquete()
        Descargado(np, "malo.rar")
        Descargado(np, "uno.rar")
        APermanente = True
        p.IniciarExtraer(np)
        Assert.True(Hasta(Function() Existe("uno.bin") AndAlso Not p.ExtBW.IsBusy), "tiempo agotado")
        Assert.Equal(1, p.ExtraerLV.Items.Count)
        Assert.Equal("file crc mismatch", EstadoFila(0))
        Assert.True(Existe("malo.rar"))
        Assert.False(Existe("uno.rar"))
    End Sub

    ''' <summary>
    ''' Mientras extrae, la fila muestra el porcentaje; Detener corta la extracción, deja el archivo en
    ''' la lista sin estado ni borrar y no empieza el siguiente.
    ''' </summary>
    <Fact>
    Sub MuestraElProgresoYSeDetiene()
        Rar("uno")
        Rar("dos")
        Dim np As Integer = Paquete()
        Descargado(np, "uno.rar")
        Descargado(np, "dos.rar")
        APermanente = True
        Dim seguir As New Threading.ManualResetEventSlim
        Dim frenar As ActuRDHost.Decompressor.UnpackingEventHandler = Sub(t As Long, c As Long, ByRef r As ActuRDHost.Decompressor.RarDisposition) seguir.Wait(10000)
        AddHandler ActuRDHost.Decompressor.Unpacking, frenar
        Try
            p.IniciarExtraer(np)
            Assert.True(Hasta(Function() p.ExtraerLV.Items.Count = 2 AndAlso EstadoFila(0).EndsWith("% completado")), "tiempo agotado")
            p.DetenerExtSB.PerformClick()
        Finally
            seguir.Set()
        End Try
        Assert.True(Hasta(Function() Not p.ExtBW.IsBusy), "tiempo agotado")
        RemoveHandler ActuRDHost.Decompressor.Unpacking, frenar
        Assert.Equal("", EstadoFila(0))
        Assert.False(ListExt.AMostrar(0).CError)
        Assert.True(Existe("uno.rar"))
        Assert.False(Existe("dos.bin"))
    End Sub

    ''' <summary>
    ''' Un archivo con contraseña falla sin ella (mensaje de la biblioteca); la contraseña se cambia
    ''' desde el menú contextual y con doble clic en la fila, y "Extraer todo" lo extrae con la buena.
    ''' </summary>
    <Fact>
    Sub CambiaLaContrasena()
        IO.File.WriteAllBytes(dir.Replace("\", "/") & "clave.rar", Convert.FromBase64String(ClaveRar))
        Dim np As Integer = Paquete()
        Descargado(np, "clave.rar")
        p.IniciarExtraer(np)
        Assert.True(Hasta(Function() ListExt.AMostrar(0).CError AndAlso Not p.ExtBW.IsBusy), "tiempo agotado")
        Assert.Equal("file crc mismatch", EstadoFila(0))
        p.TabControl1.SelectedIndex = 2
        p.ExtraerLV.Items(0).Selected = True
        Responder(DialogResult.OK, Sub(f) f.Controls.OfType(Of TextBox).First.Text = "mala")
        p.CambiarContraseñaDesToolStripMenuItem.PerformClick()
        Assert.Equal("mala", p.ExtraerLV.Items(0).SubItems(2).Text)
        p.ExtraerLV.Items(0).Selected = True
        Responder(DialogResult.OK, Sub(f) f.Controls.OfType(Of TextBox).First.Text = "clave")
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(p.ExtraerLV, {EventArgs.Empty})
        Assert.Equal("clave", ListExt.AMostrar(0).PassEx)
        p.ExtraerLV.Items(0).Selected = True
        Responder(DialogResult.Cancel)
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(p.ExtraerLV, {EventArgs.Empty})
        Assert.Equal("clave", ListExt.AMostrar(0).PassEx)
        p.ExtraerSB.PerformClick()
        Assert.True(Hasta(Function() ListExt.AMostrar.Count = 0 AndAlso Not p.ExtBW.IsBusy), "tiempo agotado")
        Assert.Equal("contenido secreto" & vbLf, IO.File.ReadAllText(dir.Replace("\", "/") & "secreto.txt"))
    End Sub

    ''' <summary>
    ''' extraer.dat guarda la lista al salir (archivo, contraseña); al arrancar de nuevo, con
    ''' ExtraerPendiente, la extracción pendiente sigue sola.
    ''' </summary>
    <Fact>
    Sub ReanudaLaExtraccionAlArrancar()
        IO.File.WriteAllBytes(dir.Replace("\", "/") & "clave.rar", Convert.FromBase64String(ClaveRar))
        Dim np As Integer = Paquete("clave")
        Descargado(np, "clave.rar")
        LEnlaces.RemovePaquete(np)
        p.SalirSB.PerformClick()
        Esperar(200)
        ListExt = New LExtraer
        Dim p2 As Principal = Ventana()
        Assert.True(Hasta(Function() Existe("secreto.txt") AndAlso Not p2.ExtBW.IsBusy), "tiempo agotado")
        Assert.Equal(0, ListExt.AMostrar.Count)
    End Sub

End Class
