' Gives a control the property and event surface of a VB6 control, as the IControlVb6 interface
' requires. Colors are exposed as OLE color longs, and size and position are exposed in twips
' through the ModGenerales converters. Every mouse and key event of the base control is re-raised
' twice with VB6-style arguments: first the plain event, then the "Array" event that also carries
' Index. KeyPress is the only handler that reads a value back after its handlers run.
Imports System.ComponentModel

Public Class ctlEntidadMonedaVb6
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
    ''' The getter uses ColorTranslator.ToOle, which packs red in the low byte, so Color.Red reads
    ''' as 255. The setter turns the VB6 long back into a Color through
    ''' ModGenerales.ColorTranslatorVB6.
    ''' </summary>
    Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    ''' <summary>
    ''' WhatsThisHelpID, Index and HelpContextId are only stored and returned here. Of the three,
    ''' only Index is read inside this class, where it is passed to the Array events.
    ''' </summary>
    Dim prvLngIDAyuda As Long
    Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Dim prvIntIndex As Short
    Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    ''' <summary>
    ''' The backing field is Integer while the property is Long, so assigning a value outside the
    ''' Integer range raises an OverflowException in the setter.
    ''' </summary>
    Dim prvHelpContextId As Integer
    Property HelpContextId() As Long
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Long)
            prvHelpContextId = value
        End Set
    End Property

    Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Property Font() As System.Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property
    ''' <summary>
    ''' These twips properties are hidden from the property grid and never serialized, so designer
    ''' code keeps the pixel Width, Height, Left and Top. The twips values apply only when code sets
    ''' them at run time.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property WidthVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(ByVal value As Single)
            Me.Width = ModGenerales.TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property WidthValoresVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.WidthValores)
        End Get
        Set(ByVal value As Single)
            Me.WidthValores = ModGenerales.TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.WidthValores)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property HeightVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(ByVal value As Single)
            Me.Height = ModGenerales.TwipsToPixelsYVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property LeftVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(ByVal value As Single)
            ' Unlike the Width and Height setters, this passes pubEnumPropiedadControlNinguno and
            ' 0 instead of a property kind and the current pixel value.
            Me.Left = ModGenerales.TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6 As Single
        Get
            ' Top goes through the DeducirTamanoPropiedad pair with pubEnumTipoPropiedadTop rather
            ' than the plain twips converters used by Left. The setter passes False as its last
            ' flag.
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Me.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property

    ''' <summary>
    ''' The button and the live modifier keys are translated through ModGenerales. X and Y are
    ''' passed as MouseEventArgs gives them, in pixels, not twips.
    ''' </summary>
    Private Sub ctlEntidadMonedaVb6_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        ' The ByRef arguments here are function results or read-only properties, so any change a
        ' handler makes to them is discarded.
        RaiseEvent MouseDown_Vb6(ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)

        RaiseEvent MouseDownArray_Vb6(Index, ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub ctlEntidadMonedavb6_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        RaiseEvent MouseMove_Vb6(ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)

        RaiseEvent MouseMoveArray_Vb6(Index, ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub ctlEntidadMonedavb6_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp
        RaiseEvent MouseUp_vb6(ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)

        RaiseEvent MouseUpArray_vb6(Index, ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    ''' <summary>
    ''' e.KeyCode is a Keys value widened into the Integer parameter. As in the mouse handlers,
    ''' handlers cannot change what the base control sees.
    ''' </summary>
    Private Sub ctlEntidadMonedavb6_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        RaiseEvent KeyDown_Vb6(e.KeyCode, ModGenerales.EquivShiftConstants(Control.ModifierKeys))

        RaiseEvent KeyDownArray_Vb6(Index, e.KeyCode, ModGenerales.EquivShiftConstants(Control.ModifierKeys))
    End Sub

    Private Sub ctlEntidadMonedavb6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' Asc gives the code in the current ANSI code page, not the Unicode value.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        ' KeyAscii is a local variable, so a change made by a KeyPress_vb6 handler is what
        ' KeyPressArray_vb6 handlers receive.
        RaiseEvent KeyPress_vb6(KeyAscii)

        RaiseEvent KeyPressArray_vb6(Index, KeyAscii)
        ' This runs after both events, so it receives KeyAscii with the edits of both sets of
        ' handlers, together with the original event args.
        ModGenerales.DevolverKeyAscii(e, KeyAscii)
    End Sub

    Private Sub ctlEntidadMonedavb6_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        ' KeyUp declares Short parameters, unlike KeyDown's Integer ones, so KeyCode and the shift
        ' value are narrowed to Short when passed.
        RaiseEvent KeyUp_vb6(e.KeyCode, ModGenerales.EquivShiftConstants(Control.ModifierKeys))

        RaiseEvent KeyUpArray_vb6(Index, e.KeyCode, ModGenerales.EquivShiftConstants(Control.ModifierKeys))
    End Sub

    ''' <summary>
    ''' Module-level Dim makes these fields private. priFechaTasaCambio holds Date's default,
    ''' midnight on 1 January of year 1, until it is assigned.
    ''' </summary>
    Dim priBlnHabFecTipoCambio As Boolean
    Dim priBlnHabTipoCambio As Boolean
    Dim priBlnMostrarFecTipoCambio As Boolean
    Dim priFechaTasaCambio As Date

End Class
