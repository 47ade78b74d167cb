' Turns the native grid's key, mouse, scroll, selection, fetch, error and paint events into
' VB6-style events. It also exposes VB6-compatible properties (OLE colors, twips, a 1-based
' FirstRow, an adodc-aware DataSource) and a few helper methods. MouseDown records the cell under
' the cursor in prvIntIndexRow and prvIntIndexCol, which MouseMove later reads to decide whether
' to raise DragCell_Vb6. Invalidated sets prvBlnAlignment, and the next Paint uses and clears it.
' Paint also consumes the row/column-change flags. Footer number formats live in
' prvDicNumberFormatFooter, written by AddNumberFormatFooter and the DataSource setter and read by
' ColNumberFormatFooter.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports MeltaVik.UnoEEToolTip
Imports UnoEEDatos
Imports UnoEEGeneral
Imports System.ComponentModel

Partial Public Class UnoEETrueDbGridVb6
    Inherits RenvoZaTrueDBGrid
    Implements IControlVb6
    ''' <summary>
    ''' Becomes True after Paint first raises the deferred row/column change; while True, Paint
    ''' still clears the pending flags but does not raise it again.
    ''' </summary>
    Private av As Boolean

#Region "Eventos"

#Region "Mapeo de eventos del control nativo"

    'Routed Events for UnoEETrueDbGridVb6_KeyDown
    Private Sub UnoEETrueDbGridVb6_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' While the grid has rows, a non-cancelled SelChange_Vb6 is raised before KeyDown_Vb6, so
        ' handlers see the selection change first.
        If RowCount <> 0 Then
            RaiseEvent SelChange_Vb6(0)
        End If

        ' The last pressed key code is kept in prvKeyCode for other members of the class to read.
        prvKeyCode = e.KeyCode

        ' Modifiers come from Control.ModifierKeys, the live keyboard state, rather than from e,
        ' and are converted to VB6 shift constants.
        RaiseEvent KeyDown_Vb6(e.KeyCode, ModGenerales.EquivShiftConstants(Control.ModifierKeys))
    End Sub

    'Routed Events for UnoEETrueDbGridVb6_KeyPress
    Private Sub UnoEETrueDbGridVb6_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The character becomes a VB6-style KeyAscii code. After the handlers run, it is handed
        ' back with e to ModGenerales.DevolverKeyAscii.
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        RaiseEvent KeyPress_Vb6(KeyAscii)
        ModGenerales.DevolverKeyAscii(e, KeyAscii)
    End Sub

    'Routed Events for UnoEETrueDbGridVb6_KeyUp
    Private Sub UnoEETrueDbGridVb6_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If RowCount <> 0 Then
            RaiseEvent SelChange_Vb6(0)
        End If

        RaiseEvent KeyUp_Vb6(e.KeyCode, EquivShiftConstants(Control.ModifierKeys))
    End Sub

    'Routed Events for UnoEETrueDbGridVb6_LeftColChange
    Private Sub UnoEETrueDbGridVb6_LeftColChange(sender As Object, e As C1.Win.C1TrueDBGrid.SplitEventArgs) Handles Me.LeftColChange
        ' Only the index of the split whose left column changed is forwarded.
        RaiseEvent LeftColChange_Vb6(e.SplitIndex)
    End Sub

    'Routed Events for UnoEETrueDbGridVb6_Leave
    Private Sub UnoEETrueDbGridVb6_Leave(sender As Object, e As System.EventArgs) Handles Me.Leave
        ' LostFocus_Vb6 is raised only when GenerarEventoControl allows it for this control and
        ' the grid is enabled.
        If GenerarEventoControl(Me) Then
            If Enabled Then
                RaiseEvent LostFocus_Vb6()
            End If
        End If
    End Sub

    'Routed Events for UnoEETrueDbGridVb6_MouseDown
    Private Sub UnoEETrueDbGridVb6_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        Dim IntSplit As Integer
        ' These indexes are read by MouseMove: a value of -1 in either means the press did not
        ' land on a cell, and then no DragCell_Vb6 is raised. The press position is also kept in
        ' twips in prvColLeft.
        prvIntIndexCol = ColContaining(e.X)
        prvIntIndexRow = RowContaining(e.Y)
        prvColLeft = PixelsToTwipsXVb6(Me, e.X)
        ' With more than one split, the split under the cursor becomes current. A result of -1 (no
        ' split there) leaves SplitIndex unchanged.
        If Splits.Count > 1 Then
            IntSplit = SplitContaining(e.X, e.Y)

            If (IntSplit <> -1) Then
                SplitIndex = IntSplit
            End If
        End If
        RaiseEvent MouseDown_Vb6(EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    'Routed Events for UnoEETrueDbGridVb6_MouseMove
    Private Sub UnoEETrueDbGridVb6_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove

        RaiseEvent MouseMove_Vb6(EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)

        ' The button test is bitwise, so the left button counts even when it is held together with
        ' another button.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then

            ' DragCell_Vb6 fires on every move while the left button is down, as long as the last
            ' MouseDown hit a valid row and column.
            If (prvIntIndexRow > -1 And prvIntIndexCol > -1) Then

                RaiseEvent DragCell_Vb6(SplitIndex, Bookmark, Col)
            End If
        End If
    End Sub

    'Routed Events for UnoEETrueDbGridVb6_MouseUp
    Private Sub UnoEETrueDbGridVb6_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp

        ' SelChange_Vb6 is raised on release only while pubBlnRowNothing is False.
        If pubBlnRowNothing = False Then
            RaiseEvent SelChange_Vb6(0)
        End If

        RaiseEvent MouseUp_Vb6(EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    'Routed Events for UnoEETrueDbGridVb6_Scroll
    Private Sub UnoEETrueDbGridVb6_Scroll(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles Me.Scroll
        ' The Boolean cancel flag is bridged to a VB6 Integer: False becomes 0 and True becomes 1.
        ' When it is read back, any non-zero value cancels, so a handler setting -1 cancels the
        ' scroll.
        Dim Cancel As Integer = Convert.ToInt32(e.Cancel)
        RaiseEvent Scroll_Vb6(Cancel)
        e.Cancel = Convert.ToBoolean(Cancel)
    End Sub

    'Routed Events for UnoEETrueDbGridVb6_SelChange
    Private Sub UnoEETrueDbGridVb6_SelChange(sender As Object, e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles Me.SelChange
        ' Uses the same Integer bridge as Scroll, so a handler can cancel the selection change by
        ' setting a non-zero value.
        Dim Cancel As Integer = Convert.ToInt32(e.Cancel)
        RaiseEvent SelChange_Vb6(Cancel)
        e.Cancel = Convert.ToBoolean(Cancel)
    End Sub

    'Routed Events for UnoEETrueDbGridVb6_UnboundColumnFetch
    Private Sub UnoEETrueDbGridVb6_UnboundColumnFetch(sender As Object, e As C1.Win.C1TrueDBGrid.UnboundColumnFetchEventArgs) Handles Me.UnboundColumnFetch
        ' The row is turned into a bookmark, and a copy is kept in prvBkm so the code can detect
        ' whether a handler replaced it.
        Dim varBookmark As Object = TraerBookmar(e.Row)
        Dim prvBkm As Object = varBookmark
        Dim prvBlnAsigno As Boolean

        ' The column's DefaultValue is used only when the fetched value is empty and at least one
        ' split shows that column's button with both ButtonAlways and ButtonText set. The loop
        ' stops at the first such split.
        If Not String.IsNullOrEmpty(e.Column.DefaultValue) And String.IsNullOrEmpty(e.Value) Then
            For i As Integer = 0 To Splits.Count - 1
                If Splits(i).DisplayColumns(e.Column).ButtonAlways And Splits(i).DisplayColumns(e.Column).ButtonText Then
                    prvBlnAsigno = True
                    Exit For
                End If
            Next

            If prvBlnAsigno Then
                e.Value = e.Column.DefaultValue
            End If
        End If

        ' Handlers receive the bookmark, the column index and the value, and may change them
        ' before the grid shows the value.
        RaiseEvent UnboundColumnFetch_Vb6(varBookmark, e.Col, e.Value)

        ' When a handler returned a different bookmark, AsignarValorRow ties the grid row to the
        ' new one.
        If Not varBookmark.Equals(prvBkm) Then
            AsignarValorRow(e.Row, varBookmark)
        End If
    End Sub

    'Routed Events for UnoEETrueDbGridVb6_Validating
    Private Sub UnoEETrueDbGridVb6_Validating(sender As Object, e As CancelEventArgs) Handles Me.Validating
        ' The native cancel flag is handed directly to Validate_Vb6 handlers.
        RaiseEvent Validate_Vb6(e.Cancel)
    End Sub


    Private Sub UnoEETrueDbGridVb6_Error(sender As Object, e As C1.Win.C1TrueDBGrid.ErrorEventArgs) Handles Me.Error
        ' The error number is 1 unless a Win32Exception, on the exception itself or on its inner
        ' exception, supplies a native code.
        Dim prvIntNroError As Short = 1
        ' Any failure while reading the code is swallowed, so Finally still raises Error_Vb6. For
        ' example, a native code above 32767 does not fit a Short, so the conversion throws and 1
        ' is reported.
        Try
            Dim prvObjErr As System.ComponentModel.Win32Exception = TryCast(e.Exception, System.ComponentModel.Win32Exception)
            If prvObjErr Is Nothing Then prvObjErr = TryCast(e.Exception.InnerException, System.ComponentModel.Win32Exception)

            If prvObjErr IsNot Nothing Then
                prvIntNroError = prvObjErr.NativeErrorCode
            End If
        Catch ex As Exception
        Finally
            ' e.Handled is passed along so handlers can mark the error as handled.
            RaiseEvent Error_Vb6(prvIntNroError, e.Handled)
        End Try
    End Sub
#End Region

    'Routed Events for UnoEETrueDbGridVb6_FilterChange
    Private Sub UnoEETrueDbGridVb6_FilterChange(sender As Object, e As EventArgs) Handles Me.FilterChange
        RaiseEvent FilterChange_Vb6()
    End Sub

    'Routed Events for UnoEETrueDbGridVb6_OnAddNew
    Private Sub UnoEETrueDbGridVb6_OnAddNew(sender As Object, e As EventArgs) Handles Me.OnAddNew
        ' Handlers see OnAddNew_Vb6 before the bound recordset is notified of the new record.
        RaiseEvent OnAddNew_Vb6()
        ValidarLlamadoChangeComplete()
    End Sub
    ''' <summary>
    ''' When the data source reads as a clsRecordset, it fires that recordset's RecordChangeComplete
    ''' with reason AddNew and status OK, passing the recordset itself; without a recordset nothing
    ''' happens.
    ''' </summary>
    Private Sub ValidarLlamadoChangeComplete()
        Dim pRs As clsRecordset = LeerDataSourceRecordset()
        If pRs IsNot Nothing Then
            pRs.DispararEvento_RecordChangeComplete(clsRecordset.EventReasonEnumRecordset.adRsnAddNew,
                                                0,
                                                Nothing,
                                                clsRecordset.EventStatusEnumRecordset.adStatusOK,
                                                pRs)
        End If
    End Sub


    ''' <summary>
    ''' Runs two deferred jobs: the alignment pass queued by Invalidated, and the row/column change
    ''' queued by prvBlnDatasourceExtForRowColchange or prvBlnArrayPorRowColChange. Neither runs in
    ''' design mode.
    ''' </summary>
    Private Sub UnoEETrueDbGridVb6_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim prvObjSplit As C1.Win.C1TrueDBGrid.Split
        Dim prvDisplayColumnC1 As C1.Win.C1TrueDBGrid.C1DisplayColumn

        If Not DesignMode And prvBlnAlignment Then
            For Each prvObjSplit In sender.Splits
                ' A split with size 0 has its horizontal scrollbar hidden.
                If prvObjSplit.SplitSize = 0 Then
                    prvObjSplit.HScrollBar.Visible = False
                End If
                For Each prvDisplayColumnC1 In prvObjSplit.DisplayColumns
                    ' A horizontal alignment of 0 is treated as unset, so the heading, footer and
                    ' editor inherit the column's cell alignment. For example, a column whose
                    ' Style is Far and whose heading alignment is 0 ends up with a Far heading.
                    If prvDisplayColumnC1.HeadingStyle.HorizontalAlignment = 0 Then
                        prvDisplayColumnC1.HeadingStyle.HorizontalAlignment = prvDisplayColumnC1.Style.HorizontalAlignment
                    End If
                    If prvDisplayColumnC1.FooterStyle.HorizontalAlignment = 0 Then
                        prvDisplayColumnC1.FooterStyle.HorizontalAlignment = prvDisplayColumnC1.Style.HorizontalAlignment
                    End If
                    If prvDisplayColumnC1.EditorStyle.HorizontalAlignment = 0 Then
                        prvDisplayColumnC1.EditorStyle.HorizontalAlignment = prvDisplayColumnC1.Style.HorizontalAlignment
                    End If
                Next
                ' An unset selected-row alignment falls back to Near.
                If prvObjSplit.SelectedStyle.HorizontalAlignment = 0 Then
                    prvObjSplit.SelectedStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                End If
            Next

            ' The flag is cleared so later paints skip the pass until the grid is invalidated
            ' again.
            prvBlnAlignment = False
        End If

        ' Both flags are cleared whichever one triggered, so a single paint handles both.
        If Not DesignMode And (prvBlnDatasourceExtForRowColchange Or prvBlnArrayPorRowColChange) Then
            prvBlnDatasourceExtForRowColchange = False
            prvBlnArrayPorRowColChange = False
            If av = False Then
                GenerarEventoRowColChange()
                av = True
            End If
        End If
    End Sub


    'Routed Events for UnoEETrueDbGridVb6_Invalidated
    Private Sub UnoEETrueDbGridVb6_Invalidated(sender As Object, e As System.Windows.Forms.InvalidateEventArgs) Handles Me.Invalidated
        ' Every invalidation outside design mode queues a new alignment pass for the next Paint.
        If Not DesignMode Then
            prvBlnAlignment = True
        End If
    End Sub

#End Region

#Region "Overrides"

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' MyBase.OnPaint raises the Paint event handled above.
        MyBase.OnPaint(e)
    End Sub


#End Region


#Region "Propiedades"

    ''' <summary>
    ''' Colors are exposed as VB6 OLE integers: Get converts through ColorTranslator.ToOle, so pure
    ''' red reads as 255, and Set converts back with ColorTranslatorVB6. The other color properties
    ''' below follow the same pattern.
    ''' </summary>
    Public Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            BackColor = ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(Value)
        End Set
    End Property


    Public Property CollapseColor() As Long
        Get
            CollapseColor = ColorTranslator.ToOle(MyBase.CollapseColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.CollapseColor = ModGenerales.ColorTranslatorVB6(Value)
        End Set
    End Property

    Public Property ExpandColor() As Long
        Get
            ExpandColor = ColorTranslator.ToOle(MyBase.ExpandColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.ExpandColor = ModGenerales.ColorTranslatorVB6(Value)
        End Set
    End Property


    Public Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            ForeColor = ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(Value)
        End Set
    End Property


    Public Property RowDividerColor() As Long
        Get
            ' This value is stored in the RowDivider's Color rather than in a color property of
            ' its own.
            RowDividerColor = ColorTranslator.ToOle(MyBase.RowDivider.Color)
        End Get
        Set(ByVal Value As Long)
            MyBase.RowDivider.Color = ModGenerales.ColorTranslatorVB6(Value)
        End Set
    End Property


    Public Property RowSubDividerColor() As Long
        Get
            RowSubDividerColor = ColorTranslator.ToOle(MyBase.RowSubDividerColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.RowSubDividerColor = ModGenerales.ColorTranslatorVB6(Value)
        End Set
    End Property


    ''' <summary>
    ''' Only stores the flag in prvBlnMarqueeUnique; setting it does not itself change the grid.
    ''' </summary>
    Public Property MarqueeUnique() As Boolean
        Get
            MarqueeUnique = prvBlnMarqueeUnique
        End Get
        Set(ByVal Value As Boolean)
            prvBlnMarqueeUnique = Value
        End Set
    End Property


    Public Property InsertMode() As Boolean
        Get
            InsertMode = prvBlnInsertMode
        End Get
        Set(ByVal Value As Boolean)
            prvBlnInsertMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base Font so it can implement IControlVb6.Font, and passes straight through to
    ''' it.
    ''' </summary>
    Public Shadows Property Font() As System.Drawing.Font Implements IControlVb6.Font
        Get
            Font = MyBase.Font
        End Get
        Set(ByVal Value As Font)
            MyBase.Font = Value
        End Set
    End Property


    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property


    Public Property WhatsThisHelpID() As Long
        Get
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    ''' <summary>
    ''' The VB6 control-array index is kept in prvIntIndex and is independent of any base member
    ''' with this name.
    ''' </summary>
    Public Shadows Property Index() As Short
        Get
            Index = prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property


    Public Shadows Property HelpContextId() As Long
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(value As Long)
            prvHelpContextId = value
        End Set
    End Property


    ''' <summary>
    ''' Get returns the stored source object, not the ctlAdodcVb6 that may have been assigned.
    ''' </summary>
    Public Shadows Property DataSource() As Object
        Get
            DataSource = prvObjDataSource
        End Get
        Set(ByVal value As Object)
            Dim prvObjAdodc As Object
            ' A ctlAdodcVb6, matched by type name, is replaced by its Recordset, and its Name is
            ' remembered for DataSourceVb6. Any other value is used as given.
            If TypeName(value).Equals("ctlAdodcVb6") Then
                prvObjAdodc = value.Recordset
                prvStrDataSource = value.Name
            Else
                prvObjAdodc = value
            End If

            If prvObjAdodc IsNot Nothing Then
                If Not prvObjAdodc.Equals("") Then
                    prvObjDataSource = prvObjAdodc
                    ' For a clsRecordset, pubBlnDesdectlAdodcPorNavegacion is True only while
                    ' DataSourceExt binds the recordset, then reset.
                    If clsGenerales.GblCadenasIguales(TypeName(prvObjAdodc), "clsRecordset") Then
                        prvObjAdodc.pubBlnDesdectlAdodcPorNavegacion = True
                        DataSourceExt = prvObjAdodc
                        prvObjAdodc.pubBlnDesdectlAdodcPorNavegacion = False

                        ' A non-empty recordset is moved to its first record without grid
                        ' synchronisation before the column formats are checked.
                        If prvObjAdodc.recordcount > 0 Then
                            prvObjAdodc.movefirst(pvblnSincronizarGrilla:=False)

                            For intIndexCol As Short = 0 To Columns.Count - 1
                                ' A String column that shows "???" while having a non-blank format
                                ' (other than "FormatText Event") has that format moved to the
                                ' footer dictionary and cleared on the column. For example, format
                                ' "0.00" becomes its footer entry and the column format becomes
                                ' empty.
                                If Not Columns(intIndexCol).NumberFormat.ToString.Equals("FormatText Event") Then
                                    If Not String.IsNullOrEmpty(Columns(intIndexCol).NumberFormat.Trim) And Columns(intIndexCol).Text.Equals("???") And Columns(intIndexCol).DataType.Name.Equals("String") Then
                                        AddNumberFormatFooter(intIndexCol, ColumnVb6(intIndexCol).NumberFormat)
                                        ColumnVb6(intIndexCol).NumberFormat = ""
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Else
                ' Binding Nothing clears the stored source. The stored name is cleared only when
                ' the assigned value itself is Nothing, so an adodc without a recordset keeps its
                ' name.
                DataSourceExt = prvObjAdodc
                prvObjDataSource = Nothing
                If value Is Nothing Then prvStrDataSource = String.Empty
            End If

        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Default Public ReadOnly Property ColNumberFormatFooter(ByVal pvColumna As Short) As String
        Get
            Dim strFormatoFooter As String = ""

            If prvDicNumberFormatFooter.ContainsKey(pvColumna) Then strFormatoFooter = prvDicNumberFormatFooter(pvColumna)

            Return strFormatoFooter
        End Get
    End Property


#End Region
#Region "Propiedades Compatibilidad"
    ''' <summary>
    ''' Holds the data source name as text; a ctlAdodcVb6 assigned to DataSource sets it
    ''' automatically.
    ''' </summary>
    Public Property DataSourceVb6() As String
        Get
            DataSourceVb6 = prvStrDataSource
        End Get
        Set(ByVal Value As String)
            prvStrDataSource = Value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property LeftVb6() As Single
        Get
            ' Position and size are exchanged in twips and converted to pixels through
            ' ModGenerales. Width and Height also pass the current pixel size to the conversion,
            ' while Left passes 0 and Top goes through the DeducirTamano helpers.
            LeftVb6 = ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(ByVal Value As Single)
            MyBase.Left = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property TopVb6() As Single
        Get
            TopVb6 = ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal Value As Single)
            MyBase.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property WidthVb6() As Single
        Get
            WidthVb6 = ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(ByVal Value As Single)
            MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property HeightVb6() As Single
        Get
            HeightVb6 = ModGenerales.PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(ByVal Value As Single)
            MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Col() As Integer
        Get
            Col = MyBase.Col
        End Get
        Set(ByVal value As Integer)
            ' prvBlnCol is True only while the base Col is being assigned, and is reset
            ' afterwards.
            prvBlnCol = True
            MyBase.Col = value
            prvBlnCol = False
        End Set
    End Property
#End Region
#Region "Propiedades Compatibilidad - Tooltip"
    ''' <summary>
    ''' The text is always stored, but it is applied to a tooltip only when a UnoEEToolTip is
    ''' passed.
    ''' </summary>
    Public Property ToolTipText(Optional pToolTip As UnoEEToolTip = Nothing) As String
        Get
            ToolTipText = prvStrTooltip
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

#End Region
#Region "Propiedades Compatibilidad - Runtime"

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property SelBookmarks() As C1.Win.C1TrueDBGrid.SelectedRowCollection
        Get
            ' The VB6 name maps to the base SelectedRows collection.
            SelBookmarks = MyBase.SelectedRows
        End Get
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public Shadows Property SelLength() As Long
        Get
            SelLength = MyBase.SelectionLength
        End Get
        Set(ByVal Value As Long)
            MyBase.SelectionLength = Value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public Shadows Property SelStart() As Long
        Get
            SelStart = MyBase.SelectionStart
        End Get
        Set(ByVal Value As Long)
            MyBase.SelectionStart = Value
        End Set
    End Property


    <System.ComponentModel.Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property FirstRow() As System.Int32
        Get
            ' FirstRow is 1-based here: a base value of 0 reads as 1, and setting 5 stores 4.
            Return MyBase.FirstRow + 1
        End Get
        Set(value As System.Int32)
            MyBase.FirstRow = value - 1
        End Set
    End Property


#End Region

#Region "Metodos"

    ''' <summary>
    ''' Any exception from the base removal, such as one for an invalid index, is swallowed, and the
    ''' call then does nothing.
    ''' </summary>
    Public Sub RemoveHorizontalSplit(ByVal pvIntidx As Integer)
        Try
            MyBase.RemoveHorizontalSplit(pvIntidx)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only formats are ignored. A column that already has an entry is
    ''' overwritten rather than duplicated.
    ''' </summary>
    Public Sub AddNumberFormatFooter(ByVal intColumn As Int16, ByVal strNumberFormat As String)
        If Not String.IsNullOrEmpty(strNumberFormat.Trim) Then
            If prvDicNumberFormatFooter.ContainsKey(intColumn) Then
                prvDicNumberFormatFooter(intColumn) = strNumberFormat
            Else
                prvDicNumberFormatFooter.Add(intColumn, strNumberFormat)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The message id is always stored. PostEvent_Vb6 is raised at once only when no grid event is
    ''' active, and prvBlnPostEvent is set True in both cases.
    ''' </summary>
    Public Sub PostMsg(ByRef MsgId As Integer)
        prvIntMsgIDPostEvent = MsgId
        If prvIntEventoActivo = clsGenerales.pubEnumEventoTDGrid.pubEnumEventoTDGridNinguno Then
            RaiseEvent PostEvent_Vb6(prvIntMsgIDPostEvent)
            prvBlnPostEvent = True
        Else
            prvBlnPostEvent = True
        End If
    End Sub

    Public Sub Drag(Optional ByRef Action As Object = ModGenerales.DragConstants.vbBeginDrag)
        If Action.Equals(ModGenerales.DragConstants.vbBeginDrag) Then
            ' Begin-drag starts a Move drag-and-drop carrying the first row of the focused split.
            Dim test As DragDropEffects = Me.DoDragDrop(FocusedSplit.Rows(0), DragDropEffects.Move)
        ElseIf Action.Equals(ModGenerales.DragConstants.vbEndDrag) Then

        End If

    End Sub

    Public Sub SetFocus()
        ' Selects the grid only when focus is not already inside it.
        If Not ContainsFocus Then
            Me.Select()
        End If
    End Sub

    ''' <summary>
    ''' RowNum is an offset from the current RowPosition, looked up in the bound recordset, or in
    ''' DataSource.Recordset when the source is not a clsRecordset. For example, RowPosition 3 and
    ''' RowNum 2 look up position 5.
    ''' </summary>
    Public Function GetBookmark(ByVal RowNum As Integer) As Object
        Dim varBoocmark As Object
        If TypeName(Me.DataSource) = "clsRecordset" Then
            varBoocmark = consultarBookmarkRecordSet(Me.RowPosition + RowNum, Me.DataSource)
        Else
            varBoocmark = consultarBookmarkRecordSet(Me.RowPosition + RowNum, Me.DataSource.Recordset)
        End If


        ' A non-null bookmark is returned plus 1; DBNull is returned unchanged.
        If Not IsDBNull(varBoocmark) Then
            varBoocmark = varBoocmark + 1
        End If

        Return varBoocmark

    End Function


#End Region
End Class
