''' <summary>
''' A tab page whose only addition is a stored HelpContextId integer.
''' </summary>
Public Class UnoEETabPage
    Inherits System.Windows.Forms.TabPage

    Public Property HelpContextId As Integer
End Class
