''' <summary>
''' Resolves every lix.in address of ListaLixin into the link it points to and leaves the results
''' in ListaResulLixin, index by index ("" when none is found). Closes itself when done.
''' </summary>
Public Class QuitarLixin

    ' The default instance is reused, so the work starts every time the dialog becomes visible.
    Private Sub QuitarLixin_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible OrElse BackgroundWorker1.IsBusy Then Exit Sub
        ProcesoLB.Text = DameCadena("QuitarLixinProceso")
        ListaResulLixin.Clear()
        BackgroundWorker1.RunWorkerAsync(New List(Of String)(ListaLixin))
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim resultados As New List(Of String)
        For Each url As String In e.Argument
            Dim enlace As String = ""
            ' A page that cannot be read gives "" for its address.
            Try
                Dim direccion As String = ""
                Dim html As String = AñadirUrl.leer_pagina(url, direccion)
                enlace = sacar_enlace(html)
                ' lix.in answered with a redirection to the link itself.
                If enlace = "" AndAlso direccion.IndexOf("lix.in", StringComparison.OrdinalIgnoreCase) = -1 Then enlace = direccion
            Catch ex As Exception
            End Try
            resultados.Add(enlace)
        Next
        e.Result = resultados
    End Sub

    ''' <summary>
    ''' First http link of the page's iframe src, then of a form action, then of a meta refresh.
    ''' </summary>
    Private Function sacar_enlace(ByVal html As String) As String
        Dim patrones() As String = { _
            "<iframe[^>]*?\ssrc\s*=\s*[""']?(http[^""'\s>]+)", _
            "<form[^>]*?\saction\s*=\s*[""']?(http[^""'\s>]+)", _
            "<meta[^>]*?http-equiv\s*=\s*[""']?refresh[^>]*?url\s*=\s*(http[^""'\s>]+)"}
        For Each patron As String In patrones
            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(html, patron, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            If m.Success Then Return System.Net.WebUtility.HtmlDecode(m.Groups(1).Value)
        Next
        Return ""
    End Function

    Private Sub QuitarLixin_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The answers pair with ListaLixin by position, so the dialog stays until every page is read.
        If BackgroundWorker1.IsBusy AndAlso e.CloseReason = CloseReason.UserClosing Then e.Cancel = True
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ListaResulLixin.AddRange(e.Result)
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
