' Wraps UnoEEOutBar in a subclass that adds no members.
Imports System.ComponentModel

''' <summary>
''' ToolboxItem(True) lists this subclass in the designer toolbox.
''' </summary>
<ToolboxItem(True)>
Public Class UnoEEOutBarVb6
    Inherits UnoEEOutBar
End Class
