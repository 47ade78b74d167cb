' Wraps the base combo box so that code written against a VB6 data combo can keep using VB6-style
' properties (twip coordinates, OLE colours, Locked, ListField, BoundColumn, BoundText, RowSource)
' and VB6-style events. Data flows from a clsRecordset given to DataSource or RowSource into the
' base DataSource, with ListField and BoundColumn mapped to DisplayMember and ValueMember, and
' BoundText reading and writing the base SelectedValue. Three fields are shared across the
' handlers. prvBlnEventChange mutes Change while the binding is rebuilt, and prvIndexActual holds
' the last known index so that Change is raised only when the index really moves. prvBlnLocked
' makes the list read-only through the MouseDown, SelectionChangeCommitted, KeyPress and DrawItem
' handlers, which work together.
Imports MeltaVik.clsGeneral
Imports UnoEEGeneral.clsGenerales
Imports UnoEEDatos
Imports System.ComponentModel

Public Class UnoEEDataComboVb6
    Implements IControlVb6
    Implements IControlDataVb6

    Event Change_vb6()
    Event Click_vb6(ByRef Area As Short)
    Event LostFocus_vb6()
    Event Validate_vb6(ByRef Cancel As Boolean)
    Event ChangeArray_vb6(ByRef Index As Short)
    Event ClickArray_vb6(ByRef Index As Short, ByRef Area As Short)


    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short
    Private prvBlnLocked As Integer

    Private prvIntSelectindex As Integer
    Private prvStrText As String
    Private prvStrDataSource As String

    Private prvObjDataSource As Object
    Private prvStrRowSource As String
    Private prvStrDataField As String
    Private prvStrListField As String
    Private prvStrBoundColumn As String
    Private prvStrBoundText As String

    ''' <summary>
    ''' Set by a Click and consumed by SelectionChangeCommitted, which raises a second Click with
    ''' area 2 and then clears it.
    ''' </summary>
    Private prvBoolClickEvent As Boolean = False
    Private prvBlnEventChange As Boolean = True '0 que se desactive el evento del combo cuanto lo quieran ellos.
    Private prvStrPreviews
    ''' <summary>
    ''' True only while the BoundText setter assigns SelectedValue with the control focused, so the
    ''' change handler also raises Click and the getter maps Nothing to an empty string.
    ''' </summary>
    Private prvBlnClickText As Boolean = False
    ''' <summary>
    ''' Index seen before the latest programmatic or mouse change; SelectedValueChanged compares
    ''' against it to skip Change when the index did not move.
    ''' </summary>
    Private prvIndexActual As Integer

    Private prvStrTooltip As String

    Public Sub New()
        InitializeComponent()
        prvLngIDAyuda = 0
        prvIntIndex = 0
        ' Goes through the shadowed HelpContextId property, so the base HelpContextID starts at
        ' zero as well.
        HelpContextId = 0
        prvStrText = ""
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

#Region "Pripertis VB6"

    Public Property BackColor As Long Implements IControlVb6.BackColor
        Get
            ' Returned as an OLE colour integer, the form VB6 code stores; the setter converts
            ' back through ColorTranslatorVB6.
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property Font As Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(Value As Drawing.Font)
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

    Public Property WhatsThisHelpID As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Property Index As Short
        Get
            Return prvIntIndex
        End Get
        Set(value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Shadows Property HelpContextId() As Long
        Get
            Return MyBase.HelpContextID
        End Get
        Set(ByVal value As Long)
            MyBase.HelpContextID = value
        End Set
    End Property


    <Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ToolTipText(Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(ByVal value As String)
            ' The text is always stored, but it reaches a tooltip component only when one is
            ' passed as the property argument.
            If Not pToolTip Is Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                prvStrTooltip = value
            End If
        End Set
    End Property
#End Region

#Region "Pripertis Data VB6"

    Public Property DataField As String Implements IControlDataVb6.DataField
        Get
            Return prvStrDataField
        End Get
        Set(Value As String)
            prvStrDataField = Value
        End Set
    End Property

    Public Property ListField As String
        Get
            Return prvStrListField
        End Get
        Set(Value As String)
            ' The current index is captured before rebinding because changing DisplayMember can
            ' reset the selection.
            Dim intIndexActual As Integer = MyBase.SelectedIndex
            prvStrListField = Value
            ' ListField also overwrites DataField, so both names always refer to the same column
            ' after this setter runs.
            prvStrDataField = prvStrListField

            If Not prvObjDataSource Is Nothing Then
                ' Change events are muted while DisplayMember changes and the old index is
                ' restored, so rebinding is not reported as a user change.
                prvBlnEventChange = False
                MyBase.DisplayMember = prvStrListField
                ' An empty display member leaves nothing to show, so the selection is cleared to
                ' -1 instead of being restored.
                If String.IsNullOrEmpty(MyBase.DisplayMember) Then
                    MyBase.SelectedIndex = -1
                Else
                    MyBase.SelectedIndex = intIndexActual
                End If
                prvBlnEventChange = True
            End If
        End Set
    End Property

    Public Property DataFormat As String Implements IControlDataVb6.DataFormat
        Get
            Return ""
        End Get
        Set(Value As String)

        End Set
    End Property

    Public Property DataMember As String Implements IControlDataVb6.DataMember
        Get
            Return ""
        End Get
        Set(Value As String)

        End Set
    End Property

    Public Property BoundColumn As String
        Get
            Return prvStrBoundColumn
        End Get
        Set(Value As String)
            Dim intIndexActual As Integer = MyBase.SelectedIndex
            prvStrBoundColumn = Value

            ' Without a bound source the column name is only stored; DataSource applies it later
            ' as ValueMember.
            If Not prvObjDataSource Is Nothing Then
                prvBlnEventChange = False
                MyBase.ValueMember = prvStrBoundColumn
                MyBase.SelectedIndex = intIndexActual
                prvBlnEventChange = True
            End If
        End Set
    End Property

    <Browsable(False)>
    Public Property BoundText As String
        Get
            Dim strTexto As String
            Try
                If prvBlnClickText Then
                    ' A SelectedValue of Nothing becomes an empty string only on the
                    ' focused-assignment path; otherwise the value is converted to String
                    ' directly.
                    strTexto = If(MyBase.SelectedValue Is Nothing, "", MyBase.SelectedValue)
                Else
                    strTexto = MyBase.SelectedValue
                End If
            Catch ex As InvalidCastException
                ' When SelectedValue cannot convert to String, it is indexed by the bound column
                ' name; any other failure falls back to its first element.
                strTexto = MyBase.SelectedValue(prvStrBoundColumn).ToString()

            Catch e As Exception
                strTexto = MyBase.SelectedValue(0).ToString()
            End Try
            Return strTexto
        End Get
        Set(ByVal Value As String)
            ' The previous value and index are recorded before assignment so SelectedValueChanged
            ' sees the old index and raises Change when the selection actually moves.
            prvStrPreviews = MyBase.SelectedValue
            prvStrBoundText = Value
            prvIndexActual = MyBase.SelectedIndex
            If MyBase.SelectedValue Is Nothing And prvStrBoundText Is Nothing Then
                Exit Property
            Else
                prvBlnClickText = MyBase.Focused
                ' When GblEsBlanco reports true for the value, a failed assignment is caught and
                ' the selection is cleared to -1; otherwise the assignment is made without a
                ' guard.
                If GblEsBlanco(prvStrBoundText) Then
                    Try
                        MyBase.SelectedValue = prvStrBoundText
                    Catch ex As Exception
                        MyBase.SelectedIndex = -1
                    End Try
                Else
                    MyBase.SelectedValue = prvStrBoundText
                End If
                prvBlnClickText = False
            End If
            prvIndexActual = MyBase.SelectedIndex
            ' Re-setting the value already selected fires no SelectedValueChanged, so Change is
            ' raised here instead. For example, with "A" at index 2, setting "A" raises Change
            ' here once. Setting "B" at index 3 raises Change from the handler (2 ≠ 3), and not
            ' here because "A" ≠ "B".
            If prvStrPreviews = MyBase.SelectedValue And MyBase.SelectedValue IsNot Nothing Then
                RaiseEvent Change_vb6()
                RaiseEvent ChangeArray_vb6(Index)

            End If
        End Set
    End Property

    Public Property DataSource As Object Implements IControlDataVb6.DataSource
        Get
            Return prvObjDataSource
        End Get
        Set(Value As Object)
            If Not Value Is Nothing Then
                prvObjDataSource = Value

                ' Only an object whose type name matches clsRecordset is bound to the base
                ' control; any other non-null value is stored but leaves the base binding
                ' unchanged.
                If GblCadenasIguales(Value.GetType.Name, "clsRecordset") Then
                    If (Not (IsNothing(prvObjDataSource.DataSource))) Then
                        prvBlnEventChange = False
                        ' The base control binds to the recordset's pubObjDtTabla table, and the
                        ' recordset object itself stays in prvObjDataSource.
                        MyBase.DataSource = prvObjDataSource.pubObjDtTabla

                        ' Failures while applying DisplayMember or ValueMember, such as a column
                        ' not in the table, are swallowed so the binding itself stays in place.
                        Try
                            If Not GblEsBlanco(prvStrListField) Then
                                MyBase.DisplayMember = prvStrListField
                            End If
                            If Not GblEsBlanco(prvStrBoundColumn) Then
                                MyBase.ValueMember = prvStrBoundColumn
                            End If
                        Catch e As Exception
                        End Try
                        ' After binding, no item is selected until BoundText or the user picks
                        ' one.
                        MyBase.SelectedIndex = -1
                        prvBlnEventChange = True
                    End If
                End If
            Else
                prvObjDataSource = Nothing
                MyBase.DataSource = Nothing
            End If
        End Set
    End Property

    ''' <summary>
    ''' Walks the late-bound fields collection and returns a boxed True on the first field whose
    ''' name matches (compared with GblCadenasIguales), or False when none match.
    ''' </summary>
    Private Function ValidarNombreCampos(ByVal pvObjDataSource As Object, ByVal pvStrNombreCampo As String)
        Dim pvBlnValidacion As Object
        pvBlnValidacion = False

        For Each pvObjCampos In pvObjDataSource.fields
            If GblCadenasIguales(pvObjCampos.name, pvStrNombreCampo) Then
                pvBlnValidacion = True
                Exit For
            End If
        Next
        Return pvBlnValidacion
    End Function

    <Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property DataSourceVb6 As String
        Get
            Return prvStrDataSource
        End Get
        Set(Value As String)
            ' DataSourceVb6 and RowSourceVb6 mirror each other, so setting either one updates both
            ' names.
            prvStrDataSource = Value
            prvStrRowSource = prvStrDataSource
        End Set
    End Property

    Public Property RowSourceVb6 As String
        Get
            Return prvStrRowSource
        End Get
        Set(Value As String)
            prvStrRowSource = Value
            prvStrDataSource = prvStrRowSource
        End Set
    End Property

    <Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property RowSource() As clsRecordset
        Get
            Return prvObjDataSource
        End Get
        Set(ByVal value As clsRecordset)
            If value Is Nothing Then
                Me.DataSource = value
            Else
                ' The control binds to value.Copy, not to the caller's recordset, and the getter
                ' returns that stored object.
                Me.DataSource = value.Copy
            End If
        End Set
    End Property


    Public Property LockedVb6 As Boolean
        Get
            Return prvBlnLocked
        End Get
        Set(Value As Boolean)
            prvBlnLocked = Value
        End Set
    End Property

    Public Shadows Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(Value As String)
            ' The text is kept in prvStrText so ResetComboBox can restore it after a locked
            ' selection attempt.
            prvStrText = Value
            MyBase.Text = prvStrText

        End Set
    End Property

    <Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property SelectedItem As Integer
        Get
            ' Returns a one-based position, so index 0 reads as 1; with no selection the getter
            ' falls through and returns 0.
            If MyBase.SelectedIndex >= 0 Then Return MyBase.SelectedIndex + 1
        End Get
    End Property

    <Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property LeftVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(ByVal Value As Single)
            ' CInt rounds the twip value before conversion, and each setter passes a property kind
            ' plus the current size so the helper knows which dimension it converts.
            MyBase.Left = TwipsToPixelsXVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6() As Single
        Get
            Return DeducirTamanoPropiedadGetVb6(Me, pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal Value As Single)
            MyBase.Top = DeducirTamanoPropiedadSetVb6(Me, pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property

    <Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(ByVal Value As Single)
            MyBase.Width = TwipsToPixelsXVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(ByVal Value As Single)
            MyBase.Height = TwipsToPixelsYVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The optional area argument is 0 when the base Click event fires and 2 when
    ''' SelectionChangeCommitted forwards the click.
    ''' </summary>
    Private Sub UnoEEDataComboVb6_Click(sender As Object, e As EventArgs, Optional pvArea As Integer = 0) Handles Me.Click
        prvBoolClickEvent = True
        RaiseEvent Click_vb6(pvArea)
        RaiseEvent ClickArray_vb6(Me.Index, pvArea)
    End Sub

    Private Sub UnoEEDataComboVb6_SelectedValueChanged(sender As Object, e As EventArgs) Handles Me.SelectedValueChanged
        ' GenerarEventoControl gates every forwarded event, so it can silence the VB6 events for
        ' the whole control.
        If Not GenerarEventoControl(Me) Then Exit Sub
        If prvBlnEventChange Then
            If prvIndexActual = MyBase.SelectedIndex Then
                Exit Sub
            End If
            ' Set only during a focused BoundText assignment, so a value change made there is also
            ' reported as a click.
            If prvBlnClickText Then
                UnoEEDataComboVb6_Click(sender, e)
            End If

            RaiseEvent Change_vb6()
            RaiseEvent ChangeArray_vb6(Me.Index)
        End If
    End Sub

    Private Sub UnoEEDataComboVb6_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        If Not GenerarEventoControl(Me) Then Exit Sub
        RaiseEvent LostFocus_vb6()
    End Sub

    Private Sub UnoEEDataComboVb6_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        If Not GenerarEventoControl(Me) Then Exit Sub
        ' Passing e.Cancel ByRef copies it back, so a Validate_vb6 handler that sets Cancel to
        ' True cancels focus leaving.
        RaiseEvent Validate_vb6(e.Cancel)
    End Sub

    Private Sub UnoEEComboBoxVb6_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' Records the index before the drop-down opens; when locked, it also saves the index to
        ' restore, and owner drawing lets DrawItem paint the items.
        prvIndexActual = MyBase.SelectedIndex
        If prvBlnLocked Then
            prvIntSelectindex = MyBase.SelectedIndex
            MyBase.DrawMode = DrawMode.OwnerDrawFixed
        Else
            MyBase.DrawMode = DrawMode.Normal
        End If
    End Sub

    Private Sub UnoEEComboBoxVb6_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles Me.SelectionChangeCommitted
        If prvBoolClickEvent Then
            UnoEEDataComboVb6_Click(sender, e, 2)
            prvBoolClickEvent = False
        End If

        ' A locked control puts back the saved index at once, and the text is restored through
        ' BeginInvoke after the current message finishes, when the base control has applied its
        ' own text.
        If prvBlnLocked Then
            MyBase.SelectedIndex = prvIntSelectindex
            BeginInvoke(New Action(AddressOf ResetComboBox))
        End If
    End Sub

    Private Sub UnoEEComboBoxVb6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If prvBlnLocked Then
            ' When locked, the typed character is replaced so the keystroke does not edit the
            ' text.
            e.KeyChar = String.Empty
        End If
    End Sub

    Private Sub ResetComboBox()
        MyBase.Text = prvStrText
    End Sub

    Private Sub UnoEEComboBoxVb6_DrawItem(sender As Object, e As DrawItemEventArgs) Handles Me.DrawItem
        ' Custom painting applies only while locked: every item gets a white background and its
        ' text in the control's fore colour, and an index of -1 gets just the background.
        If prvBlnLocked Then
            e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            Dim t As ComboBox = TryCast(sender, ComboBox)
            Using brFondo As New SolidBrush(Color.White), brTexto As New SolidBrush(t.ForeColor)
                e.Graphics.FillRectangle(brFondo, e.Bounds)
                If e.Index >= 0 Then e.Graphics.DrawString(t.GetItemText(t.Items(e.Index)), e.Font, brTexto, New Point(e.Bounds.X, e.Bounds.Y))
            End Using
            e.DrawFocusRectangle()
        End If
    End Sub
End Class
