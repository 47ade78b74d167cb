' Wraps the formula control so that position and size can be read and written in twips. The base
' control keeps its values in pixels, and the ModGenerales helpers convert between the two. The
' help IDs and Index are only stored and returned. The inherited OnError event is forwarded as
' Error_vb6.
Option Explicit On
Public Class ctlFormulaVb6
    Inherits ctlFormula

    ''' <summary>
    ''' These backing fields are only stored and returned by their own properties, and nothing else
    ''' in the class uses them.
    ''' </summary>
    Private prvLngIDAyuda As System.Int64
    Private prvIntIndex As System.Int16
    Private prvHelpContextId As System.Int32

    Public Sub New()
        MyBase.New()
        'iniciar
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The arguments are declared ByRef, but the forwarding handler receives its values ByVal. So a
    ''' listener that changes the number or description changes only the handler's local copies, and
    ''' the change never reaches the base control.
    ''' </summary>
    Public Event Error_vb6(ByRef intNumero As System.Int64, ByRef strDescripcion As System.String)

    Public Overloads Property WhatsThisHelpID() As System.Int64
        Get
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(Value As System.Int64)
            prvLngIDAyuda = Value
        End Set
    End Property
    Public Overloads Property Index() As System.Int16
        Get
            Index = prvIntIndex
        End Get
        Set(Value As System.Int16)
            prvIntIndex = Value
        End Set
    End Property
    Public Overloads Property HelpContextId() As System.Int32
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(Value As System.Int32)
            prvHelpContextId = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid and never written by the designer, so only the base pixel Left
    ''' is persisted. This twip value is recomputed from it on every read.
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
            ' Top does not use the plain Y-axis conversion. It goes through the
            ' DeducirTamanoPropiedad get/set pair keyed by the Top property kind, and the setter
            ' passes False as its last argument.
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
            ' Width and Height name their own property kind and hand the helper the current pixel
            ' size. Left passes Ninguno and 0 instead.
            MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False),
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property HeightVb6 As Single
        Get
            ' Height uses the Y-axis helpers, while Left and Width use the X-axis ones.
            HeightVb6 = ModGenerales.PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(value As Single)
            MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property

    Private Sub ctlFormulaVb6_OnError(intNumero As Int64, strDescripcion As String) Handles Me.OnError
        RaiseEvent Error_vb6(intNumero, strDescripcion)
    End Sub
End Class
