Public Class UnoeeToolstripRender
    Inherits ToolStripProfessionalRenderer

    Public Sub New()
    End Sub


    ''' <summary>
    ''' Left empty, so no border is drawn around the strip.
    ''' </summary>
    Protected Overrides Sub OnRenderToolStripBorder(args As ToolStripRenderEventArgs)
    End Sub

    ''' <summary>
    ''' A selected button is filled dark gray in item coordinates, one pixel short of its width and
    ''' height. Buttons that are not selected use the professional background.
    ''' </summary>
    Protected Overrides Sub OnRenderButtonBackground(ByVal e As ToolStripItemRenderEventArgs)
        If e.Item.Selected Then
            Dim rectangle As New Rectangle(0, 0, e.Item.Size.Width - 1, e.Item.Size.Height - 1)
            e.Graphics.FillRectangle(Brushes.DarkGray, rectangle)
        Else
            MyBase.OnRenderButtonBackground(e)
        End If
    End Sub
End Class
