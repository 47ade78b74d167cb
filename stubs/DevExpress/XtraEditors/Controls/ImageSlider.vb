' Stand-in for DevExpress.XtraEditors.Controls.ImageSlider and ImageSliderViewInfo (third-party suite, not
' available here): a picture box showing its image, with previous/next arrows
' drawn while the mouse is over it at the opacity its view info computes (CalcArrowOpacity, overridable).
Namespace DevExpress.XtraEditors.Controls

    Public Class ImageSlider
        Inherits PictureBox

        Private prvSobre As Boolean
        Public Property ViewInfo As ImageSliderViewInfo

        Public Sub New()
            ViewInfo = New ImageSliderViewInfo(Me)
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            prvSobre = True : Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            prvSobre = False : Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnPaint(pe As PaintEventArgs)
            MyBase.OnPaint(pe)
            Dim intAlfa As Integer = CInt(Math.Max(0, Math.Min(1, ViewInfo.CalcArrowOpacity())) * 255)
            If Not prvSobre OrElse intAlfa = 0 Then Return
            Dim intMedio As Integer = Height \ 2
            Using br As New SolidBrush(Color.FromArgb(intAlfa, Color.Black))
                pe.Graphics.FillPolygon(br, {New Point(14, intMedio - 10), New Point(4, intMedio), New Point(14, intMedio + 10)})
                pe.Graphics.FillPolygon(br, {New Point(Width - 14, intMedio - 10), New Point(Width - 4, intMedio), New Point(Width - 14, intMedio + 10)})
            End Using
        End Sub
    End Class

    Public Class ImageSliderViewInfo
        Public Sub New(slider As ImageSlider)
        End Sub

        ''' <summary>Opacity of the navigation arrows: 0 (hidden) .. 1 (opaque).</summary>
        Protected Friend Overridable Function CalcArrowOpacity() As Single
            Return 1
        End Function
    End Class

End Namespace
