' Wraps the ctlDinero money control so it can be used with VB6-style members: colors are exchanged
' as OLE integers, positions and sizes in twips, and base events are re-raised under names ending
' in _vb6. The constructor wires each base event to a private handler that raises the matching VB6
' event. The locally stored Index is passed with ChangeArray_vb6 and GotFocusArray_vb6 so that
' several instances sharing handlers can be told apart. The help IDs are only held in fields for
' callers to read back.
Option Strict Off
Option Explicit On

Partial Public Class ctlDineroVb6
    Inherits ctlDinero
    Implements IControlVb6

    Private prvLngIDAyuda As Long
    ''' <summary>
    ''' The HelpContextId property is Long but this field is Integer, so with Option Strict Off an
    ''' assigned value outside Integer range throws an OverflowException when it is stored.
    ''' </summary>
    Private prvHelpContextId As Integer

    ''' <summary>
    ''' Defaults to 0 until a caller assigns Index. It is the only value that distinguishes
    ''' instances in the array-style events.
    ''' </summary>
    Private prvIntIndex As Short

    Public Event Click_vb6()
    Public Event Change_vb6()
    ''' <summary>
    ''' This event has the same name as the base event, so the constructor must subscribe to the
    ''' base one explicitly through MyBase.InvalidRange.
    ''' </summary>
    Public Event InvalidRange(ByRef Restore As Boolean)
    Public Event KeyPress_vb6(ByRef KeyAscii As Integer)
    Public Event LostFocus_vb6()
    Public Event Validate_vb6(ByRef Cancel As Boolean)
    Public Event GotFocus_vb6()
    Public Event GotFocusArray_vb6(ByRef Index As Short)
    Public Event ChangeArray_vb6(ByRef Index As Short)

    ''' <summary>
    ''' The handlers are attached after InitializeComponent, so events raised while the designer
    ''' code runs do not reach the VB6 events.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        AddHandler Change, AddressOf ctlDineroVb6_Change
        AddHandler Click, AddressOf ctlDineroVb6_Click
        AddHandler Me.Enter, AddressOf ctlDineroVb6_Enter
        AddHandler MyBase.InvalidRange, AddressOf ctlDineroVb6_InvalidRange
        AddHandler Me.Leave, AddressOf ctlDineroVb6_Leave
        AddHandler Me.Validating, AddressOf ctlDineroVb6_Validating
        AddHandler KeyPress, AddressOf ctlDineroVb6_KeyPress
    End Sub

    Public Shadows Property Tag() As Object
        Get
            ' Callers never get Nothing: a missing Tag is returned as an empty string. IIf
            ' evaluates both branches before choosing one.
            Return IIf(IsNothing(MyBase.Tag), String.Empty, MyBase.Tag)
        End Get
        Set(ByVal Value As Object)
            MyBase.Tag = ModGenerales.TagComoTexto(Value)
        End Set
    End Property

    ''' <summary>
    ''' ToOle yields a BGR integer, so pure red reads back as 255 (&amp;H0000FF). Assigned values go
    ''' through ColorTranslatorVB6 to become a Color.
    ''' </summary>
    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            BackColor = System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            ForeColor = System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

#Region "Properties"
    ''' <summary>
    ''' Uses the same OLE and ColorTranslatorVB6 conversion as BackColor and ForeColor.
    ''' </summary>
    Public Shadows Property NegativeColor() As Long
        Get
            NegativeColor = System.Drawing.ColorTranslator.ToOle(MyBase.NegativeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.NegativeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property WhatsThisHelpID() As Long
        Get
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Shadows Property Index() As Short
        Get
            Index = prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Shadows Property HelpContextId() As Long
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Long)
            prvHelpContextId = value
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property

    Public Shadows Property Font() As System.Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

    Public ReadOnly Property Decimales() As Double
        Get
            Decimales = MyBase.Decimales()
        End Get
    End Property

    Public Property Separator() As String
        Get
            Separator = MyBase.Separator()
        End Get
        Set(ByVal Value As String)
        End Set
    End Property
    Public Property DecimalPoint() As String
        Get
            DecimalPoint = MyBase.DecimalPoint()
        End Get
        Set(ByVal Value As String)
        End Set
    End Property


    Public Shadows Property NumeroDecimales() As Short
        Get
            Return MyBase.NumeroDecimales()
        End Get
        Set(ByVal Value As Short)
            MyBase.NumeroDecimales() = Value
        End Set
    End Property

    Public Shadows Property DisplayFormat() As String
        Get
            DisplayFormat = MyBase.DisplayFormat
        End Get
        Set(ByVal Value As String)
            ' When GblEsBlanco reports the value as blank, "#" is substituted, so the base control
            ' is never given a blank format.
            If UnoEEGeneral.clsGenerales.GblEsBlanco(Value) Then Value = "#"

            MyBase.DisplayFormat = Value
        End Set
    End Property


#Region "Auto control VB6"
    <System.ComponentModel.Browsable(False)>
<System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property LeftVb6() As Single
        Get
            ' Converts the pixel Left to twips. The setter passes the Ninguno kind with 0 as the
            ' current size, whereas Width and Height pass their own kind and current size.
            Return PixelsToTwipsXVb6(Me, Left)
        End Get
        Set
            ' CInt rounds to the nearest even number on halves, so 1500.5 becomes 1500 and 1501.5
            ' becomes 1502 before the twips are converted to pixels.
            Left = TwipsToPixelsXVb6(Me,
                                 CInt(Value),
                                 pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property TopVb6() As Single
        Get
            ' Unlike Left, Width and Height, Top goes through the DeducirTamano helpers, selected
            ' by the Top property kind, rather than the twip conversion helpers.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Top = CInt(DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False))
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Width)
        End Get
        Set
            ' Passes the current Width along with the requested twips so the helper can take the
            ' existing size into account.
            Width = TwipsToPixelsXVb6(Me,
                                 CInt(Value),
                                 pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, Height)
        End Get
        Set
            Height = TwipsToPixelsYVb6(Me,
                                 CInt(Value),
                                 pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Height)
        End Set
    End Property


    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
<System.ComponentModel.Browsable(False)>
    Public Shadows Property Container() As Object
        Get
            ' Container is just Parent, so assigning it moves the control to another parent
            ' control.
            Return Parent
        End Get
        Set
            Parent = Value
        End Set
    End Property

    ''' <summary>
    ''' The optional pTooltip is not used.
    ''' </summary>
    Public Overloads Property ToolTipText(Optional pTooltip As UnoEEToolTip = Nothing) As String
        Get
            ToolTipText = MyBase.ToolTipText
        End Get
        Set
            MyBase.ToolTipText = Value
        End Set
    End Property
#End Region
#End Region

#Region "Metodos vb6"
    Public Overloads Sub SetFocus()
        ' The Boolean returned by Focus is discarded, matching VB6 SetFocus, which returns
        ' nothing.
        Focus()
    End Sub
#End Region

    ''' <summary>
    ''' Raises both the plain event and the array variant on every change, plain first.
    ''' </summary>
    Private Sub ctlDineroVb6_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent Change_vb6()
        ' Index is a property passed ByRef, so VB copies it back afterwards; a handler that
        ' assigns Index changes this control's Index.
        RaiseEvent ChangeArray_vb6(Index)
    End Sub

    ''' <summary>
    ''' There are no parameters here; VB's relaxed delegate conversion lets the handler bind to
    ''' Click anyway.
    ''' </summary>
    Private Sub ctlDineroVb6_Click()
        RaiseEvent Click_vb6()
    End Sub

    Private Sub ctlDineroVb6_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent GotFocus_vb6()
        RaiseEvent GotFocusArray_vb6(Index)
    End Sub

    ''' <summary>
    ''' Restore arrives ByVal, so a value a subscriber sets on InvalidRange's ByRef Restore stays in
    ''' this handler and does not reach the base event.
    ''' </summary>
    Private Sub ctlDineroVb6_InvalidRange(ByVal Restore As Boolean)
        RaiseEvent InvalidRange(Restore)
    End Sub

    Private Sub ctlDineroVb6_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent LostFocus_vb6()
    End Sub

    Private Sub ctlDineroVb6_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' e.Cancel is passed ByRef through property copy-back, so a handler that sets Cancel to
        ' True cancels the underlying Validating.
        RaiseEvent Validate_vb6(e.Cancel)
    End Sub

    Private Sub ctlDineroVb6_KeyPress(ByVal KeyAscii As Integer)
        ' KeyAscii is received ByVal here, so changes a Validate-style subscriber makes to
        ' KeyPress_vb6's ByRef KeyAscii are not passed back to the base KeyPress.
        RaiseEvent KeyPress_vb6(KeyAscii)
    End Sub
End Class
