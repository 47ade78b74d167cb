''' <summary>
''' Adapts the ctlTextNumerico control to IControlVb6. Colors are exposed as OLE color integers, and
''' position and size as Single values converted through ModGenerales on every access. Enabled and
''' Font pass straight to the base. The only event it adds is LostFocus_vb6, raised from the base
''' Leave event when ModGenerales.GenerarEventoControl(Me) allows it. WhatsThisHelpID, Index and
''' HelpContextId are plain stored values that nothing in this class reads.
''' </summary>
Public Class ctlTextNumericoVb6
    Inherits ctlTextNumerico

    Implements IControlVb6

    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short
    Private prvHelpContextId As Integer

    Public Event LostFocus_vb6()
    ''' <summary>
    ''' Handles Me.Leave wires this handler when the object is created, so no constructor is needed;
    ''' when GenerarEventoControl returns False the focus loss is not reported.
    ''' </summary>
    Private Sub ctlTextNumericoVb6_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        If Not ModGenerales.GenerarEventoControl(Me) Then Exit Sub
        RaiseEvent LostFocus_vb6()
    End Sub

    '-0xFFFFFF To 0xFFFFFF
    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' Shadows hides the base Color property by name: through a ctlTextNumerico or Control
            ' reference callers still get a Color, and only through this type do they see the OLE
            ' integer from ToOle.
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    '-0xFFFFFF To 0xFFFFFF
    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property
    '0 To 32767
    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Property HelpContextId() As Long
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Long)
            prvHelpContextId = value
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Public Shadows Property Font() As Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)
            MyBase.Font = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid and from designer serialization, so these geometry values are
    ''' never written into form designer code and are only set from code at run time.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property LeftVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(ByVal Value As Single)
            ' Unlike the width and height setters, Left passes the Ninguno kind and 0 instead of
            ' its own kind and current size.
            MyBase.Left = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6() As Single
        Get
            ' Top goes through the DeducirTamanoPropiedad helpers rather than the PixelsToTwips
            ' pair used for Left, Width and Height.
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal Value As Single)
            MyBase.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property WidthVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(ByVal Value As Single)
            MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property HeightVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(ByVal Value As Single)
            MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property

End Class
