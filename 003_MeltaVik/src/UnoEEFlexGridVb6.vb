''' <summary>
''' Presents a C1FlexGrid to older VB6-style callers with a FlexGrid surface of their own: base grid
''' events are re-raised under _Vb6 names, sizes travel in twips, colours as OLE integers, and
''' settings as local enums mapped onto the grid's own enums. Most row, column and cell members act
''' on pubobjFlexGridNativa when that reference is set and on this grid when it is Nothing, so the
''' two modes share one code path per member. Binding runs through the shadowed DataSource setter,
''' whose path depends on DataMode and on whether a native grid is attached. The DataMode setter
''' reassigns DataSource to itself, so changing the mode re-runs binding. Each *Array_Vb6 event
''' repeats its plain event with the Index property in front, so one handler can serve several
''' grids.
''' </summary>
Public Class UnoEEFlexGridVb6
    Implements IControlVb6

#Region "Eventos VB6"

    ''' <summary>
    ''' Reports the r1/c1 corner of the old and new ranges, so with a multi-cell selection the
    ''' values are the anchor corner rather than a normalised top-left.
    ''' </summary>
    Public Event AfterRowColChange_Vb6(ByVal OldRow As Integer, ByVal OldCol As Integer, ByVal NewRow As Integer, ByVal NewCol As Integer)
    Public Event AfterScroll_Vb6(ByVal OldTopRow As Integer, ByVal OldLeftCol As Integer, ByVal NewTopRow As Integer, ByVal NewLeftCol As Integer)
    Public Event AfterUserResize_Vb6(ByVal Row As Integer, ByVal Col As Integer)
    ''' <summary>
    ''' Cancel is ByRef and the handler passes e.Cancel, a writable property, so VB copies the value
    ''' back after the event and a subscriber that sets Cancel = True cancels the edit.
    ''' </summary>
    Public Event BeforeEdit_Vb6(ByVal Row As Integer, ByVal Col As Integer, ByRef Cancel As Boolean)
    Public Event CellButtonClick_Vb6(ByVal Row As Integer, ByVal Col As Integer)
    Public Event ChangeEdit_Vb6()
    Public Event Click_Vb6()
    Public Event DblClick_Vb6()
    Public Event HeadClick_Vb6(ByVal ColIndex As Short)
    ''' <summary>
    ''' The arguments are ByRef, but the raising code passes computed expressions, so a subscriber
    ''' that changes KeyCode or Shift does not change the key the grid handles.
    ''' </summary>
    Public Event KeyUp_Vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Public Event LostFocus_Vb6()
    Public Event MouseDown_Vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event MouseMove_Vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event RowColChange_Vb6()
    Public Event CellChanged_Vb6(ByVal Row As Integer, ByVal Col As Integer)
    ''' <summary>
    ''' Unlike BeforeSort_Vb6, a new order assigned here is never written back to the grid; it only
    ''' changes a local copy.
    ''' </summary>
    Public Event AfterSort_Vb6(ByVal Col As Integer, ByRef order As Short)
    Public Event BeforeMouseDown_Vb6(ByVal Button As Short, ByVal Shift As Short, ByVal X As Single, ByVal Y As Single, ByRef Cancel As Boolean)
    Public Event BeforeSort_Vb6(ByVal Col As Integer, ByRef order As Short)
    Public Event KeyDown_Vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Public Event OLECompleteDrag_Vb6(ByRef Effect As Integer)
    ''' <summary>
    ''' Effect is ByRef and is fed from the writable DragEventArgs.Effect, so a subscriber can
    ''' choose the drop effect.
    ''' </summary>
    Public Event OLEDragDrop_Vb6(ByRef Data As System.Windows.Forms.IDataObject, ByRef Effect As Integer, ByVal Button As Short, ByVal Shift As Short, ByVal X As Single, ByVal Y As Single)
    Public Event OLEDragOver_Vb6(ByRef Data As System.Windows.Forms.IDataObject, ByRef Effect As Integer, ByVal Button As Short, ByVal Shift As Short, ByVal X As Single, ByVal Y As Single, ByRef State As Short)
    Public Event OLEStartDrag_Vb6(ByRef Data As System.Windows.Forms.IDataObject, ByRef AllowedEffects As Integer)
    'Eventos con Array para la compatibilidad con versiones anteriores
    Public Event AfterSortArray_Vb6(ByRef Index As Short, ByVal Col As Integer, ByRef Order As Short)
    ''' <summary>
    ''' The Array variant receives the same Cancel slot after the plain event has run, so it sees
    ''' any cancel the first subscriber set.
    ''' </summary>
    Public Event BeforeMouseDownArray_Vb6(ByRef Index As Short, ByVal Button As Short, ByVal Shift As Short, ByVal X As Single, ByVal Y As Single, ByRef Cancel As Boolean)
    Public Event BeforeSortArray_Vb6(ByRef Index As Short, ByVal Col As Integer, ByRef Order As Short)
    Public Event OLECompleteDragArray_Vb6(ByRef Index As Short, ByRef Effect As Integer)
    Public Event OLEDragDropArray_Vb6(ByRef Index As Short, ByRef Data As System.Windows.Forms.IDataObject, ByRef Effect As Integer, ByVal Button As Short, ByVal Shift As Short, ByVal X As Single, ByVal Y As Single)
    Public Event OLEDragOverArray_Vb6(ByRef Index As Short, ByRef Data As System.Windows.Forms.IDataObject, ByRef Effect As Integer, ByVal Button As Short, ByVal Shift As Short, ByVal X As Single, ByVal Y As Single, ByRef State As Short)
    Public Event OLEStartDragArray_Vb6(ByRef Index As Short, ByRef Data As System.Windows.Forms.IDataObject, ByRef AllowedEffects As Integer)

#End Region 'Eventos VB6

    'Control bindeado nativo, este se utiliza cuando datamode = free y el control permite trabajar como si fuera el control original de MS

    'Constructores
    Public Sub New()
        ' The order of these steps matters: prvBlnColor must be True before any LineColorVb6
        ' assignment, and the FillStyle default decides how CellBackColor colours cells.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        prvBlnColor = True
        'Seteo el comportamiento del estilo de relleno del FlexGrid VB6 default
        prvObjFillStyle = FillStyleSettings.flexFillSingle

        ' The recordset path of the DataSource setter only names columns from the source's fields
        ' when this flag is off, so the constructor turns it off.
        AutoGenerateColumns = False

        ' The sort events are wired here by AddHandler rather than by Handles; each fires both the
        ' plain and the Array VB6 event.
        AddHandler MyBase.AfterSort, AddressOf UnoEEFlexGridVb6_AfterSort
        AddHandler MyBase.BeforeSort, AddressOf UnoEEFlexGridVb6_BeforeSort
    End Sub

    ''' <summary>
    ''' The order goes as a Short; in BeforeSort a handler may change it for the sort that follows.
    ''' </summary>
    Private Sub UnoEEFlexGridVb6_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs)
        ' SortFlags is carried as a Short so that VB6-style handlers can read and replace it.
        Dim intOrden As Short = CShort(e.Order)
        RaiseEvent BeforeSort_Vb6(e.Col, intOrden)
        ' Both events share intOrden, so the Array handler sees any order the plain handler chose,
        ' and the last value written wins.
        RaiseEvent BeforeSortArray_Vb6(Index, e.Col, intOrden)
        ' Writing the Short back as SortFlags makes the grid perform the sort with the order the
        ' handlers left, e.g. a handler that swaps Ascending for Descending reverses the sort.
        e.Order = CType(intOrden, C1.Win.C1FlexGrid.SortFlags)
    End Sub

    Private Sub UnoEEFlexGridVb6_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs)
        ' The order is copied into a local that is not written back, so AfterSort handlers can
        ' only observe it.
        Dim intOrden As Short = CShort(e.Order)
        RaiseEvent AfterSort_Vb6(e.Col, intOrden)
        RaiseEvent AfterSortArray_Vb6(Index, e.Col, intOrden)
    End Sub

    Private Sub UnoEEFlexGridVb6_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles MyBase.AfterRowColChange
        RaiseEvent AfterRowColChange_Vb6(e.OldRange.r1, e.OldRange.c1, e.NewRange.r1, e.NewRange.c1)
    End Sub

    Private Sub UnoEEFlexGridVb6_AfterScroll(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles MyBase.AfterScroll
        ' TopRow and LeftCol give the top-left visible cell before and after the scroll, which is
        ' the pair VB6 callers expect from this event.
        RaiseEvent AfterScroll_Vb6(e.OldRange.TopRow, e.OldRange.LeftCol, e.NewRange.TopRow, e.NewRange.LeftCol)
    End Sub

    ''' <summary>
    ''' Column and row resizing both raise AfterUserResize_Vb6, so a subscriber tells them apart
    ''' only by the Row and Col arguments it receives.
    ''' </summary>
    Private Sub UnoEEFlexGridVb6_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles MyBase.AfterResizeColumn
        RaiseEvent AfterUserResize_Vb6(e.Row, e.Col)
    End Sub

    Private Sub UnoEEFlexGridVb6_AfterResizeRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles MyBase.AfterResizeRow
        RaiseEvent AfterUserResize_Vb6(e.Row, e.Col)
    End Sub

    Private Sub UnoEEFlexGridVb6_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles MyBase.BeforeEdit
        ' e.Cancel is passed ByRef through a property, so VB copies the subscriber's answer back
        ' into the grid's event arguments.
        RaiseEvent BeforeEdit_Vb6(e.Row, e.Col, e.Cancel)
    End Sub

    Private Sub UnoEEFlexGridVb6_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles MyBase.CellButtonClick
        RaiseEvent CellButtonClick_Vb6(e.Row, e.Col)
    End Sub

    Private Sub UnoEEFlexGridVb6_CellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles MyBase.CellChanged
        RaiseEvent CellChanged_Vb6(e.Row, e.Col)
    End Sub

    Private Sub UnoEEFlexGridVb6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        ' Late binding: the runtime EventArgs must expose X and Y, as a MouseEventArgs does, and
        ' sender must offer HitTest; otherwise the call fails at run time.
        With CObj(e)
            Dim hti As C1.Win.C1FlexGrid.HitTestInfo = sender.HitTest(.X, .Y)

            ' Header Cells 
            If hti.Type = C1.Win.C1FlexGrid.HitTestTypeEnum.ColumnHeader Then
                ' The column index is narrowed to Short, so a column number above 32767 raises an
                ' overflow before the event fires.
                RaiseEvent HeadClick_Vb6(CType(hti.Column, Short))
            Else
                'Data cell or empty area 
                RaiseEvent Click_Vb6()
            End If
        End With

    End Sub

    Private Sub UnoEEFlexGridVb6_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        RaiseEvent DblClick_Vb6()
    End Sub

    Private Sub UnoEEFlexGridVb6_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Shift is read from Control.ModifierKeys, the live modifier state when the handler runs,
        ' not from the event arguments; EquivShiftConstants turns it into VB6 shift flags.
        RaiseEvent KeyUp_Vb6(CType(e.KeyCode, Short), EquivShiftConstants(Control.ModifierKeys))
    End Sub

    Private Sub UnoEEFlexGridVb6_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        ' Mapped from Leave rather than a focus event, so it fires when focus moves out of the
        ' control to another control.
        RaiseEvent LostFocus_Vb6()
    End Sub

    Private Sub UnoEEFlexGridVb6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' X and Y are passed in pixels, not twips, and the button is translated to the VB6 value
        ' by EquivMouseButton.
        RaiseEvent MouseDown_Vb6(EquivMouseButton(CType(e.Button, System.Windows.Forms.MouseButtons)), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub UnoEEFlexGridVb6_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        RaiseEvent MouseMove_Vb6(EquivMouseButton(CType(e.Button, System.Windows.Forms.MouseButtons)), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub UnoEEFlexGridVb6_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.RowColChange
        ' Finds the recordset behind the grid so the current row can be pushed into it before
        ' subscribers hear about the change.
        Dim objuNegocio As Object
        Dim UnoNegocio As UnoEEDatos.clsRecordset = Nothing

        ' An ADO data-control wrapper supplies its recordset through a late-bound Recordset()
        ' call; a clsRecordset is used directly; any other source leaves UnoNegocio as Nothing.
        If TypeName(Me.DataSource).Equals("ctlAdodcVb6") Then

            objuNegocio = Me.DataSource
            UnoNegocio = objuNegocio.Recordset()

        ElseIf TypeName(Me.DataSource).Equals("clsRecordset") Then

            UnoNegocio = CType(Me.DataSource, UnoEEDatos.clsRecordset)

        End If

        ' VB gives And a higher precedence than Or, so this reads as: valid recordset, or (free
        ' mode and Row > 1). In free mode with Row 1 and no valid recordset, no event is raised.
        If (UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(UnoNegocio)) Or (Me.DataMode.Equals(DataModeSettings.flexDMFree)) And (Me.Row > 1) Then

            ' The grid row number becomes the recordset's AbsolutePosition directly, e.g. grid row
            ' 3 moves the recordset to position 3.
            If Me.Row > 0 And Not IsNothing(UnoNegocio) Then
                UnoNegocio.AbsolutePosition = Me.Row
            End If
            ' Only the local reference is dropped; the recordset itself stays with its owner.
            UnoNegocio = Nothing
            RaiseEvent RowColChange_Vb6()
        End If

    End Sub

    Private Sub UnoEEFlexGridVb6_ChangeEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ChangeEdit
        RaiseEvent ChangeEdit_Vb6()
    End Sub

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property RowsVb6() As Integer
        Get
            ' Counts rows in the native grid when one is attached, so this value can differ from
            ' Me.Rows.Count.
            If IsNothing(pubobjFlexGridNativa) Then
                Return Me.Rows.Count
            End If
            Return pubobjFlexGridNativa.Rows.Count
        End Get
        Set(ByVal Value As Integer)
            If IsNothing(pubobjFlexGridNativa) Then
                Me.Rows.Count = Value
            Else
                pubobjFlexGridNativa.Rows.Count = Value
            End If

            ' RowColChange_Vb6 is raised on every set, even when the current row and column did
            ' not move, so subscribers refresh after a resize.
            RaiseEvent RowColChange_Vb6()
        End Set

    End Property

    Public Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' ColorTranslator.ToOle returns an Integer OLE colour, widened here to Long to fit the
            ' IControlVb6 signature.
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            ' The Long OLE colour is turned into a Color by ColorTranslatorVB6 before reaching the
            ' base BackColor.
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property Font() As Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds HelpContextId as an Integer while the property exposes Long.
    ''' </summary>
    Private prvHelpContextId As Integer
    Public Overloads Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Private prvLngIDAyuda As Long
    Public Overloads Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Overloads Property HelpContextId() As Long
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Long)
            ' CInt throws an OverflowException for values outside the Integer range, so such an
            ' assignment leaves the stored id unchanged.
            prvHelpContextId = CInt(value)
        End Set
    End Property

    Private prvStrDataSource As String
    Private prvObjDataSource As Object
    Public Property DataSourceVb6() As String
        Get
            Return prvStrDataSource
        End Get
        Set(ByVal Value As String)
            prvStrDataSource = Value
            prvObjDataSource = CType(prvStrDataSource, Object)
        End Set

    End Property

    ''' <summary>
    ''' Passed as the first argument of every *Array_Vb6 event so subscribers can tell grids apart.
    ''' </summary>
    Private prvIntIndex As Short
    Public Overloads Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Private prvIntLineColor As Long
    ''' <summary>
    ''' Starts True in the constructor and is cleared after the first LineColorVb6 assignment.
    ''' </summary>
    Private prvBlnColor As Boolean
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property LineColorVb6() As Long
        Get
            Return prvIntLineColor
        End Get
        Set(ByVal Value As Long)
            prvIntLineColor = Value
            ' Only the first assignment reaches Tree.LineColor; later ones update the stored value
            ' returned by the getter without repainting the tree lines.
            If prvBlnColor Then
                Me.Tree.LineColor = ColorTranslatorVB6(prvIntLineColor)
                prvBlnColor = False
            End If
        End Set
    End Property

    Private prvObjhWnd As Object
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads ReadOnly Property hWnd() As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            ' Returns this control typed as C1FlexGrid rather than a numeric window handle, so
            ' callers receive the grid object.
            prvObjhWnd = Me
            Return CType(prvObjhWnd, C1.Win.C1FlexGrid.C1FlexGrid)
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property LeftVb6() As Single
        Get
            ' The base Left is in pixels; PixelsToTwipsXVb6 reports it in VB6 twips.
            Return PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(ByVal Value As Single)
            ' CInt rounds the Single to the nearest whole twip (banker's rounding on .5) before
            ' the twips value is turned into pixels.
            Me.Left = TwipsToPixelsXVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property TopVb6() As Single
        Get
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            ' Top goes through DeducirTamanoPropiedadGetVb6 and its Set counterpart instead of the
            ' X/Y converters used for Left, Width and Height, and the result is forced to Integer
            ' pixels.
            Me.Top = CType(DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False), Integer)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(ByVal Value As Single)
            ' The current width and the Width kind are passed with the twips value, so the
            ' converter can take the existing size into account.
            Me.Width = TwipsToPixelsXVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(ByVal Value As Single)
            Me.Height = TwipsToPixelsYVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property WordWrap() As Boolean
        Get
            ' Word wrap is read from and written to the Normal style, so every cell that inherits
            ' Normal follows it.
            Return Me.Styles.Normal.WordWrap
        End Get
        Set(ByVal Value As Boolean)
            Me.Styles.Normal.WordWrap = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property AutoSizeMode() As AutoSizeSettings
        Get
            Return MeltaVik.UnoEEFlexGridVb6.AutoSizeSettings.flexAutoSizeColWidth
        End Get
        Set(ByVal Value As AutoSizeSettings)

        End Set
    End Property


    Public Shadows Sub AutoSize(ByVal Col1 As Integer, Optional ByVal Col2 As Integer = 0, Optional ByVal Equal As Boolean = False, Optional ByVal EstraSpace As Single = 0)
        Me.AutoSizeCol(Col1)
        Me.AutoSizeCol(Col2)
    End Sub

    ''' <summary>
    ''' Set by the Cols setter when the column count shrinks; the free-mode DataSource setter then
    ''' rebuilds columns from prvCopyFlex and clears both fields.
    ''' </summary>
    Private prvBlnUsarCopyFlex As Boolean
    Private prvCopyFlex As C1.Win.C1FlexGrid.C1FlexGrid

    Public Overloads Property Cols() As Integer
        Get
            If IsNothing(pubobjFlexGridNativa) Then
                Return MyBase.Cols.Count
            Else
                Return pubobjFlexGridNativa.Cols.Count
            End If

        End Get
        Set(ByVal Value As Integer)

            ' Compares against the Cols getter, which counts the native grid when one is attached,
            ' while the snapshot below copies this grid's own columns.
            If Value < Me.Cols Then

                ' The clone is emptied of columns right away, so it serves only as a holder for
                ' column definitions copied one by one.
                prvCopyFlex = CType(Me.Clone, C1.Win.C1FlexGrid.C1FlexGrid)

                '---> Borro todas las columnas del grid
                prvCopyFlex.Cols.RemoveRange(0, prvCopyFlex.Cols.Count)
                prvBlnUsarCopyFlex = True
                '---> Mapeo las columnas
                Dim intAuxCantCol As Integer = MyBase.Cols.Count - 1
                For intCol As Integer = 0 To intAuxCantCol
                    ' copiarColumna appends and then writes at index intCol, which works because
                    ' columns are added in ascending order into an empty grid.
                    copiarColumna(prvCopyFlex, MyBase.Cols(intCol), intCol)
                Next

            End If

            ' The new count is applied after the snapshot, so the snapshot keeps the definitions
            ' of the columns about to be dropped.
            If IsNothing(pubobjFlexGridNativa) Then
                MyBase.Cols.Count = Value
            Else
                pubobjFlexGridNativa.Cols.Count = Value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Appends one column to pvFlexMod and copies the listed definition properties onto it; cell
    ''' data and other properties are not copied. pvIntIndex must be the position of the appended
    ''' column, i.e. the grid must hold exactly pvIntIndex columns before the call.
    ''' </summary>
    Private Sub copiarColumna(ByVal pvFlexMod As C1.Win.C1FlexGrid.C1FlexGrid,
                     ByVal pvObjCol As C1.Win.C1FlexGrid.Column,
                     ByVal pvIntIndex As Integer)

        '---> Agrego columna nueva
        pvFlexMod.Cols.Add()

        '---> Copio las propiedades de la columna
        pvFlexMod.Cols(pvIntIndex).Name = pvObjCol.Name
        pvFlexMod.Cols(pvIntIndex).Caption = pvObjCol.Caption
        pvFlexMod.Cols(pvIntIndex).Visible = pvObjCol.Visible
        pvFlexMod.Cols(pvIntIndex).Format = pvObjCol.Format
        pvFlexMod.Cols(pvIntIndex).Style = pvObjCol.Style
        pvFlexMod.Cols(pvIntIndex).StyleFixed = pvObjCol.StyleFixed
        pvFlexMod.Cols(pvIntIndex).UserData = pvObjCol.UserData
        pvFlexMod.Cols(pvIntIndex).Width = pvObjCol.Width
        pvFlexMod.Cols(pvIntIndex).TextAlignFixed = pvObjCol.TextAlignFixed
        pvFlexMod.Cols(pvIntIndex).TextAlign = pvObjCol.TextAlign
        ' Editor holds an object reference, so the copied column shares the same editor control as
        ' the source column.
        pvFlexMod.Cols(pvIntIndex).Editor = pvObjCol.Editor
        pvFlexMod.Cols(pvIntIndex).EditMask = pvObjCol.EditMask

    End Sub

    Public Overloads Property Row() As Integer
        Get
            If IsNothing(pubobjFlexGridNativa) Then
                Return MyBase.Row
            End If
            Return pubobjFlexGridNativa.Row
        End Get
        Set(ByVal Value As Integer)
            If IsNothing(pubobjFlexGridNativa) Then
                MyBase.Row = Value
            Else
                pubobjFlexGridNativa.Row = Value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Default property, so grid(r) reads it; it gets and sets the row's Visible flag as is, so
    ''' True means the row is shown.
    ''' </summary>
    Default Public Overloads Property RowHidden(ByVal prIntRow As Integer) As Boolean
        Get
            If IsNothing(pubobjFlexGridNativa) Then
                Return Me.Rows(prIntRow).Visible
            Else
                Return pubobjFlexGridNativa.Rows(prIntRow).Visible
            End If
        End Get
        Set(ByVal Value As Boolean)
            If IsNothing(pubobjFlexGridNativa) Then
                Me.Rows(prIntRow).Visible = Value
            Else
                pubobjFlexGridNativa.Rows(prIntRow).Visible = Value

            End If
        End Set
    End Property

    ''' <summary>
    ''' Stores arbitrary per-column data in Column.UserData of whichever grid is active.
    ''' </summary>
    Public Overloads Property ColData(ByVal Col As Integer) As Object
        Get
            If IsNothing(pubobjFlexGridNativa) Then
                Return MyBase.Cols(Col).UserData
            Else
                Return pubobjFlexGridNativa.Cols(Col).UserData
            End If

        End Get
        Set(ByVal value As Object)
            If IsNothing(pubobjFlexGridNativa) Then
                MyBase.Cols(Col).UserData = value
            Else
                pubobjFlexGridNativa.Cols(Col).UserData = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Widths are kept in pixels and shown in twips, e.g. a value set in twips comes back after a
    ''' pixel round trip and may differ slightly.
    ''' </summary>
    Public Overloads Property ColWidth(ByVal Col As Integer) As Integer
        Get
            If IsNothing(pubobjFlexGridNativa) Then
                Return PixelsToTwipsXVb6(Me, CInt(MyBase.Cols(Col).Width))
            Else
                Return PixelsToTwipsXVb6(Me, CInt(pubobjFlexGridNativa.Cols(Col).Width))
            End If

        End Get
        Set(ByVal value As Integer)
            If IsNothing(pubobjFlexGridNativa) Then
                MyBase.Cols(Col).Width = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
            Else
                pubobjFlexGridNativa.Cols(Col).Width = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
            End If
        End Set
    End Property

    Public Overloads Property ColFormat(ByVal Col As Integer) As String
        Get
            If IsNothing(pubobjFlexGridNativa) Then
                Return MyBase.Cols(Col).Format
            Else
                Return pubobjFlexGridNativa.Cols(Col).Format
            End If
        End Get
        Set(ByVal value As String)
            If IsNothing(pubobjFlexGridNativa) Then
                MyBase.Cols(Col).Format = value
            Else
                pubobjFlexGridNativa.Cols(Col).Format = value
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property CellBackColor() As Integer
        Get
            ' Reads the displayed style, so a cell without its own style reports the inherited
            ' colour; the cell is the one at the selection's r1 row and c2 column.
            Return ColorTranslator.ToOle(MyBase.GetCellStyleDisplay(Me.Selection.r1, Me.Selection.c2).BackColor)
        End Get
        Set(ByVal value As Integer)
            Try
                ' With flexFillSingle only one cell is coloured; with any other FillStyle the
                ' whole selection receives a new style.
                If Me.FillStyle.Equals(FillStyleSettings.flexFillSingle) Then 'estilo de relleno por celda
                    ' A cell without its own style gets one through StyleNew; a cell with a style
                    ' gets a clone, because styles can be shared and changing the original would
                    ' recolour every cell that uses it.
                    If IsNothing(Me.GetCellStyle(Me.Selection.r1, Me.Selection.c2)) Then
                        MyBase.GetCellRange(Me.Selection.r1, Me.Selection.c2).StyleNew.BackColor = ColorTranslator.FromOle(value)
                    Else
                        Dim st1 As C1.Win.C1FlexGrid.CellStyle = Me.GetCellStyle(Me.Selection.r1, Me.Selection.c2).Clone()
                        st1.BackColor = ColorTranslator.FromOle(value)
                        Me.SetCellStyle(Me.Selection.r1, Me.Selection.c2, st1)
                    End If
                Else 'estilo relleno por rango
                    Me.Selection.StyleNew.BackColor = ColorTranslator.FromOle(value)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property CellForeColor() As Integer
        Get
            ' Same cell as CellBackColor, but the setter below ignores FillStyle and always
            ' colours that one cell.
            Return ColorTranslator.ToOle(MyBase.GetCellStyleDisplay(Me.Selection.r1, Me.Selection.c2).ForeColor)
        End Get
        Set(ByVal value As Integer)
            Try
                If IsNothing(Me.GetCellStyle(Me.Selection.r1, Me.Selection.c2)) Then
                    MyBase.GetCellRange(Me.Selection.r1, Me.Selection.c2).StyleNew.ForeColor = ColorTranslator.FromOle(value)
                Else
                    Dim st1 As C1.Win.C1FlexGrid.CellStyle = Me.GetCellStyle(Me.Selection.r1, Me.Selection.c2).Clone()
                    st1.ForeColor = ColorTranslator.FromOle(value)
                    Me.SetCellStyle(Me.Selection.r1, Me.Selection.c2, st1)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Setting picks what to read or write at (Row1, Col1); a negative Row1 makes the getter return
    ''' Nothing before touching either grid.
    ''' </summary>
    Public Overloads Property Cell(ByVal Setting As ctlFlexConsulta.EnumCellPropertySettings,
                        Optional ByVal Row1 As Integer = 0, Optional ByVal Col1 As Integer = 0,
                        Optional ByVal Row2 As Integer = 0, Optional ByVal Col2 As Integer = 0) As Object

        Get
            Dim prvObjDevolver As Object = Nothing
            If Row1 < 0 Then Return prvObjDevolver

            If IsNothing(pubobjFlexGridNativa) Then
                Select Case Setting

                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpText
                        prvObjDevolver = Me.GetData(Row1, Col1)
                        ' DBNull is turned into Nothing so VB6-style callers can test with
                        ' IsNothing.
                        If IsDBNull(prvObjDevolver) Then prvObjDevolver = Nothing
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpValue
                        Dim i As Integer
                        prvObjDevolver = Me.GetData(Row1, Col1)
                        'TRATAMIENTO PARA DEVOLVER SI PUEDE FORMAR UN NUMERO
                        Dim prvStrDevolver As String = ""

                        ' Only strings are parsed; other values, such as numbers already typed,
                        ' are returned as stored.
                        If Not IsNothing(prvObjDevolver) AndAlso prvObjDevolver.GetType().Name = "String" Then
                            ' Collects leading digits and minus signs until the first other
                            ' character. Examples: "12.5" gives 12, "-7kg" gives -7, "abc" gives
                            ' 0, "1-2" gives "1-2" which is not numeric and so 0.
                            For i = 0 To prvObjDevolver.Trim.Length - 1
                                ' The loop runs over the trimmed length but indexes the untrimmed
                                ' string, so " 5" stops at the leading space and yields 0.
                                If IsNumeric(prvObjDevolver.Substring(i, 1)) Or prvObjDevolver.Substring(i, 1).Equals("-") Then
                                    prvStrDevolver = prvStrDevolver + CStr(prvObjDevolver.Substring(i, 1))
                                Else
                                    If Not IsNumeric(prvStrDevolver) Then prvStrDevolver = "0"
                                    Exit For
                                End If
                            Next
                            ' Covers strings read to the end without a stop, e.g. "123" becomes
                            ' 123 and an empty string becomes 0.
                            If Not IsNumeric(prvStrDevolver) Then prvStrDevolver = "0"
                            prvObjDevolver = CDbl(prvStrDevolver)
                        End If

                        If IsDBNull(prvObjDevolver) Then prvObjDevolver = Nothing

                    ' This reads the style the cell shows, so a cell without its own style
                    ' gives the grid's colours.
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpBackColor
                        prvObjDevolver = MyBase.GetCellStyleDisplay(Row1, Col1).BackColor
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpChecked
                        ' Returns the grid's check state for the cell, not a Boolean.
                        prvObjDevolver = Me.GetCellCheck(Row1, Col1)
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpFontBold
                        prvObjDevolver = MyBase.GetCellStyleDisplay(Row1, Col1).Font.Bold
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpForeColor
                        prvObjDevolver = MyBase.GetCellStyleDisplay(Row1, Col1).ForeColor
                End Select
            Else
                Select Case Setting
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpText
                        prvObjDevolver = pubobjFlexGridNativa.GetData(Row1, Col1)
                        If IsDBNull(prvObjDevolver) Then prvObjDevolver = Nothing
                    ' With a native grid attached, flexcpValue returns the raw stored value
                    ' without the numeric parsing used above.
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpValue
                        prvObjDevolver = pubobjFlexGridNativa.GetData(Row1, Col1)
                        If IsDBNull(prvObjDevolver) Then prvObjDevolver = Nothing
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpBackColor
                        prvObjDevolver = pubobjFlexGridNativa.GetCellStyleDisplay(Row1, Col1).BackColor
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpChecked
                        prvObjDevolver = pubobjFlexGridNativa.GetCellCheck(Row1, Col1)
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpFontBold
                        prvObjDevolver = pubobjFlexGridNativa.GetCellStyleDisplay(Row1, Col1).Font.Bold
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpForeColor
                        prvObjDevolver = pubobjFlexGridNativa.GetCellStyleDisplay(Row1, Col1).ForeColor
                End Select
            End If
            Return prvObjDevolver
        End Get
        Set(ByVal Value As Object)

            If IsNothing(pubobjFlexGridNativa) Then
                Select Case Setting
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpText
                        ' Text and value are written the same way, so the cell stores Value as
                        ' given.
                        SetData(Row1, Col1, Value)
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpValue
                        SetData(Row1, Col1, Value)
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpBackColor
                        ' Value must be a System.Drawing.Color here, while CellBackColor takes
                        ' an OLE colour integer. Every cell coloured through this path gets its
                        ' own style.
                        Dim stCellBackColor As C1.Win.C1FlexGrid.CellStyle = MyBase.GetCellRange(Row1, Col1).StyleNew
                        ' CType needs a boxed Color here; an OLE Integer makes the cast fail.
                        stCellBackColor.BackColor = CType(Value, System.Drawing.Color)
                        SetCellStyle(Row1, Col1, stCellBackColor)
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpChecked
                        ' Value is not read; the whole column's DataType becomes Boolean, which
                        ' affects every cell in the column, not only Row1.
                        MyBase.Cols(Col1).DataType = System.Type.GetType("System.Boolean")
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpFontBold
                        ' The font is rebuilt from the new style's own font with only Bold or
                        ' Regular, so italic or underline on that font are not kept.
                        Dim stCellBold As C1.Win.C1FlexGrid.CellStyle = Styles.Add("NewStyleFontBold")
                        If CBool(Value) Then
                            stCellBold.Font = New System.Drawing.Font(stCellBold.Font, System.Drawing.FontStyle.Bold)
                        Else
                            stCellBold.Font = New System.Drawing.Font(stCellBold.Font, System.Drawing.FontStyle.Regular)
                        End If

                        ' SetCellStyle replaces the cell's whole style, so a colour set on the
                        ' cell earlier through its own style is replaced.
                        SetCellStyle(Row1, Col1, stCellBold)
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpForeColor
                        ' Like the back colour case, Value must be a Color and the cell ends up
                        ' with its own style.
                        Dim stCellForeColor As C1.Win.C1FlexGrid.CellStyle = MyBase.GetCellRange(Row1, Col1).StyleNew
                        stCellForeColor.ForeColor = CType(Value, System.Drawing.Color)
                        SetCellStyle(Row1, Col1, stCellForeColor)

                End Select
            Else
                Select Case Setting
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpText
                        pubobjFlexGridNativa.SetData(Row1, Col1, Value)
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpValue
                        pubobjFlexGridNativa.SetData(Row1, Col1, Value)
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpBackColor
                        Dim stCellBackColor As C1.Win.C1FlexGrid.CellStyle = pubobjFlexGridNativa.GetCellRange(Row1, Col1).StyleNew
                        stCellBackColor.BackColor = CType(Value, System.Drawing.Color)
                        pubobjFlexGridNativa.SetCellStyle(Row1, Col1, stCellBackColor)
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpChecked
                        pubobjFlexGridNativa.Cols(Col1).DataType = System.Type.GetType("System.Boolean")
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpFontBold
                        Dim stCellBold As C1.Win.C1FlexGrid.CellStyle = pubobjFlexGridNativa.Styles.Add("NewStyleFontBold")
                        If CBool(Value) Then
                            stCellBold.Font = New System.Drawing.Font(stCellBold.Font, System.Drawing.FontStyle.Bold)
                        Else
                            stCellBold.Font = New System.Drawing.Font(stCellBold.Font, System.Drawing.FontStyle.Regular)
                        End If

                        pubobjFlexGridNativa.SetCellStyle(Row1, Col1, stCellBold)
                    Case ctlFlexConsulta.EnumCellPropertySettings.flexcpForeColor
                        Dim stCellForeColor As C1.Win.C1FlexGrid.CellStyle = pubobjFlexGridNativa.GetCellRange(Row1, Col1).StyleNew
                        stCellForeColor.ForeColor = CType(Value, System.Drawing.Color)
                        pubobjFlexGridNativa.SetCellStyle(Row1, Col1, stCellForeColor)

                End Select
            End If
        End Set
    End Property

    Public Sub SetFocus()
        Me.Focus()
    End Sub

    Public Sub OLEDrag()
        ' Starts a drag with the selected text from Clip and offers only the Move effect.
        Me.DoDragDrop(Me.Clip, DragDropEffects.Move)
    End Sub

    Private prvobjFlexGridNativa As C1.Win.C1FlexGrid.C1FlexGrid

    ''' <summary>
    ''' Contiene la referencia al control flexgrid nativo .NET
    ''' </summary>
    ''' <remarks></remarks>
    Public Property pubobjFlexGridNativa() As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            ' When Nothing, every redirecting member acts on this control; when set, reads and
            ' writes go to that grid.
            Return prvobjFlexGridNativa
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.C1FlexGrid)
            prvobjFlexGridNativa = value
        End Set
    End Property

    Public Shadows Property AllowSorting() As Boolean
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)

            MyBase.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        End Set
    End Property
    ''' <summary>
    ''' Wrapper returned by the DataSource getter when a native grid is attached; it is created once
    ''' and then reused.
    ''' </summary>
    Private prvobjrecordset As UnoEEDatos.clsRecordset
    ''' <summary>
    ''' Last source handed to free-mode binding; the bound branch rebinds to it when it is set.
    ''' </summary>
    Private prvobjrecordsetRef As Object

    ''' <summary>
    ''' Stored before any branch runs, so the getter without a native grid always returns the last
    ''' value assigned, whatever DataMode is.
    ''' </summary>
    Private prvObjDataSourceNet As Object 'Contiene la referencia a la propiedad datasource .net
    Public Shadows Property DataSource() As Object
        Get
            If IsNothing(pubobjFlexGridNativa) Then
                Return prvObjDataSourceNet
            Else
                ' The same clsRecordset instance is refreshed with the native grid's current
                ' DataSource on each read.
                If IsNothing(prvobjrecordset) Then
                    prvobjrecordset = New UnoEEDatos.clsRecordset
                End If

                prvobjrecordset.DataSource = pubobjFlexGridNativa.DataSource
                Return prvobjrecordset
            End If
        End Get

        Set(ByVal value As Object)
            'variable que almacena el valor datasource original utilizado en el diseñador
            prvObjDataSourceNet = value
            ' Only Bound and BoundImmediate use this branch, and only Free uses the next;
            ' BoundBatch and BoundNoRowCount just store the value.
            If Me.DataMode.Equals(DataModeSettings.flexDMBound) Or Me.DataMode.Equals(DataModeSettings.flexDMBoundImmediate) Then
                ' Este codigo te calcula en runtime las los campos que trajo la sentencia de negocio. Debe estar disparado cuando esta en datamode = databoud_real
                If IsNothing(pubobjFlexGridNativa) Then
                    ' prvobjrecordsetRef is set only by the free-mode branch, so this path runs
                    ' until free-mode binding has happened once.
                    If IsNothing(prvobjrecordsetRef) Then
                        ' A DataTable or Nothing is bound directly; header captions are saved
                        ' first because binding rewrites the fixed row.
                        If TypeName(value).Equals("DataTable") Or IsNothing(value) Then
                            'Capturo el nombre de las columnas y las paso a una estructura temporal
                            Dim arrCaptions As New List(Of String)
                            For i As Integer = 0 To MyBase.Cols.Count - 1
                                arrCaptions.Add(MyBase.Cols(i).Caption.ToString)
                            Next
                            'Permitirle al programador que envié ya la datasource
                            MyBase.DataSource = value

                            'Vuelve a poner los nombres de las columnas en las celdas fixed
                            For i As Integer = 0 To MyBase.Cols.Count - 1
                                ' arrCaptions has one entry per column counted before binding, so
                                ' this loop assumes binding left no more columns than that.
                                Me.Rows(0)(i) = CObj(arrCaptions(i))
                            Next
                        Else
                            'Acá si le está pasando un recordset
                            If Not MyBase.AutoGenerateColumns And _
                                (IsNothing(MyBase.Cols.Item(0).Name) _
                                Or MyBase.Cols.Item(0).Name = "") Then
                                ' Late-bound recordset: columns are sized to the source's fields
                                ' plus the fixed columns, e.g. 1 fixed column and 5 fields give 6
                                ' columns, with columns 1 to 5 named after fields 0 to 4.
                                If Not IsNothing(value) AndAlso Not IsNothing(value.Datasource) AndAlso Not IsNothing(value.Datasource.Rows) AndAlso value.Datasource.Rows.Count > 0 Then
                                    MyBase.Cols.Count = value.getDataFields.Table.Columns.Count + MyBase.Cols.Fixed
                                    For i As Integer = MyBase.Cols.Fixed To MyBase.Cols.Count - 1
                                        MyBase.Cols.Item(i).Name = value.getDataFields.Table.Columns(i - MyBase.Cols.Fixed).ColumnName

                                    Next

                                End If
                            End If
                            ' The grid binds to the table inside the wrapper, not to the wrapper
                            ' itself.
                            MyBase.DataSource = value.DataSource
                        End If

                    Else
                        ' Rebinds to the source last used in free mode rather than to the value
                        ' just passed.
                        If TypeName(prvobjrecordsetRef).Equals("DataTable") Then
                            MyBase.DataSource = prvobjrecordsetRef
                        Else

                            'Acá si le está pasando un recordset
                            If Not MyBase.AutoGenerateColumns And IsNothing(MyBase.Cols.Item(0).Name) Then
                                For i As Integer = 0 To MyBase.Cols.Count - 1

                                    With MyBase.Cols(i)
                                        ' Field names are taken from index 0 for every column
                                        ' including fixed ones, unlike the offset by Cols.Fixed
                                        ' used in the first branch.
                                        Dim auxColumnName As Object = value.getDataFields.Table.Columns(i)
                                        .Name = auxColumnName.ColumnName
                                    End With

                                Next
                            End If
                            MyBase.DataSource = prvobjrecordsetRef.DataSource
                        End If
                    End If
                Else
                    If TypeOf value Is UnoEEDatos.clsRecordset Then
                        ' For a clsRecordset the wrapper's DataSource is stored, and the native
                        ' grid is not rebound in this case.
                        prvobjrecordset = value.DataSource()

                    Else 'si no es un unoee lo pasa a unoee, ya que si no tendria que ser consto wm copy()


                        If IsNothing(prvobjrecordset) Then prvobjrecordset = New UnoEEDatos.clsRecordset
                        prvobjrecordset.DataSource = value
                        ' A non-clsRecordset value is wrapped for the DataSource getter and also
                        ' bound to the native grid.
                        pubobjFlexGridNativa.DataSource = value

                    End If

                End If

                'ESTA LINEA DEVUELVE LA REFERENCIA A FLEX
                If Not IsNothing(prvObjDataSourceNet) Then
                    ' Late-bound: a non-Nothing value given in bound mode must expose a writable
                    ' pubobjFlexGrid member, which receives this control so the source can reach
                    ' the grid.
                    prvObjDataSourceNet.pubobjFlexGrid = Me
                End If

            ElseIf Me.DataMode.Equals(DataModeSettings.flexDMFree) Then 'cuando datamode sea bound el control solo proceso con la fuente de datos no si tiene filas o no
                If IsNothing(pubobjFlexGridNativa) Then 'ACA SE DEBERIA TRATAR AL GRID COMO UNO NORMAL

                    If TypeName(value).Equals("DataTable") Then 'CUANDO ESTO ES A UN DATASET DEBE RECIBIR EL DATASOURCE, NO EL TABLE
                        'Control DataBinding
                        MyBase.DataSource = value.Copy()
                        prvobjrecordsetRef = value
                    Else
                        ' Detached so that the row inserts, range removal and cursor moves below
                        ' neither sync a recordset nor raise RowColChange_Vb6; it is reattached at
                        ' the end.
                        RemoveHandler MyBase.RowColChange, AddressOf UnoEEFlexGridVb6_RowColChange

                        If Not IsNothing(value) Then
                            ' value is used late-bound and must expose DataSource.Rows, as a
                            ' clsRecordset does.
                            If Me.Rows.Count > 0 Then
                                Dim arrCaptions As New List(Of String)
                                For i As Integer = 0 To MyBase.Cols.Count - 1
                                    'Capturo el nombre de las columnas y las paso a una estructura temporal
                                    If Not IsNothing(Me.Rows.Item(0).Item(i)) Then
                                        arrCaptions.Add(Me.Rows.Item(0).Item(i).ToString)
                                    Else
                                        arrCaptions.Add("")
                                    End If
                                Next

                                'Se limpia el datasource
                                MyBase.DataSource = Nothing
                                'Se limpian las filas, tienen que quedar solo las fijas
                                If Me.Rows.Count > 1 Then
                                    ' Removes every row except row 0, the single header row this
                                    ' loading path assumes.
                                    Me.Rows.RemoveRange(1, Me.Rows.Count() - 1)
                                End If

                                ' When Cols shrank earlier, the columns are rebuilt from the
                                ' snapshot; otherwise the captured captions are written back.
                                If Not prvBlnUsarCopyFlex Then 'copia

                                    'Vuelve a poner los nombres de las columnas en la primera fila
                                    For i As Integer = 0 To MyBase.Cols.Count - 1
                                        Me.Rows(0).Item(i) = arrCaptions(i)
                                    Next

                                Else ' cuando hay que quitar columnas es la unica forma que lo pude hacer sin destruir el control

                                    '---> Borro todas las columnas del grid
                                    MyBase.Cols.RemoveRange(0, MyBase.Cols.Count)
                                    '---> Mapeo las columnas
                                    For intCol As Integer = 0 To value.Datasource.Columns.Count - 1
                                        copiarColumna(Me, prvCopyFlex.Cols.Item(intCol), intCol)
                                    Next
                                    prvBlnUsarCopyFlex = False
                                    prvCopyFlex = Nothing

                                End If

                            End If

                            'Se mapean los datos uno a uno para que no se destruya el database
                            ' => Siempre mapea a partir de la fila 2.
                            For intRow As Integer = 1 To value.DataSource.Rows.Count
                                ' Each row is inserted and filled cell by cell, e.g. a source of 3
                                ' rows fills grid rows 1 to 3; every grid column reads the source
                                ' column with the same index, so the source needs at least as many
                                ' columns as the grid.
                                Me.Rows.Insert(intRow)
                                For intCol As Integer = 0 To MyBase.Cols.Count - 1
                                    ' ToString stores every value as text, so DBNull becomes an
                                    ' empty string and numbers lose their type.
                                    Me.Rows(intRow).Item(intCol) = value.DataSource.Rows(intRow - 1)(intCol).ToString
                                Next
                            Next

                            ' Trims any extra rows, leaving one header row plus one row per source
                            ' record.
                            Me.Rows.Count = 1 + value.DataSource.Rows.Count
                            Me.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Simple

                        End If

                        prvobjrecordsetRef = value

                        ' The cursor moves to the header row while RowColChange is still detached,
                        ' so no row sync fires for this move.
                        Me.Row = 0
                        Me.TopRow = 0
                        Me.RowSel = 0

                        AddHandler MyBase.RowColChange, AddressOf UnoEEFlexGridVb6_RowColChange

                    End If

                Else
                    If TypeOf value Is UnoEEDatos.clsRecordset Then
                        ' Keeps a copy of the wrapper's table and a reference to the original; the
                        ' native grid is not rebound in this case.
                        prvobjrecordset = value.DataSource.Copy()
                        prvobjrecordsetRef = value.DataSource

                    Else
                        If IsNothing(prvobjrecordset) Then
                            prvobjrecordset = New UnoEEDatos.clsRecordset
                            prvobjrecordsetRef = value
                        End If
                        ' Two separate Copy calls, so the wrapper and the native grid hold
                        ' independent tables.
                        prvobjrecordset.DataSource = value.Copy
                        pubobjFlexGridNativa.DataSource = value.Copy

                        prvobjrecordsetRef = value
                    End If

                End If
            End If

        End Set

    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property FontSize() As Integer
        Get
            ' CInt rounds the Single size, e.g. 9.75 reports as 10.
            Return CInt(MyBase.Font.Size)
        End Get
        Set(ByVal Value As Integer)
            ' A new Font keeps the family and style and changes only the size.
            MyBase.Font = New Font(MyBase.Font.FontFamily, CType(Value, Single), MyBase.Font.Style)
        End Set
    End Property


    Public Property IsSubtotal(ByVal Row As Integer) As Boolean
        Get
            ' Negative rows report False; the setter has no such check and passes the row on.
            If Row >= 0 Then
                If IsNothing(pubobjFlexGridNativa) Then
                    Return MyBase.Rows(Row).IsNode
                Else
                    Return pubobjFlexGridNativa.Rows(Row).IsNode
                End If
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)

            If IsNothing(pubobjFlexGridNativa) Then
                MyBase.Rows(Row).IsNode = CBool(value)
            Else
                pubobjFlexGridNativa.Rows(Row).IsNode = CBool(value)
            End If
        End Set
    End Property

    Public Overloads Property Editable() As Boolean
        Get
            ' Editable maps straight onto AllowEditing.
            Return MyBase.AllowEditing
        End Get
        Set(ByVal value As Boolean)
            MyBase.AllowEditing = value
        End Set
    End Property

    Public Overloads Property AllowSelection() As Boolean
        Get
            ' The getter returns Control.CanSelect, while the setter changes SelectionMode: False
            ' gives cell selection and True gives list-box selection.
            Return MyBase.CanSelect
        End Get
        Set(ByVal value As Boolean)
            If value = False Then
                Me.SelectionMode = SelModeSettings.flexSelectionFree
            Else
                Me.SelectionMode = SelModeSettings.flexSelectionListBox
            End If
        End Set
    End Property


    Public Overloads Property OLEDragMode() As C1.Win.C1FlexGrid.DragModeEnum
        Get
            Return MyBase.DragMode
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.DragModeEnum)
            MyBase.DragMode = value
        End Set
    End Property

    Public Overloads Property OLEDropMode() As C1.Win.C1FlexGrid.DropModeEnum
        Get
            Return MyBase.DropMode
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.DropModeEnum)
            MyBase.DropMode = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property FontBold() As Boolean
        Get
            Return MyBase.Font.Bold
        End Get
        Set(ByVal Value As Boolean)
            ' The new style comes from ModificarFontStyle, which receives the bold flag; the font
            ' is rebuilt from the current one with that style.
            MyBase.Font = New System.Drawing.Font(MyBase.Font, ModificarFontStyle(Me, pubEnumFontStyle.Bold, Value))
        End Set
    End Property

    Public Overloads Property ColAlignment(ByVal Col As Integer) As C1.Win.C1FlexGrid.TextAlignEnum
        Get
            If IsNothing(pubobjFlexGridNativa) Then
                ' The getter reads only TextAlign; the setter writes the same value to the text
                ' and image alignments of both data and fixed cells.
                Return MyBase.Cols(Col).TextAlign
            Else
                Return pubobjFlexGridNativa.Cols(Col).TextAlign
            End If
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.TextAlignEnum)
            If IsNothing(pubobjFlexGridNativa) Then
                MyBase.Cols(Col).TextAlign = value
                MyBase.Cols(Col).TextAlignFixed = value
                MyBase.Cols(Col).ImageAlign = value
                MyBase.Cols(Col).ImageAlignFixed = value

            Else
                pubobjFlexGridNativa.Cols(Col).TextAlign = value
                pubobjFlexGridNativa.Cols(Col).TextAlignFixed = value
                pubobjFlexGridNativa.Cols(Col).ImageAlign = value
                pubobjFlexGridNativa.Cols(Col).ImageAlignFixed = value
            End If
        End Set
    End Property

    '/ Esto estaba cambiado como estaba me permite ocultar solo columna visibles, lo banco
    Public Overloads Property ColHidden(ByVal Col As Integer) As Boolean
        Get
            If IsNothing(pubobjFlexGridNativa) Then
                ' Stored as Visible and inverted on both read and write, so True means the column
                ' is hidden.
                Return Not MyBase.Cols(Col).Visible
            Else
                Return Not pubobjFlexGridNativa.Cols(Col).Visible
            End If

        End Get
        Set(ByVal value As Boolean)
            If IsNothing(pubobjFlexGridNativa) Then
                MyBase.Cols(Col).Visible = Not value
            Else
                pubobjFlexGridNativa.Cols(Col).Visible = Not value
            End If
        End Set
    End Property

    Public Overloads ReadOnly Property ColPos(ByVal Col As Integer) As Long
        Get
            If IsNothing(pubobjFlexGridNativa) Then
                ' A column's left edge in pixels is converted to twips.
                Return PixelsToTwipsXVb6(Me, CInt(MyBase.Cols(Col).Left))
            Else
                Return PixelsToTwipsXVb6(Me, CInt(pubobjFlexGridNativa.Cols(Col).Left))
            End If

        End Get
    End Property

    ''' <summary>
    ''' Defaults to 0, flexDMFree, which matches the DefaultValue attribute.
    ''' </summary>
    Private prvObjDataMode As DataModeSettings
    <System.ComponentModel.DefaultValue(DataModeSettings.flexDMFree)> _
    Public Shadows Property DataMode() As DataModeSettings
        Get
            Return prvObjDataMode
        End Get
        Set(ByVal Value As DataModeSettings)
            prvObjDataMode = Value
            ' Reassigning DataSource re-runs binding under the new mode. Without a native grid the
            ' getter returns the raw stored value; with one it returns the clsRecordset wrapper,
            ' which is what gets rebound.
            If Not Me.DesignMode Then
                Me.DataSource = Me.DataSource
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property AllowUserResizing() As C1.Win.C1FlexGrid.AllowResizingEnum
        Get
            Return MyBase.AllowResizing
        End Get
        Set(ByVal value As C1.Win.C1FlexGrid.AllowResizingEnum)
            MyBase.AllowResizing = value
        End Set
    End Property

    ''' <summary>
    ''' Read only by the CellBackColor setter, where it chooses between colouring one cell and the
    ''' whole selection.
    ''' </summary>
    Private prvObjFillStyle As FillStyleSettings
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property FillStyle() As FillStyleSettings
        Get
            Return prvObjFillStyle
        End Get
        Set(ByVal Value As FillStyleSettings)
            prvObjFillStyle = CType(Value, FillStyleSettings)
        End Set
    End Property


    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property FixedCols() As Integer
        Get
            If IsNothing(pubobjFlexGridNativa) Then
                Return MyBase.Cols.Fixed
            End If
            ' Returns the native grid's fixed column count when one is attached.
            Return pubobjFlexGridNativa.Cols.Fixed
        End Get
        Set(ByVal Value As Integer)
            If IsNothing(pubobjFlexGridNativa) Then
                MyBase.Cols.Fixed = Value
            Else
                pubobjFlexGridNativa.Cols.Fixed = Value
            End If

        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property ExplorerBar() As ExplorerBarSettings
        Get
            ' The three settings must match one listed combination exactly; any other combination
            ' falls through, and the property returns its zero default, flexExNone.
            If MyBase.AllowDragging.Equals(C1.Win.C1FlexGrid.AllowDraggingEnum.None) And CInt(AllowSorting) = 0 And MyBase.ShowSortPosition.Equals(C1.Win.C1FlexGrid.ShowSortPositionEnum.None) Then
                Return ExplorerBarSettings.flexExNone
            ElseIf MyBase.AllowDragging.Equals(C1.Win.C1FlexGrid.AllowDraggingEnum.Both) And CInt(AllowSorting) = 0 And MyBase.ShowSortPosition.Equals(C1.Win.C1FlexGrid.ShowSortPositionEnum.None) Then
                Return ExplorerBarSettings.flexExMove
            ElseIf MyBase.AllowDragging.Equals(C1.Win.C1FlexGrid.AllowDraggingEnum.None) And CInt(AllowSorting) = 1 And MyBase.ShowSortPosition.Equals(C1.Win.C1FlexGrid.ShowSortPositionEnum.None) Then
                Return ExplorerBarSettings.flexExSort
            ElseIf MyBase.AllowDragging.Equals(C1.Win.C1FlexGrid.AllowDraggingEnum.Both) And CInt(AllowSorting) = 1 And MyBase.ShowSortPosition.Equals(C1.Win.C1FlexGrid.ShowSortPositionEnum.None) Then
                Return ExplorerBarSettings.flexExSortAndMove
            ElseIf MyBase.AllowDragging.Equals(C1.Win.C1FlexGrid.AllowDraggingEnum.None) And CInt(AllowSorting) = 1 And MyBase.ShowSortPosition.Equals(C1.Win.C1FlexGrid.ShowSortPositionEnum.Column) Then
                Return ExplorerBarSettings.flexExSortShow
            ElseIf MyBase.AllowDragging.Equals(C1.Win.C1FlexGrid.AllowDraggingEnum.Both) And CInt(AllowSorting) = 1 And MyBase.ShowSortPosition.Equals(C1.Win.C1FlexGrid.ShowSortPositionEnum.Column) Then
                Return ExplorerBarSettings.flexExSortShowAndMove
            ElseIf MyBase.AllowDragging.Equals(C1.Win.C1FlexGrid.AllowDraggingEnum.Rows) And CInt(AllowSorting) = 0 And MyBase.ShowSortPosition.Equals(C1.Win.C1FlexGrid.ShowSortPositionEnum.None) Then
                Return ExplorerBarSettings.flexExMoveRows
            End If
        End Get
        Set(ByVal Value As ExplorerBarSettings)
            ' Each case sets dragging, sorting and the sort indicator together, so the getter can
            ' recognise the combination afterwards.
            Select Case Value
                Case ExplorerBarSettings.flexExNone
                    'Usuario -> prohibido reorganizar columnas
                    MyBase.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
                    'Usuario -> prohibido ordenar columnas
                    AllowSorting = False
                    'Usuario -> prohibido mostrar indicadores de ordeacion
                    MyBase.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
                Case ExplorerBarSettings.flexExMove
                    'Usuario -> permitido reorganizar columnas
                    MyBase.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.Both
                    'Usuario -> prohibido ordenar columnas
                    AllowSorting = False
                    'Usuario -> prohibido mostrar indicadores de ordeacion
                    MyBase.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
                Case ExplorerBarSettings.flexExSort
                    'Usuario -> prohibido reorganizar columnas
                    MyBase.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
                    'Usuario -> permitido ordenar columnas
                    AllowSorting = True
                    'Usuario -> prohibido mostrar indicadores de ordeacion
                    MyBase.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
                Case ExplorerBarSettings.flexExSortAndMove
                    'Usuario -> permitido reorganizar columnas
                    MyBase.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.Both
                    'Usuario -> permitido ordenar columnas
                    AllowSorting = True
                    'Usuario -> prohibido mostrar indicadores de ordeacion
                    MyBase.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
                Case ExplorerBarSettings.flexExSortShow
                    'Usuario -> prohibido reorganizar columnas
                    MyBase.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
                    'Usuario -> permitido ordenar columnas
                    AllowSorting = True
                    'Usuario -> mostrar indicadores de ordeacion
                    MyBase.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Column
                Case ExplorerBarSettings.flexExSortShowAndMove
                    'Usuario -> permitido reorganizar columnas
                    MyBase.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.Both
                    'Usuario -> permitido ordenar columnas
                    AllowSorting = True
                    'Usuario -> mostrar indicadores de ordeacion
                    MyBase.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.Column
                Case ExplorerBarSettings.flexExMoveRows
                    'Usuario -> permitido reorganizar filas
                    MyBase.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.Rows
                    'Usuario -> prohibido ordenar columnas
                    AllowSorting = False
                    'Usuario -> prohibido mostrar indicadores de ordeacion
                    MyBase.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            End Select
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property GridLines() As GridStyleSettings
        Get
            Dim objRet As GridStyleSettings

            ' Grid lines are derived from the Normal style's border style and direction only.
            Dim stlBorder As C1.Win.C1FlexGrid.BorderStyleEnum = MyBase.Styles.Normal.Border.Style
            Dim dirBorder As C1.Win.C1FlexGrid.BorderDirEnum = MyBase.Styles.Normal.Border.Direction

            ' flexGridNone and flexGridDataGrid write the same pair, so both read back as
            ' flexGridDataGrid; Explorer and Excel write Flat with Both and read back as
            ' flexGridFlat because that test comes first.
            If stlBorder.Equals(C1.Win.C1FlexGrid.BorderStyleEnum.None) And dirBorder.Equals(C1.Win.C1FlexGrid.BorderDirEnum.Both) Then
                objRet = GridStyleSettings.flexGridDataGrid
            ElseIf stlBorder.Equals(C1.Win.C1FlexGrid.BorderStyleEnum.Flat) And dirBorder.Equals(C1.Win.C1FlexGrid.BorderDirEnum.Both) Then
                objRet = GridStyleSettings.flexGridFlat
            ElseIf stlBorder.Equals(C1.Win.C1FlexGrid.BorderStyleEnum.Inset) And dirBorder.Equals(C1.Win.C1FlexGrid.BorderDirEnum.Both) Then
                objRet = GridStyleSettings.flexGridInset
            ElseIf stlBorder.Equals(C1.Win.C1FlexGrid.BorderStyleEnum.Raised) And dirBorder.Equals(C1.Win.C1FlexGrid.BorderDirEnum.Both) Then
                objRet = GridStyleSettings.flexGridRaised
            ElseIf stlBorder.Equals(C1.Win.C1FlexGrid.BorderStyleEnum.Flat) And dirBorder.Equals(C1.Win.C1FlexGrid.BorderDirEnum.Horizontal) Then
                objRet = GridStyleSettings.flexGridFlatHorz
            ElseIf stlBorder.Equals(C1.Win.C1FlexGrid.BorderStyleEnum.Inset) And dirBorder.Equals(C1.Win.C1FlexGrid.BorderDirEnum.Horizontal) Then
                objRet = GridStyleSettings.flexGridInsetHorz
            ElseIf stlBorder.Equals(C1.Win.C1FlexGrid.BorderStyleEnum.Raised) And dirBorder.Equals(C1.Win.C1FlexGrid.BorderDirEnum.Horizontal) Then
                objRet = GridStyleSettings.flexGridRaisedHorz
            ElseIf stlBorder.Equals(C1.Win.C1FlexGrid.BorderStyleEnum.Flat) And dirBorder.Equals(C1.Win.C1FlexGrid.BorderDirEnum.Vertical) Then
                objRet = GridStyleSettings.flexGridFlatVert
            ElseIf stlBorder.Equals(C1.Win.C1FlexGrid.BorderStyleEnum.Inset) And dirBorder.Equals(C1.Win.C1FlexGrid.BorderDirEnum.Vertical) Then
                objRet = GridStyleSettings.flexGridInsetVert
            ElseIf stlBorder.Equals(C1.Win.C1FlexGrid.BorderStyleEnum.Raised) And dirBorder.Equals(C1.Win.C1FlexGrid.BorderDirEnum.Vertical) Then
                objRet = GridStyleSettings.flexGridRaisedVert
            ElseIf stlBorder.Equals(C1.Win.C1FlexGrid.BorderStyleEnum.Flat) And dirBorder.Equals(C1.Win.C1FlexGrid.BorderDirEnum.Both) Then
                objRet = GridStyleSettings.flexGridExcel
            End If

            ' A combination not listed returns the zero default, flexGridNone.
            Return objRet
        End Get
        Set(ByVal Value As GridStyleSettings)

            ' The Skip cases change nothing, so the border stays as it was.
            Select Case Value
                Case GridStyleSettings.flexGridNone
                    '1-) Sin borde
                    MyBase.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                    '2-) Todos
                    MyBase.Styles.Normal.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both

                Case GridStyleSettings.flexGridFlat
                    '1-) Gray
                    MyBase.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                    '2-) All
                    MyBase.Styles.Normal.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both
                Case GridStyleSettings.flexGridInset
                    '1-) Gray
                    MyBase.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Inset
                    '2-) Todos
                    MyBase.Styles.Normal.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both
                Case GridStyleSettings.flexGridRaised
                    '1-) Gris
                    MyBase.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
                    '2-) todos
                    MyBase.Styles.Normal.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both

                Case GridStyleSettings.flexGridFlatHorz
                    '1-) Gray
                    MyBase.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                    '2-) Horizontal
                    MyBase.Styles.Normal.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Horizontal

                Case GridStyleSettings.flexGridInsetHorz
                    '1-) Gray
                    MyBase.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Inset
                    '2-) Horizontal
                    MyBase.Styles.Normal.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Horizontal

                Case GridStyleSettings.flexGridRaisedHorz
                    '1-) Gris
                    MyBase.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
                    '2-) Horizontal
                    MyBase.Styles.Normal.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Horizontal
                Case GridStyleSettings.flexGridSkipHorz
                    'NO USAR NADA DE ESTO

                Case GridStyleSettings.flexGridFlatVert
                    '1-) Gray
                    MyBase.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                    '2-) Vertical
                    MyBase.Styles.Normal.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Vertical

                Case GridStyleSettings.flexGridInsetVert
                    MyBase.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Inset
                    '2-) Vertical
                    MyBase.Styles.Normal.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Vertical
                Case GridStyleSettings.flexGridRaisedVert
                    MyBase.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Raised
                    '2-) Vertical
                    MyBase.Styles.Normal.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Vertical
                Case GridStyleSettings.flexGridSkipVert
                    'NO USAR NADA DE ESTO

                Case GridStyleSettings.flexGridExplorer
                    '1-) Gris
                    MyBase.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                    '2-) All
                    MyBase.Styles.Normal.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both

                Case GridStyleSettings.flexGridExcel
                    '1-) Gris
                    MyBase.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
                    '2-) All
                    MyBase.Styles.Normal.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both
                Case GridStyleSettings.flexGridDataGrid
                    '1-) Sin borde
                    MyBase.Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                    '2-) All
                    MyBase.Styles.Normal.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both
            End Select
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property MergeCells() As MergeSettings
        Get
            Dim objRetorno As MergeSettings
            ' Each AllowMergingEnum value maps to exactly one MergeSettings value in both
            ' directions, so this property round-trips.
            Select Case MyBase.AllowMerging

                Case C1.Win.C1FlexGrid.AllowMergingEnum.None
                    objRetorno = MergeSettings.flexMergeNever
                Case C1.Win.C1FlexGrid.AllowMergingEnum.Free
                    objRetorno = MergeSettings.flexMergeFree
                Case C1.Win.C1FlexGrid.AllowMergingEnum.RestrictRows
                    objRetorno = MergeSettings.flexMergeRestrictRows
                Case C1.Win.C1FlexGrid.AllowMergingEnum.RestrictCols
                    objRetorno = MergeSettings.flexMergeRestrictColumns
                Case C1.Win.C1FlexGrid.AllowMergingEnum.RestrictAll
                    objRetorno = MergeSettings.flexMergeRestrictAll
                Case C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
                    objRetorno = MergeSettings.flexMergeFixedOnly
                Case C1.Win.C1FlexGrid.AllowMergingEnum.Spill
                    objRetorno = MergeSettings.flexMergeSpill
                Case C1.Win.C1FlexGrid.AllowMergingEnum.Nodes
                    objRetorno = MergeSettings.flexMergeOutline
            End Select

            Return objRetorno
        End Get
        Set(ByVal Value As MergeSettings)
            Select Case Value

                Case MergeSettings.flexMergeNever
                    MyBase.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.None ' 0
                Case MergeSettings.flexMergeFree
                    MyBase.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free '1
                Case MergeSettings.flexMergeRestrictRows
                    MyBase.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictRows '2
                Case MergeSettings.flexMergeRestrictColumns
                    MyBase.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictCols '3
                Case MergeSettings.flexMergeRestrictAll
                    MyBase.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.RestrictAll '4
                Case MergeSettings.flexMergeFixedOnly
                    MyBase.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly '5
                Case MergeSettings.flexMergeSpill
                    MyBase.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Spill '6
                Case MergeSettings.flexMergeOutline
                    MyBase.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Nodes '7
            End Select
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property TextMatrix(ByVal Row As Integer, ByVal Col As Integer) As String
        Get
            If IsNothing(pubobjFlexGridNativa) Then
                ' Cols(Col)(Row) is the column's row indexer, so the arguments keep VB6's (Row,
                ' Col) order while the lookup is column first.
                Return CStr(MyBase.Cols(Col)(Row))
            Else
                Return CStr(pubobjFlexGridNativa.Cols(Col)(Row))
            End If
        End Get
        Set(ByVal value As String)
            If IsNothing(pubobjFlexGridNativa) Then
                MyBase.Cols(Col)(Row) = value
            Else
                pubobjFlexGridNativa.Cols(Col)(Row) = value
            End If
        End Set
    End Property

    Public Overloads Sub Clear()
        ' Runs the shadowed DataSource setter first, so unbinding follows the current DataMode
        ' before the cells are cleared.
        Me.DataSource = Nothing
        CType(MyBase.Cols, C1.Win.C1FlexGrid.RowColCollection).Grid.Clear()
        CType(Me.Rows, C1.Win.C1FlexGrid.RowColCollection).Grid.Clear()
        ' Removes custom cell styles as well, including those created by Cell and CellBackColor.
        Me.Styles.Clear()

        MyBase.Clear()
    End Sub

    Public ReadOnly Property ValueMatrix(ByVal Row As Integer, ByVal Col As Integer) As Double
        Get
            ' Reads this grid even when a native grid is attached; a value that is not numeric as
            ' a whole gives 0, e.g. "12abc" gives 0 here but 12 through Cell(flexcpValue).
            If IsNumeric(MyBase.Cols(Col)(Row)) Then
                Return CType(MyBase.Cols(Col)(Row), Double)
            Else
                Return 0
            End If

        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property OutlineCol() As Integer
        Get
            ' The outline column is the tree's column in the base grid.
            Return MyBase.Tree.Column
        End Get
        Set(ByVal Value As Integer)
            MyBase.Tree.Column = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property OutlineBar() As C1.Win.C1FlexGrid.TreeStyleFlags
        Get
            Return MyBase.Tree.Style
        End Get
        Set(ByVal Value As C1.Win.C1FlexGrid.TreeStyleFlags)
            MyBase.Tree.Style = Value
        End Set
    End Property

    Public Property IsCollapsed(ByVal Row As Long) As CollapsedSettings
        Get
            ' Row is Long for VB6 compatibility and is narrowed with CInt.
            If MyBase.Rows(CInt(Row)).IsCollapsed Then
                Return CollapsedSettings.flexOutlineCollapsed
            Else
                Return CollapsedSettings.flexOutlineExpanded
            End If
        End Get
        Set(ByVal value As CollapsedSettings)
            Select Case value
                ' The 1 also matches flexOutlineSubtotals, so asking for subtotals expands the
                ' node.
                Case CollapsedSettings.flexOutlineExpanded, 1
                    MyBase.Rows(CInt(Row)).Node.Expanded = True
                Case CollapsedSettings.flexOutlineCollapsed
                    MyBase.Rows(CInt(Row)).Node.Collapsed = True
            End Select
        End Set
    End Property

    Public Property RowOutlineLevel(ByVal Row As Integer) As Short
        Get
            ' Reads the node level of the row in the base grid, narrowed to Short.
            Return CType(MyBase.Rows(Row).Node.Level, Short)
        End Get
        Set(ByVal Value As Short)
            MyBase.Rows(Row).Node.Level = Value
        End Set
    End Property


    Public Overloads Property RowHeight(ByVal Row As Integer) As Integer
        Get
            ' Row heights are kept in pixels and exposed in twips.
            Return PixelsToTwipsYVb6(Me, MyBase.Rows(Row).Height)
        End Get
        Set(ByVal value As Integer)
            MyBase.Rows(Row).Height = TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    Public Overloads ReadOnly Property RowPos(ByVal Row As Integer) As Integer
        Get
            ' The row's top edge in pixels converted to twips.
            Return PixelsToTwipsYVb6(Me, MyBase.Rows(Row).Top)
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property FrozenCols() As Integer
        Get
            If IsNothing(pubobjFlexGridNativa) Then
                ' Frozen columns are read and written through the RowColCollection view of the
                ' active grid.
                Return CType(MyBase.Cols, C1.Win.C1FlexGrid.RowColCollection).Frozen
            End If
            Return CType(pubobjFlexGridNativa.Cols, C1.Win.C1FlexGrid.RowColCollection).Frozen
        End Get
        Set(ByVal Value As Integer)
            If IsNothing(pubobjFlexGridNativa) Then
                CType(MyBase.Cols, C1.Win.C1FlexGrid.RowColCollection).Frozen = Value
            Else
                CType(pubobjFlexGridNativa.Cols, C1.Win.C1FlexGrid.RowColCollection).Frozen = Value
            End If

        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public WriteOnly Property Sort() As SortSettings
        Set(ByVal Value As SortSettings)
            ' Numeric, string and generic variants all collapse to plain Ascending or Descending,
            ' and both case-insensitive variants become IgnoreCase alone.
            Dim flagSort As C1.Win.C1FlexGrid.SortFlags

            Select Case Value
                Case SortSettings.flexSortNone
                    flagSort = C1.Win.C1FlexGrid.SortFlags.None
                Case SortSettings.flexSortGenericAscending
                    flagSort = C1.Win.C1FlexGrid.SortFlags.Ascending
                Case SortSettings.flexSortGenericDescending
                    flagSort = C1.Win.C1FlexGrid.SortFlags.Descending
                Case SortSettings.flexSortNumericAscending
                    flagSort = C1.Win.C1FlexGrid.SortFlags.Ascending
                Case SortSettings.flexSortNumericDescending
                    flagSort = C1.Win.C1FlexGrid.SortFlags.Descending
                Case SortSettings.flexSortStringNoCaseAscending
                    flagSort = C1.Win.C1FlexGrid.SortFlags.IgnoreCase
                Case SortSettings.flexSortStringNoCaseDescending
                    flagSort = C1.Win.C1FlexGrid.SortFlags.IgnoreCase
                Case SortSettings.flexSortStringAscending
                    flagSort = C1.Win.C1FlexGrid.SortFlags.Ascending
                Case SortSettings.flexSortStringDescending
                    flagSort = C1.Win.C1FlexGrid.SortFlags.Descending
                ' flexSortCustom leaves flagSort at its zero default.
                Case SortSettings.flexSortCustom
                    'No hay equivalente para utilizar
                Case SortSettings.flexSortUseColSort
                    flagSort = C1.Win.C1FlexGrid.SortFlags.UseColSort
            End Select

            If IsNothing(pubobjFlexGridNativa) Then
                ' The sorted column is this grid's ColSel, including when the sort runs on the
                ' native grid.
                MyBase.Sort(flagSort, MyBase.ColSel)
            Else
                pubobjFlexGridNativa.Sort(flagSort, MyBase.ColSel)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Members take 0 to 10 in order, which the Select Case blocks above and in ColSort match by
    ''' name.
    ''' </summary>
    Public Enum SortSettings

        flexSortNone 'Sin clasificación
        flexSortGenericAscending ' Ascendente
        flexSortGenericDescending 'Descendente
        flexSortNumericAscending 'Numérico ascendente
        flexSortNumericDescending 'Numérico descendente
        flexSortStringNoCaseAscending 'Sin distinción de mayúsculas y minúsculas de texto ascendente
        flexSortStringNoCaseDescending 'Sin distinción de mayúsculas y minúsculas de texto descendente
        flexSortStringAscending 'Texto ascendente
        flexSortStringDescending 'Texto descendente
        flexSortCustom 'Personalizado
        flexSortUseColSort
    End Enum

    Public Property SelectionMode() As SelModeSettings
        Get
            Dim objRet As SelModeSettings

            ' Any base mode not listed, such as a range mode, leaves objRet at zero, which reads
            ' as flexSelectionFree.
            If MyBase.SelectionMode.Equals(C1.Win.C1FlexGrid.SelectionModeEnum.Cell) Then
                objRet = SelModeSettings.flexSelectionFree
            ElseIf MyBase.SelectionMode.Equals(C1.Win.C1FlexGrid.SelectionModeEnum.Row) Then
                objRet = SelModeSettings.flexSelectionByRow
            ElseIf MyBase.SelectionMode.Equals(C1.Win.C1FlexGrid.SelectionModeEnum.Column) Then
                objRet = SelModeSettings.flexSelectionByColumn
            ElseIf MyBase.SelectionMode.Equals(C1.Win.C1FlexGrid.SelectionModeEnum.ListBox) Then
                objRet = SelModeSettings.flexSelectionListBox
            End If
            Return objRet
        End Get
        Set(ByVal Value As SelModeSettings)
            ' Each VB6 value maps to one base mode, so these four round-trip through the getter.
            If Value.Equals(SelModeSettings.flexSelectionFree) Then
                MyBase.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
            ElseIf Value.Equals(SelModeSettings.flexSelectionByRow) Then
                MyBase.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            ElseIf Value.Equals(SelModeSettings.flexSelectionByColumn) Then
                MyBase.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Column
            ElseIf Value.Equals(SelModeSettings.flexSelectionListBox) Then
                MyBase.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
            End If
        End Set
    End Property

    Public Enum SelModeSettings
        flexSelectionFree
        flexSelectionByRow
        flexSelectionByColumn
        flexSelectionListBox
    End Enum

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property Redraw() As RedrawSettings
        Get
            If MyBase.Redraw.Equals(True) Then
                Return 3
            Else
                Return RedrawSettings.flexRDNone
            End If
        End Get
        Set(ByVal value As RedrawSettings)
            ' Buffered, Direct and True turn drawing on; None, which shares the value 0 with
            ' flexRDFalse, turns it off.
            If value.Equals(RedrawSettings.flexRDBuffered) Or _
               value.Equals(RedrawSettings.flexRDDirect) Or _
               value.Equals(RedrawSettings.flexRDTrue) Then
                MyBase.Redraw = True
            ElseIf value.Equals(RedrawSettings.flexRDNone) Or _
                    value.Equals(RedrawSettings.flexRDNone) Then
                MyBase.Redraw = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' flexRDNone and flexRDFalse both equal 0, so the setter cannot tell them apart.
    ''' </summary>
    Public Enum RedrawSettings
        flexRDNone
        flexRDDirect
        flexRDBuffered
        flexRDTrue = -1
        flexRDFalse = 0
    End Enum

    Public Shadows ReadOnly Property FindRow(ByVal Item As Object, Optional ByVal Row As Short = -1, Optional ByVal Col As Short = -1, Optional ByVal CaseSensitive As Boolean = False, Optional ByVal FullMatch As Boolean = False) As Integer
        Get
            ' A start row of -1 becomes the first non-fixed row, so the search skips the headers.
            If Row = -1 Then Row = CShort(MyBase.Rows.Fixed)
            ' Dates are searched by their text after a CDate round trip, so the match uses the
            ' current culture's date format.
            If IsDate(Item) Then
                Return MyBase.FindRow(CStr(CDate(Item)), Row, Col, CaseSensitive, FullMatch, False)
            Else
                Return MyBase.FindRow(CStr(Item), Row, Col, CaseSensitive, FullMatch, False)
            End If
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property BackColorSel() As Integer
        Get
            ' The selection back colour lives in the Highlight style and is exposed as an OLE
            ' colour.
            Return ColorTranslator.ToOle(MyBase.Styles.Highlight.BackColor)
        End Get
        Set(ByVal Value As Integer)
            MyBase.Styles.Highlight.BackColor = ColorTranslatorVB6(CInt(Value))
        End Set
    End Property

    Public Overloads Property MergeCol(ByVal Col As Integer) As Boolean
        Get
            If IsNothing(pubobjFlexGridNativa) Then
                ' Per-column merging flag of the active grid; it takes effect together with
                ' MergeCells.
                Return MyBase.Cols(Col).AllowMerging
            Else
                Return pubobjFlexGridNativa.Cols(Col).AllowMerging
            End If
        End Get
        Set(ByVal value As Boolean)
            If IsNothing(pubobjFlexGridNativa) Then
                MyBase.Cols(Col).AllowMerging = value
            Else
                pubobjFlexGridNativa.Cols(Col).AllowMerging = value
            End If
        End Set
    End Property


    Public Overloads Property ColSort(ByVal Col As Integer) As SortSettings
        Get
            Dim objRet As SortSettings
            Dim objSortEfective As C1.Win.C1FlexGrid.SortFlags
            If IsNothing(pubobjFlexGridNativa) Then
                objSortEfective = MyBase.Cols(Col).Sort
            Else
                objSortEfective = pubobjFlexGridNativa.Cols(Col).Sort
            End If

            ' Matches exact values only: Ascending and IgnoreCase both read as string ascending,
            ' and a combined flag such as Ascending with IgnoreCase matches no case and returns
            ' flexSortNone.
            Select Case objSortEfective
                Case C1.Win.C1FlexGrid.SortFlags.None
                    objRet = SortSettings.flexSortNone
                Case C1.Win.C1FlexGrid.SortFlags.Ascending
                    objRet = SortSettings.flexSortStringAscending
                Case C1.Win.C1FlexGrid.SortFlags.Descending
                    objRet = SortSettings.flexSortStringDescending
                Case C1.Win.C1FlexGrid.SortFlags.IgnoreCase
                    objRet = SortSettings.flexSortStringAscending
                Case C1.Win.C1FlexGrid.SortFlags.UseColSort
                    objRet = SortSettings.flexSortUseColSort
            End Select
            Return objRet
        End Get
        Set(ByVal value As SortSettings)
            Dim objRet As C1.Win.C1FlexGrid.SortFlags
            ' Many-to-one mapping, so a value does not always read back as set, e.g.
            ' flexSortNumericDescending becomes Descending and reads back as
            ' flexSortStringDescending.
            Select Case value
                Case SortSettings.flexSortNone
                    objRet = C1.Win.C1FlexGrid.SortFlags.None
                Case SortSettings.flexSortGenericAscending, SortSettings.flexSortNumericAscending, SortSettings.flexSortStringAscending
                    objRet = C1.Win.C1FlexGrid.SortFlags.Ascending
                Case SortSettings.flexSortGenericDescending, SortSettings.flexSortNumericDescending, SortSettings.flexSortStringDescending
                    objRet = C1.Win.C1FlexGrid.SortFlags.Descending
                Case SortSettings.flexSortStringNoCaseAscending, SortSettings.flexSortStringNoCaseDescending
                    objRet = C1.Win.C1FlexGrid.SortFlags.IgnoreCase
                Case SortSettings.flexSortCustom
                Case SortSettings.flexSortUseColSort
                    objRet = C1.Win.C1FlexGrid.SortFlags.UseColSort
            End Select
            If IsNothing(pubobjFlexGridNativa) Then
                MyBase.Cols(Col).Sort = objRet
            Else
                pubobjFlexGridNativa.Cols(Col).Sort = objRet
            End If
        End Set
    End Property

    Public Sub BindToArray(Optional ByVal VariantArray As Object = Nothing, Optional ByVal RowDim As Object = Nothing, Optional ByVal ColDim As Object = Nothing, Optional ByVal PageDim As Object = Nothing, Optional ByVal CurrentPage As Object = Nothing)

        ' Only two-dimensional arrays are copied: the first dimension is columns and the second is
        ' rows, e.g. an array declared (2, 4) fills columns 0 to 2 of grid rows 1 to 5.
        If VariantArray.Rank = 2 Then
            For intRow As Integer = 0 To VariantArray.GetLength(1) - 1
                For intCol As Integer = 0 To VariantArray.GetLength(0) - 1

                    ' Rows start at 1 to leave room for one header row; the grid must already have
                    ' enough rows and columns for the array.
                    MyBase.Item(intRow + 1, intCol) = VariantArray(intCol, intRow)

                Next

            Next

        End If

    End Sub

    Public Sub CellBorder(ByVal Color As Integer, ByVal Left As Short, ByVal Top As Short, ByVal Right As Short, ByVal Bottom As Short, ByVal Vertical As Short, ByVal Horizontal As Short)

        ' The colour always goes onto a new style for the whole selection; the width comes from
        ' Right and is applied only when Right is zero or more.
        MyBase.Selection.StyleNew.Border.Color = ColorTranslatorVB6(Color)
        If Not Right < 0 Then
            MyBase.Selection.StyleNew.Border.Width = Right
        End If

    End Sub


    Public Sub CellBorderVb6(ByVal Color As Integer, ByVal Left As Short, ByVal Top As Short, ByVal Right As Short, ByVal Bottom As Short, ByVal Vertical As Short, ByVal Horizontal As Short)

    End Sub

    ''' <summary>
    ''' Returns the row index of the node related to Row as chosen by Which, or -1 when Row is not a
    ''' node or no such node exists.
    ''' </summary>
    Public Function GetNodeRow(ByVal Row As Integer, ByVal Which As C1.Win.C1FlexGrid.NodeTypeEnum) As Integer

        Dim intRetorno As Integer

        Try

            Dim intRowRetorno As Integer = -1
            If IsNothing(pubobjFlexGridNativa) Then

                If Me.Rows.Item(Row).IsNode Then
                    ' GetNode returns Nothing when there is no such related node, so reading Index
                    ' then throws a NullReferenceException, which the catch turns into -1.
                    intRowRetorno = Me.Rows.Item(Row).Node.GetNode(Which).Index
                End If
            Else
                If pubobjFlexGridNativa.Rows.Item(Row).IsNode Then
                    intRowRetorno = pubobjFlexGridNativa.Rows.Item(Row).Node.GetNode(Which).Index
                End If
            End If

            intRetorno = intRowRetorno
        Catch ex As Exception

            ' The match is on the exact English message text, so any other exception, or the same
            ' one with another message, is rethrown.
            If ex.Message.Equals("Object reference not set to an instance of an object.") Then
                intRetorno = -1
            Else
                Throw ex
            End If
        End Try
        Return intRetorno

    End Function

    Private Sub UnoEEFlexGridVb6_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles MyBase.BeforeMouseDown
        ' The Shift slot carries e.Clicks, the click count; e.Cancel is copied back after each
        ' event, so the Array event sees what the plain one set.
        RaiseEvent BeforeMouseDown_Vb6(CType(e.Button, Short), CType(e.Clicks, Short), e.X, e.Y, e.Cancel)
        RaiseEvent BeforeMouseDownArray_Vb6(Index, CType(e.Button, Short), CType(e.Clicks, Short), e.X, e.Y, e.Cancel)
    End Sub

    Private Sub UnoEEFlexGridVb6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' e.Shift is a Boolean, so Shift arrives as -1 when Shift is down and 0 otherwise, unlike
        ' KeyUp, which passes the translated modifier keys.
        RaiseEvent KeyDown_Vb6(CType(e.KeyCode, Short), CType(e.Shift, Short))

    End Sub


    Private Sub UnoEEFlexGridVb6_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        ' Button and Shift both come from KeyState; Effect is written back from each handler, and
        ' after the drop the CompleteDrag events receive the allowed effects.
        RaiseEvent OLEDragDrop_Vb6(e.Data(), e.Effect, e.KeyState, CType(e.KeyState, Short), e.X, e.Y)
        RaiseEvent OLEDragDropArray_Vb6(Index, e.Data(), e.Effect, e.KeyState, CType(e.KeyState, Short), e.X, e.Y)
        RaiseEvent OLECompleteDrag_Vb6(e.AllowedEffect)
        RaiseEvent OLECompleteDragArray_Vb6(Index, e.AllowedEffect)
    End Sub

    Private Sub UnoEEFlexGridVb6_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragOver

        ' KeyState fills the Button, Shift and State slots; only Effect is writable on
        ' DragEventArgs, so it is the only value a subscriber can change.
        RaiseEvent OLEDragOver_Vb6(e.Data(), e.Effect, e.KeyState, CType(e.KeyState, Short), e.X, e.Y, e.KeyState)
        RaiseEvent OLEDragOverArray_Vb6(Index, e.Data(), e.Effect, e.KeyState, CType(e.KeyState, Short), e.X, e.Y, e.KeyState)

    End Sub


    Private Sub UnoEEFlexGridVb6_StartDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.StartDrag
        RaiseEvent OLEStartDrag_Vb6(e.Data, CType(e.AllowedEffect, Integer))
        ' AllowedEffect is converted to Integer for the event, so a new value assigned by a
        ' subscriber is not passed back to the drag.
        RaiseEvent OLEStartDragArray_Vb6(Index, e.Data(), CType(e.AllowedEffect, Integer))

    End Sub

    Public pubStrSortColumn As String = ""

    Public Enum AutoSizeSettings
        flexAutoSizeColWidth = 0
        flexAutoSizeRowHeight = 1
    End Enum

    Public Enum CollapsedSettings
        flexOutlineExpanded = 0
        flexOutlineSubtotals = 1
        flexOutlineCollapsed = 2
    End Enum

    ''' <summary>
    ''' Only flexDMFree, flexDMBound and flexDMBoundImmediate lead to binding in the DataSource
    ''' setter; the other two only store the value.
    ''' </summary>
    Public Enum DataModeSettings
        flexDMFree = 0
        flexDMBound = 1
        flexDMBoundBatch = 2
        flexDMBoundImmediate = 3
        flexDMBoundNoRowCount = 4
    End Enum

    Public Enum EditableSettings
        flexEDNone = 0
        flexEDKbd = 1
        flexEDKbdMouse = 2
    End Enum

    Public Enum ExplorerBarSettings
        flexExNone = 0
        flexExSort = 1
        flexExMove = 2
        flexExSortAndMove = 3
        flexExSortShow = 5
        flexExSortShowAndMove = 7
        flexExMoveRows = 8
    End Enum

    Public Enum FillStyleSettings
        flexFillSingle = 0
        flexFillRepeat = 1
    End Enum

    ''' <summary>
    ''' Values 0 to 14 are matched by name in GridLines; flexGridSkipHorz and flexGridSkipVert leave
    ''' the borders as they are.
    ''' </summary>
    Public Enum GridStyleSettings
        flexGridNone = 0
        flexGridFlat = 1
        flexGridInset = 2
        flexGridRaised = 3
        flexGridFlatHorz = 4
        flexGridInsetHorz = 5
        flexGridRaisedHorz = 6
        flexGridSkipHorz = 7
        flexGridFlatVert = 8
        flexGridInsetVert = 9
        flexGridRaisedVert = 10
        flexGridSkipVert = 11
        flexGridExplorer = 12
        flexGridExcel = 13
        flexGridDataGrid = 14
    End Enum

    Public Enum MergeSettings
        flexMergeNever = 0
        flexMergeFree = 1
        flexMergeRestrictRows = 2
        flexMergeRestrictColumns = 3
        flexMergeRestrictAll = 4
        flexMergeFixedOnly = 5
        flexMergeSpill = 6
        flexMergeOutline = 7
    End Enum

End Class
