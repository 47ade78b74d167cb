''' <summary>
''' A ProgressBar subclass that adds no members or behaviour of its own.
''' </summary>
Public Class UnoeeProgressBar
    Inherits System.Windows.Forms.ProgressBar
End Class
