' Shows one image inside a user control whose position, size and colors are read and written in
' the numeric units and color format used by ModGenerales and the ColorTranslator helpers. The
' inner Image1 holds the picture, and LoadCtl lays it out to fit and centers it in the control.
' LoadCtl runs when Picture is set and on every Resize, which first stretches Image1 over the
' whole control. Clicks on Image1 are raised again as Click and DblClick, and a double-click also
' opens frmFotoZoom with Image1.
Imports UNOEEGeneral

Public Class ctlImageViewerVb6
    Implements IControlVb6

    Public Event BackStyleChange()
    Public Event FontChange()
    Public Event FileNameChange()
    Public Event BackColorChange()
    Public Event BorderStyleChange()
    Public Event EnabledChange()
    Public Event PictureChange()
    Public Event ForeColorChange()

    Public Shadows Event Click()
    Public Shadows Event DblClick()
    Public Shadows Event KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Shadows Event KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Shadows Event KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Shadows Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Shadows Event MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Shadows Event MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    Dim prvLngIDAyuda As Long

    Shadows Property WhatsThisHelpID As Long
        Get
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading turns the base color into an OLE integer with ColorTranslator.ToOle. Writing sends
    ''' the number back through ColorTranslatorVB6, so callers use one numeric color form both ways.
    ''' </summary>
    Shadows Property BackColor As Long Implements IControlVb6.BackColor
        Get
            BackColor = ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property
    Shadows Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            ForeColor = ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes only Image1's flag and leaves the base control's own Enabled untouched.
    ''' </summary>
    Shadows Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Enabled = Image1.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Image1.Enabled() = Value
        End Set
    End Property
    Shadows Property Font As System.Drawing.Font Implements IControlVb6.Font
        Get
            Font = MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property
    Property BackStyle As Long
        Get
            BackStyle = ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property
    Property BorderStyle As Int16
        Get
            BorderStyle = MyBase.BorderStyle
        End Get
        Set(ByVal Value As Int16)
            MyBase.BorderStyle() = Value
        End Set
    End Property
    Const m_def_FileName = ""
    Dim m_FileName As String
    ''' <summary>
    ''' The name is only stored here. What is shown comes from Picture, and nothing in this class
    ''' loads a file from this value.
    ''' </summary>
    Property FileName() As String
        Get
            FileName = m_FileName
        End Get
        Set(ByVal value As String)
            m_FileName = value
        End Set
    End Property
    ''' <summary>
    ''' The setter does not assign Image1.Image directly. It goes through LoadCtl, so a new picture
    ''' is also resized and centered to the control.
    ''' </summary>
    Property Picture As System.Drawing.Image
        Get
            Picture = Image1.Image
        End Get
        Set(ByVal picture1 As System.Drawing.Image)
            Call LoadCtl(picture1)
        End Set
    End Property

    Dim prvIntIndex As Int16

    Property Index() As Int16
        Get
            Index = prvIntIndex
        End Get
        Set(ByVal value As Int16)
            prvIntIndex = value
        End Set
    End Property

    Dim prvHelpContextId As Int32

    Shadows Property HelpContextId() As Long
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(ByVal value As Long)
            prvHelpContextId = value
        End Set
    End Property
    ''' <summary>
    ''' Hidden from the property grid and from designer serialization. The value is converted from
    ''' and to Left through ModGenerales, so only the converted units go in and out here.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property LeftVb6 As Single
        Get
            LeftVb6 = ModGenerales.PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(value As Single)
            Me.Left = ModGenerales.TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property TopVb6 As Single
        Get
            TopVb6 = ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(value As Single)
            ' Unlike LeftVb6, the Top value goes through the DeducirTamanoPropiedad helpers with
            ' the Top property kind, not through the TwipsToPixels pair.
            Me.Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property WidthVb6 As Single
        Get
            WidthVb6 = ModGenerales.PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(value As Single)
            ' The current pixel width and the Width property kind are passed along with the new
            ' value to the conversion.
            Me.Width = ModGenerales.TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property HeightVb6 As Single
        Get
            HeightVb6 = ModGenerales.PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(value As Single)
            Me.Height = ModGenerales.TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    Public Overrides Sub Refresh()
        Call Image1.Refresh()
    End Sub

    Private Sub Image1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Image1.Click
        RaiseEvent Click()
    End Sub

    ''' <summary>
    ''' The zoom form gets a reference to Image1 itself, so it works on the same control and picture
    ''' shown here.
    ''' </summary>
    Private Sub Image1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Image1.DoubleClick
        RaiseEvent DblClick()

        Dim frmTemp As New frmFotoZoom
        frmTemp.pubImgFoto = Me.Image1
        frmTemp.Show()


    End Sub

    Private Sub ctlImageViewerVb6_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    End Sub

    Private Sub ctlImageViewerVb6_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

    End Sub

    Private Sub ctlImageViewerVb6_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

    End Sub

    Private Sub Image1_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Image1.MouseDown

    End Sub

    Private Sub Image1_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Image1.MouseMove

    End Sub

    Private Sub Image1_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Image1.MouseUp

    End Sub

    ''' <summary>
    ''' Fits the picture inside the control while keeping its aspect ratio, then centers it. When
    ''' picPicture is Nothing, Image1 keeps its current size and image, and the same fitting and
    ''' centering run on that size.
    ''' </summary>
    Function LoadCtl(Optional ByRef picPicture As System.Drawing.Image = Nothing) As Boolean
        Dim intMinSize As Integer
        ' A control height of 1 or less skips all layout, so Image1 keeps its hidden or stale
        ' state until a later resize.
        If HeightVb6 > 1 Then
            If HeightVb6 >= WidthVb6 Then
                ' intMinSize is the shorter side of the control in the converted units, rounded to
                ' an Integer.
                intMinSize = WidthVb6
            Else
                intMinSize = HeightVb6
            End If
            'show picture
            Image1.Image = Nothing
            ' Image1 stays hidden while its size and position change and is shown only once the
            ' final layout is set. Normal mode keeps the picture unscaled while Image1 takes the
            ' picture's pixel size.
            Image1.Visible = False
            Image1.SizeMode = PictureBoxSizeMode.Normal
            If IsNothing(picPicture) Then
            Else
                Image1.Image = picPicture
                Image1.Width = picPicture.Width
                Image1.Height = picPicture.Height
            End If
            ' Scaling happens only when either side of the picture is larger than the shorter
            ' control side. Smaller pictures keep their natural size and are only centered.
            If intMinSize < Image1.WidthVb6 Or intMinSize < Image1.HeightVb6 Then
                ' The first pass shrinks the longer side to intMinSize. For example, with a 3000
                ' by 1500 control and a 4000 by 2000 picture, intMinSize is 1500, and the picture
                ' becomes 1500 by 750.
                If Image1.WidthVb6 / Image1.HeightVb6 < 1 Then
                    Image1.WidthVb6 = Image1.WidthVb6 * (intMinSize / Image1.HeightVb6)
                    Image1.HeightVb6 = intMinSize
                Else
                    Image1.HeightVb6 = Image1.HeightVb6 * (intMinSize / Image1.WidthVb6)
                    Image1.WidthVb6 = intMinSize
                End If
                ' The second pass fits the side whose control-to-picture ratio is smaller. In the
                ' example, 3000/1500 equals 1500/750, so the Else branch runs and the picture
                ' grows to 3000 by 1500, filling the control exactly.
                If WidthVb6 / Image1.WidthVb6 > Me.HeightVb6 / Image1.HeightVb6 Then
                    Image1.WidthVb6 = Image1.WidthVb6 * Me.HeightVb6 / Image1.HeightVb6
                    Image1.HeightVb6() = Me.HeightVb6
                Else
                    Image1.HeightVb6 = Image1.HeightVb6 * Me.WidthVb6 / Image1.WidthVb6
                    Image1.WidthVb6 = Me.WidthVb6
                End If
            End If
            ' Centering puts half of the spare space on each side. A 1500-wide picture in a
            ' 3000-wide control gets a left of 750.
            Image1.TopVb6 = (Me.HeightVb6 - Image1.HeightVb6) / 2
            Image1.LeftVb6 = (Me.WidthVb6 - Image1.WidthVb6) / 2
            ' The picture is stretched to Image1's fitted size, so the aspect ratio kept above is
            ' what is displayed.
            Image1.SizeMode = PictureBoxSizeMode.StretchImage
            Image1.Visible = True
        End If
    End Function
    'InitProperties()
    Private Sub UserControl_InitProperties()
        m_FileName = m_def_FileName

    End Sub

    'ReadProperties()
    Private Sub UserControl_ReadProperties()
    End Sub


    ''' <summary>
    ''' Image1 is first reset to fill the whole control at the origin. LoadCtl is then rerun on the
    ''' current image, so the layout always starts from the new control size.
    ''' </summary>
    Private Sub ctlImageViewerVb6_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        'call the function to resize the picture
        With Image1
            .Visible = False
            .Width = Me.Width
            .Height = Me.Height
            .Top = 0
            .Left = 0
            Call LoadCtl(.Image)
        End With
    End Sub

    ''' <summary>
    ''' InitializeComponent runs first, so Image1 exists before anything else. Then FileName is set
    ''' to its default constant.
    ''' </summary>
    Sub New()
        MyBase.New()

        InitializeComponent()
        UserControl_InitProperties()
        UserControl_ReadProperties()

    End Sub

End Class
