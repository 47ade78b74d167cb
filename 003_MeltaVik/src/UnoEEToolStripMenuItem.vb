''' <summary>
''' A menu item whose only addition is a stored HelpContextId integer.
''' </summary>
Public Class UnoEEToolStripMenuItem
    Inherits System.Windows.Forms.ToolStripMenuItem

    Public Property HelpContextId As Integer
End Class
