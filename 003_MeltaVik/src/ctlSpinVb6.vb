' Wraps the ctlSpin spin control so that code written against the VB6 control model can use it.
' The .NET Enter, Leave, Validating, Change and Click events are raised again as _vb6 events, and
' each one except Click also has an array variant that carries the control's Index. The focus,
' change and validation events first go through GenerarEventoControl and are not raised when it
' returns False. Colors are exposed as OLE Long values, position and size are exposed in twips
' through the *Vb6 properties, and blank number formats fall back to fixed defaults.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports UnoEEGeneral
Public Class ctlSpinVb6
    Inherits ctlSpin
    Implements IControlVb6

    'Esto lo hago para poder manejar la propiedad tag sin que de error en controles de UNO que modificaron su uso
    Shadows Property Tag As Object
        Get
            ' IIf evaluates both branches, then yields an empty string when the base Tag is
            ' Nothing, so readers of Tag never get Nothing.
            Return IIf(IsNothing(MyBase.Tag), String.Empty, MyBase.Tag)
        End Get
        Set(ByVal value As Object)
            ' Every value passes through TagComoTexto before it is stored in the base Tag.
            MyBase.Tag = ModGenerales.TagComoTexto(value)
        End Set
    End Property

    Public Shadows Event Click_vb6()
    Public Shadows Event Change_vb6()
    Public Shadows Event GotFocus_vb6()
    Public Shadows Event LostFocus_vb6()
    ''' <summary>
    ''' Cancel is ByRef so that a handler can reject the validation; see the Validating handler for
    ''' how the value gets back to the .NET event.
    ''' </summary>
    Public Shadows Event Validate_vb6(ByRef Cancel As Boolean)
    Public Shadows Event ChangeArray_vb6(ByRef Index As Short)
    Public Shadows Event GotFocusArray_vb6(ByRef Index As Short)
    Public Shadows Event LostFocusArray_vb6(ByRef Index As Short)
    Public Shadows Event ValidateArray_vb6(ByRef Index As Short, ByRef Cancel As Boolean)

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        AddHandler Change, AddressOf ctlSpinVb6_Change
        AddHandler Click, AddressOf ctlSpinVb6_Click
        AddHandler Enter, AddressOf ctlSpinVb6_Enter
        AddHandler Leave, AddressOf ctlSpinVb6_Leave
        AddHandler Validating, AddressOf ctlSpinVb6_Validating

        ' These go through the property setters; the backing fields already start at zero, so the
        ' values stay the same.
        WhatsThisHelpID = 0
        Index = 0
        HelpContextId = 0

    End Sub

    Private Sub ctlSpinVb6_Change()
        ' Both the plain and the array event are raised only when GenerarEventoControl returns
        ' True; otherwise the change is not reported at all.
        If GenerarEventoControl(Me) Then
            RaiseEvent Change_vb6()
            RaiseEvent ChangeArray_vb6(Index)
        End If
    End Sub

    ''' <summary>
    ''' Click is forwarded without the GenerarEventoControl check that the other handlers apply.
    ''' </summary>
    Private Sub ctlSpinVb6_Click()
        RaiseEvent Click_vb6()
    End Sub

    Private Sub ctlSpinVb6_Enter(sender As Object, e As EventArgs)
        If GenerarEventoControl(Me) Then
            RaiseEvent GotFocus_vb6()
            RaiseEvent GotFocusArray_vb6(Index)
        End If
    End Sub
    Private Sub ctlSpinVb6_Leave(sender As Object, e As EventArgs)
        If GenerarEventoControl(Me) Then
            RaiseEvent LostFocus_vb6()
            RaiseEvent LostFocusArray_vb6(Index)
        End If
    End Sub
    Private Sub ctlSpinVb6_Validating(sender As Object, e As CancelEventArgs)
        If GenerarEventoControl(Me) Then
            ' e.Cancel is a property passed ByRef, so VB copies any value a handler sets back into
            ' e.Cancel after each RaiseEvent. ValidateArray_vb6 therefore starts from the value
            ' left by Validate_vb6 handlers, and True from either one cancels the WinForms
            ' validation.
            RaiseEvent Validate_vb6(e.Cancel)
            RaiseEvent ValidateArray_vb6(Index, e.Cancel)
        End If
    End Sub

    Public Shadows Property BackColor As Long Implements IControlVb6.BackColor
        Get
            ' ColorTranslator.ToOle turns the Color into an OLE color integer, which is widened to
            ' Long; the setter converts the other way through ColorTranslatorVB6.
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.BackColor = ColorTranslatorVB6(Value)
        End Set
    End Property
    Public Shadows Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(Value)
        End Set
    End Property
    Public Shadows Property NegativeColor As Long
        Get
            Return ColorTranslator.ToOle(MyBase.NegativeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.NegativeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    'Esto si
    Public Shadows Sub SetFocus()
        Me.Focus()
    End Sub

    Dim prvLngIDAyuda As Long
    Public Property WhatsThisHelpID As Long
        Get
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Dim prvIntIndex As Short
    Public Shadows Property Index As Short
        Get
            Index = prvIntIndex
        End Get
        Set(ByVal Value As Short)
            prvIntIndex = Value
        End Set
    End Property

    Dim prvHelpContextId As Integer
    Public Shadows Property HelpContextId As Long
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(value As Long)
            prvHelpContextId = value
        End Set
    End Property

    'Propiedades que tienen otro nombre en el control de .Net 
    Public Shadows Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property
    Public Shadows Property Font As System.Drawing.Font Implements IControlVb6.Font
        Get
            Font = MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid and from designer serialization, so that the designer writes
    ''' only the native Left and not a twips copy as well.
    ''' </summary>
    <Browsable(False), System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property LeftVb6 As Single
        Get
            Return PixelsToTwipsXVb6(Me, Left)
        End Get
        Set(ByVal Value As Single)
            ' Left is converted with pubEnumPropiedadControlNinguno and 0, whereas the Width and
            ' Height setters pass their own property kind and the current pixel size.
            Left = TwipsToPixelsXVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <Browsable(False), System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property TopVb6 As Single
        Get
            ' Unlike Left, Top is read and written through DeducirTamanoPropiedad*Vb6 with the Top
            ' property kind, not through a plain twips conversion.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal Value As Single)
            Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property

    <Browsable(False), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property WidthVb6 As Single
        Get
            Return PixelsToTwipsXVb6(Me, Width)
        End Get
        Set(ByVal Value As Single)
            Width = TwipsToPixelsXVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Width)
        End Set
    End Property

    <Browsable(False), System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property HeightVb6 As Single
        Get
            Return PixelsToTwipsYVb6(Me, Height)
        End Get
        Set(ByVal Value As Single)
            Height = TwipsToPixelsYVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Height)
        End Set
    End Property

    ''' <summary>
    ''' pTooltip is not used; the text goes straight to the base ToolTipText in both directions.
    ''' </summary>
    Public Overloads Property ToolTipText(Optional pTooltip As UnoEEToolTip = Nothing) As String
        Get
            Return MyBase.ToolTipText
        End Get
        Set(value As String)
            MyBase.ToolTipText = value
        End Set
    End Property


    Public Overloads Property DisplayFormat As String
        Get
            Return MyBase.DisplayFormat
        End Get
        Set(value As String)
            ' Or evaluates both tests. For example, "" or ";;Null" stores "#", while "0.0" is kept
            ' as given.
            If clsGenerales.GblEsBlanco(value) Or value = ";;Null" Then
                MyBase.DisplayFormat = "#"
            Else
                MyBase.DisplayFormat = value
            End If
        End Set
    End Property

    Public Overloads Property Format As String
        Get
            Return MyBase.Format
        End Get
        Set(value As String)
            If clsGenerales.GblEsBlanco(value) Then
                ' A value that GblEsBlanco judges blank stores "##0", so this setter never leaves
                ' Format blank; "0.00" is stored unchanged.
                MyBase.Format = "##0"
            Else
                MyBase.Format = value
            End If
        End Set
    End Property

End Class
