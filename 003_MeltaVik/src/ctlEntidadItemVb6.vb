' Adapts ctlEntidadItem to the VB6 control model: colors are exposed as OLE integers, positions
' and sizes in twips, and the base control's WinForms events are raised again under VB6-style
' names with VB6-style arguments. Each geometry getter converts the current pixel value to twips
' through ModGenerales, and each setter converts back, so callers work only in twips while the
' base control keeps pixels. Index, WhatsThisHelpID and HelpContextId are plain stored values that
' nothing else in this class reads. Setting the ID box width re-runs UserControl_Resize so the
' layout follows.
Imports System.ComponentModel

Partial Public Class ctlEntidadItemVb6
    Inherits ctlEntidadItem
    Implements IControlVb6


    Public Event Click_vb6()
    Public Event DblClick_vb6()
    Public Event LostFocus_vb6()
    Public Event LostFocusId_vb6()
    Public Event LostFocusDesc_vb6()
    Public Event ChangeDesc_vb6()
    ''' <summary>
    ''' Cancel is ByRef, and the handler passes e.Cancel, a property, so VB copies a subscriber's
    ''' Cancel = True back into the CancelEventArgs when the call returns.
    ''' </summary>
    Public Event Validate_vb6(ByRef Cancel As Boolean)
    Public Event KeyDown_Vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Public Event KeyUp_vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    ''' <summary>
    ''' X and Y are forwarded straight from MouseEventArgs, so they are in pixels, not twips like
    ''' LeftVb6 or WidthVb6.
    ''' </summary>
    Public Event MouseDown_Vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event MouseMove_Vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event MouseUp_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
#Region " Métodos Propiedades "

    ''' <summary>
    ''' Backing fields for the help and index properties; they only store what is set.
    ''' </summary>
    Private prvLngIDAyuda As Int64
    Private prvIntIndex As Int16
    Private prvHelpContextId As Integer

    Public Overloads Property BackColor As Int64 Implements IControlVb6.BackColor
        Get
            ' ToOle packs the color as an OLE integer with red in the low byte, so pure red reads
            ' back as 255. The result is widened to Int64.
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(value As Int64)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property
    Public Overloads Property ForeColor() As Int64 Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(value As Int64)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Property WhatsThisHelpID() As Int64
        Get
            Return prvLngIDAyuda
        End Get
        Set(Value As Int64)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Overloads Property Index() As Int16
        Get
            Return prvIntIndex
        End Get
        Set(value As Int16)
            prvIntIndex = value
        End Set
    End Property

    Public Overloads Property HelpContextId() As Int64
        Get
            Return prvHelpContextId
        End Get
        Set(value As Int64)
            prvHelpContextId = value
        End Set
    End Property

    Public Overloads Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Public Overloads Property Font() As Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(value As Font)
            MyBase.Font = value
        End Set
    End Property

#End Region

#Region " Métodos Propiedades VB6 "

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property LeftVb6() As Single
        Get
            ' The setter rounds the Single twip value to Integer with CType before converting, so
            ' 1440.5 becomes 1440 (ties go to even).
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(value As Single)
            ' Unlike WidthVb6 and HeightVb6, no property kind or current size is passed to the
            ' conversion.
            MyBase.Left = ModGenerales.TwipsToPixelsXVb6(Me, CType(value, Integer), pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)

        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property TopVb6() As Single
        Get
            ' Top goes through the DeducirTamanoPropiedad pair with the Top kind, not the plain
            ' pixel/twip helpers that Left uses.
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(value As Single)
            MyBase.Top = CType(ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False), Integer)
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property WidthVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(value As Single)
            ' The current pixel width is passed along with the Width kind. HeightVb6 does the same
            ' with the Y-axis helper and the current height.
            MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, CType(value, Integer),
                                                          pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property HeightVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(value As Single)
            MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, CType(value, Integer),
                                                           pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property WidthtxtIdVb6() As Integer
        Get
            ' Assigning to the property name sets the getter's return value. The twip result is
            ' narrowed to Integer.
            WidthtxtIdVb6 = ModGenerales.PixelsToTwipsXVb6(Me, Me.txtID.Width)
        End Get
        Set(value As Integer)
            Me.txtID.Width = ModGenerales.TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
            ' UserControl_Resize is called after txtID changes width, so the layout is recomputed
            ' with the new ID width.
            UserControl_Resize()
        End Set
    End Property
#End Region

#Region "Métodos"
    ''' <summary>
    ''' SetFocus and Focus both select the whole control first and then txtID, so focus ends in the
    ''' ID box. Shadows hides the base members of the same name.
    ''' </summary>
    Shadows Sub SetFocus()
        MyBase.Select()
        txtID.Select()
    End Sub
    Shadows Sub Focus()
        MyBase.Select()
        txtID.Select()
    End Sub
    ''' <summary>
    ''' Reports focus only inside txtID; focus in any other child control returns False.
    ''' </summary>
    Function ContainFocus() As Boolean
        Return txtID.ContainsFocus
    End Function


#End Region

#Region "Eventos Controles"

    ''' <summary>
    ''' The mouse handlers map the button and modifier state to VB6 codes. Modifiers come from
    ''' Control.ModifierKeys at the moment the event runs, not from the event args.
    ''' </summary>
    Private Sub ctlEntidadItemVb6_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        RaiseEvent MouseDown_Vb6(EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub ctlEntidadItemVb6_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        RaiseEvent MouseMove_Vb6(EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub ctlEntidadItemVb6_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        RaiseEvent MouseUp_vb6(EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub ctlEntidadItemVb6_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' e.KeyCode is narrowed from Keys to Short for the ByRef argument.
        RaiseEvent KeyDown_Vb6(e.KeyCode, EquivShiftConstants(Control.ModifierKeys))
    End Sub

    Private Sub ctlEntidadItemVb6_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        RaiseEvent KeyUp_vb6(e.KeyCode, EquivShiftConstants(Control.ModifierKeys))
    End Sub

    Private Sub ctlEntidadItemVb6_Click(Sender As Object, e As EventArgs) Handles MyBase.Click
        RaiseEvent Click_vb6()
    End Sub

    Private Sub ctlEntidadItemVb6_DblClick(Sender As Object, e As EventArgs) Handles MyBase.DblClick
        RaiseEvent DblClick_vb6()
    End Sub

    ''' <summary>
    ''' LostFocusId, LostFocusDesc and ChangeDesc are base-class events that are forwarded with no
    ''' arguments.
    ''' </summary>
    Private Sub ctlEntidadItemVb6_LostFocusId(Sender As Object, e As EventArgs) Handles MyBase.LostFocusId
        RaiseEvent LostFocusId_vb6()
    End Sub

    Private Sub ctlEntidadItemVb6_LostFocusDesc(Sender As Object, e As EventArgs) Handles MyBase.LostFocusDesc
        RaiseEvent LostFocusDesc_vb6()
    End Sub

    Private Sub ctlEntidadItemVb6_ChangeDesc(Sender As Object, e As EventArgs) Handles MyBase.ChangeDesc
        RaiseEvent ChangeDesc_vb6()
    End Sub

    Private Sub ctlEntidadItemVb6_LostFocus(sender As Object, e As EventArgs) Handles MyBase.LostFocus
        RaiseEvent LostFocus_vb6()
    End Sub

    Private Sub ctlEntidadItemVb6_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating
        ' e.Cancel is passed ByRef, so a subscriber setting Cancel keeps the WinForms focus change
        ' from completing, as a VB6 Validate handler would.
        RaiseEvent Validate_vb6(e.Cancel)
    End Sub

#End Region

End Class
