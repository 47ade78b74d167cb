' Wraps a Windows Forms control so code written against the VB6 object model can use it, with
' colors as OLE integers, position and size in twips, help-ID and Index properties, and VB6-style
' mouse and keyboard events. Each property either keeps its value in a private field or forwards
' to the base control through conversion helpers from ModGenerales. Every mouse and key event of
' the base control is raised twice: first as the plain VB6 event, then as the matching Array event
' with Index prepended. A form can therefore handle the control alone or as one element of a
' control array.
Imports System.ComponentModel
Imports MeltaVik.ModGenerales

Public Class ctlEntidadComboVb6
    Implements IControlVb6

    Public Event KeyDown_Vb6(ByRef KeyCode As Integer, ByRef Shift As Integer)

    Public Event MouseDown_Vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    Public Event MouseMove_Vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    Public Event MouseUp_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    Public Event KeyPress_vb6(ByRef KeyAscii As Short)

    Public Event KeyUp_vb6(ByRef KeyCode As Short, ByRef Shift As Short)

    Public Event KeyDownArray_Vb6(ByRef Index As Short, ByRef KeyCode As Integer, ByRef Shift As Integer)

    Public Event MouseDownArray_Vb6(ByRef Index As Short, ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    Public Event MouseMoveArray_Vb6(ByRef Index As Short, ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    Public Event MouseUpArray_vb6(ByRef Index As Short, ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    Public Event KeyPressArray_vb6(ByRef Index As Short, ByRef KeyAscii As Short)

    Public Event KeyUpArray_vb6(ByRef Index As Short, ByRef KeyCode As Short, ByRef Shift As Short)

    ''' <summary>
    ''' Shadows hides the base Color-typed property, so through this type and IControlVb6 the color
    ''' is a Long. The getter returns ColorTranslator.ToOle of the base color, and the setter
    ''' converts back through ColorTranslatorVB6 before assigning.
    ''' </summary>
    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' Devolver el valor
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            ' Establecer nuevo valor
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    ''' <summary>
    ''' Mirrors BackColor for the text color, using the same two conversions.
    ''' </summary>
    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            ' Devolver el valor
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            ' Establecer nuevo valor
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    ''' <summary>
    ''' Only stored and returned here; nothing in this class reads it.
    ''' </summary>
    Private prvLngIDAyuda As Long

    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property


    ''' <summary>
    ''' Identifies this control within a control array and is prepended to every Array event so
    ''' shared handlers can tell elements apart; it stays 0 unless set.
    ''' </summary>
    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Private prvIntIndex As Short

    ''' <summary>
    ''' The property is Long but the field is Integer, so setting a value outside the Integer range
    ''' throws OverflowException in the implicit narrowing.
    ''' </summary>
    Private prvHelpContextId As Integer
    Public Property HelpContextId() As Long
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Long)
            prvHelpContextId = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows only to satisfy IControlVb6; the value passes straight to the base control, as with
    ''' Font below.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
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

    ''' <summary>
    ''' Hidden from the property grid and from designer serialization, so twip values are never
    ''' written into generated form code and the base pixel Left stays the persisted value. The
    ''' setter passes the Ninguno kind and 0 as current size, unlike Width and Height, which pass
    ''' their own kind and current pixel size.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property LeftVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(ByVal value As Single)
            MyBase.Left = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6() As Single
        Get
            ' Top goes through the DeducirTamanoPropiedad helpers rather than the X/Y twip
            ' converters used by Left, Width and Height.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            MyBase.Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(ByVal value As Single)
            MyBase.Width = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(ByVal value As Single)
            ' Height uses the Y converters while Left and Width use the X ones.
            MyBase.Height = TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property

    Private Sub ctlEntidadComboVb6_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' Shift is read from Control.ModifierKeys when the handler runs, and X and Y are the pixel
        ' coordinates from e, passed without twip conversion. Because these arguments are function
        ' results, handler changes to the ByRef values are discarded.
        RaiseEvent MouseDown_Vb6(EquivMouseButton(e.Button), EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys), e.X, e.Y)

        ' Raised after the plain event, so Array handlers always run second.
        RaiseEvent MouseDownArray_Vb6(Index, EquivMouseButton(e.Button), EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys), e.X, e.Y)

    End Sub

    Private Sub ctlEntidadComboVb6_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        RaiseEvent MouseMove_Vb6(EquivMouseButton(e.Button), EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys), e.X, e.Y)
        RaiseEvent MouseMoveArray_Vb6(Index, EquivMouseButton(e.Button), EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys), e.X, e.Y)

    End Sub

    Private Sub ctlEntidadComboVb6_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        RaiseEvent MouseUp_vb6(EquivMouseButton(e.Button), EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys), e.X, e.Y)
        RaiseEvent MouseUpArray_vb6(Index, EquivMouseButton(e.Button), EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys), e.X, e.Y)

    End Sub

    Private Sub ctlEntidadComboVb6_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' e.KeyCode is read-only, so a handler assigning KeyCode cannot change or suppress the
        ' key.
        RaiseEvent KeyDown_Vb6(e.KeyCode, EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys))
        RaiseEvent KeyDownArray_Vb6(Index, e.KeyCode, EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys))
    End Sub

    Private Sub ctlEntidadComboVb6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' KeyAscii lives in a local so the ByRef events can change it. The plain event runs first,
        ' the Array event then sees whatever its handlers left, and DevolverKeyAscii hands the
        ' final value back with e.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        RaiseEvent KeyPressArray_vb6(Index, KeyAscii)
        ModGenerales.DevolverKeyAscii(e, KeyAscii)
    End Sub

    Private Sub ctlEntidadComboVb6_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Same pattern as KeyDown, but KeyCode and Shift are declared Short here.
        RaiseEvent KeyUp_vb6(e.KeyCode, EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys))
        RaiseEvent KeyUpArray_vb6(Index, e.KeyCode, EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys))
    End Sub

End Class
