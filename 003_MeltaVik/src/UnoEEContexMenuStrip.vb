''' <summary>
''' A context menu strip whose only addition is a stored HelpContextId integer.
''' </summary>
Public Class UnoEEContexMenuStrip
    Inherits System.Windows.Forms.ContextMenuStrip

    Public Property HelpContextId As Integer
End Class
