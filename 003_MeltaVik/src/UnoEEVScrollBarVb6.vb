' Scrollbar that follows the VB6 control interface. Colors are exchanged as OLE color numbers, and
' position and size are exchanged as twips through shared conversion helpers. Max and Min map onto
' the base Maximum and Minimum, and the base Scroll and ValueChanged events are raised again as
' Change_vb6 and Scroll_vb6. The two Scroll handlers and the ValueChanged handler share
' prvBlnArrastrando, which is set while the thumb is dragged so that Change_vb6 is held back until
' the drag ends. The help IDs and Index are plain stored values that do not change the control's
' behaviour.
Imports System.ComponentModel


Public Class UnoEEVScrollBarVb6

    Inherits UnoEEVScrollBar
    Implements IControlVb6



    Dim prvHelpContextId As Int32
    Dim prvLngIDAyuda As Long
    Dim prvIntIndex As Short
    ''' <summary>
    ''' Set from the first ThumbTrack notification until the EndScroll that follows it; while it is
    ''' True, ValueChanged does not raise Change_vb6.
    ''' </summary>
    Dim prvBlnArrastrando As Boolean

    <System.ComponentModel.Browsable(False)> _
        <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
            Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' ToOle packs the color as a VB6-style number, so Color.Red reads back as 255; the
            ' setter converts the other way through ColorTranslatorVB6.
            Return Drawing.ColorTranslator.ToOle(MyBase.BackColor)


        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property


    <System.ComponentModel.Browsable(False)> _
        <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
            Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return Drawing.ColorTranslator.ToOle(MyBase.ForeColor)


        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property


    <System.ComponentModel.Browsable(False)> _
        <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
            Public Property Font() As System.Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
        <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
            Public Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Property HelpContextId() As Long
        Get
            Return prvHelpContextId
        End Get
        Set(value As Long)
            prvHelpContextId = value
        End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property LeftVb6 As Single
        Get
            ' Left is read and written in twips; the setter passes the no-property kind and 0,
            ' whereas the size setters pass their own kind and the current pixel size.
            Return PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(value As Single)
            MyBase.Left = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property TopVb6 As Single
        Get
            ' Top goes through the DeducirTamanoPropiedad helpers with the Top kind, not the X/Y
            ' twips converters used for Left, Width and Height, so Top follows whatever rule those
            ' helpers apply.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(value As Single)
            MyBase.Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property WidthVb6 As Single
        Get
            Return PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(value As Single)
            ' The current pixel width goes to the conversion helper together with the twips value
            ' and the Width property kind.
            MyBase.Width = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)

        End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property HeightVb6 As Single
        Get
            Return PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(value As Single)
            MyBase.Height = TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)

        End Set
    End Property

    ''' <summary>
    ''' Passes straight through to the base Maximum as an Integer; together with Min it sets the
    ''' range that Value moves within.
    ''' </summary>
    Property Max As Integer
        Get
            Return MyBase.Maximum
        End Get
        Set(value As Integer)
            MyBase.Maximum = value
        End Set
    End Property
    Property Min As Integer
        Get
            Return MyBase.Minimum
        End Get
        Set(value As Integer)
            MyBase.Minimum = value
        End Set
    End Property
    ''' <summary>
    ''' Change_vb6 is raised from ValueChanged, so setting Value in code raises it; while the thumb
    ''' is dragged it is held back and raised once at EndScroll.
    ''' </summary>
    Private Sub UnoEEVScrollBarVb6_Scroll(sender As Object, e As ScrollEventArgs) Handles Me.Scroll
        ' Each drag step arrives as ThumbTrack and only marks the drag. EndScroll is checked
        ' against the flag because a click on an arrow or on the track also ends with EndScroll,
        ' and without the flag Change_vb6 would be raised a second time after ValueChanged had
        ' already raised it.
        If e.Type = ScrollEventType.ThumbTrack Then
            prvBlnArrastrando = True
        ElseIf e.Type = ScrollEventType.EndScroll AndAlso prvBlnArrastrando Then
            prvBlnArrastrando = False
            RaiseEvent Change_vb6()
        End If
    End Sub

    Private Sub UnoEEVScrollBarVb6_ValueChanged(sender As Object, e As EventArgs) Handles Me.ValueChanged
        ' Covers value changes made in code and by arrow or track clicks; during a drag these
        ' changes are skipped here, and the single raise at EndScroll in the other handler stands
        ' in for them.
        If Not prvBlnArrastrando Then RaiseEvent Change_vb6()
    End Sub

    ''' <summary>
    ''' Runs on every Scroll notification, including each thumb-track step and the final
    ''' EndScroll, so Scroll_vb6 fires on each of them.
    ''' </summary>
    Private Sub UnoEEVScrollBarVb6_Scroll_Duplicadovb6(sender As Object, e As ScrollEventArgs) Handles Me.Scroll
        RaiseEvent Scroll_vb6()
    End Sub

    ''' <summary>
    ''' Declared without arguments, so handlers must read Value, Max or Min from the control
    ''' themselves.
    ''' </summary>
    Public Event Change_vb6()


    Public Event Scroll_vb6()


End Class
