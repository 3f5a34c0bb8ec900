''' <summary>
''' Reads a web page and appends the supported links it holds to the link box of the Añadir
''' dialog (its default instance).
''' </summary>
Public Class AñadirUrl

    ''' <summary>
    ''' A request for url that goes through the program's proxy setting when it is on.
    ''' </summary>
    Friend Shared Function peticion(ByVal url As String) As System.Net.WebRequest
        Dim pet As System.Net.WebRequest = System.Net.WebRequest.Create(url)
        If OpcDescarga.Proxy Then
            pet.Proxy = New System.Net.WebProxy(OpcDescarga.ServidorP, CInt(OpcDescarga.PuertoP))
            If OpcDescarga.NombreP <> "" Then
                pet.Proxy.Credentials = New System.Net.NetworkCredential(OpcDescarga.NombreP, OpcDescarga.PassP)
            End If
        End If
        Return pet
    End Function

    ''' <summary>
    ''' Text of the page at url. Redirections are followed; direccion gets the address that finally
    ''' answered. Throws when the page cannot be read.
    ''' </summary>
    Friend Shared Function leer_pagina(ByVal url As String, Optional ByRef direccion As String = Nothing) As String
        Using respuesta As System.Net.WebResponse = peticion(url).GetResponse()
            direccion = respuesta.ResponseUri.AbsoluteUri
            Using lector As New System.IO.StreamReader(respuesta.GetResponseStream())
                Return lector.ReadToEnd()
            End Using
        End Using
    End Function

    Private Sub AceptarBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AceptarBT.Click
        Dim html As String
        Me.Cursor = Cursors.WaitCursor
        Try
            html = leer_pagina(UrlTB.Text.Trim)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(DameCadena("AñadirUrl_ErrorAccederPagina"), DameCadena("P_Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Me.Cursor = Cursors.Default

        Dim lista As List(Of String) = New RDHost.LimpiarEnlaces(ListaClasesDG, ListaClasesQL).Limpiar(html, Nothing)
        ' The dialog stays open so another address can be tried.
        If lista.Count = 0 Then
            MessageBox.Show(DameCadena("AñadirUrl_DirecSinEnlaces"), DameCadena("P_Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The links go after whatever the box already holds, one per line.
        Dim texto As String = Añadir.EnlacesTB.Text
        If texto <> "" AndAlso Not texto.EndsWith(vbLf) Then texto &= vbCrLf
        Añadir.EnlacesTB.Text = texto & String.Join(vbCrLf, lista.ToArray)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
