' Gives the UnoEETextBox a VB6-style set of members: properties with VB6 names forward to the
' WinForms members, colors are exchanged as OLE integers, positions and sizes go through the twip
' helpers, and each font attribute rebuilds the Font. The data-binding properties only store
' values, except that a non-empty DataSourceVb6 and DataField make the Text setter reformat
' through GblFormatVb6. WinForms events are raised again as *_vb6 events with ByRef arguments, so
' a handler can change KeyAscii or Cancel and have it applied; the *Array_vb6 variants also pass
' the Index property. Most of these events are skipped when GenerarEventoControl returns False,
' and Leave and Validating are also skipped while pubValidateTxt is set.
Imports System.ComponentModel
Public Class UnoEETextBoxVb6
    Inherits UnoEETextBox
    Implements IControlVb6, IControlDataVb6

#Region "Mantis 11549 Controles VB6"

    Private prvHelpContextId As Integer
    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short
    ''' <summary>
    ''' Only the DataSourceVb6 setter writes this string, and the Text setter reads it to decide
    ''' whether to apply DataFormat.
    ''' </summary>
    Private prvStrDataSource As String
    Private prvStrDataField As String
    ''' <summary>
    ''' Returned by DataSource; DataSourceVb6 also writes the same string here.
    ''' </summary>
    Private prvObjDataSource As Object
    Private prvFontSize As Integer
    Private prvStrTooltip As String
    Private prvStrDataFormat As String

    ''' <summary>
    ''' The visibility last requested through Visible, kept apart from MyBase.Visible.
    ''' </summary>
    Private prvblnVisible As Boolean = True

    Public Sub New()
        InitializeComponent()
        prvHelpContextId = 0
        prvLngIDAyuda = 0
        prvIntIndex = 0
    End Sub

    Public Shadows Property Tag As Object
        Get
            ' Never returns Nothing: an unset Tag reads as String.Empty. IIf evaluates both
            ' arguments before choosing.
            Return IIf(IsNothing(MyBase.Tag), String.Empty, MyBase.Tag)
        End Get
        Set(value As Object)
            ' Every value passes through ModGenerales.TagComoTexto before it is stored.
            MyBase.Tag = ModGenerales.TagComoTexto(value)
        End Set
    End Property


    Public Property SelStart() As Integer
        Get
            Return MyBase.SelectionStart
        End Get
        Set(value As Integer)
            MyBase.SelectionStart = value
        End Set
    End Property

    Public Property SelLength() As Integer
        Get
            Return MyBase.SelectionLength
        End Get
        Set(value As Integer)
            MyBase.SelectionLength = value
        End Set
    End Property

    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    Public Property FontSize() As Integer
        Get
            ' Font.Size is a Single, so the conversion to Integer rounds, e.g. 8.25 reads back as
            ' 8.
            Return Me.Font.Size
        End Get
        Set(value As Integer)
            ' A Font cannot be changed after it is created, so each attribute setter builds a new
            ' one that keeps the other attributes.
            MyBase.Font = New System.Drawing.Font(MyBase.Font.FontFamily, value, MyBase.Font.Style)
        End Set
    End Property


    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    Public Property FontItalic() As Boolean
        Get
            Return MyBase.Font.Italic
        End Get
        Set(value As Boolean)
            ' The new style comes from ModificarFontStyle, given this control, the Italic flag and
            ' the requested value.
            MyBase.Font = New System.Drawing.Font(MyBase.Font, ModificarFontStyle(Me, pubEnumFontStyle.Italic, value))
        End Set
    End Property

    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    Public Property FontBold() As Boolean
        Get
            Return MyBase.Font.Bold
        End Get
        Set(value As Boolean)
            MyBase.Font = New System.Drawing.Font(MyBase.Font, ModificarFontStyle(Me, pubEnumFontStyle.Bold, value))
        End Set
    End Property

    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    Public Property FontName() As String
        Get
            Return MyBase.Font.Name
        End Get
        Set(value As String)
            ' Only the family changes; size and style are copied from the current font.
            MyBase.Font = New System.Drawing.Font(value, MyBase.Font.Size, MyBase.Font.Style)
        End Set
    End Property


    Public Property [BackColor] As Long Implements IControlVb6.BackColor
        Get
            ' Reads the color as an OLE integer, with red in the low byte, so pure red gives 255.
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(value As Long)
            ' The reverse direction uses ColorTranslatorVB6 rather than ColorTranslator.FromOle.
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Property [ForeColor] As Long Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property


    Public Shadows Property Font As Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property
    Public Shadows Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property
    Public Shadows Property WhatsThisHelpID As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property
    Public Shadows Property Index As Short
        Get
            Return prvIntIndex
        End Get
        Set(value As Short)
            prvIntIndex = value
        End Set
    End Property
    Public Shadows Property HelpContextId As Long
        Get
            Return prvHelpContextId
        End Get
        Set(value As Long)
            prvHelpContextId = value
        End Set
    End Property
    Public Property DataField As String Implements IControlDataVb6.DataField
        Get
            Return prvStrDataField
        End Get
        Set(value As String)
            prvStrDataField = value
        End Set
    End Property

    Public Property DataFormat As String Implements IControlDataVb6.DataFormat
        Get
            Return prvStrDataFormat
        End Get
        Set(value As String)
            prvStrDataFormat = value
        End Set
    End Property
    ''' <summary>
    ''' Always reads as an empty string; anything assigned is discarded.
    ''' </summary>
    Public Property DataMember As String Implements IControlDataVb6.DataMember
        Get
            Return ""
        End Get
        Set(value As String)
        End Set
    End Property

    Public Property DataSource As Object Implements IControlDataVb6.DataSource
        Get
            Return prvObjDataSource
        End Get
        Set(value As Object)
            prvObjDataSource = value
        End Set
    End Property

    Public Property DataSourceVb6 As String
        Get
            Return prvStrDataSource
        End Get
        Set(value As String)
            prvStrDataSource = value
            ' Setting the VB6 data source as a name also makes DataSource return that same string.
            prvObjDataSource = prvStrDataSource
        End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property LeftVb6() As Single
        Get
            ' The getter goes through PixelsToTwipsXVb6. The setter goes through TwipsToPixelsXVb6
            ' with no property kind and 0 as the current size.
            Return PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(value As Single)
            Me.Left = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property TopVb6() As Single
        Get
            ' Top uses DeducirTamanoPropiedadGetVb6/SetVb6 with the Top kind, unlike Left, which
            ' calls the X conversion helpers directly.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(value As Single)
            Me.Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(value As Single)
            ' For Width and Height, the property kind and the current pixel size are passed to the
            ' conversion helper along with the value.
            Me.Width = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property
    <Browsable(False)> _
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(value As Single)
            Me.Height = TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    Public Shadows Property Container As Object
        Get
            ' Reads the WinForms Parent. Assigning hands the value to DeducirPropiedadSetVb6
            ' rather than setting Parent here.
            Return Me.Parent
        End Get
        Set(value As Object)
            DeducirPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadContainer, value)
        End Set
    End Property
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    Public Property Locked() As Boolean
        Get
            Return MyBase.ReadOnly
        End Get
        Set(value As Boolean)
            ' Maps to ReadOnly: the user cannot edit the text, but code can still assign Text.
            MyBase.ReadOnly = value
        End Set
    End Property
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    Public Overloads Property ToolTipText(Optional pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(value As String)
            ' The text is always stored; it reaches the screen only when a tooltip component is
            ' supplied, through SetToolTip.
            If pToolTip IsNot Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                prvStrTooltip = value
            End If
        End Set
    End Property

    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <Browsable(False)> _
    Public Property Alignment As Short
        Get
            Return TextAlign
        End Get
        Set(value As Short)
            ' Converted to HorizontalAlignment: 0 is Left, 1 is Right, 2 is Center.
            MyBase.TextAlign = value
        End Set
    End Property

    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            ' A MaxLength of 0 means no limit. Otherwise longer input is cut, e.g. MaxLength 5
            ' turns "ABCDEFG" into "ABCDE". Len of Nothing is 0, so Nothing is passed on
            ' unchanged.
            If MyBase.MaxLength > 0 And Len(value) > MyBase.MaxLength Then
                MyBase.Text = Mid(value, 1, MyBase.MaxLength)
            Else
                MyBase.Text = value
            End If

            ' Formatting runs only when both DataSourceVb6 and DataField are non-empty, and it
            ' works on the already-shortened text. A DataSource set directly as an object does not
            ' trigger it.
            If Not String.IsNullOrEmpty(prvStrDataSource) And Not String.IsNullOrEmpty(prvStrDataField) Then
                MyBase.Text = UnoEEGeneral.clsGenerales.GblFormatVb6(MyBase.Text, prvStrDataFormat)
            End If

        End Set
    End Property


    <DefaultValue(True)> _
    Public Shadows Property Visible As Boolean
        Get
            ' Reads the stored request through DeducirPropiedadGetVb6 instead of MyBase.Visible,
            ' which in WinForms reads False while any parent is hidden.
            Return DeducirPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadVisible, prvblnVisible)
        End Get
        Set(value As Boolean)
            ' The request is recorded before the base control applies it, so the getter keeps
            ' reporting it.
            prvblnVisible = value
            MyBase.Visible = value
        End Set
    End Property

    Public Sub SetFocus()
        Me.Focus()
    End Sub

#End Region

#Region "Mantis 11549 Eventos"


    Public Event Change_vb6()
    Public Event Click_vb6()
    Public Event GotFocus_vb6()
    ''' <summary>
    ''' KeyCode and Shift are ByRef but are filled from read-only event data, so changing them in a
    ''' handler has no effect on the key.
    ''' </summary>
    Public Event KeyDown_vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Public Event KeyPress_vb6(ByRef KeyAscii As Short)
    Public Event KeyUp_vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Public Event LostFocus_vb6()
    ''' <summary>
    ''' Setting Cancel to True in a handler cancels the WinForms validation and keeps focus in the
    ''' box.
    ''' </summary>
    Public Event Validate_vb6(ByRef Cancel As Boolean)

    Public Event ChangeArray_vb6(ByRef Index As Short)
    Public Event GotFocusArray_vb6(ByRef Index As Short)
    Public Event KeyPressArray_vb6(ByRef Index As Short, ByRef KeyAscii As Short)
    ''' <summary>
    ''' The array events pass the Index property ByRef. VB copies a handler's change back through
    ''' the property setter.
    ''' </summary>
    Public Event LostFocusArray_vb6(ByRef Inde As Short)

    Private Sub UnoEETextBoxVb6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

        ' A handler that sets KeyAscii to 0 drops the key; another value changes the typed character.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)

        ' Both events share one KeyAscii variable, so the array handler sees any change made by
        ' the first handler.
        RaiseEvent KeyPressArray_vb6(Index, KeyAscii)
        ' Writes the final KeyAscii back into the event arguments. Unlike most events, key presses
        ' are not gated by GenerarEventoControl.
        ModGenerales.DevolverKeyAscii(e, KeyAscii)

    End Sub

    Private Sub UnoEETextBoxVb6_TextChanged(sender As Object, e As EventArgs) Handles MyBase.TextChanged

        ' When GenerarEventoControl returns False, neither Change_vb6 nor ChangeArray_vb6 is
        ' raised.
        If Not GenerarEventoControl(Me) Then Exit Sub

        RaiseEvent Change_vb6()
        RaiseEvent ChangeArray_vb6(Index)

    End Sub

    Private Sub UnoEETextBoxVb6_Click(sender As Object, e As EventArgs) Handles MyBase.Click

        If Not GenerarEventoControl(Me) Then Exit Sub

        RaiseEvent Click_vb6()

    End Sub

    Private Sub UnoEETextBoxVb6_Enter(sender As Object, e As EventArgs) Handles MyBase.Enter

        If Not GenerarEventoControl(Me) Then Exit Sub

        ' Enter is reported as GotFocus, first the single event and then the array form.
        RaiseEvent GotFocus_vb6()
        RaiseEvent GotFocusArray_vb6(Index)

    End Sub

    Private Sub UnoEETextBoxVb6_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Shift is derived from Control.ModifierKeys, the modifier state at the moment of the
        ' event, converted by EquivShiftConstants.
        RaiseEvent KeyDown_vb6(e.KeyCode, EquivShiftConstants(Control.ModifierKeys))

    End Sub

    Private Sub UnoEETextBoxVb6_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        RaiseEvent KeyUp_vb6(e.KeyCode, EquivShiftConstants(Control.ModifierKeys))

    End Sub

    Private Sub UnoEETextBoxVb6_Leave(sender As Object, e As EventArgs) Handles MyBase.Leave

        If Not GenerarEventoControl(Me) Then Exit Sub

        ' While pubValidateTxt is set, leaving the box raises no LostFocus events.
        If pubValidateTxt Then Exit Sub


        ' A control that is disabled when focus leaves raises no LostFocus events.
        If Me.Enabled Then

            RaiseEvent LostFocus_vb6()
            RaiseEvent LostFocusArray_vb6(Index)

        End If


    End Sub

    Private Sub UnoEETextBoxVb6_Validating(sender As Object, e As CancelEventArgs) Handles Me.Validating

        If Not GenerarEventoControl(Me) Then Exit Sub

        If pubValidateTxt Then Exit Sub

        If Me.Enabled Then
            ' e.Cancel is a property passed ByRef, so VB copies the handler's value back into the
            ' event arguments after the event returns.
            RaiseEvent Validate_vb6(e.Cancel)
        End If

    End Sub
#End Region

End Class
