' Adapts the horizontal scroll bar to the IControlVb6 members and VB6-style properties:
' OLE-integer colors, position and size converted through the pixel/twips helpers, Index, help IDs
' and a Short Max. Its main behavior is the Change_vb6 event. The Scroll and ValueChanged handlers
' raise it together and share the prvBlnArrastrando flag, which records a thumb drag in progress.
Imports System.ComponentModel

Public Class UnoEEHScrollBarVb6
    Inherits UnoEEHScrollBar
    Implements IControlVb6

    ''' <summary>
    ''' Held as Integer although HelpContextId is Long, so the setter throws OverflowException for
    ''' values outside the Integer range.
    ''' </summary>
    Private prvHelpContextId As Integer
    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short
    ''' <summary>
    ''' True from the first ThumbTrack until EndScroll; while it is set, ValueChanged does not raise
    ''' Change_vb6.
    ''' </summary>
    Private prvBlnArrastrando As Boolean

#Region "Implementación de la Interface"
    Property BackColor As Long Implements IControlVb6.BackColor
        Get
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Shadows Property Font As Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(Value As Font)
            MyBase.Font = Value
        End Set
    End Property

    Shadows Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Property WhatsThisHelpID As Long
        Get
            Return Me.prvLngIDAyuda
        End Get
        Set(Value As Long)
            ' Unlike the group box version, this only stores the ID and does not re-apply a style.
            Me.prvLngIDAyuda = Value
        End Set
    End Property


    Public Property Index() As Short
        Get
            Return Me.prvIntIndex
        End Get
        Set(Value As Short)
            Me.prvIntIndex = Value
        End Set
    End Property

    Property HelpContextId As Long
        Get
            Return Me.prvHelpContextId
        End Get
        Set(value As Long)
            Me.prvHelpContextId = value
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property LeftVb6() As Single
        Get
            LeftVb6 = PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(Value As Single)
            Me.Left = TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property TopVb6() As Single
        Get
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(Value As Single)
            Me.Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property WidthVb6() As Single
        Get
            WidthVb6 = PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(Value As Single)
            Me.Width = TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property HeightVb6() As Single
        Get
            HeightVb6 = PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(Value As Single)
            Me.Height = TwipsToPixelsYVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Narrows Maximum to Short, so the setter accepts only -32768..32767 and the getter throws
    ''' OverflowException if Maximum was set above 32767 through the base property.
    ''' </summary>
    Public Overloads Property Max As Short
        Get
            Return Maximum
        End Get
        Set(value As Short)
            Maximum = value
        End Set
    End Property

    Public Event Change_vb6()

    ''' <summary>
    ''' Change_vb6 is raised from ValueChanged, so setting Value in code raises it; while the thumb
    ''' is dragged it is held back and raised once at EndScroll.
    ''' </summary>
    Private Sub UnoEEHScrollBarVb6_Scroll(sender As Object, e As ScrollEventArgs) Handles Me.Scroll
        ' Scroll is raised before the new value is applied, so the flag is already set when
        ' ValueChanged fires for the same move. For an arrow click the type is SmallIncrement, the
        ' flag stays False, ValueChanged raises Change_vb6, and the later EndScroll does nothing.
        ' For a drag, the ThumbTrack and ThumbPosition updates are muted, and EndScroll raises one
        ' Change_vb6 even if the thumb was released at its starting value.
        If e.Type = ScrollEventType.ThumbTrack Then
            prvBlnArrastrando = True
        ElseIf e.Type = ScrollEventType.EndScroll AndAlso prvBlnArrastrando Then
            prvBlnArrastrando = False
            RaiseEvent Change_vb6()
        End If
    End Sub

    Private Sub UnoEEHScrollBarVb6_ValueChanged(sender As Object, e As EventArgs) Handles Me.ValueChanged
        If Not prvBlnArrastrando Then RaiseEvent Change_vb6()
    End Sub
End Class
