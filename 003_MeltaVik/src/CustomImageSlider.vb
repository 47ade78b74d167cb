' Reports an arrow opacity of zero to a DevExpress ImageSlider, so its navigation arrows are drawn
' invisible.
Imports DevExpress.XtraEditors.Controls
Public Class CustomImageSlider
    Inherits DevExpress.XtraEditors.Controls.ImageSliderViewInfo

    Public Sub New(ByVal slider As ImageSlider)
        MyBase.New(slider)
    End Sub

    Protected Overrides Function CalcArrowOpacity() As Single
        Return 0
    End Function

End Class
