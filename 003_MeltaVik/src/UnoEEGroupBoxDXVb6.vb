' Wraps a DevExpress-based group box so that code written in VB6 style can drive it: colors are
' exchanged as OLE integers, position and size pass through the ModGenerales Vb6 conversion
' helpers, and it offers a numeric border style, Caption, Visible, Container and Move. Private
' fields hold the values VB6 callers expect to read back, such as caption text, requested
' visibility and tooltip text. The .NET Click, mouse and drag-drop events are re-raised as the
' *_vb6 events with VB6-shaped arguments. The Integer BorderStyle links these parts: besides
' picking the DevExpress border, a value of 0 makes Text and Caption read as empty.
Imports System
Imports System.Windows.Forms
Imports System.Drawing
Imports UNOEEEstructura
Imports UNOEEGeneral
Imports DevExpress.XtraEditors
Imports System.Drawing.Design


Public Class UnoEEGroupBoxDXVb6
    Inherits UnoEEGroupBoxDX
    Implements IControlVb6

    ''' <summary>
    ''' Stored by WhatsThisHelpID; setting it also reapplies EstiloControl.
    ''' </summary>
    Private prvLngIDAyuda As Long
    Private prvIntIndex As Int16
    ''' <summary>
    ''' Numeric border code: 0 selects NoBorder and blanks Text and Caption, and any other value
    ''' selects HotFlat.
    ''' </summary>
    Private prvIntBorderStyle As Integer
    ''' <summary>
    ''' Caption text kept apart from MyBase.Text so that the Text getter can return or hide it
    ''' depending on BorderStyle.
    ''' </summary>
    Private prvStrText As String
    ''' <summary>
    ''' Last value assigned to Visible, which can differ from MyBase.Visible because WinForms
    ''' reports False while a parent is hidden.
    ''' </summary>
    Private prvblnVisible As Boolean
    Private prvStrTooltip As String

    Public Event Click_vb6()
    Public Event MouseDown_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event MouseMove_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event MouseUp_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event DragDrop_vb6(ByRef Source As Control, ByRef X As Single, ByRef Y As Single)

    Public Sub New()

        ' These fields are set before InitializeComponent, so property code run by the designer
        ' (for example the Text getter, which reads BorderStyle) already sees them.
        prvIntBorderStyle = 0
        prvblnVisible = True
        ' Llamada necesaria para el Diseñador.
        InitializeComponent()
        prvLngIDAyuda = 0
        prvIntIndex = 0
        Me.HelpContextId = 0
        Me.LookAndFeel.UseDefaultLookAndFeel = False
        Me.UseDisabledStatePainter = False
    End Sub

    Public Property BackColor() As Long Implements IControlVb6.BackColor

        Get
            ' ColorTranslator.ToOle returns the OLE integer, so Color.Red reads back as 255
            ' (0x0000FF, blue in the high byte).
            Return ColorTranslator.ToOle(MyBase.BackColor)

        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)

        End Set
    End Property
    Public Property ForeColor() As Long Implements IControlVb6.ForeColor

        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)

        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)

        End Set
    End Property
  
    Public Property Font() As Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font


        End Get
        Set(ByVal Value As Drawing.Font)
            MyBase.Font = Value


        End Set
    End Property
    Public Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled

        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value

        End Set
    End Property

    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)

            prvLngIDAyuda = Value
            ' After the ID is stored, EstiloControl is rerun with the current Estilo.
            EstiloControl(Me, Estilo)

        End Set
    End Property

    Public WriteOnly Property ZAsignarEstilo() As Int16
        Set(ByVal value As Int16)
            Me.LookAndFeel.UseDefaultLookAndFeel = False
            Me.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
            Me.GroupStyle = DevExpress.Utils.GroupStyle.Light
            Me.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat

            MyBase.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat

        End Set
    End Property

    ''' <summary>
    ''' Only stored; nothing in this class reads it.
    ''' </summary>
    Public Property Index() As Short
        Get
            Return prvIntIndex

        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property
    Public Shadows Property HelpContextId() As Long
        Get
            Return MyBase.HelpContextId

        End Get
        Set(ByVal value As Long)
            MyBase.HelpContextId = value

        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid and not written to designer code; the value is derived from
    ''' the pixel Left, which the designer already persists.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property LeftVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Left)

        End Get
        Set(ByVal value As Single)
            MyBase.Left = ModGenerales.TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)

        End Set
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property TopVb6(Optional ByVal pvblnPermitirNegativo As Boolean = False) As Single
        Get
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)

        End Get
        Set(ByVal value As Single)
            MyBase.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, pvblnPermitirNegativo)

        End Set
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property WidthVb6 As Single
        Get

            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Width)

        End Get
        Set(ByVal value As Single)
            ' Negative widths are ignored, so WidthVb6 = -10 leaves the width unchanged. HeightVb6
            ' has no such check.
            If value >= 0 Then
                MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)

            End If

        End Set
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property HeightVb6() As Single
        Get

            Return ModGenerales.PixelsToTwipsYVb6(Me, Me.Height)

        End Get
        Set(ByVal value As Single)

            MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)

        End Set
    End Property
    Public Property Caption As String
        Get
            ' Goes through the overridden Text, so Caption also reads empty while BorderStyle is
            ' 0.
            Return Me.Text
        End Get
        Set(value As String)
            Me.Text = value
        End Set
    End Property
    Public Overrides Property Text() As String
        Get
            ' Returns the stored text only when the Integer BorderStyle is nonzero. With
            ' BorderStyle 0, the getter returns an empty string even though MyBase.Text still
            ' holds the value.
            Return CStr(IIf(Me.BorderStyle <> 0, prvStrText, String.Empty))
        End Get
        Set(value As String)
            prvStrText = value
            MyBase.Text = value
            ' Toggling ShowCaption off and back on makes the base control re-apply its caption
            ' with the new text. When the caption is hidden, nothing is toggled.
            If MyBase.ShowCaption Then
                MyBase.ShowCaption = False
                MyBase.ShowCaption = True
            End If

        End Set
    End Property


    ''' <summary>
    ''' The getter ignores pToolTip. The setter always stores the text, and pushes it to the tooltip
    ''' component only when one is passed.
    ''' </summary>
    Public Property ToolTipText(Optional pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(value As String)
            If pToolTip IsNot Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                prvStrTooltip = value
            End If
        End Set
    End Property

    Public Property BorderStyle() As Integer
        Get
            Return prvIntBorderStyle
        End Get
        Set(value As Integer)
            prvIntBorderStyle = value
            If value <> 0 Then
                MyBase.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
            ElseIf value = 0 Then
                MyBase.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
            End If
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> _
    Public Property Container() As Object
        Get
            Return MyBase.Parent
        End Get
        Set(value As Object)
            ' Reparenting is left to DeducirPropiedadSetVb6, so what the getter returns as Parent
            ' afterwards depends on that helper.
            ModGenerales.DeducirPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadContainer, value)
        End Set
    End Property
    <System.ComponentModel.DefaultValue(True)> _
    Public Overloads Property Visible As Boolean
        Get
            ' The stored requested visibility is passed to DeducirPropiedadGetVb6 together with
            ' the property kind, and its result is converted to Boolean.
            Return CBool(ModGenerales.DeducirPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadVisible, prvblnVisible))

        End Get
        Set(value As Boolean)
            prvblnVisible = value
            MyBase.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Each argument left as Nothing keeps the current value, so MoveVb6(120, Nothing, 600) changes
    ''' only Left and Width. IIf evaluates both branches, so each current getter runs even when an
    ''' argument is given. Values are applied in the order left, top, width, height.
    ''' </summary>
    Public Sub MoveVb6(ByRef Left As Object, Optional ByRef Top As Object = Nothing, Optional ByRef Width As Object = Nothing, Optional ByRef Height As Object = Nothing)
        Me.LeftVb6 = CSng(IIf(Left IsNot Nothing, Left, Me.LeftVb6))
        Me.TopVb6() = CSng(IIf(Top IsNot Nothing, Top, Me.TopVb6))
        Me.WidthVb6 = CSng(IIf(Width IsNot Nothing, Width, Me.WidthVb6))
        Me.HeightVb6 = CSng(IIf(Height IsNot Nothing, Height, Me.HeightVb6))

    End Sub

    ''' <summary>
    ''' Same behavior as MoveVb6, exposed under the name Move, which shadows Control's Move.
    ''' </summary>
    Public Shadows Sub Move(ByRef Left As Object, Optional ByRef Top As Object = Nothing, Optional ByRef Width As Object = Nothing, Optional ByRef Height As Object = Nothing)
        Me.LeftVb6 = CSng(IIf(Left IsNot Nothing, Left, Me.LeftVb6))
        Me.TopVb6() = CSng(IIf(Top IsNot Nothing, Top, Me.TopVb6))
        Me.WidthVb6 = CSng(IIf(Width IsNot Nothing, Width, Me.WidthVb6))
        Me.HeightVb6 = CSng(IIf(Height IsNot Nothing, Height, Me.HeightVb6))
    End Sub

    Private Sub UnoEEGroupBoxVb6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        RaiseEvent Click_vb6()
    End Sub
    Private Sub UnoEEGroupBoxVb6_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' The arguments are expressions, so the ByRef parameters receive temporaries and any
        ' changes made by handlers are discarded. Button and modifier keys are mapped by
        ' EquivMouseButton and EquivShiftConstants, and X and Y are client pixels widened to
        ' Single.
        RaiseEvent MouseDown_vb6(EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub
    Private Sub UnoEEGroupBoxVb6_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        RaiseEvent MouseMove_vb6(EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub UnoEEGroupBoxVb6_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        RaiseEvent MouseUp_vb6(EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub
    Private Sub UnoEEGroupBoxVb6_DragDrop( _
          ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        ' DragEventArgs carries screen coordinates, so they are converted to client coordinates
        ' before the event is raised.
        Dim ptCliente As Point = Me.PointToClient(New Point(e.X, e.Y))
        RaiseEvent DragDrop_vb6(ModGenerales.ObtenerControlArrastrado(e.Data), CSng(ptCliente.X), CSng(ptCliente.Y))

    End Sub

    Public WriteOnly Property MousePointer() As Short
        Set(value As Short)
            ' DeducirCursorFromMousePointer turns the numeric pointer code into a Cursor. The
            ' property is write-only, so the code cannot be read back.
            Me.Cursor = ModGenerales.DeducirCursorFromMousePointer(value)
        End Set
    End Property

End Class
