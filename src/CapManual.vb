''' <summary>
''' Captcha typed by hand. Tag brings in the image (file path or http address) and takes back the
''' typed text; a cancelled dialog hands back "".
''' </summary>
Public Class CapManual

    Private Sub CapManual_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim origen As String = CStr(Me.Tag)
        ' An image that cannot be read leaves the box empty; the text can still be typed or the
        ' dialog cancelled.
        Try
            Dim datos As System.IO.MemoryStream
            If origen.StartsWith("http", StringComparison.OrdinalIgnoreCase) Then
                datos = New System.IO.MemoryStream
                Using respuesta As System.Net.WebResponse = AñadirUrl.peticion(origen).GetResponse()
                    respuesta.GetResponseStream().CopyTo(datos)
                End Using
            Else
                datos = New System.IO.MemoryStream(System.IO.File.ReadAllBytes(origen))
            End If
            CaptchaPB.Image = Image.FromStream(datos)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CapManual_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The caller reads the answer from Tag after ShowDialog returns.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            Me.Tag = TextoTB.Text
        Else
            Me.Tag = ""
        End If
    End Sub

End Class
