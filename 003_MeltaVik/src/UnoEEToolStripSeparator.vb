''' <summary>
''' A menu separator whose only addition is a stored HelpContextId integer.
''' </summary>
Public Class UnoEEToolStripSeparator
    Inherits System.Windows.Forms.ToolStripSeparator

    Public Property HelpContextId As Integer
End Class
