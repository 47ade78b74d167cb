' Wraps the group box so VB6-style code can drive it through the IControlVb6 members: colors as
' OLE integers, position and size converted by the pixel/twips helpers, Caption, Index, help IDs
' and MoveVb6. The control paints its own frame and caption in OnPaint, using the prvStrText,
' prvIntBorderStyle and prvColorBorderColor fields that Text, Caption and BorderStyle set.
' Standard Click, mouse and DragDrop events are re-raised as the *_vb6 events with their arguments
' translated to VB6 form.
Imports System.ComponentModel

Public Class UnoEEGroupBoxVb6
    Inherits UnoEEGroupBox
    Implements IControlVb6

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.prvLngIDAyuda = 0
        ' HelpContextId here goes through the shadowing property to MyBase.HelpContextId.
        Me.prvIntIndex = 0
        Me.HelpContextId = 0
        Me.prvColorBorderColor = Color.Transparent
        ' Assigning style 1 overwrites the Transparent color set just above with Gray, so a new
        ' control starts framed with its caption shown.
        Me.BorderStyle = 1

    End Sub
    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short

    ''' <summary>
    ''' Reads the color as an OLE integer laid out 0x00BBGGRR, so Color.Red reads back as 255; the
    ''' setter hands the integer to ColorTranslatorVB6 for the reverse conversion.
    ''' </summary>
    Property BackColor As Long Implements IControlVb6.BackColor
        Get
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Shadows Property Font As Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(Value As Font)
            MyBase.Font = Value
        End Set
    End Property

    Shadows Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Property WhatsThisHelpID As Long
        Get
            Return Me.prvLngIDAyuda
        End Get
        Set(Value As Long)
            Me.prvLngIDAyuda = Value
            ' After storing the ID, the control re-applies its style through EstiloControl with
            ' the current Estilo on every assignment.
            EstiloControl(Me, Me.Estilo)
        End Set
    End Property

    Public Property Index() As Short
        Get
            Return Me.prvIntIndex
        End Get
        Set(Value As Short)
            Me.prvIntIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' Reemplaza a la propiedad original de la clase que hereda.
    ''' </summary>
    Shadows Property HelpContextId As Long
        Get
            Return MyBase.HelpContextId
        End Get
        Set(value As Long)
            MyBase.HelpContextId = value
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) with Hidden serialization keeps the designer from showing or saving the
    ''' converted values, so only the base pixel properties reach designer code; the getter converts
    ''' with PixelsToTwipsXVb6 and the setter converts back with TwipsToPixelsXVb6.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property LeftVb6() As Single
        Get
            LeftVb6 = PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(Value As Single)
            Me.Left = TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property TopVb6() As Single
        Get
            ' Top is read and written through the DeducirTamanoPropiedad helpers rather than the
            ' X/Y converters that the other three properties use.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(Value As Single)
            Me.Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property WidthVb6() As Single
        Get
            WidthVb6 = PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(Value As Single)
            ' Unlike LeftVb6, the setter passes the Width property kind and the current pixel
            ' width to the helper.
            Me.Width = TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property HeightVb6() As Single
        Get
            HeightVb6 = PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(Value As Single)
            ' Mirrors WidthVb6 on the Y axis, passing the Height kind and the current pixel
            ' height.
            Me.Height = TwipsToPixelsYVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    Public Property Caption As String
        Get
            Return Text
        End Get
        Set(Value As String)
            Text = Value
        End Set
    End Property


    Private prvStrText As String
    ''' <summary>
    ''' Shadows the base Text with an Object value kept in prvStrText; the getter returns it only
    ''' while BorderStyle is 1 and an empty string otherwise, so style 0 hides the caption both when
    ''' read and when painted. Setting it invalidates the control so OnPaint redraws the caption.
    ''' </summary>
    Public Overloads Property Text As Object
        Get
            Return IIf(prvIntBorderStyle = 1, prvStrText, String.Empty)
        End Get
        Set(Value As Object)
            prvStrText = Value
            Me.Invalidate()
        End Set
    End Property

    Private prvColorBorderColor As System.Drawing.Color
    Private prvIntBorderStyle As Integer
    ''' <summary>
    ''' Only 0 and 1 are accepted: 1 gives a gray border, 0 a transparent one, and any other value
    ''' is ignored, leaving both the style and the color unchanged.
    ''' </summary>
    Public Overloads Property BorderStyle As Integer
        Get
            Return prvIntBorderStyle
        End Get
        Set(value As Integer)
            If value = 1 Then
                prvIntBorderStyle = value
                prvColorBorderColor = Color.Gray
            ElseIf value = 0 Then
                prvIntBorderStyle = value
                prvColorBorderColor = Color.Transparent
            End If
        End Set
    End Property


    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim szTextSizeF As Size = TextRenderer.MeasureText(Text, MyBase.Font)

        Dim rect As Rectangle = Me.ClientRectangle
        ' The border's top edge moves down by half the caption height so the line runs through the
        ' middle of the caption; with a client height of 100 and a text height of 15, Y becomes
        ' CInt(7.5) = 8 and Height becomes CInt(92.5) = 92, both rounded to even.
        rect.Y = CInt(rect.Y + szTextSizeF.Height / 2)
        rect.Height = CInt(rect.Height - szTextSizeF.Height / 2)

        ControlPaint.DrawBorder(e.Graphics, rect, prvColorBorderColor, ButtonBorderStyle.Solid)

        ' A back-color box the size of the text, placed at x+6, covers the border line where the
        ' caption sits, and the caption is then drawn over it in the fore color.
        Dim rect2 As Rectangle = Me.ClientRectangle
        rect2.X += 6
        rect2.Width = szTextSizeF.Width
        rect2.Height = szTextSizeF.Height
        Using brBack As New SolidBrush(MyBase.BackColor), brFore As New SolidBrush(MyBase.ForeColor)
            e.Graphics.FillRectangle(brBack, rect2)
            e.Graphics.DrawString(Text, MyBase.Font, brFore, rect2)
        End Using

    End Sub

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Container As Object
        Get
            Return MyBase.Parent
        End Get
        Set(value As Object)
            ' The Object is converted to Control late-bound, so a value that is not a Control
            ' fails at run time.
            MyBase.Parent = value
        End Set
    End Property

    ''' <summary>
    ''' Permite asignar un valor a las coordenadas y tamaño del control de una sola vez.
    ''' </summary>
    ''' <param name="Left">Nuevo valor en posición de la izquierda.</param>
    ''' <param name="Top">Nuevo valor en posición de arriba.</param>
    ''' <param name="Width">Nuevo valor para el ancho.</param>
    ''' <param name="Height">Nuevo valor para altura.</param>
    ''' <remarks>Tiene parámetros opcionales.</remarks>
    Public Overloads Sub MoveVb6(ByRef Left As Object, Optional ByRef Top As Object = Nothing, Optional ByRef Width As Object = Nothing, Optional ByRef Height As Object = Nothing)
        ' Each Nothing argument falls back to the current value, which is then re-assigned. IIf
        ' evaluates both branches, so every getter runs even when an argument is given. Steps go
        ' Left, Top, Width, Height; MoveVb6(300) changes only the left edge.
        LeftVb6 = CType(IIf(Left IsNot Nothing, Left, LeftVb6), Single)
        TopVb6 = CType(IIf(Top IsNot Nothing, Top, TopVb6), Single)
        WidthVb6 = CType(IIf(Width IsNot Nothing, Width, WidthVb6), Single)
        HeightVb6 = CType(IIf(Height IsNot Nothing, Height, HeightVb6), Single)
    End Sub

    Public Event Click_vb6()

    Public Event MouseDown_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    Public Event MouseMove_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    Public Event MouseUp_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    Private Sub UnoEEGroupBoxVb6_Click(sender As Object, e As EventArgs) Handles Me.Click
        RaiseEvent Click_vb6()
    End Sub

    Private Sub UnoEEGroupBoxVb6_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' The Equiv helpers translate the button and modifier state, while X and Y stay the pixel
        ' client coordinates from the event. The ByRef arguments receive temporaries, so changes
        ' made by handlers are discarded.
        RaiseEvent MouseDown_vb6(EquivMouseButton(e.Button), EquivShiftConstants(ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub UnoEEGroupBoxVb6_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        RaiseEvent MouseMove_vb6(EquivMouseButton(e.Button), EquivShiftConstants(ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub UnoEEGroupBoxVb6_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        RaiseEvent MouseUp_vb6(EquivMouseButton(e.Button), EquivShiftConstants(ModifierKeys), e.X, e.Y)
    End Sub

    Public Event DragDrop_vb6(ByRef Source As Control, ByRef X As Single, ByRef Y As Single)

    Private Sub UnoEEGroupBoxVb6_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        ' Source is the dragged control carried in the data; X and Y are client coordinates.
        Dim ptCliente As Point = Me.PointToClient(New Point(e.X, e.Y))
        ' DragEventArgs X and Y are screen coordinates, hence the PointToClient step above;
        ' ObtenerControlArrastrado extracts the dragged control from e.Data.
        RaiseEvent DragDrop_vb6(ModGenerales.ObtenerControlArrastrado(e.Data), CSng(ptCliente.X), CSng(ptCliente.Y))
    End Sub
End Class
