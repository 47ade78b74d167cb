''' <summary>
''' Derives from UnoEEToolStrip without adding or changing any member.
''' </summary>
Public Class UnoEEToolStripVb6
    Inherits UnoEEToolStrip

End Class
