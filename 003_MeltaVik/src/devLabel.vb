''' <summary>
''' Wraps the DevExpress label so it offers WinForms-style TextAlign, Image and ImageAlign members
''' backed by its Appearance settings, plus three Int16 values that are only stored. The TextAlign
''' setter splits one ContentAlignment into a horizontal and a vertical text option. Its getter
''' rebuilds the ContentAlignment from that pair, so any of the nine standard alignments reads back
''' as set. The constructor makes the label size itself horizontally to its text.
''' </summary>
Public Class devLabel
    Inherits DevExpress.XtraEditors.LabelControl
    Private prvShtIntEstilo As Int16
    Private prvShtHelpContextId As Int16
    Private prvFlatStyle As Int16
    Public Property Estilo() As Int16
        Get
            Estilo = prvShtIntEstilo
        End Get
        Set(ByVal Value As Int16)
            prvShtIntEstilo = Value
        End Set
    End Property

    Public Property HelpContextId() As Int16
        Get
            HelpContextId = prvShtHelpContextId
        End Get
        Set(ByVal Value As Int16)
            prvShtHelpContextId = Value
        End Set
    End Property

    Public Property FlatStyle() As Int16
        Get
            FlatStyle = prvFlatStyle
        End Get
        Set(ByVal Value As Int16)
            prvFlatStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes Appearance.ImageAlign directly, so this property and Appearance always hold
    ''' the same setting.
    ''' </summary>
    Public Property ImageAlign() As System.Drawing.ContentAlignment
        Get
            Return Me.Appearance.ImageAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            Me.Appearance.ImageAlign = value
        End Set
    End Property

    ''' <summary>
    ''' Overloads hides the base Image member; this version stores the picture on Appearance.Image.
    ''' </summary>
    Public Overloads Property Image() As System.Drawing.Image
        Get
            Return Me.Appearance.Image
        End Get
        Set(ByVal value As System.Drawing.Image)
            Me.Appearance.Image = value
        End Set
    End Property

    Public Overloads Property TextAlign() As System.Drawing.ContentAlignment
        Get
            TextAlign = CalcularTextAlign()
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            AsignarTextAlign(value)
        End Set
    End Property

    ''' <summary>
    ''' Maps each of the nine ContentAlignment values to a HorzAlignment (Left to Near, Center to
    ''' Center, Right to Far) and a VertAlignment (Top, Middle to Center, Bottom). Any other value
    ''' matches no case and leaves both options unchanged.
    ''' </summary>
    Private Sub AsignarTextAlign(ByVal pvCtaAlineacion As ContentAlignment)

        Try
            Select Case pvCtaAlineacion
                Case Drawing.ContentAlignment.TopRight
                    Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                    Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
                Case Drawing.ContentAlignment.TopCenter
                    Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                    Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
                Case Drawing.ContentAlignment.TopLeft
                    Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                    Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
                Case Drawing.ContentAlignment.MiddleRight
                    Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                    Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
                Case Drawing.ContentAlignment.MiddleCenter
                    Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                    Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
                Case Drawing.ContentAlignment.MiddleLeft
                    Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                    Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
                Case Drawing.ContentAlignment.BottomRight
                    Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                    Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
                Case Drawing.ContentAlignment.BottomCenter
                    Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                    Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
                Case Drawing.ContentAlignment.BottomLeft
                    Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                    Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reverses AsignarTextAlign: for example, HAlignment Far with VAlignment Center gives
    ''' MiddleRight.
    ''' </summary>
    Private Function CalcularTextAlign() As System.Drawing.ContentAlignment

        If Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far And Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top Then
            Return Drawing.ContentAlignment.TopRight
        ElseIf Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center And Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top Then
            Return Drawing.ContentAlignment.TopCenter
        ElseIf Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near And Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top Then
            Return Drawing.ContentAlignment.TopLeft
        ElseIf Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far And Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center Then
            Return Drawing.ContentAlignment.MiddleRight
        ElseIf Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center And Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center Then
            Return Drawing.ContentAlignment.MiddleCenter
        ElseIf Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near And Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center Then
            Return Drawing.ContentAlignment.MiddleLeft
        ElseIf Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far And Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom Then
            Return Drawing.ContentAlignment.BottomRight
        ElseIf Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center And Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom Then
            Return Drawing.ContentAlignment.BottomCenter
        ElseIf Me.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near And Me.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom Then
            Return Drawing.ContentAlignment.BottomLeft
        Else
            ' Any pair outside the nine, such as either option left at Default, falls through to
            ' MiddleLeft.
            Return Drawing.ContentAlignment.MiddleLeft
        End If

    End Function

    Public Sub New()
        InitializeComponent()
        ' Horizontal auto-size lets the width follow the text while the height stays as set.
        Me.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
    End Sub
End Class
