''' <summary>
''' A TextBox that raises PasteIn after the base control has processed each paste message.
''' </summary>
Public Class TextBoxConPaste
    Inherits TextBox
    'PasteIn = 770
    Public Event PasteIn()
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        If m.Msg = &H302 Then 'PasteIn = 770
            RaiseEvent PasteIn()
        End If
    End Sub
End Class
