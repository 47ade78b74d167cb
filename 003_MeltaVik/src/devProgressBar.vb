''' <summary>
''' Marquee progress bar whose paint override only calls the base.
''' </summary>
Public Class devProgressBar
    Inherits DevExpress.XtraEditors.MarqueeProgressBarControl

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub
End Class
