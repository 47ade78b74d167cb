' Wraps ctlEntidadExt with the member shapes older VB6 code expects, and uses CtlEntidadDesigner
' for its design-time actions. Colors travel as OLE integers, and positions and sizes as twips
' that ModGenerales converts from pixels. Help ids and Index are only stored. The base KeyDown,
' KeyPress and KeyUp handlers re-raise each key as a VB6-style event and then as an array variant.
' Only the KeyPress path passes a handler's change back.
Imports System
Imports System.Windows.Forms
Imports System.Drawing

<System.ComponentModel.Designer(GetType(CtlEntidadDesigner))> _
Partial Public Class ctlEntidadExtVb6
    Inherits MeltaVik.ctlEntidadExt
    '06/09/2004 - agrego IControlVb6
    Implements MeltaVik.IControlVb6

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    '30/04/2013 - Fase 2.
    Public Event KeyDown_Vb6(ByRef KeyCode As Integer, ByRef Shift As Integer)
    Public Event KeyPress_vb6(ByRef KeyAscii As Short)
    Public Event KeyUp_vb6(ByRef KeyCode As Short, ByRef Shift As Short)

    ''' <summary>
    ''' The array variants add Index so that one handler wired to several of these controls can tell
    ''' which one raised the key.
    ''' </summary>
    Public Event KeyDownArray_Vb6(ByRef Index As Short, ByRef KeyCode As Integer, ByRef Shift As Integer)
    Public Event KeyPressArray_vb6(ByRef Index As Short, ByRef KeyAscii As Short)
    Public Event KeyUpArray_vb6(ByRef Index As Short, ByRef KeyCode As Short, ByRef Shift As Short)

#Region "IControlVb6"

    ''' <summary>
    ''' Read as an OLE color, which puts red in the low byte, so Color.Red gives 255. Callers typed
    ''' as this class see the Long form, while callers typed as the base still see Color.
    ''' </summary>
    Public Property BackColor() As Long Implements MeltaVik.IControlVb6.BackColor
        Get
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Property ForeColor() As Long Implements MeltaVik.IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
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
    ''' <summary>
    ''' Index has no other effect here. It defaults to 0 and is sent as the first argument of every
    ''' array key event.
    ''' </summary>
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
    ''' <summary>
    ''' Stored as Integer, so CInt throws OverflowException for any Long outside the Integer range.
    ''' </summary>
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

    ''' <summary>
    ''' Font and Enabled only forward to the base. Shadows lets them be redeclared so they can carry
    ''' the IControlVb6 Implements clause.
    ''' </summary>
    Public Shadows Property Font() As System.Drawing.Font Implements MeltaVik.IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

#End Region

#Region "Formato de propiedades"
    ''' <summary>
    ''' Hidden from the property grid and never serialized because they only convert Left, Top,
    ''' Width and Height. Saving them would store each position twice.
    ''' </summary>
    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property LeftVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Left)
        End Get
        Set(ByVal value As Single)
            ' CInt rounds the twip value to the nearest whole number, with halves going to even.
            ' Left passes Ninguno and 0, where Width and Height pass their kind and current size.
            Left = ModGenerales.TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property TopVb6() As Single
        Get
            ' Top goes through the DeducirTamano helpers rather than a direct pixel-to-twip
            ' conversion. The setter passes False as their last argument.
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, MeltaVik.clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Me.Top = CInt(ModGenerales.DeducirTamanoPropiedadSetVb6(Me, MeltaVik.clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False))
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property WidthVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Width)
        End Get
        Set(ByVal value As Single)
            Width = ModGenerales.TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Width)
        End Set
    End Property

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property HeightVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, Height)
        End Get
        Set(ByVal value As Single)
            Height = ModGenerales.TwipsToPixelsYVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Height)
        End Set
    End Property

#End Region

#Region "Eventos"

    '30/04 - FASE 2
    Private Sub ctlEntidadExtvb6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Shift comes from Control.ModifierKeys, the keyboard state when it is read, not from e.
        ' The arguments are expressions, so any change a handler makes to these ByRef values is
        ' discarded.
        RaiseEvent KeyDown_Vb6(CInt(e.KeyCode), CInt(ModGenerales.EquivShiftConstants(Control.ModifierKeys)))
        RaiseEvent KeyDownArray_Vb6(Me.Index, CInt(e.KeyCode), CInt(ModGenerales.EquivShiftConstants(Control.ModifierKeys)))
    End Sub

    Private Sub ctlEntidadExtvb6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' One local is passed ByRef to both events, so the array handler sees any change made by
        ' the plain handler.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        RaiseEvent KeyPressArray_vb6(Me.Index, KeyAscii)
        ' Runs after both handlers and hands the possibly changed code back together with e.
        ModGenerales.DevolverKeyAscii(e, KeyAscii)
    End Sub

    Private Sub ctlEntidadExtvb6_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        RaiseEvent KeyUp_vb6(CShort(e.KeyCode), CShort(ModGenerales.EquivShiftConstants(Control.ModifierKeys)))
        RaiseEvent KeyUpArray_vb6(Me.Index, CShort(e.KeyCode), CShort(ModGenerales.EquivShiftConstants(Control.ModifierKeys)))
    End Sub
#End Region

End Class
