''' <summary>
''' Lets the navigation control be driven with VB6-style properties: colours go in and out as OLE
''' colour values, position and size as twips converted to and from pixels, and help and index
''' values are kept in private fields. The base LlenarControles event is raised again as
''' LlenarControles_Vb6. When a UnoEEFlexGridVb6 is assigned, its native grid is handed to the base
''' class.
''' </summary>
Public Class ctlFlexNavegarVb6
    Inherits ctlFlexNavegar
    Implements IControlVb6

    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short
    Private prvHelpContextId As Integer
    Private prvFlexConsultaVb6 As UnoEEFlexGridVb6

    Public Shadows Event LlenarControles_Vb6(ByRef lngRow As Integer)

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Overloads Property pubBlnTipoTreeView() As Boolean
        Get
            Dim varRetorno As Boolean
            varRetorno = MyBase.pubBlnTipoTreeView
            Return varRetorno
        End Get
        Set(ByVal Value As Boolean)
            MyBase.pubBlnTipoTreeView = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter packs the base colour as an OLE value with ColorTranslator.ToOle; for example,
    ''' Color.Red gives 255. The setter turns such a value back into a Color through
    ''' ColorTranslatorVB6.
    ''' </summary>
    Public Overloads Property BackColor As Long Implements IControlVb6.BackColor
        Get
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property
    Public Overloads Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property
    ''' <summary>
    ''' WhatsThisHelpID, Index and HelpContextId are only stored in their fields and never passed to
    ''' the base control.
    ''' </summary>
    Public Overloads Property WhatsThisHelpID() As Long
        Get
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property
    Public Overloads Property Index() As Short
        Get
            Index = prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property
    ''' <summary>
    ''' The Long value is stored in an Integer field, so assigning a value outside the Integer range
    ''' raises an overflow on set.
    ''' </summary>
    Public Overloads Property HelpContextId As Long
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(value As Long)
            prvHelpContextId = value
        End Set
    End Property
    Public Overloads Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property
    Public Overloads Property Font() As Drawing.Font Implements IControlVb6.Font
        Get
            Font = MyBase.Font
        End Get
        Set(value As Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property
    ''' <summary>
    ''' The size setters pass which dimension is being set and the current pixel size to the
    ''' twips-to-pixels helper. The position setters below pass Ninguno and 0 instead.
    ''' </summary>
    Public Shadows Property WidthVb6() As Single
        Get
            WidthVb6 = PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(value As Single)
            Me.Width = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property
    Public Shadows Property HeightVb6() As Single
        Get
            HeightVb6 = PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(value As Single)
            Me.Height = TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property
    Public Shadows Property LeftVb6() As Single
        Get
            LeftVb6 = PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(value As Single)
            Me.Left = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
    Public Shadows Property TopVb6() As Single
        Get
            TopVb6 = PixelsToTwipsYVb6(Me, Me.Top)
        End Get
        Set(value As Single)
            Me.Top = TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
    ''' <summary>
    ''' Forwards the base event's row to LlenarControles_Vb6 subscribers by reference.
    ''' </summary>
    Private Sub ctlFlexNavegarVb6_LlenarControles(ByRef lngRow As Long) Handles MyBase.LlenarControles
        RaiseEvent LlenarControles_Vb6(lngRow)
    End Sub
    Public Overloads Property pubFlexConsulta() As UnoEEFlexGridVb6
        Get
            Return prvFlexConsultaVb6
        End Get
        Set(ByVal value As UnoEEFlexGridVb6)
            ' Assigning Nothing is ignored, so the earlier grid stays bound. Otherwise the base
            ' control gets the wrapper's native grid, while the getter returns the wrapper itself.
            If Not IsNothing(value) Then
                prvFlexConsultaVb6 = value
                MyBase.pubFlexConsulta = prvFlexConsultaVb6.pubobjFlexGridNativa
            End If
        End Set
    End Property

End Class
