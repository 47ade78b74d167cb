' Stand-in for DevExpress.XtraEditors.DateEdit and MarqueeProgressBarControl (third-party suite, not available
' here): a DateTimePicker holding its date, and a ProgressBar that runs in marquee style.
Namespace DevExpress.XtraEditors

    Public Class DateEdit
        Inherits DateTimePicker

        Public Property DateTime As System.DateTime
            Get
                Return Value
            End Get
            Set(value As System.DateTime)
                Me.Value = value
            End Set
        End Property
    End Class

    Public Class MarqueeProgressBarControl
        Inherits ProgressBar

        Public Sub New()
            Style = ProgressBarStyle.Marquee
        End Sub
    End Class

End Namespace
