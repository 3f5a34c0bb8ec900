' Part of the main form: it holds flags, counters and list-view objects, builds the designer
' controls in its constructor and releases the designer components on disposal.
Imports RDHost
Imports RDObj

Partial Public Class Principal
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Private AnteriorNodo As Integer = 0
    Private OpenOk As Boolean = False
    Private SaveOk As Boolean = False
    Private actu As Integer = 0

    Private BuscarActForzado As Boolean = False


    Public ListaVEnlaces As New ClistView
    Public ListaVHistorial As New ClistView


    Public ExtraerLV As New MiListViewDB
    Friend TPcomprobar As frmComprobar
    Private tiexp As Long = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form's disposal run even if disposing the components throws, and
        ' components are released only when disposing is True, not from a finalizer.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
