' Wraps the numeric edit control in a VB6-style surface: base events are re-raised as `_Vb6`
' events, colors are exchanged as OLE color longs, and position and size are read and written in
' twips through shared conversion helpers. Each change, lost-focus and validate event is raised
' only when `GenerarEventoControl(Me)` returns True. A value change first runs the range check
' with the last-valid-value field and only then raises `Change_Vb6`. Of the data-binding
' properties, only `DataSource` reaches the base control; the others return an empty string and
' discard what is set.
Option Strict On
Option Explicit On

Partial Public Class UnoEEC1NumericEditVb6
    Inherits UnoEEC1NumericEdit
    Implements IControlVb6, IControlDataVb6

#Region " Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' After `InitializeComponent`, the help ID, index and help context ID are set to zero, which
    ''' matches their default values.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()
        'Inicializar la propiedad WhatsThisHelpId
        prvLngIDAyuda = 0
        'Inicializar la propiedad Index
        prvIntIndex = 0

        'Inicializar la propiedad HelpContextID
        prvHelpContextId = 0

    End Sub

#End Region
    ''' <summary>
    ''' `Validate_Vb6` passes `e.Cancel`, a property, `ByRef`, so Visual Basic copies the handler's
    ''' value back after the call; a handler that sets `Cancel` to True cancels validation.
    ''' </summary>
    Public Event Change_Vb6()
    Public Event GotFocus_Vb6()
    Public Event LostFocus_Vb6()
    Public Event Validate_Vb6(ByRef Cancel As Boolean)

    Private prvLngIDAyuda As Long                 'Identificador de la ayuda
    Private prvIntIndex As Short                  'Almacena el índice del control
    Private prvHelpContextId As Integer           'Almacena el HelpContextID del control
    'Variables locales para almacenar valores de propiedad
    Private prvDblUltimoValorValidoIngresado As Double
    ''' <summary>
    ''' Keeps the tooltip text, so the getter returns it even when no tooltip component was passed
    ''' to the setter.
    ''' </summary>
    Private prvStrTooltip As String

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' The range check runs before `Change_Vb6` is raised, so handlers see the value after the
    ''' check has acted on it.
    ''' </summary>
    Private Sub UnoEEC1NumericEditVb6_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.ValueChanged
        EstaDentroDelRangoC1NumericEdit(Me, prvDblUltimoValorValidoIngresado)
        If GenerarEventoControl(Me) Then
            RaiseEvent Change_Vb6()
        End If
    End Sub

    Private Sub UnoEEC1NumericEditVb6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        RaiseEvent GotFocus_Vb6()
    End Sub

    ''' <summary>
    ''' `LostFocus_Vb6` comes from `Leave`, not `LostFocus`, and is skipped while the control is
    ''' disabled.
    ''' </summary>
    Private Sub UnoEEC1NumericEditVb6_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Leave
        If GenerarEventoControl(Me) Then
            If Me.Enabled Then
                RaiseEvent LostFocus_Vb6()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Error messages are switched off only when the event was actually raised.
    ''' </summary>
    Private Sub UnoEEC1NumericEditVb6_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating
        If GenerarEventoControl(Me) Then
            RaiseEvent Validate_Vb6(e.Cancel)

            Me.ErrorInfo.ShowErrorMessage = False
        End If
    End Sub
#Region "Propiedades"

    ''' <summary>
    ''' The getter converts the color to an OLE color number, and the setter converts it back with
    ''' `ColorTranslatorVB6`, so VB6-style code can keep using `Long` colors.
    ''' </summary>
    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.BackColor = ColorTranslatorVB6(Value)
        End Set
    End Property

    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(Value)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same OLE color conversion for the fore color the base control applies to negative
    ''' values.
    ''' </summary>
    Public Property NegativeColor As Long
        Get
            Return ColorTranslator.ToOle(MyBase.NegativeForeColor)
        End Get
        Set(value As Long)
            MyBase.NegativeForeColor = ColorTranslatorVB6(value)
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

    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    Public Property ToolTipText(Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        Get
            'Recuperar la información almacenada
            Return prvStrTooltip
        End Get
        Set(ByVal Value As String)
            ' The text is stored in every case, but it reaches a tooltip component only when one
            ' is passed as the index argument.
            If Not pToolTip Is Nothing Then
                'Guardar el valor de la tooltip en la variable correspondiente
                prvStrTooltip = Value
                pToolTip.SetToolTip(Me, Value)
            Else
                'Guardar el valor de la tooltip en la variable correspondiente
                prvStrTooltip = Value
            End If
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property

    Public Property WhatsThisHelpID As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(value As Long)
            prvLngIDAyuda = value
        End Set
    End Property

    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as an `Integer`, so a set value outside the `Integer` range makes `CType` throw an
    ''' `OverflowException`.
    ''' </summary>
    Public Property HelpContextId() As Long
        Get
            Return CType(prvHelpContextId, Long)
        End Get
        Set(ByVal value As Long)
            prvHelpContextId = CType(value, Integer)
        End Set
    End Property


    ''' <summary>
    ''' Returns an empty string and ignores sets, as do `DataFormat` and `DataMember`; only
    ''' `DataSource` is forwarded.
    ''' </summary>
    Public Shadows Property DataField() As String Implements IControlDataVb6.DataField
        Get
            Return ""
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Shadows Property DataFormat() As String Implements IControlDataVb6.DataFormat
        Get
            Return ""
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Shadows Property DataMember() As String Implements IControlDataVb6.DataMember
        Get
            Return ""
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    Public Shadows Property DataSource() As Object Implements IControlDataVb6.DataSource
        Get
            Return MyBase.DataSource
        End Get
        Set(ByVal Value As Object)
            MyBase.DataSource = Value
        End Set
    End Property

    ''' <summary>
    ''' Never returns an empty string: empty base text reads as "0". The setter assigns `Value`, not
    ''' `Text`, so the string goes through the base `Value` conversion.
    ''' </summary>
    Public Shadows Property Text() As String
        Get
            If MyBase.Text <> "" Then
                Return MyBase.Text
            Else
                Return "0"
            End If
        End Get
        Set(ByVal Value As String)
            MyBase.Value = Value
        End Set
    End Property

    ''' <summary>
    ''' While in edit mode the typed text may not have been committed yet; if it is numeric, for
    ''' example "12.5", it is pushed into the base `Value` first, so the getter returns what the
    ''' user sees.
    ''' </summary>
    Public Shadows Property Value() As Object
        Get
            If MyBase.EditMode Then
                If IsNumeric(MyBase.Text) Then
                    MyBase.Value = MyBase.Text
                End If
            End If

            Return MyBase.Value
        End Get
        Set(ByVal Value As Object)
            MyBase.Value = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike `Text`, it returns the raw base text, which can be empty.
    ''' </summary>
    Public Property TextVb6() As System.String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As System.String)
            MyBase.Value = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property LeftVb6() As Single
        Get
            ' Conversion between pixels and twips; the setter passes
            ' `pubEnumPropiedadControlNinguno` and a current value of 0, while `Width` and
            ' `Height` pass their own property kind and current size.
            Return PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(value As Single)
            ' `CType` from `Single` to `Integer` rounds to the nearest integer, with halves going
            ' to the even one, so 150.5 becomes 150 before conversion.
            Me.Left = TwipsToPixelsXVb6(Me, CType(value, Integer), pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property TopVb6() As Single
        Get
            ' Unlike `Left`, `Top` is read and written through the `DeducirTamanoPropiedad`
            ' helpers with the `Top` property type, and the setter's result is converted with
            ' `CInt`.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(value As Single)
            Me.Top = CInt(DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False))
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(value As Single)
            ' The current width is passed along with the new value in twips.
            Me.Width = TwipsToPixelsXVb6(Me, CType(value, Integer), pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(value As Single)
            ' Same pattern as `WidthVb6`, using the Y-axis helpers and the current height.
            Me.Height = TwipsToPixelsYVb6(Me, CType(value, Integer), pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string and ignores assignments.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Caption As Object
        Get
            Return ""
        End Get
        Set(value As Object)

        End Set
    End Property

#End Region

End Class
