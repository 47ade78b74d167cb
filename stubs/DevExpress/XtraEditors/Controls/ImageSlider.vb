' Stand-in for DevExpress.XtraEditors.Controls.ImageSlider and ImageSliderViewInfo (third-party suite, not
' available here): a picture box that shows one image of its list at a time, with previous/next arrows
' drawn while the mouse is over it at the opacity its view info computes (CalcArrowOpacity, overridable).
Namespace DevExpress.XtraEditors.Controls

    Public Class ImageSlider
        Inherits PictureBox

        Private prvIndex As Integer = -1
        Private prvSobre As Boolean
        Public ReadOnly Property Images As New List(Of Image)
        Public Property ViewInfo As ImageSliderViewInfo

        Public Sub New()
            ViewInfo = New ImageSliderViewInfo(Me)
        End Sub

        Public Property CurrentImageIndex As Integer
            Get
                Return prvIndex
            End Get
            Set(value As Integer)
                prvIndex = If(Images.Count = 0, -1, Math.Max(0, Math.Min(value, Images.Count - 1)))
                Image = If(prvIndex < 0, Nothing, Images(prvIndex))
            End Set
        End Property

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            prvSobre = True : Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            prvSobre = False : Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        ''' <summary>A click on the left or right third shows the previous or next image.</summary>
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            If e.X < Width \ 3 Then CurrentImageIndex -= 1 Else If e.X > Width * 2 \ 3 Then CurrentImageIndex += 1
            MyBase.OnMouseClick(e)
        End Sub

        Protected Overrides Sub OnPaint(pe As PaintEventArgs)
            MyBase.OnPaint(pe)
            Dim intAlfa As Integer = CInt(Math.Max(0, Math.Min(1, ViewInfo.ArrowOpacity)) * 255)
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
            Me.Slider = slider
        End Sub

        Public ReadOnly Property Slider As ImageSlider

        ''' <summary>Opacity of the navigation arrows: 0 (hidden) .. 1 (opaque).</summary>
        Protected Overridable Function CalcArrowOpacity() As Single
            Return 1
        End Function

        Public ReadOnly Property ArrowOpacity As Single
            Get
                Return CalcArrowOpacity()
            End Get
        End Property
    End Class

End Namespace
