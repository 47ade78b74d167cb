' Adapts the money mask control to callers written against IControlVb6 and older VB6-style
' conventions. Colours travel as OLE Long values, and position and size go through the Vb6
' pixel/twip helpers. Help IDs and Index live in private fields. The constructor wires Leave and
' Change to private handlers, which re-raise them as LostFocus_vb6 and Change_vb6 only when
' GenerarEventoControl allows it. Members marked Overloads hide the base members of the same name,
' so only calls made through this type reach them.
#Region "Imports"
Imports System.ComponentModel
Imports UnoEEGeneral
#End Region

Partial Public Class ctlDineroMaskVb6
    Inherits ctlDineroMask
    Implements Global.MeltaVik.IControlVb6

#Region "Declarations"
    Private prvLngIDAyuda As Long
    ''' <summary>
    ''' Held as Integer even though HelpContextId exposes Long; the setter narrows the value.
    ''' </summary>
    Private prvHelpContextId As Integer
    Private prvIntIndex As Short
#End Region

    Public Sub New()
        InitializeComponent()
        ' Handlers are attached after InitializeComponent, so Leave or Change raised during
        ' initialization are not re-raised as the Vb6 events.
        AddHandler Me.Leave, AddressOf ctlDineroMaskVb6_Leave
        AddHandler Me.Change, AddressOf ctlDineroMaskVb6_Change
    End Sub

#Region "Propiedades"

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property Tag() As Object
        Get
            ' IIf evaluates both arguments; a missing tag reads back as an empty string, so
            ' callers can treat the result as text.
            Return IIf(IsNothing(MyBase.Tag), String.Empty, MyBase.Tag)
        End Get
        Set(ByVal value As Object)
            ' CStr turns Nothing into an empty string; a value that CStr cannot convert is kept as
            ' its ToString() text.
            MyBase.Tag = ModGenerales.TagComoTexto(value)
        End Set
    End Property

    Public Overloads Property BackColor() As Long Implements Global.MeltaVik.IControlVb6.BackColor
        Get
            ' ToOle returns the OLE system-colour code for system colours rather than their RGB
            ' value, so such colours keep their identity.
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property ForeColor() As Long Implements Global.MeltaVik.IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property NegativeColor() As Long
        Get
            Return ColorTranslator.ToOle(MyBase.NegativeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.NegativeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Overloads Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Overloads Property HelpContextId() As Long
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Long)
            ' CInt throws OverflowException for values outside the Integer range, so this Long
            ' setter accepts fewer values than its type suggests.
            prvHelpContextId = CInt(value)
        End Set
    End Property

    Public Overloads Property Enabled() As Boolean Implements Global.MeltaVik.IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property

    Public Overloads Property Font() As Font Implements Global.MeltaVik.IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)
            MyBase.Font = Value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property LeftVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(ByVal Value As Single)
            ' CInt rounds half to even, so 1440.5 becomes 1440 and 1441.5 becomes 1442 before
            ' conversion. Left passes no property kind and a current value of 0, unlike Width and
            ' Height.
            MyBase.Left = TwipsToPixelsXVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6() As Single
        Get
            ' Top uses the DeducirTamanoPropiedad helpers instead of the pixel/twip pair that Left
            ' uses, so the two coordinates do not share a conversion path.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal Value As Single)
            MyBase.Top = CInt(DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False))
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(ByVal Value As Single)
            ' The helper receives the property kind and the current pixel width along with the
            ' rounded twip value.
            MyBase.Width = TwipsToPixelsXVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(ByVal Value As Single)
            MyBase.Height = TwipsToPixelsYVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property

    Public Overloads Property DisplayFormat() As String
        Get
            Return MyBase.DisplayFormat
        End Get
        Set(ByVal Value As String)
            ' A value that GblEsBlanco reports as blank is replaced by "#", so the base never
            ' receives an empty format.
            If clsGenerales.GblEsBlanco(Value) Then
                MyBase.DisplayFormat = "#"
            Else
                MyBase.DisplayFormat = Value
            End If
        End Set
    End Property

#End Region

#Region "Sobre Escritura de Base"

    Private Sub ctlDineroMaskVb6_Leave(sender As Object, e As EventArgs)
        ' When GenerarEventoControl returns False, the Leave is swallowed and LostFocus_vb6
        ' subscribers hear nothing.
        If GenerarEventoControl(Me) = False Then Exit Sub
        RaiseEvent LostFocus_vb6()
    End Sub

    ''' <summary>
    ''' Shadows hides any inherited member with the same name from code that uses this type.
    ''' </summary>
    Public Shadows Event LostFocus_vb6()
    Public Shadows Event Change_vb6()

    Private Sub ctlDineroMaskVb6_Change()
        ' Same gate as Leave; a False result drops this Change notification without raising
        ' Change_vb6.
        If GenerarEventoControl(Me) = False Then Exit Sub
        RaiseEvent Change_vb6()
    End Sub

#End Region

End Class
