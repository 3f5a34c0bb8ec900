' Stand-in for the outside RDHost assembly (link decoders RDHost.QGeneral and RDHost.QLixin),
' written from the program's callers. QLixin only finds the lix.in links;
' what lix.in answers for them is not imitated.

Namespace RDHost

    ''' <summary>Base de los decodificadores de enlaces (ListaClasesQL).</summary>
    Public MustInherit Class QGeneral

        Public Shared Event MostrarCapManual(ByVal tag As String)

        Public IgnorarMonitoreo As Boolean

        Public MustOverride Function GetNombre() As String

        ''' <summary>Enlaces que este decodificador trata, con su posición en el texto.</summary>
        Friend MustOverride Function Coincidencias(ByVal texto As String) As MatchCollection

        ''' <summary>Un decodificador de cada tipo.</summary>
        Public Shared Function DameListaQL(ByVal o As DGeneral.DatosOpciones) As List(Of QGeneral)
            Return New List(Of QGeneral) From {New QLixin(o)}
        End Function

    End Class

    Public Class QLixin
        Inherits QGeneral

        Private Shared ReadOnly Patron As New Regex("http://lix\.in/[^\s""'<>]*[^\s""'<>.,;:!?)]", RegexOptions.IgnoreCase)

        Public Sub New(ByVal o As DGeneral.DatosOpciones)
        End Sub

        Public Overrides Function GetNombre() As String
            Return "Lix.in"
        End Function

        Friend Overrides Function Coincidencias(ByVal texto As String) As MatchCollection
            Return Patron.Matches(If(texto, ""))
        End Function

        ''' <summary>Los enlaces http://lix.in/... del texto, en orden y sin repetir.</summary>
        Public Function limpiar_lixin(ByVal texto As String) As List(Of String)
            Dim l As New List(Of String)
            For Each m As Match In Coincidencias(texto)
                If Not l.Contains(m.Value) Then l.Add(m.Value)
            Next
            Return l
        End Function

    End Class

End Namespace
