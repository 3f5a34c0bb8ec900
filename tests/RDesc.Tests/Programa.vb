''' <summary>
''' La ventana principal tal como la arranca MyApplication (la instancia por defecto), compartida
''' por los tests; se abre con la vista clasica si aun no hay config.dat.
''' </summary>
Module Programa

    Function Ventana() As Principal
        ' xunit deja el hilo del test sin contexto de WinForms; sin el, BackgroundWorker y los
        ' Invoke del programa vuelven por hilos del pool.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        Dim p As Principal = RDesc.My.MyProject.Forms.Principal
        If Not p.Visible Then
            If Not IO.File.Exists(IO.Path.Combine(Application.StartupPath, "config.dat")) Then Responder(DialogResult.Cancel)
            p.Show()
            Esperar(300)
        End If
        Return p
    End Function

End Module
