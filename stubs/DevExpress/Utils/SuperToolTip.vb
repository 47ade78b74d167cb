' Stand-in for DevExpress.Utils.SuperToolTip and DXMouseEventArgs (third-party suite, not available here):
' a tooltip that holds its text lines; mouse event args the suite passes to mouse handlers.
Namespace DevExpress.Utils

    Public Class SuperToolTip
        Public ReadOnly Property Items As New ToolTipItemCollection(Me)

        ''' <summary>Raised when a line is added or removed.</summary>
        Public Event Changed As EventHandler

        Friend Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The tooltip's lines joined, as a plain tooltip shows them.</summary>
        Public Overrides Function ToString() As String
            Return String.Join(Environment.NewLine, Items)
        End Function
    End Class

    Public Class ToolTipItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of String)

        Private ReadOnly prvOwner As SuperToolTip

        Friend Sub New(owner As SuperToolTip)
            prvOwner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As String)
            MyBase.InsertItem(index, item)
            prvOwner.OnChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            prvOwner.OnChanged()
        End Sub
    End Class

    Public Class DXMouseEventArgs
        Inherits MouseEventArgs

        Public Sub New()
            MyBase.New(MouseButtons.None, 0, 0, 0, 0)
        End Sub

        Public Sub New(e As MouseEventArgs)
            MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
        End Sub
    End Class

End Namespace
