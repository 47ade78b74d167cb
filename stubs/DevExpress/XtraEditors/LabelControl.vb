' Stand-in for DevExpress.XtraEditors.LabelControl (third-party suite, not available here): a Label that
' paints with its Appearance (colours, font, image, text alignment); per AutoSizeMode its width (Default,
' Horizontal) or its height (Vertical) follows the text, or its size stays as set (None).
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

    Public Class LabelControl
        Inherits Label

        Private prvAutoSizeMode As LabelAutoSizeMode = LabelAutoSizeMode.Default
        Private prvBorderStyle As BorderStyles = BorderStyles.Default
        Public ReadOnly Property Appearance As New AppearanceObject

        Public Sub New()
            AddHandler Appearance.Changed, AddressOf AplicarApariencia
        End Sub

        Private Sub AplicarApariencia(sender As Object, e As EventArgs)
            Appearance.ApplyTo(Me)
            MyBase.TextAlign = Appearance.TextOptions.ToContentAlignment()
            MyBase.Image = Appearance.Image
            MyBase.ImageAlign = Appearance.ImageAlign
            AjustarTamano()
        End Sub

        Private Sub AjustarTamano()
            Select Case prvAutoSizeMode
                Case LabelAutoSizeMode.Default, LabelAutoSizeMode.Horizontal
                    Width = GetPreferredSize(Size.Empty).Width
                Case LabelAutoSizeMode.Vertical
                    Height = GetPreferredSize(New Size(Width, 0)).Height
            End Select
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            AjustarTamano()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            AjustarTamano()
        End Sub

        ''' <summary>Default / Horizontal: the width follows the text; Vertical: the height; None: the size stays.</summary>
        Public Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return prvAutoSizeMode
            End Get
            Set(value As LabelAutoSizeMode)
                prvAutoSizeMode = value
                AjustarTamano()
            End Set
        End Property

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return prvBorderStyle
            End Get
            Set(value As BorderStyles)
                prvBorderStyle = value
                Select Case value
                    Case BorderStyles.NoBorder, BorderStyles.Default : MyBase.BorderStyle = System.Windows.Forms.BorderStyle.None
                    Case BorderStyles.Style3D : MyBase.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
                    Case Else : MyBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                End Select
            End Set
        End Property
    End Class

End Namespace
