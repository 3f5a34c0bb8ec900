''' <summary>
''' Los tests no tienen usuario: contesta el proximo dialogo modal que abra el programa.
''' </summary>
Module Dialogos

    ''' <summary>Numero de dialogos contestados desde el inicio.</summary>
    Public Contestados As Integer

    ''' <summary>Cierra el proximo dialogo modal con el resultado dado; antes, si se da, actua sobre el.</summary>
    Sub Responder(ByVal resultado As DialogResult, Optional ByVal antes As Action(Of Form) = Nothing)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal Then
                                       t.Stop()
                                       If antes IsNot Nothing Then antes(f)
                                       Contestados += 1
                                       f.DialogResult = resultado
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Procesa los mensajes hasta que se cumple la condicion o pasan ms milisegundos; dice si se cumplio.</summary>
    Function Hasta(ByVal condicion As Func(Of Boolean), Optional ByVal ms As Integer = 10000) As Boolean
        Dim fin As Date = Now.AddMilliseconds(ms)
        While Now < fin
            If condicion() Then Return True
            Esperar(20)
        End While
        Return condicion()
    End Function

    ''' <summary>Procesa los mensajes pendientes durante ms milisegundos.</summary>
    Sub Esperar(ByVal ms As Integer)
        Dim fin As Date = Now.AddMilliseconds(ms)
        While Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

End Module
