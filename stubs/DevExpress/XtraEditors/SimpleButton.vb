' Stand-in for DevExpress.XtraEditors.SimpleButton (third-party suite, not available here): a Button that paints
' with its Appearance and shows ImageOptions.Image at ImageLocation, placed by ImageToTextAlignment.
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors

    Public Class SimpleButtonImageOptions
        Friend Owner As SimpleButton
        Private prvImage As Image
        Private prvLocation As ImageLocation = ImageLocation.Default

        Public Property Image As Image
            Get
                Return prvImage
            End Get
            Set(value As Image)
                prvImage = value
                If Owner IsNot Nothing Then Owner.AplicarImagen()
            End Set
        End Property

        Public Property Location As ImageLocation
            Get
                Return prvLocation
            End Get
            Set(value As ImageLocation)
                prvLocation = value
                If Owner IsNot Nothing Then Owner.AplicarImagen()
            End Set
        End Property
    End Class

    Public Class SimpleButton
        Inherits Button

        Private prvImageToText As ImageAlignToText = ImageAlignToText.None
        Public ReadOnly Property Appearance As New AppearanceObject
        Public ReadOnly Property ImageOptions As New SimpleButtonImageOptions

        Public Sub New()
            ImageOptions.Owner = Me
            AddHandler Appearance.Changed, AddressOf AplicarApariencia
        End Sub

        Private Sub AplicarApariencia(sender As Object, e As EventArgs)
            Appearance.ApplyTo(Me)
            MyBase.TextAlign = Appearance.TextOptions.ToContentAlignment()
        End Sub

        Friend Sub AplicarImagen()
            MyBase.Image = ImageOptions.Image
            Dim intPos As Integer = CInt(ImageOptions.Location)
            ' Default sits the image middle-left; TopLeft..BottomRight are rows of three.
            If intPos = 0 Then intPos = CInt(ImageLocation.MiddleLeft)
            MyBase.ImageAlign = CType(1 << (((intPos - 1) \ 3) * 4 + (intPos - 1) Mod 3), ContentAlignment)
            Select Case prvImageToText
                Case ImageAlignToText.None : MyBase.TextImageRelation = TextImageRelation.Overlay
                ' This stub keeps only the side the image is on relative to the text and drops the
                ' Top, Center and Bottom part, which DevExpress also applies to align the image
                ' along that side.
                Case ImageAlignToText.LeftTop, ImageAlignToText.LeftCenter, ImageAlignToText.LeftBottom : MyBase.TextImageRelation = TextImageRelation.ImageBeforeText
                Case ImageAlignToText.RightTop, ImageAlignToText.RightCenter, ImageAlignToText.RightBottom : MyBase.TextImageRelation = TextImageRelation.TextBeforeImage
                Case ImageAlignToText.TopLeft, ImageAlignToText.TopCenter, ImageAlignToText.TopRight : MyBase.TextImageRelation = TextImageRelation.ImageAboveText
                Case Else : MyBase.TextImageRelation = TextImageRelation.TextAboveImage
            End Select
        End Sub

        Public Property ImageLocation As ImageLocation
            Get
                Return ImageOptions.Location
            End Get
            Set(value As ImageLocation)
                ImageOptions.Location = value
            End Set
        End Property

        Public Property ImageToTextAlignment As ImageAlignToText
            Get
                Return prvImageToText
            End Get
            Set(value As ImageAlignToText)
                prvImageToText = value
                AplicarImagen()
            End Set
        End Property
    End Class

End Namespace
