Option Strict On
Option Explicit On

Imports System.Windows.Forms


''' <summary>
''' Clase ListView de doble Buffer
''' </summary>
Public Class ListViewDB
    Inherits ListView

    Public Sub New()

        ' AllPaintingInWmPaint with OptimizedDoubleBuffer paints into an off-screen buffer, so
        ' scrolling and redraws do not flicker.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or _
        ControlStyles.OptimizedDoubleBuffer, True)

        SetStyle(ControlStyles.EnableNotifyMessage, True)
        'None of this class actually use the EnableNotifyMessage
        'but any derived class will need to declare this style
        'in this manner to use the OnNotifyMessage() override.
    End Sub
   
End Class
