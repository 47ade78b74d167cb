' Stand-in for DevExpress.XtraGrid.Views.Grid.GridView (third-party data grid, not available here): the table
' view of a GridControl, painted by a DataGridView that shows its visible columns and rows in sort order. Its
' options and appearances set that DataGridView; a click focuses a row, a header click sorts by that column,
' and mouse, double-click and context-menu events are raised with the view as sender.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo

Namespace DevExpress.XtraGrid.Views.Grid

    Public Enum DrawFocusRectStyle
        [Default] = 0
        CellFocus = 1
        RowFocus = 2
        None = 3
    End Enum

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs

        Public Sub New(hitInfo As GridHitInfo)
            Me.HitInfo = hitInfo
        End Sub

        Public ReadOnly Property HitInfo As GridHitInfo
        ''' <summary>False keeps the menu from showing.</summary>
        Public Property Allow As Boolean = True
    End Class

    ''' <summary>
    ''' This stub reads only Editable and ReadOnly, in MostrarDatos; the other behavior options are
    ''' stored without effect, whereas DevExpress acts on each of them.
    ''' </summary>
    Public Class GridOptionsBehavior
        Public Property AllowAddRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowDeleteRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowFixedGroups As DefaultBoolean = DefaultBoolean.Default
        Public Property AutoPopulateColumns As Boolean = True
        Public Property Editable As Boolean = True
        Public Property KeepFocusedRowOnUpdate As Boolean = True
        Public Property [ReadOnly] As Boolean
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowColumnResizing As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AllowGroup As Boolean = True
        Public Property AllowQuickHideColumns As Boolean = True
    End Class

    ''' <summary>
    ''' Only ShowCellHints is applied, as the DataGridView's cell tooltips; the header and footer
    ''' hint settings change nothing here.
    ''' </summary>
    Public Class GridOptionsHint
        Public Property ShowCellHints As Boolean = True
        Public Property ShowColumnHeaderHints As Boolean = True
        Public Property ShowFooterHints As Boolean = True
    End Class

    Public Class OptionsColumnLayout
        Public Property AddNewColumns As Boolean = True
        Public Property RemoveOldColumns As Boolean = True
    End Class

    Public Class GridOptionsLayout
        Public ReadOnly Property Columns As New OptionsColumnLayout
    End Class

    Public Class GridOptionsNavigation
        Public Property UseTabKey As Boolean = True
    End Class

    Public Class GridOptionsSelection
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property EnableAppearanceFocusedRow As Boolean = True
        Public Property MultiSelect As Boolean
    End Class

    ''' <summary>
    ''' ColumnAutoWidth and ShowIndicator reach the DataGridView; this stub draws no filter panel,
    ''' footer or group panel, so the other three settings have no effect.
    ''' </summary>
    Public Class GridOptionsView
        Public Property ColumnAutoWidth As Boolean = True
        Public Property ShowFilterPanelMode As ShowFilterPanelMode
        Public Property ShowFooter As Boolean
        Public Property ShowGroupPanel As Boolean = True
        Public Property ShowIndicator As Boolean = True
    End Class

    Public Class GridViewAppearances
        Public ReadOnly Property GroupPanel As New AppearanceObject
        Public ReadOnly Property HeaderPanel As New AppearanceObject
        Public ReadOnly Property Row As New AppearanceObject
    End Class

    Public Class GridView
        Inherits ColumnView

        Private prvDgv As DataGridView
        Private prvColFoco As GridColumn
        Private prvBlnPintando As Boolean

        Public Event MouseDown As MouseEventHandler
        Public Event DoubleClick As EventHandler
        Public Event PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)

        Public ReadOnly Property Appearance As New GridViewAppearances
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
        Public ReadOnly Property OptionsHint As New GridOptionsHint
        Public ReadOnly Property OptionsLayout As New GridOptionsLayout
        Public ReadOnly Property OptionsNavigation As New GridOptionsNavigation
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection
        Public ReadOnly Property OptionsView As New GridOptionsView
        ''' <summary>
        ''' These three are stored only; nothing in this stub paints with them.
        ''' </summary>
        Public Property FocusRectStyle As DrawFocusRectStyle
        Public Property FixedLineWidth As Integer = 2
        Public Property GroupRowHeight As Integer

        Private prvColRelleno As GridColumn
        ''' <summary>The column that takes the width left over by the others.</summary>
        Public Property AutoFillColumn As GridColumn
            Get
                Return prvColRelleno
            End Get
            Set(value As GridColumn)
                prvColRelleno = value
                MostrarDatos()
            End Set
        End Property

        ''' <summary>The focused column; the first visible column until one is clicked or set.</summary>
        Public Property FocusedColumn As GridColumn
            Get
                If prvColFoco IsNot Nothing AndAlso Columns.Contains(prvColFoco) Then Return prvColFoco
                Return Columns.FirstOrDefault(Function(c) c.Visible)
            End Get
            Set(value As GridColumn)
                prvColFoco = value
                MostrarFoco()
            End Set
        End Property

        Protected Overrides Function CrearPantalla() As Control
            prvDgv = New DataGridView With {.AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .ReadOnly = True,
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .BackgroundColor = SystemColors.Window}
            AddHandler prvDgv.CurrentCellChanged, AddressOf Dgv_CurrentCellChanged
            AddHandler prvDgv.ColumnHeaderMouseClick, AddressOf Dgv_ColumnHeaderMouseClick
            AddHandler prvDgv.MouseDown, Sub(s, e) RaiseEvent MouseDown(Me, e)
            AddHandler prvDgv.MouseDoubleClick, Sub(s, e) RaiseEvent DoubleClick(Me, New DXMouseEventArgs(e))
            AddHandler prvDgv.MouseUp, AddressOf Dgv_MouseUp
            AddHandler prvDgv.KeyDown, Sub(s, e) If GridControl IsNot Nothing Then GridControl.ReenviarTecla(e)
            Return prvDgv
        End Function

        Friend Overrides Sub MostrarDatos()
            If prvDgv Is Nothing Then Return
            prvBlnPintando = True
            Try
                ' Cells are filled with display text and no edit handler is attached, so edits
                ' made while the grid is editable never reach the DataRow, whereas DevExpress
                ' posts them to the data source.
                prvDgv.ReadOnly = Not OptionsBehavior.Editable OrElse OptionsBehavior.ReadOnly
                prvDgv.MultiSelect = OptionsSelection.MultiSelect
                prvDgv.RowHeadersVisible = OptionsView.ShowIndicator
                prvDgv.AllowUserToResizeColumns = OptionsCustomization.AllowColumnResizing
                prvDgv.AllowUserToOrderColumns = OptionsCustomization.AllowColumnMoving
                prvDgv.ShowCellToolTips = OptionsHint.ShowCellHints
                prvDgv.DefaultCellStyle.Font = Appearance.Row.GetFont(prvDgv.Font)
                prvDgv.ColumnHeadersDefaultCellStyle.Font = Appearance.HeaderPanel.GetFont(prvDgv.Font)
                prvDgv.Rows.Clear()
                prvDgv.Columns.Clear()
                Dim lstVisibles As List(Of GridColumn) = Columns.Where(Function(c) c.Visible).ToList()
                For Each col As GridColumn In lstVisibles
                    Dim dgc As New DataGridViewTextBoxColumn With {.HeaderText = col.Caption, .Width = col.Width, .Tag = col,
                        .SortMode = DataGridViewColumnSortMode.Programmatic}
                    If OptionsView.ColumnAutoWidth OrElse col Is prvColRelleno Then dgc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                    If col.SortOrder <> DevExpress.Data.ColumnSortOrder.None Then
                        dgc.HeaderCell.SortGlyphDirection = If(col.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending, SortOrder.Ascending, SortOrder.Descending)
                    End If
                    prvDgv.Columns.Add(dgc)
                Next
                If lstVisibles.Count > 0 Then
                    For intFila As Integer = 0 To RowCount - 1
                        prvDgv.Rows.Add(lstVisibles.Select(Function(c) CObj(TextoCelda(intFila, c))).ToArray())
                    Next
                End If
            Finally
                prvBlnPintando = False
            End Try
            MostrarFoco()
        End Sub

        Protected Overrides Sub MostrarFoco()
            If prvDgv Is Nothing OrElse prvBlnPintando Then Return
            prvBlnPintando = True
            Try
                If FocusedRowHandle >= 0 AndAlso FocusedRowHandle < prvDgv.Rows.Count AndAlso prvDgv.Columns.Count > 0 Then
                    Dim dgc As DataGridViewColumn = prvDgv.Columns.Cast(Of DataGridViewColumn).FirstOrDefault(Function(c) c.Tag Is FocusedColumn)
                    prvDgv.CurrentCell = prvDgv.Rows(FocusedRowHandle).Cells(If(dgc Is Nothing, 0, dgc.Index))
                Else
                    prvDgv.CurrentCell = Nothing
                End If
            Catch ex As InvalidOperationException
            Finally
                prvBlnPintando = False
            End Try
        End Sub

        Private Sub Dgv_CurrentCellChanged(sender As Object, e As EventArgs)
            If prvBlnPintando OrElse prvDgv.CurrentCell Is Nothing Then Return
            prvColFoco = TryCast(prvDgv.Columns(prvDgv.CurrentCell.ColumnIndex).Tag, GridColumn)
            FocusedRowHandle = prvDgv.CurrentCell.RowIndex
        End Sub

        ''' <summary>A header click sorts by that column alone, ascending first, then toggling.</summary>
        Private Sub Dgv_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            ' Shift and Ctrl clicks act like plain clicks here, whereas in DevExpress Shift adds
            ' the column to the existing sort and Ctrl removes it.
            If e.Button <> MouseButtons.Left Then Return
            Dim col As GridColumn = TryCast(prvDgv.Columns(e.ColumnIndex).Tag, GridColumn)
            If col Is Nothing Then Return
            Dim enmOrden = If(col.SortOrder = DevExpress.Data.ColumnSortOrder.Ascending, DevExpress.Data.ColumnSortOrder.Descending, DevExpress.Data.ColumnSortOrder.Ascending)
            prvColFoco = col
            BeginSort()
            ClearSorting()
            col.SortOrder = enmOrden
            EndSort()
        End Sub

        Private Sub Dgv_MouseUp(sender As Object, e As MouseEventArgs)
            If e.Button <> MouseButtons.Right Then Return
            Dim args As New PopupMenuShowingEventArgs(CalcHitInfo(e.Location))
            RaiseEvent PopupMenuShowing(Me, args)
            If args.Allow AndAlso GridControl IsNot Nothing AndAlso GridControl.ContextMenuStrip IsNot Nothing Then
                GridControl.ContextMenuStrip.Show(prvDgv, e.Location)
            End If
        End Sub

        ''' <summary>What lies under a point of the grid: a data cell, a row header or a column header.</summary>
        Public Function CalcHitInfo(pt As Point) As GridHitInfo
            If prvDgv Is Nothing Then Return New GridHitInfo(Nothing, ColumnView.InvalidRowHandle, False)
            Dim hit As DataGridView.HitTestInfo = prvDgv.HitTest(pt.X, pt.Y)
            Dim col As GridColumn = If(hit.ColumnIndex >= 0, TryCast(prvDgv.Columns(hit.ColumnIndex).Tag, GridColumn), Nothing)
            Select Case hit.Type
                Case DataGridViewHitTestType.Cell
                    Return New GridHitInfo(col, hit.RowIndex, True)
                Case DataGridViewHitTestType.RowHeader
                    Return New GridHitInfo(Nothing, hit.RowIndex, False)
                Case Else
                    Return New GridHitInfo(col, ColumnView.InvalidRowHandle, False)
            End Select
        End Function

        Public Sub SelectRow(rowHandle As Integer)
            If prvDgv IsNot Nothing AndAlso rowHandle >= 0 AndAlso rowHandle < prvDgv.Rows.Count Then prvDgv.Rows(rowHandle).Selected = True
        End Sub

        Public Sub ClearSelection()
            If prvDgv IsNot Nothing Then prvDgv.ClearSelection()
        End Sub

        Public Sub MakeRowVisible(rowHandle As Integer)
            If prvDgv Is Nothing OrElse rowHandle < 0 OrElse rowHandle >= prvDgv.Rows.Count Then Return
            If Not prvDgv.Rows(rowHandle).Displayed Then
                Try
                    prvDgv.FirstDisplayedScrollingRowIndex = rowHandle
                Catch ex As InvalidOperationException
                End Try
            End If
        End Sub

    End Class

End Namespace
