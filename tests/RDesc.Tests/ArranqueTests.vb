Public Class ArranqueTests

    ''' <summary>
    ''' El arranque sobre una carpeta vacia (sin mas que BuscarAct apagado) carga opciones, listas y columnas; una opcion cambiada
    ''' se graba al salir y el siguiente arranque la lee sin volver a preguntar por la vista.
    ''' </summary>
    <Fact>
    Sub ArrancaSaleYRecuerdaLasOpciones()
        Dim v As Principal = RDesc.My.MyProject.Forms.Principal
        If v.Visible Then v.Close() : Esperar(200)
        For Each f As String In {"config.dat", "enlaces.dat", "enlaces.bak", "historial.dat", "extraer.dat"}
            IO.File.Delete(IO.Path.Combine(Application.StartupPath, f))
        Next
        ' Solo la busqueda de actualizaciones queda fuera: sin red no sale de la maquina.
        Dim ini As New CIniClass(IO.Path.Combine(Application.StartupPath, "config.dat"))
        ini.GrabaIni("Opciones", "BuscarAct", "False")
        Dim antes As Integer = Contestados
        Responder(DialogResult.Cancel)
        Dim p As Principal = RDesc.My.MyProject.Forms.Principal
        p.Show()
        Esperar(500)
        Assert.Equal(antes + 1, Contestados)
        Assert.Equal(25, ListaClasesDG.Count)
        Assert.True(p.ListaVEnlaces.Columns.Count > 0)
        Assert.Equal(0, LEnlaces.CountAllEnlaces)
        OpcDescarga.LimiteVelocidad = 77
        Dim tipo As String = RDHost.GuardaCuentas.Tipos(1)
        OpcDescarga.VCuentas.Contraseña(tipo) = "clave"
        p.SalirSB.PerformClick()
        Esperar(200)
        For Each f As String In {"config.dat", "enlaces.dat", "historial.dat"}
            Assert.True(IO.File.Exists(IO.Path.Combine(Application.StartupPath, f)), f)
        Next

        ' La contraseña de la cuenta no queda a la vista, como la del proxy.
        Assert.NotEqual("clave", ini.LeeIni("Opciones", tipo & "C", ""))

        OpcDescarga.LimiteVelocidad = 0
        OpcDescarga.VCuentas.Contraseña(tipo) = ""
        p = RDesc.My.MyProject.Forms.Principal
        p.Show()
        Esperar(500)
        Assert.Equal(antes + 1, Contestados)
        Assert.Equal(77, OpcDescarga.LimiteVelocidad)
        Assert.Equal("clave", OpcDescarga.VCuentas.Contraseña(tipo))
        OpcDescarga.LimiteVelocidad = 0
        OpcDescarga.VCuentas.Contraseña(tipo) = ""
        p.Close()
    End Sub

End Class
