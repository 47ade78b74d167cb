''' <summary>
''' A CheckedListBox that also carries a help context number for callers.
''' </summary>
Public Class UnoeeCheckedListBox
    Inherits System.Windows.Forms.CheckedListBox

    Public Property HelpContextId As Integer
End Class
