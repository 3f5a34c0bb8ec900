' Routes the first command-line argument of a repeated launch to the already-running main form,
' chosen by file extension or an /l prefix.
Namespace My

    Partial Class MyApplication

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            If e.CommandLine.Count > 0 Then
                Dim par As String = e.CommandLine.Item(0)
                par = par.Trim
                ' These extension checks are case-sensitive, unlike the lowercased .dlc check.
                If par.EndsWith(".rd2") Or par.EndsWith(".rd") Then
                    My.Forms.Principal.importar(par)
                ElseIf par.StartsWith("/l") AndAlso par.Contains("=") Then
                    ' Passes only the text between the first and second "="; "/l=abc=d" gives
                    ' "abc".
                    My.Forms.Principal.flashgot_cargar(par.Split("="c)(1))
                ElseIf par.ToLower.EndsWith(".dlc") Then
                    My.Forms.Principal.cargar_dlc(par)
                End If
            End If
        End Sub

    End Class


End Namespace
