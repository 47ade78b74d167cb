' Wraps the cmdConsulta control so that forms written in the VB6 style can use it, adding
' VB6-style properties and events on top of the .NET ones. The constructor hooks the base
' control's click, PostSet, focus, key, mouse and double-click events to private handlers that
' re-raise them as the _vb6 events, converting key, shift and mouse-button values on the way.
' Index is kept by the control and passed with the array events, so one handler can serve several
' controls. The Left, Top, Width and Height variants convert between twips and the pixel values
' stored in the base control.
Partial Public Class cmdConsultaVb6
    Inherits MeltaVik.cmdConsulta
    Implements IControlVb6


#Region "Eventos VB6"

    ''' <summary>
    ''' Parameters are ByRef, so a handler can change a value and the raising code sees the change
    ''' after RaiseEvent returns.
    ''' </summary>
    Public Delegate Sub ClickArray_vb6EventHandler(ByRef Index As Short)
    Public Delegate Sub Click_vb6EventHandler()
    Public Delegate Sub DblClick_vb6EventHandler()
    Public Delegate Sub KeyDown_vb6EventHandler(ByRef KeyCode As Short, ByRef Shift As Short)
    Public Delegate Sub KeyPress_vb6EventHandler(ByRef KeyAscii As Short)
    Public Delegate Sub KeyUp_vb6EventHandler(ByRef KeyCode As Short, ByRef Shift As Short)
    Public Delegate Sub LostFocus_vb6EventHandler()
    Public Delegate Sub MouseDown_vb6EventHandler(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Delegate Sub MouseMove_vb6EventHandler(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Delegate Sub MouseUp_vb6EventHandler(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Delegate Sub PostSetArray_vb6EventHandler(ByRef Index As Short)

    Public Event Click_vb6 As Click_vb6EventHandler
    Public Event DblClick_vb6 As DblClick_vb6EventHandler
    Public Event KeyDown_vb6 As KeyDown_vb6EventHandler
    Public Event KeyPress_vb6 As KeyPress_vb6EventHandler
    Public Event KeyUp_vb6 As KeyUp_vb6EventHandler
    Public Event MouseDown_vb6 As MouseDown_vb6EventHandler
    Public Event MouseMove_vb6 As MouseMove_vb6EventHandler
    Public Event MouseUp_vb6 As MouseUp_vb6EventHandler
    Public Event LostFocus_vb6 As LostFocus_vb6EventHandler
    Public Event PostSetArray_vb6 As PostSetArray_vb6EventHandler
    Public Event ClickArray_vb6 As ClickArray_vb6EventHandler

#End Region

    ''' <summary>
    ''' Only stored and returned by WhatsThisHelpID; no other code here reads it.
    ''' </summary>
    Private prvLngIDAyuda As Long
    ''' <summary>
    ''' Set by the owner and read by the Click and PostSet handlers, which pass it with
    ''' ClickArray_vb6 and PostSetArray_vb6.
    ''' </summary>
    Private prvIntIndex As Short
#Region "Interfaz VB6"
    Property BackColor As Long Implements IControlVb6.BackColor
        Get
            ' ToOle packs the color as an OLE value in 0x00BBGGRR order, so pure red reads back as
            ' 255. The Integer result is widened to Long.
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            ' The getter returns the stored color through ToOle, so a value set here reads back
            ' the same only if ColorTranslatorVB6 reverses that packing.
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Property WhatsThisHelpID As Long
        Get
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Property Index As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Stored only; the base control's drawing does not read it here.
    ''' </summary>
    Private prvIntBackStyle As Long
    Public Property BackStyle() As Long
        Get
            Return prvIntBackStyle
        End Get
        Set(ByVal value As Long)
            prvIntBackStyle = value
        End Set
    End Property


    Public Property Caption() As String
        Get
            ' The text shown is held by the inner command1 control, not by this control's own
            ' Text.
            Return command1.Text
        End Get
        Set(ByVal value As String)
            command1.Text = value
        End Set
    End Property

    Private prvIntHelpContextId As Integer
    Property HelpContextId As Long
        Get
            Return prvIntHelpContextId
        End Get
        Set(ByVal value As Long)
            ' The field is an Integer, so CInt throws OverflowException for a Long outside the
            ' Integer range.
            prvIntHelpContextId = CInt(value)
        End Set
    End Property

    Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Property Font As Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

#End Region

    Public Property Codigo() As String
        Get
            Return MyBase.Codigo
        End Get
        Set(ByVal value As String)
            MyBase.Codigo = value
        End Set
    End Property

    Public Property Descripcion() As String
        Get
            Return MyBase.Descripcion
        End Get
        Set(ByVal value As String)
            MyBase.Descripcion = value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the designer and left out of serialization, so forms save only the pixel Left
    ''' and these twip values are computed each time.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property LeftVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(ByVal value As Single)
            ' CInt rounds the twips to the nearest whole number, with ties going to the even one.
            ' Unlike Width and Height, no property kind or current size is passed.
            Me.Left = TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property TopVb6() As Single
        Get
            ' Top is read through DeducirTamanoPropiedadGetVb6, not the PixelsToTwipsYVb6 call
            ' that Height uses.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Me.Top = CInt(DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False))
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(ByVal value As Single)
            ' Width uses the X-axis conversion and passes the current pixel width with the Width
            ' property kind.
            Me.Width = TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(ByVal value As Single)
            ' Height uses the Y-axis conversion, because pixel-to-twip scaling can differ between
            ' the axes.
            Me.Height = TwipsToPixelsYVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    Public Property Tag() As Object
        Get
            ' A missing Tag reads as an empty string, so callers can compare it as text without
            ' checking for Nothing.
            Return IIf(IsNothing(MyBase.Tag), String.Empty, MyBase.Tag)
        End Get
        Set(ByVal value As Object)
            ' The value is stored after TagComoTexto, not as the object that was passed.
            MyBase.Tag = ModGenerales.TagComoTexto(value)
        End Set
    End Property

    Private prvStrTooltip As String = ""
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    Public Overloads Property ToolTipText(Optional pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(value As String)
            If Not pToolTip Is Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                prvStrTooltip = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent runs first so that command1, which Caption reads, exists before any
    ''' property is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
 
        ' These handlers take no parameters or fewer than the event; VB's relaxed delegate
        ' conversion lets AddressOf bind them.
        AddHandler Click, AddressOf cmdConsultaVb6_Click
        AddHandler PostSet, AddressOf cmdConsultaVb6_PostSet
        AddHandler LostFocus, AddressOf cmdConsultaVb6_LostFocus
        AddHandler Me.KeyDown, AddressOf command1_KeyDown
        AddHandler Me.KeyPress, AddressOf command1_KeyPress
        AddHandler Me.KeyUp, AddressOf command1_KeyUp
        AddHandler Me.MouseDown, AddressOf command1_MouseDown
        AddHandler Me.MouseMove, AddressOf command1_MouseMove
        AddHandler Me.MouseUp, AddressOf command1_MouseUp
        AddHandler Me.DoubleClick, AddressOf cmdConsultaVb6_DoubleClick

        ' Estilo and Enabled are set after the handlers are attached, so any event these
        ' assignments raise is already routed.
        Estilo = clsGeneral.pubEnumEstilo.VB6
        Me.Enabled = True
    End Sub
#Region "Metodos cmdConsultaVb6"
    Private Sub cmdConsultaVb6_Click()
        ' Click_vb6 is raised before ClickArray_vb6, so plain handlers run before indexed ones.
        RaiseEvent Click_vb6()
        RaiseEvent ClickArray_vb6(Me.Index)
    End Sub
    Private Sub cmdConsultaVb6_PostSet()
        ' PostSet from the base control is only passed on with the index; no plain variant exists.
        RaiseEvent PostSetArray_vb6(Me.Index)
    End Sub
    Private Sub cmdConsultaVb6_LostFocus()
        RaiseEvent LostFocus_vb6()
    End Sub

#End Region

    Private Sub command1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Control.ModifierKeys is read when the handler runs, not taken from e.Modifiers.
        ' EquivShiftConstants turns it into the VB6 shift value.
        RaiseEvent KeyDown_vb6(CShort(e.KeyCode), CShort(EquivShiftConstants(ModifierKeys)))
    End Sub

    Private Sub command1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Asc gives the character code in the current code page, so "A" arrives as 65. Setting
        ' KeyAscii to 0 in a handler suppresses the key.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        ' Writes the value a handler may have changed back into the .NET event arguments.
        ModGenerales.DevolverKeyAscii(e, KeyAscii)
    End Sub

    Private Sub command1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        RaiseEvent KeyUp_vb6(CShort(e.KeyCode), CShort(EquivShiftConstants(ModifierKeys)))
    End Sub

    Private Sub command1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' X and Y are client pixels from MouseEventArgs, widened to Single, with no twip
        ' conversion.
        RaiseEvent MouseDown_vb6(CShort(EquivMouseButton(e.Button)), CShort(EquivShiftConstants(ModifierKeys)), e.X, e.Y)
    End Sub

    Private Sub command1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Same conversions as MouseDown. This fires on every move, with Button showing which
        ' buttons are held.
        RaiseEvent MouseMove_vb6(CShort(EquivMouseButton(e.Button)), CShort(EquivShiftConstants(ModifierKeys)), e.X, e.Y)
    End Sub

    Private Sub command1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Same conversions as MouseDown, raised when a button is released.
        RaiseEvent MouseUp_vb6(CShort(EquivMouseButton(e.Button)), CShort(EquivShiftConstants(ModifierKeys)), e.X, e.Y)
    End Sub

    Private Sub cmdConsultaVb6_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The .NET DoubleClick event carries no data, so DblClick_vb6 has no parameters.
        RaiseEvent DblClick_vb6()
    End Sub



End Class
