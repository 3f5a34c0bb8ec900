Imports System.ComponentModel
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports RDHost

Partial Public Class Principal
    Inherits System.Windows.Forms.Form

#Region "Conexiones BackgroundWorkers"

    Private Delegate Sub maximi() 'Nos permite maximizar
    Private Sub Maximizamelo() 'sub que es llamada desde la clase popup para abrir esta aplicación

        If Me.InvokeRequired Then
            Me.Invoke(New maximi(AddressOf Maximizamelo))
        Else
            mostrar()
        End If

    End Sub

    Private Delegate Sub numdes() 'Actualiza el número de descargas
    Private Sub NumDescargas()
        If Me.InvokeRequired Then
            Me.Invoke(New numdes(AddressOf NumDescargas))
        Else
            ' Only entries in the Descargando state are counted. Paused or queued ones are left
            ' out.
            Dim c As Integer = 0

            For X As Integer = 0 To drmm.Count - 1
                If drmm(X).EstadoN = DGeneral.ClaseC.Descargando Then c += 1
            Next
            OpcDescarga.CountDrmm = c
        End If
    End Sub

    Private Delegate Sub ilog(ByVal texto As String) 'Inserta en el log
    Private Sub Inserta_log(ByVal texto As String)
        If Me.InvokeRequired Then
            Me.Invoke(New ilog(AddressOf Inserta_log), New Object() {texto})

        Else
            insertar_log(texto)
        End If

    End Sub

    Private Delegate Sub pausini(id As Integer, pausar As Boolean) 'Pause o inicia las descargas
    Public Sub PausarIniciar(id As Integer, pausar As Boolean)

        If Me.InvokeRequired Then

            ' Invoke is synchronous, so the calling thread waits until the pause or resume has run
            ' on the UI thread.
            Me.Invoke(New pausini(AddressOf PausarIniciar), New Object() {id, pausar})
        Else

            ' Pausing stops every download except the one with this id and remembers the stopped
            ' ids so a later resume can restart them. Downloads already paused are left as they are.
            If pausar Then
                For X As Integer = 0 To drmm.Count - 1
                    If drmm(X).id <> id AndAlso Not drmm(X).pausado Then
                        drmm(X).PausarDescarga()
                        ListaDescarActivas.Add(drmm(X).id)
                    End If
                Next
            Else
                Dim xid As New List(Of Integer)

                Dim c As Boolean = False
                ' Ids that were not waiting in the queue restart directly. If any of them was
                ' waiting, every link currently in the queue state is started as well.
                For X As Integer = 0 To ListaDescarActivas.Count - 1

                    If LEnlaces("estado", ListaDescarActivas(X)) <> DGeneral.ClaseC.EsperaEnCola Then
                        xid.Add(ListaDescarActivas(X))
                    Else
                        c = True
                    End If

                Next
                If c Then
                    xid.AddRange(LEnlaces.EnlacesPorEstado(DGeneral.ClaseC.Cola))
                End If

                ' When nothing is to be started, the list returns before being cleared, so the
                ' remembered ids stay for the next call.
                If xid.Count = 0 Then Return

                iniciar(xid)
                ' The list is cleared only after iniciar has been handed the ids.
                ListaDescarActivas.Clear()
            End If
        End If

    End Sub
#End Region

#Region "Eventos-Manuales"

    Private Delegate Sub repe(archivo As String, enlac As String)
    Private Sub VerRepetido(archivo As String, enlac As String)

        If InvokeRequired Then
            Invoke(New repe(AddressOf VerRepetido), New Object() {archivo, enlac})
        Else

            ' The file is flagged if the history holds a non-ignored entry with this name. It is
            ' also flagged if an active download writes the same file name from a different link.
            ' The same link never counts.
            Dim xignorar As Boolean = False
            If LHistorial.ExisteArchivoNoIgnorado(archivo) Then xignorar = True
            For X As Integer = 0 To drmm.Count - 1
                If drmm(X).Archivo = archivo Then
                    If drmm(X).link <> enlac Then
                        xignorar = True
                    End If
                End If
            Next
            ' The caller reads the result from OpcDescarga after the synchronous Invoke returns.
            OpcDescarga.Ignorar = xignorar
        End If

    End Sub

    Private Delegate Sub capm(tag As String)
    Private Sub MostrarCapManualV(tag As String)

        If Me.InvokeRequired Then

            Me.Invoke(New capm(AddressOf MostrarCapManualV), New Object() {tag})

        Else

            ' A failed sound must not stop the captcha dialog. Sonidos(2, 1) is the "True"/"False"
            ' switch and Sonidos(2, 0) is the file played. A missing file (the default one is not
            ' shipped) is skipped: played in the background it fails on another thread, out of
            ' reach of this Try, and under Mono that ends the program.
            Try
                If Sonidos(2, 1) = "True" AndAlso IO.File.Exists(Sonidos(2, 0)) Then My.Computer.Audio.Play(Sonidos(2, 0), AudioPlayMode.Background)
            Catch ex As Exception

            End Try

            mostrar()
            Dim cp As New CapManual
            ' Tag carries the input into the dialog and carries the answer back out. It is read
            ' before Dispose.
            cp.Tag = tag
            ' The dialog is modal, so the worker that called through Invoke stays blocked until
            ' the user closes it.
            cp.ShowDialog()
            OpcDescarga.Tag = cp.Tag
            cp.Dispose()
        End If

    End Sub

#End Region


End Class
