''' <summary>
''' A DevExpress tab page whose only addition is a stored HelpContextId integer.
''' </summary>
Public Class UnoEETabPageDX
    Inherits DevExpress.XtraTab.XtraTabPage

    Public Property HelpContextId As Integer
End Class
