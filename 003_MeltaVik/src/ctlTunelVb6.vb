' Adapts the tunnel control to the IControlVb6 contract. Colours are exposed as OLE-style integers
' and Tag is normalised to text. Enabled and Font pass straight through to the base control.
' Position and size are read and written in twips, which ModGenerales helpers convert to and from
' the base control's pixels. The help IDs and Index are plain stored values, and the base Click is
' forwarded as Click_vb6 without arguments.
Option Explicit On

Public Class ctlTunelVb6
    Inherits ctlTunel
    Implements IControlVb6

    ''' <summary>
    ''' These fields are only stored and returned by their own properties, and no other member reads
    ''' them.
    ''' </summary>
    Private prvLngIDAyuda As System.Int64
    Private prvIntIndex As System.Int16
    Private prvHelpContextId As System.Int32

    Public Sub New()
        MyBase.New()

        'iniciar
        InitializeComponent()

    End Sub

    Public Event Click_vb6()
    Public Shadows Property Tag() As Object
        Get
            ' A Nothing tag reads back as an empty string, so callers can treat Tag as text
            ' without a null check. IIf evaluates both branches, but here both are plain reads.
            Return IIf(IsNothing(MyBase.Tag), String.Empty, MyBase.Tag)
        End Get
        Set(ByVal value As Object)
            ' Every assignment is routed through TagComoTexto, so what is stored is that helper's
            ' result, not the value passed in.
            MyBase.Tag = ModGenerales.TagComoTexto(value)
        End Set
    End Property
    Public Shadows Property BackColor() As System.Int64 Implements IControlVb6.BackColor
        Get
            ' ToOle places red in the low byte, so Color.Red reads back as 255 and pure blue as
            ' 16711680 (0xFF0000). System colours come back as OLE system-colour codes rather than
            ' RGB values.
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(Value As System.Int64)
            ' Writes go through ColorTranslatorVB6 rather than ColorTranslator.FromOle. A read
            ' after a write therefore returns the OLE form of whatever colour that helper
            ' produced.
            MyBase.BackColor = ColorTranslatorVB6(Value)
        End Set
    End Property
    Public Shadows Property ForeColor() As System.Int64 Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(Value As System.Int64)
            MyBase.ForeColor = ColorTranslatorVB6(Value)
        End Set
    End Property
    Public Property WhatsThisHelpID() As System.Int64
        Get
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(Value As System.Int64)
            prvLngIDAyuda = Value
        End Set
    End Property
    Public Property Index() As System.Int16
        Get
            Index = prvIntIndex
        End Get
        Set(Value As System.Int16)
            prvIntIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' The property is exposed as Int64 over an Int32 field. A value outside the Int32 range fails
    ''' the narrowing assignment with an overflow exception, while the getter widens back without
    ''' loss.
    ''' </summary>
    Public Property HelpContextId() As System.Int64
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(Value As System.Int64)
            prvHelpContextId = Value
        End Set
    End Property
    ''' <summary>
    ''' Enabled and Font add no behaviour over the base members and exist to satisfy IControlVb6.
    ''' </summary>
    Public Overloads Property Enabled() As System.Boolean Implements IControlVb6.Enabled
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property
    Public Overloads Property Font() As System.Drawing.Font Implements IControlVb6.Font
        Get
            Font = MyBase.Font
        End Get
        Set(Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the designer and not serialized, so only the base pixel Left is persisted, and
    ''' this twip value is recomputed from it on every read.
    ''' </summary>
    <System.ComponentModel.Browsable(False),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property LeftVb6 As Single
        Get
            LeftVb6 = ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(value As Single)
            MyBase.Left = ModGenerales.TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)

        End Set
    End Property

    <System.ComponentModel.Browsable(False),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property TopVb6 As Single
        Get
            ' Top goes through the DeducirTamanoPropiedad pair keyed by the Top property kind.
            ' Left, Width and Height instead use the per-axis PixelsToTwips and TwipsToPixels
            ' conversions.
            TopVb6 = ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(value As Single)
            MyBase.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property

    <System.ComponentModel.Browsable(False),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property WidthVb6 As Single
        Get
            WidthVb6 = ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(value As Single)
            ' Width and Height pass their property kind and the current pixel size to the helper,
            ' while Left passes Ninguno and 0.
            MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property HeightVb6 As Single
        Get
            HeightVb6 = ModGenerales.PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(value As Single)
            MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property

    ''' <summary>
    ''' Re-raises the base Click as Click_vb6 with no arguments, so listeners do not receive the
    ''' sender or the event args.
    ''' </summary>
    Private Sub ctlTunelVb6_Click() Handles Me.Click
        RaiseEvent Click_vb6()
    End Sub

End Class
