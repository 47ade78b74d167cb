''' <summary>
''' Gives ctlEntidadFuncionario the VB6-style surface, without key-event forwarding or a custom
''' designer. Colors are read as OLE integers through ColorTranslator.ToOle and written through
''' ModGenerales.ColorTranslatorVB6. Enabled and Font are shadowed only so they can implement
''' IControlVb6 while forwarding to the base. WhatsThisHelpID, Index and HelpContextId are just
''' stored, and HelpContextId narrows its Long with CInt, which throws outside the Integer range.
''' The hidden, unserialized twip properties convert Left, Width and Height through the ModGenerales
''' X and Y helpers, while Top uses the DeducirTamano pair.
''' </summary>
Public Class ctlEntidadFuncionarioVb6
    Inherits ctlEntidadFuncionario
    Implements MeltaVik.IControlVb6

#Region "IControlVb6"

    Public Property BackColor() As Long Implements MeltaVik.IControlVb6.BackColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property
    Public Property ForeColor() As Long Implements MeltaVik.IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property
    'variable que contiene el id de ayuda de la propiedad whatthishelp
    Dim prvLngIDAyuda As Long
    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property
    'variable que contiene el indice de la propiedad
    Dim prvIntIndex As Short
    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property
    'variable que contiene el Helpcontextid
    Dim prvHelpContextId As Integer
    Public Property HelpContextId() As Long
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Long)
            prvHelpContextId = CInt(value)
        End Set
    End Property
    'variable que contiene si el control está o no habilitado
    Public Shadows Property Enabled() As Boolean Implements MeltaVik.IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property
    Public Shadows Property Font() As Drawing.Font Implements MeltaVik.IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property
#End Region

#Region "Formato de propiedades"
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property LeftVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(ByVal value As Single)
            MyBase.Left = ModGenerales.TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property TopVb6() As Single
        Get
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, MeltaVik.clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            MyBase.Top = CInt(ModGenerales.DeducirTamanoPropiedadSetVb6(Me, MeltaVik.clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False))
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property WidthVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(ByVal value As Single)
            MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property HeightVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(ByVal value As Single)
            MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property
#End Region

End Class
