' Wraps a combo box so code written for VB6 controls can drive it: colors as OLE integers,
' position and size through the Vb6 conversion helpers, list access through ListIndex, ListCount,
' List, ItemData and NewIndex, and VB6-style events raised from the .NET ones. ItemData is a
' parallel Integer array that AddItem and RemoveItem grow and shrink alongside Items, and that
' Clear drops. The prvBlnSelectedIndex flag ties ListIndex, Click, KeyDown, Leave and TextChanged
' together and decides whether a text change raises Change_vb6. When LockedVb6 is set, MouseDown
' and KeyDown save the current index, SelectionChangeCommitted puts it back and queues
' ResetComboBox to restore the last text set through Text, KeyPress replaces typed characters, and
' DrawItem paints the items once MouseDown has switched on owner drawing.
Imports DevExpress.XtraEditors.Controls
Imports System.ComponentModel
Imports System.Drawing.Text
Imports UnoEEGeneral.clsGenerales
Imports System.Data

Partial Public Class UnoEEComboBoxVb6
    Implements IControlVb6
    Implements IControlDataVb6

#Region "Miembros Privados"

    ''' <summary>
    ''' Read and written only through WhatsThisHelpID; it is kept apart from HelpContextId and has
    ''' no effect on the control.
    ''' </summary>
    Private prvLngIDAyuda As Long
    ''' <summary>
    ''' Control-array position, handed to LostFocusArray_vb6 handlers when focus leaves.
    ''' </summary>
    Private prvIntIndex As Short
    ''' <summary>
    ''' One slot per list item, kept in step by AddItem and RemoveItem; it is Nothing before the
    ''' first AddItem and after Clear.
    ''' </summary>
    Private prvObjItemData() As Integer
    ''' <summary>
    ''' Position of the most recently added item, read through NewIndex; Clear resets it to 0.
    ''' </summary>
    Private prvIntNewIndex As Integer
    ''' <summary>
    ''' Holds the LockedVb6 value as an Integer: True is stored as -1 and False as 0, and any
    ''' nonzero value counts as True in the If tests of the handlers.
    ''' </summary>
    Private prvBlnLocked As Integer
    ''' <summary>
    ''' Index saved just before a user pick while locked, so SelectionChangeCommitted can put it
    ''' back.
    ''' </summary>
    Private prvIntSelectindex As Integer
    ''' <summary>
    ''' Last text assigned through the Text property; ResetComboBox writes it back after a locked
    ''' pick, and it starts as an empty string.
    ''' </summary>
    Private prvStrText As String
    ''' <summary>
    ''' Either the object given to DataSource or the string given to DataSourceVb6, whichever was
    ''' assigned last.
    ''' </summary>
    Private prvObjDataSource As Object
    ''' <summary>
    ''' Column name that DataSource uses both as the default DisplayMember and ValueMember and to
    ''' find the item to select.
    ''' </summary>
    Private prvStrDataField As String
    Private prvStrDataSource As String
    ''' <summary>
    ''' Cached so the getter returns the text even when no UnoEEToolTip was passed to the setter.
    ''' </summary>
    Private prvStrTooltip As String
    ''' <summary>
    ''' Set around programmatic selection changes and by Click; the next TextChanged consumes it and
    ''' skips Change_vb6 once.
    ''' </summary>
    Private prvBlnSelectedIndex As Boolean

#End Region

    ''' <summary>
    ''' Adds no painting of its own; the locked look comes from the DrawItem handler.
    ''' </summary>
    Protected  Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' ByRef parameters let handlers hand values back: KeyAscii in KeyPress_vb6 and Cancel in
    ''' Validate_vb6 are read again after the event returns.
    ''' </summary>
    Event Change_vb6()
    Event Click_vb6()
    Event LostFocus_vb6()
    Event LostFocusArray_vb6(ByRef Index As Short)
    Event GotFocus_vb6()
    Event KeyPress_vb6(ByRef KeyAscii As Short)
    Event KeyUp_vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Event Validate_vb6(ByRef Cancel As Boolean)

    ''' <summary>
    ''' Layout is suspended around InitializeComponent and the resets so it runs once at the end.
    ''' </summary>
    Public Sub New()

        Me.SuspendLayout()
        ' Este llamado es exigido por el Diseñador de Windows Forms.
        InitializeComponent()
        prvLngIDAyuda = 0
        prvIntIndex = 0
        Me.HelpContextId = 0
        prvStrText = ""
        Me.ResumeLayout()

    End Sub


    Public Overloads Property Tag As Object
        Get
            ' A missing Tag reads as an empty string rather than Nothing.
            Return IIf(IsNothing(MyBase.Tag), String.Empty, MyBase.Tag)
        End Get
        Set(ByVal value As Object)
            ' The stored Tag is whatever TagComoTexto returns for the value, not the value itself.
            MyBase.Tag = ModGenerales.TagComoTexto(value)
        End Set
    End Property

    Public ReadOnly Property ListCount As Short
        Get
            Return Me.Items.Count
        End Get
    End Property


    ''' <summary>
    ''' Hidden from the designer so the size is serialized only as part of Font; the setter builds a
    ''' new Font with the same family and style and only the size changed.
    ''' </summary>
    <Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property FontSize As Single
        Get
            Return Font.Size
        End Get
        Set(ByVal value As Single)
            Font = New Font(Font.FontFamily, value, Font.Style)
        End Set
    End Property

    Public Overloads Property BackColor As Long Implements IControlVb6.BackColor
        Get
            ' ToOle returns the color as a BGR integer, so pure red reads back as 255; the setter
            ' sends the value through ColorTranslatorVB6.
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    ''' <summary>
    ''' Font and Enabled pass straight through to the base so the interface members map onto it.
    ''' </summary>
    Public Overloads Property Font As Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)
            MyBase.Font = Value
        End Set
    End Property

    Public Overloads Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Public Property WhatsThisHelpID As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Overloads Property Index As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Overloads Property HelpContextId As Long
        Get
            Return MyBase.HelpContextID
        End Get
        Set(ByVal value As Long)
            ' The Long is narrowed with CInt because the base property is an Integer.
            MyBase.HelpContextID = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Set this before DataSource; the DataSource setter skips its member and selection steps when
    ''' the field is blank.
    ''' </summary>
    Public Property DataField As String Implements IControlDataVb6.DataField
        Get
            Return prvStrDataField
        End Get
        Set(ByVal Value As String)
            prvStrDataField = Value
        End Set
    End Property

    Public Property DataFormat As String Implements IControlDataVb6.DataFormat
        Get
            Return ""
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    Public Property DataMember As String Implements IControlDataVb6.DataMember
        Get
            Return ""
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    Public Overloads Property DataSource As Object Implements IControlDataVb6.DataSource
        Get
            Return prvObjDataSource
        End Get
        Set(ByVal value As Object)
            prvObjDataSource = value

            ' The source is recognised by its runtime type name; any other object is only stored.
            If value IsNot Nothing AndAlso GblCadenasIguales(value.GetType().Name, "clsRecordset") Then
                Dim objDataTable As DataTable
                If GblEsValidoRecordSet(prvObjDataSource) Then
                    If Not GblEsBlanco(prvStrDataField) Then
                        If GblEsBlanco(Me.DisplayMember) = True Then
                            Me.DisplayMember = prvStrDataField
                        End If

                        If GblEsBlanco(Me.ValueMember) = True Then
                            Me.ValueMember = prvStrDataField
                        End If

                        ' The table is read late-bound from the recordset's pubObjDtTabla member.
                        objDataTable = prvObjDataSource.pubObjDtTabla
                        Dim rows() As DataRow = objDataTable.Select()

                        ' Every row is checked and each match moves ListIndex, so the last
                        ' matching row wins: with items A, B, C and rows holding B then C,
                        ' ListIndex ends at 2. Exit For leaves only the inner item loop.
                        For Each r As DataRow In rows
                            For i As Integer = 0 To Me.Items.Count - 1
                                If Me.Items.Item(i).ToString.Equals(r.Item(prvStrDataField).ToString()) Then
                                    Me.ListIndex = i
                                    Exit For
                                End If
                            Next
                        Next
                    End If
                End If
            Else


            End If
        End Set
    End Property

    Public Property DataSourceVb6 As String
        Get
            Return prvStrDataSource
        End Get
        Set(ByVal Value As String)
            prvStrDataSource = Value
            ' Writes the field directly, bypassing the DataSource setter, so no member or
            ' selection step runs.
            prvObjDataSource = prvStrDataSource
        End Set
    End Property


    ''' <summary>
    ''' Only stores the flag; the lock takes effect through the mouse, key, commit and draw
    ''' handlers, and Enabled is left as it is.
    ''' </summary>
    Public Overloads Property LockedVb6 As Boolean
        Get
            Return prvBlnLocked
        End Get
        Set(ByVal value As Boolean)
            prvBlnLocked = value
        End Set
    End Property

    Public Property ItemData As int32()
        Get
            ' Returns the array itself, so a caller writing its elements changes the stored data.
            Return prvObjItemData
        End Get
        Set(ByVal value As int32())
            prvObjItemData = value
        End Set
    End Property

    ''' <summary>
    ''' When the list is empty, the selection always becomes -1, whatever value is given. A value
    ''' past the last item is ignored. The flag is set before the assignment so that the TextChanged
    ''' it causes does not raise Change_vb6, and cleared after it in case the text did not change.
    ''' </summary>
    Public Overloads Property ListIndex As Short
        Get
            Return MyBase.SelectedIndex
        End Get
        Set(ByVal value As Short)
            If Me.Items.Count = 0 Then
                prvBlnSelectedIndex = True
                MyBase.SelectedIndex = -1
                prvBlnSelectedIndex = False
            Else
                ' Negative values also pass this test, so -1 clears the selection.
                If value <= Me.Items.Count - 1 Then
                    prvBlnSelectedIndex = True
                    MyBase.SelectedIndex = value
                    prvBlnSelectedIndex = False
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' After Clear, and before anything is added, this reads 0.
    ''' </summary>
    Public ReadOnly Property NewIndex As Short
        Get
            Return prvIntNewIndex
        End Get
    End Property

    ''' <summary>
    ''' Each added item grows ItemData by one slot, at Index or else at its end. With 3 items the bounds
    ''' are 0 to 2, and after the next add they are 0 to 3. Data is not stored.
    ''' </summary>
    Public Sub AddItem(ByVal Item As String, Optional ByVal Index As Object = -1, Optional ByVal Data As Object = -1)

        ' Index is late-bound Object; the default -1 selects the append branch.
        If Index >= 0 Then

            Me.Items.Insert(CInt(Index), Item)

            If IsNothing(prvObjItemData) Then
                ReDim Preserve prvObjItemData(0)
            Else
                ReDim Preserve prvObjItemData(prvObjItemData.Count)
            End If
            ' Shifts the slots from Index on up by one so each value stays with its item: with 3
            ' items the array grows to 4, and inserting at 1 copies 4 - 1 - 1 = 2 slots, 1 and 2,
            ' into 2 and 3, after which slot 1 is zeroed.
            Array.Copy(prvObjItemData, CInt(Index), prvObjItemData, CInt(Index) + 1, prvObjItemData.Count - 1 - CInt(Index))
            prvObjItemData(Index) = 0

            prvIntNewIndex = Index

        Else

            ' A Nothing item is skipped on append, leaving Items, ItemData and NewIndex untouched.
            If Item IsNot Nothing Then
                Me.Items.Add(Item)
                If IsNothing(prvObjItemData) Then
                    ReDim Preserve prvObjItemData(0)
                Else
                    ' ReDim Preserve gives the new last slot the value 0.
                    ReDim Preserve prvObjItemData(prvObjItemData.Count)
                End If
                ' Appending a fourth item sets NewIndex to 3.
                prvIntNewIndex = Items.Count - 1
            End If
        End If

    End Sub

    Public Sub Clear()
        Me.Items.Clear()
        prvObjItemData = Nothing
        prvIntNewIndex = 0
        ' Set on the base rather than through ListIndex, so the flag that hides Change_vb6 is not
        ' raised here.
        MyBase.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' The getter shows the live text, which can differ from prvStrText after the user types or
    ''' picks an item; only the setter updates prvStrText.
    ''' </summary>
    Public Shadows Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            prvStrText = Value
            MyBase.Text = prvStrText
        End Set
    End Property


    ''' <summary>
    ''' Left is read through PixelsToTwipsXVb6 and written through TwipsToPixelsXVb6, while Top uses
    ''' the DeducirTamanoPropiedad helpers; Width and Height also pass the current pixel size to the
    ''' setter helper.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property LeftVb6 As Single
        Get
            Return PixelsToTwipsXVb6(Me, Left)
        End Get
        Set(ByVal value As Single)
            Left = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property TopVb6 As Single
        Get
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property WidthVb6 As Single
        Get
            Return PixelsToTwipsXVb6(Me, Width)
        End Get
        Set(ByVal value As Single)
            Width = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Width)
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property HeightVb6 As Single
        Get
            Return PixelsToTwipsYVb6(Me, Height)
        End Get
        Set(ByVal value As Single)
            Height = TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Height)
        End Set
    End Property

    ''' <summary>
    ''' The getter ignores pToolTip; the setter always caches the text but pushes it to a tooltip
    ''' only when one is passed.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property ToolTipText(Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(ByVal value As String)
            If pToolTip IsNot Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(CType(Me, Control), value)
            Else
                prvStrTooltip = value
            End If
        End Set
    End Property


#Region "EventProcedure vb6"

    ''' <summary>
    ''' A True flag is consumed by the first text change after it, so only that change goes
    ''' unreported and later ones raise Change_vb6 again.
    ''' </summary>
    Private Sub UnoEEComboBoxVb6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.TextChanged
        If GenerarEventoControl(Me) = False Then Exit Sub
        If prvBlnSelectedIndex = True Then
            prvBlnSelectedIndex = False
        Else
            RaiseEvent Change_vb6()
        End If
    End Sub

    ''' <summary>
    ''' The flag is not checked here, so ListIndex assignments raise Click_vb6 as well as user
    ''' picks.
    ''' </summary>
    Private Sub UnoEEComboBoxVb6_SelectedIndexChanged(ByVal sender As Object, e As System.EventArgs) Handles Me.SelectedIndexChanged
        If GenerarEventoControl(Me) = False Then Exit Sub
        RaiseEvent Click_vb6()
    End Sub

    Private Sub UnoEEComboBoxVb6_Enter(ByVal sender As Object, e As System.EventArgs) Handles Me.Enter
        If GenerarEventoControl(Me) = False Then Exit Sub
        RaiseEvent GotFocus_vb6()
    End Sub

    ''' <summary>
    ''' Not gated by GenerarEventoControl; KeyCode and Shift are passed from read-only values, so
    ''' changes a handler makes to them are not returned.
    ''' </summary>
    Private Sub UnoEEComboBoxVb6_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        RaiseEvent KeyUp_vb6(e.KeyCode, EquivShiftConstants(Control.ModifierKeys))
    End Sub

    Private Sub UnoEEComboBoxVb6_Leave(ByVal sender As Object, e As System.EventArgs) Handles Me.Leave
        If GenerarEventoControl(Me) = False Then Exit Sub
        ' Clears a flag left by a click that picked nothing, so it cannot hide the next text
        ' change.
        prvBlnSelectedIndex = False
        RaiseEvent LostFocus_vb6()
        ' Index is a writable property passed ByRef, so a value a handler assigns is written back
        ' to the control's Index.
        RaiseEvent LostFocusArray_vb6(Me.Index)
    End Sub

    Private Sub UnoEEComboBoxVb6_Validating(sender As Object, e As CancelEventArgs) Handles Me.Validating
        If GenerarEventoControl(Me) = False Then Exit Sub
        ' Cancel is copied back after the event, so a handler that sets it True cancels validation
        ' and focus stays on the control.
        RaiseEvent Validate_vb6(e.Cancel)
    End Sub

    ''' <summary>
    ''' Not gated by GenerarEventoControl; switching DrawMode on each mouse-down means the locked
    ''' drawing starts from the first click after LockedVb6 is set.
    ''' </summary>
    Private Sub UnoEEComboBoxVb6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If prvBlnLocked Then
            prvIntSelectindex = SelectedIndex
            DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Else
            DrawMode = System.Windows.Forms.DrawMode.Normal
        End If
    End Sub

    ''' <summary>
    ''' Runs even when GenerarEventoControl would suppress events, so the index save and flag reset
    ''' always happen.
    ''' </summary>
    Private Sub UnoEEComboBoxVb6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If prvBlnLocked Then prvIntSelectindex = SelectedIndex
        ' A key is never part of a clicked pick: the text change it makes raises Change_vb6.
        prvBlnSelectedIndex = False
    End Sub

    ''' <summary>
    ''' While locked, a committed pick is undone: the index saved on MouseDown or KeyDown is restored, and the
    ''' text reset is queued with BeginInvoke so it runs after the combo box has finished the
    ''' commit. Setting the text directly inside this handler would be replaced by the committed
    ''' item's text.
    ''' </summary>
    Private Sub UnoEEComboBoxVb6_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectionChangeCommitted
        If prvBlnLocked Then
            SelectedIndex = prvIntSelectindex
            BeginInvoke(New Action(AddressOf ResetComboBox))
        End If
    End Sub

    ''' <summary>
    ''' A handler that sets KeyAscii to 0 drops the key; another value changes the key that is
    ''' typed.
    ''' </summary>
    Private Sub UnoEEComboBoxVb6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' While locked, handlers see the replaced character rather than the one typed, and
        ' KeyPress_vb6 is still raised.
        If prvBlnLocked Then
            e.KeyChar = String.Empty
        End If
        Dim KeyAscii As Short = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        ' DevolverKeyAscii receives whatever KeyAscii the handlers left.
        ModGenerales.DevolverKeyAscii(e, KeyAscii)
    End Sub

    Private Sub ResetComboBox()
        ' Writes the base text directly, so prvStrText keeps its value for the next reset.
        MyBase.Text = prvStrText
    End Sub

    ''' <summary>
    ''' Draws only when locked: each item on white in the control's fore color at the top-left of
    ''' its bounds, with no selection highlight, so the highlighted row looks like the others; an
    ''' index of -1 gets only the background.
    ''' </summary>
    Private Sub UnoEEComboBoxVb6_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles Me.DrawItem
        If prvBlnLocked Then

            e.Graphics.TextRenderingHint = TextRenderingHint.AntiAlias

            Dim combo As ComboBox = TryCast(sender, ComboBox)
            Using brFondo As New SolidBrush(Color.White), brTexto As New SolidBrush(combo.ForeColor)
                e.Graphics.FillRectangle(brFondo, e.Bounds)
                If e.Index >= 0 Then
                    e.Graphics.DrawString(combo.Items(e.Index).ToString(), e.Font, brTexto, New Point(e.Bounds.X, e.Bounds.Y))
                End If
            End Using
            e.DrawFocusRectangle()

        End If
    End Sub

#End Region


    ''' <summary>
    ''' Devuelve o establece la identidad de una cadena de búsqueda
    ''' </summary>
    ''' <param name="pvintIndex"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Property List(ByVal pvintIndex As Short) As String
        Get
            ' When the index is out of range the exception is swallowed and the getter returns
            ' Nothing.
            Try
                Return Me.Items.Item(pvintIndex).ToString()
            Catch ex As Exception

            End Try
        End Get
        Set(value As String)
            Try
                Me.Items.Item(pvintIndex) = value
            Catch ex As ArgumentOutOfRangeException
                ' An out-of-range index appends instead of placing the item: with 3 items, List(7)
                ' = "x" adds x at position 3 and NewIndex becomes 3.
                AddItem(value)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Establece el 'foco' en la función ComboBox especificada
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetFocus()
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Elimina un elemento especificado del control comboBox
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <remarks></remarks>
    Public Sub RemoveItem(ByRef Index As Short)
        ' Negative indexes are ignored and the list is left unchanged.
        If Index >= 0 Then
            Me.Items.RemoveAt(Index)
            ' Shifts later slots down by one over the removed one: with 4 slots, removing 1 copies
            ' slots 2 and 3 into 1 and 2, and the ReDim trims to bounds 0 to 2; removing the only
            ' item leaves an empty array, not Nothing.
            Array.Copy(prvObjItemData, Index + 1, prvObjItemData, Index, prvObjItemData.Count - 1 - Index)
            ReDim Preserve prvObjItemData(prvObjItemData.Count - 2)
        End If
    End Sub

    ''' <summary>
    ''' Mueve el control a las coordenadas especificadas en pantalla o contenedor del control.
    ''' </summary>
    ''' <param name="Left"></param>
    ''' <param name="Top"></param>
    ''' <param name="Width"></param>
    ''' <param name="Height"></param>
    ''' <remarks></remarks>
    Public Sub MoveVb6(ByRef Left As Object, Optional ByRef Top As Object = Nothing, Optional ByRef Width As Object = Nothing, Optional ByRef Height As Object = Nothing)

        ' IIf evaluates both branches, so each property is always read; an omitted argument is
        ' written back as its current value, passing through both conversions.
        LeftVb6 = IIf(Left IsNot Nothing, Left, LeftVb6)
        TopVb6 = IIf(Top IsNot Nothing, Top, TopVb6)
        WidthVb6 = IIf(Width IsNot Nothing, Width, WidthVb6)
        HeightVb6 = IIf(Height IsNot Nothing, Height, HeightVb6)

    End Sub


    ''' <summary>
    ''' A click sets the flag, so the text change of the item picked after it raises Click_vb6 but
    ''' not Change_vb6. A key pressed before any pick clears the flag again.
    ''' </summary>
    Private Sub UnoEEComboBoxVb6_Click(sender As Object, e As EventArgs) Handles Me.Click
        prvBlnSelectedIndex = True
    End Sub
End Class
