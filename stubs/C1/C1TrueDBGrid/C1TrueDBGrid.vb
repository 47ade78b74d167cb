' Stand-in for C1.Win.C1TrueDBGrid.C1TrueDBGrid (third-party data-bound grid, not available here): a
' DataGridView that binds to a DataView or DataTable (or keeps its own rows, added with AddRow), holds
' C1-style data columns with one split of display columns, named styles, bookmarks, selected rows and a
' filter bar, exports its visible cells, and raises the C1 events (RowColChange, BeforeColUpdate,
' AfterColUpdate, FetchRowStyle, FormatText, UnboundColumnFetch, ButtonClick, ...) as the current cell,
' the edited values and the rows change.
Namespace C1.Win.C1TrueDBGrid

    Partial Public Class C1TrueDBGrid
        Inherits DataGridView

#Region "Eventos"
        Public Event AfterColEdit(ByVal sender As Object, ByVal e As ColEventArgs)
        Public Event AfterColUpdate(ByVal sender As Object, ByVal e As ColEventArgs)
        Public Event AfterDelete(ByVal sender As Object, ByVal e As EventArgs)
        Public Event AfterInsert(ByVal sender As Object, ByVal e As EventArgs)
        Public Event AfterUpdate(ByVal sender As Object, ByVal e As EventArgs)
        Public Event BeforeColEdit(ByVal sender As Object, ByVal e As BeforeColEditEventArgs)
        Public Event BeforeColUpdate(ByVal sender As Object, ByVal e As BeforeColUpdateEventArgs)
        Public Event BeforeDelete(ByVal sender As Object, ByVal e As CancelEventArgs)
        Public Event BeforeInsert(ByVal sender As Object, ByVal e As CancelEventArgs)
        Public Event BeforeRowColChange(ByVal sender As Object, ByVal e As CancelEventArgs)
        Public Event BeforeUpdate(ByVal sender As Object, ByVal e As CancelEventArgs)
        Public Event ButtonClick(ByVal sender As Object, ByVal e As ColEventArgs)
        Public Event Change(ByVal sender As Object, ByVal e As EventArgs)
        Public Event ColEdit(ByVal sender As Object, ByVal e As ColEventArgs)
        Public Event ColResize(ByVal sender As Object, ByVal e As ColResizeEventArgs)
        Public Event ComboSelect(ByVal sender As Object, ByVal e As ColEventArgs)
        Public Event [Error](ByVal sender As Object, ByVal e As ErrorEventArgs)
        Public Event FetchCellStyle(ByVal sender As Object, ByVal e As FetchCellStyleEventArgs)
        Public Event FetchRowStyle(ByVal sender As Object, ByVal e As FetchRowStyleEventArgs)
        Public Event FilterChange(ByVal sender As Object, ByVal e As EventArgs)
        Public Event FormatText(ByVal sender As Object, ByVal e As FormatTextEventArgs)
        Public Event HeadClick(ByVal sender As Object, ByVal e As ColEventArgs)
        Public Event LeftColChange(ByVal sender As Object, ByVal e As SplitEventArgs)
        Public Event OnAddNew(ByVal sender As Object, ByVal e As EventArgs)
        Public Event OnInit(ByVal sender As Object, ByVal e As EventArgs)
        Public Event RowColChange(ByVal sender As Object, ByVal e As RowColChangeEventArgs)
        Public Shadows Event Scroll(ByVal sender As Object, ByVal e As CancelEventArgs)
        Public Event SelChange(ByVal sender As Object, ByVal e As CancelEventArgs)
        Public Event UnboundColumnFetch(ByVal sender As Object, ByVal e As UnboundColumnFetchEventArgs)
#End Region

#Region "Miembros privados"
        Private ReadOnly prvColumnas As C1DataColumnCollection
        Private ReadOnly prvSplits As New SplitCollection
        Private ReadOnly prvEstilos As New GridStyleCollection
        Private ReadOnly prvDivisor As New GridLines
        Private ReadOnly prvImpresion As PrintInfo
        Private ReadOnly prvVistaPrevia As New PrintPreviewWinSettings
        Private ReadOnly prvImagenes As New List(Of Image)
        Private prvOrigen As Object
        Private prvStrMiembro As String = ""
        ''' <summary>The rows shown: the bound view, or the view of prvTablaLibre when unbound.</summary>
        Private prvVista As System.Data.DataView
        Private prvTablaLibre As DataTable
        Private prvBlnArmando As Boolean
        Private prvIntUltFila As Integer = -1
        Private prvIntUltCol As Integer = -1
        Private prvIntCol As Integer
        Private prvIntSplit As Integer
        Private prvChrTecla As Char
        Private prvBlnEnValidacion As Boolean
        Private prvBlnFinEdicion As Boolean
        Private prvBlnColCambiada As Boolean
        Private prvBlnColActualizada As Boolean
        Private prvBlnCambios As Boolean
        Private prvIntFilaNueva As Integer = -1
        Private prvBlnIniciado As Boolean
        Private prvBlnOrdenar As Boolean = True
        Private prvBlnAlternar As Boolean
        Private prvBlnExtender As Boolean
        Private prvIntSelInicio, prvIntSelLargo As Integer
        Private prvIntPrimeraCol As Integer = -1
        Private prvIntPrimeraFila As Integer
        Private ReadOnly prvAnchos As New Dictionary(Of DataGridViewColumn, Integer)
        Private ReadOnly prvEstilosFila As New Dictionary(Of Integer, Style)
#End Region

        Public Sub New()
            prvColumnas = New C1DataColumnCollection(Me)
            prvImpresion = New PrintInfo(Me)
            prvDivisor.prvAlCambiar = Sub(c) GridColor = c
            prvSplits.Add(New Split(Me))
            AutoGenerateColumns = False
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            ' A new grid starts with two blank, unbound columns.
            prvColumnas.Add(New C1DataColumn)
            prvColumnas.Add(New C1DataColumn)
        End Sub

#Region "Propiedades"
        Public Shadows ReadOnly Property Columns As C1DataColumnCollection
            Get
                Return prvColumnas
            End Get
        End Property

        Public ReadOnly Property Splits As SplitCollection
            Get
                Return prvSplits
            End Get
        End Property

        Public ReadOnly Property FocusedSplit As Split
            Get
                Return prvSplits(Math.Min(prvIntSplit, prvSplits.Count - 1))
            End Get
        End Property

        Public Property SplitIndex As Integer
            Get
                Return prvIntSplit
            End Get
            Set(ByVal value As Integer)
                If value >= 0 AndAlso value < prvSplits.Count Then prvIntSplit = value
            End Set
        End Property

        Public ReadOnly Property Styles As GridStyleCollection
            Get
                Return prvEstilos
            End Get
        End Property

        Public ReadOnly Property RowDivider As GridLines
            Get
                Return prvDivisor
            End Get
        End Property

        Public ReadOnly Property PrintInfo As PrintInfo
            Get
                Return prvImpresion
            End Get
        End Property

        Public ReadOnly Property PreviewInfo As PrintPreviewWinSettings
            Get
                Return prvVistaPrevia
            End Get
        End Property

        Public ReadOnly Property Images As List(Of Image)
            Get
                Return prvImagenes
            End Get
        End Property

        ''' <summary>What was bound (DataView or DataTable); Nothing when the grid holds its own rows.</summary>
        Public Shadows Property DataSource As Object
            Get
                Return prvOrigen
            End Get
            Set(ByVal value As Object)
                SetDataBinding(value, "", prvColumnas.Any(Function(c) c.DataField <> ""))
            End Set
        End Property

        ''' <summary>Rows of the table behind the grid (its own table when unbound).</summary>
        Public Shadows ReadOnly Property Rows As DataRowCollection
            Get
                Return If(prvVista Is Nothing, Nothing, prvVista.Table.Rows)
            End Get
        End Property

        Public Shadows ReadOnly Property RowCount As Integer
            Get
                Return If(prvVista Is Nothing, 0, prvVista.Count)
            End Get
        End Property

        ''' <summary>Index of the current row in the shown rows (-1 when there is none).</summary>
        Public Property Row As Integer
            Get
                If CurrentCell IsNot Nothing Then Return CurrentCell.RowIndex
                If prvVista IsNot Nothing AndAlso BindingContext IsNot Nothing AndAlso prvVista.Count > 0 Then Return BindingContext(prvVista).Position
                Return -1
            End Get
            Set(ByVal value As Integer)
                MoverA(value, Col)
            End Set
        End Property

        Public Property Bookmark As Integer
            Get
                Return Row
            End Get
            Set(ByVal value As Integer)
                MoverA(value, Col)
            End Set
        End Property

        Public Property RowPosition As Integer
            Get
                Return Row
            End Get
            Set(ByVal value As Integer)
                MoverA(value, Col)
            End Set
        End Property

        ''' <summary>Index of the current data column.</summary>
        Public Property Col As Integer
            Get
                Return If(CurrentCell Is Nothing, prvIntCol, CurrentCell.ColumnIndex)
            End Get
            Set(ByVal value As Integer)
                prvIntCol = value
                MoverA(Row, value)
            End Set
        End Property

        Public Property FirstRow As Integer
            Get
                Return Math.Max(0, FirstDisplayedScrollingRowIndex)
            End Get
            Set(ByVal value As Integer)
                If value >= 0 AndAlso value < MyBase.Rows.Count Then FirstDisplayedScrollingRowIndex = value
            End Set
        End Property

        Public ReadOnly Property AddNewMode As AddNewModeEnum
            Get
                If prvIntFilaNueva >= 0 AndAlso Row = prvIntFilaNueva Then Return AddNewModeEnum.AddNewPending
                If AllowUserToAddRows AndAlso CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex = NewRowIndex Then Return AddNewModeEnum.AddNewCurrent
                Return 0
            End Get
        End Property

        Public Property AllowAddNew As Boolean
            Get
                Return AllowUserToAddRows
            End Get
            Set(ByVal value As Boolean)
                AllowUserToAddRows = value
            End Set
        End Property

        Public Property AllowSort As Boolean
            Get
                Return prvBlnOrdenar
            End Get
            Set(ByVal value As Boolean)
                prvBlnOrdenar = value
                For Each vCol As C1DataColumn In prvColumnas
                    vCol.prvDgv.SortMode = If(value, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
                Next
            End Set
        End Property

        Public Property AllowColSelect As Boolean

        Public Property AlternatingRows As Boolean
            Get
                Return prvBlnAlternar
            End Get
            Set(ByVal value As Boolean)
                prvBlnAlternar = value
                AlternatingRowsDefaultCellStyle.BackColor = If(value, Color.FromArgb(240, 244, 250), Color.Empty)
            End Set
        End Property

        ''' <summary>The last shown column takes the remaining width.</summary>
        Public Property ExtendRightColumn As Boolean
            Get
                Return prvBlnExtender
            End Get
            Set(ByVal value As Boolean)
                prvBlnExtender = value
                AjustarUltimaColumna()
            End Set
        End Property

        Public Property RecordSelectors As Boolean
            Get
                Return RowHeadersVisible
            End Get
            Set(ByVal value As Boolean)
                RowHeadersVisible = value
            End Set
        End Property

        Public Property RecordSelectorWidth As Integer
            Get
                Return RowHeadersWidth
            End Get
            Set(ByVal value As Integer)
                RowHeadersWidth = Math.Max(4, value)
            End Set
        End Property

        Public Property RowHeight As Integer
            Get
                Return RowTemplate.Height
            End Get
            Set(ByVal value As Integer)
                RowTemplate.Height = value
                For Each vFila As DataGridViewRow In MyBase.Rows
                    vFila.Height = value
                Next
            End Set
        End Property

        ''' <summary>True while the current cell is being edited; setting False ends the edit.</summary>
        Public Property EditActive As Boolean
            Get
                Return IsCurrentCellInEditMode
            End Get
            Set(ByVal value As Boolean)
                If prvBlnEnValidacion Then
                    prvBlnFinEdicion = Not value
                ElseIf value Then
                    BeginEdit(True)
                Else
                    EndEdit()
                End If
            End Set
        End Property

        ''' <summary>True when the current row has changes not yet written (UpdateData); False drops them.</summary>
        Public Property DataChanged As Boolean
            Get
                Return prvBlnCambios OrElse CeldaEditada()
            End Get
            Set(ByVal value As Boolean)
                If Not value Then
                    If IsCurrentCellInEditMode Then MyBase.CancelEdit()
                    If prvVista IsNot Nothing AndAlso BindingContext IsNot Nothing Then BindingContext(prvVista).CancelCurrentEdit()
                    For Each vCol As C1DataColumn In prvColumnas
                        vCol.DataChanged = False
                    Next
                End If
                prvBlnCambios = value
            End Set
        End Property

        Public ReadOnly Property SelectedRows As SelectedRowCollection
            Get
                Dim vFilas As New List(Of Integer)
                For Each vFila As DataGridViewRow In MyBase.SelectedRows
                    If vFila.Index < RowCount Then vFilas.Add(vFila.Index)
                Next
                vFilas.Sort()
                Return New SelectedRowCollection(Me, vFilas)
            End Get
        End Property

        Public Property SelectionStart As Integer
            Get
                Dim vEditor As TextBox = TryCast(EditingControl, TextBox)
                Return If(vEditor Is Nothing, prvIntSelInicio, vEditor.SelectionStart)
            End Get
            Set(ByVal value As Integer)
                prvIntSelInicio = value
                Dim vEditor As TextBox = TryCast(EditingControl, TextBox)
                If vEditor IsNot Nothing Then vEditor.SelectionStart = value
            End Set
        End Property

        Public Property SelectionLength As Integer
            Get
                Dim vEditor As TextBox = TryCast(EditingControl, TextBox)
                Return If(vEditor Is Nothing, prvIntSelLargo, vEditor.SelectionLength)
            End Get
            Set(ByVal value As Integer)
                prvIntSelLargo = value
                Dim vEditor As TextBox = TryCast(EditingControl, TextBox)
                If vEditor IsNot Nothing Then vEditor.SelectionLength = value
            End Set
        End Property

        Public Property DataView As DataViewEnum
        Public Property GroupByCaption As String = ""
        Public Property CaptionHeight As Integer
        Public Property CollapseColor As Color
        Public Property ExpandColor As Color
        Public Property RowSubDividerColor As Color
        ''' <summary>Designer-saved layout text; kept as given.</summary>
        Public Property PropBag As String

        Friend ReadOnly Property FilasVisuales As DataGridViewRowCollection
            Get
                Return MyBase.Rows
            End Get
        End Property
#End Region

#Region "Enlace de datos"
        Public Sub SetDataBinding()
            SetDataBinding(Nothing, "", True)
        End Sub

        ''' <summary>
        ''' Binds to a DataView, DataTable or DataSet table; Nothing leaves the grid with its own rows.
        ''' Without holdFields the columns are rebuilt from the source's fields.
        ''' </summary>
        Public Sub SetDataBinding(ByVal dataSource As Object, ByVal dataMember As String, ByVal holdFields As Boolean)
            Dim vVista As System.Data.DataView = Nothing
            If TypeOf dataSource Is System.Data.DataView Then
                vVista = CType(dataSource, System.Data.DataView)
            ElseIf TypeOf dataSource Is DataTable Then
                vVista = CType(dataSource, DataTable).DefaultView
            ElseIf TypeOf dataSource Is DataSet Then
                vVista = CType(dataSource, DataSet).Tables(dataMember).DefaultView
            ElseIf dataSource IsNot Nothing Then
                Throw New ArgumentException("Origen de datos no soportado: " & dataSource.GetType.Name)
            End If
            prvOrigen = dataSource
            prvStrMiembro = If(dataMember, "")
            If vVista Is Nothing Then
                If prvTablaLibre Is Nothing Then ArmarTablaLibre()
                Exit Sub
            End If
            prvTablaLibre = Nothing
            Dim vBlnNueva As Boolean = MyBase.DataSource IsNot vVista
            prvVista = vVista
            If vBlnNueva Then MyBase.DataSource = Nothing
            prvBlnArmando = True
            If Not holdFields OrElse prvColumnas.Count = 0 Then
                prvColumnas.Clear()
                For Each vCampo As DataColumn In vVista.Table.Columns
                    Dim vCol As New C1DataColumn With {.Caption = vCampo.Caption, .DataField = vCampo.ColumnName, .DataType = vCampo.DataType}
                    prvColumnas.Add(vCol)
                Next
            End If
            For Each vCol As C1DataColumn In prvColumnas
                If vCol.DataField <> "" AndAlso vVista.Table.Columns.Contains(vCol.DataField) Then vCol.DataType = vVista.Table.Columns(vCol.DataField).DataType
                EnlazarColumna(vCol)
            Next
            prvBlnArmando = False
            If vBlnNueva Then
                If BindingContext Is Nothing Then BindingContext = New BindingContext
                MyBase.DataSource = vVista
            End If
            AjustarUltimaColumna()
        End Sub

        ''' <summary>Re-reads the bound rows; without holdFields the columns are rebuilt from the source.</summary>
        Public Sub Rebind(Optional ByVal holdFields As Boolean = False)
            Dim vIntFila As Integer = Row, vIntCol As Integer = Col
            If prvTablaLibre Is Nothing AndAlso prvVista IsNot Nothing Then SetDataBinding(prvOrigen, prvStrMiembro, holdFields)
            Invalidate()
            If CurrentCell Is Nothing AndAlso vIntFila >= 0 Then MoverA(vIntFila, vIntCol)
        End Sub

        ''' <summary>Own table for unbound rows: one field per column, of the column's data type.</summary>
        Private Sub ArmarTablaLibre()
            Dim vTabla As New DataTable("C1TrueDBGrid")
            For vIntI As Integer = 0 To prvColumnas.Count - 1
                vTabla.Columns.Add("C" & vIntI, prvColumnas(vIntI).DataType)
            Next
            prvBlnArmando = True
            MyBase.DataSource = Nothing
            prvTablaLibre = vTabla
            prvVista = vTabla.DefaultView
            For Each vCol As C1DataColumn In prvColumnas
                EnlazarColumna(vCol)
            Next
            prvBlnArmando = False
            If BindingContext Is Nothing Then BindingContext = New BindingContext
            MyBase.DataSource = prvVista
        End Sub

        ''' <summary>Links a column to its field in the shown rows (its DataField, or its position when unbound).</summary>
        Friend Sub EnlazarColumna(ByVal pvCol As C1DataColumn)
            If prvTablaLibre IsNot Nothing AndAlso Not prvBlnArmando AndAlso prvTablaLibre.Rows.Count = 0 Then
                ArmarTablaLibre()
                Exit Sub
            End If
            Dim vStrCampo As String = ""
            If prvTablaLibre IsNot Nothing Then
                Dim vIntI As Integer = prvColumnas.IndexOf(pvCol)
                If vIntI >= 0 AndAlso vIntI < prvTablaLibre.Columns.Count Then vStrCampo = prvTablaLibre.Columns(vIntI).ColumnName
            ElseIf prvVista IsNot Nothing AndAlso pvCol.DataField <> "" AndAlso prvVista.Table.Columns.Contains(pvCol.DataField) Then
                vStrCampo = prvVista.Table.Columns(pvCol.DataField).ColumnName
            End If
            pvCol.prvCampo = vStrCampo
            If pvCol.prvDgv.DataPropertyName <> vStrCampo Then
                pvCol.prvDgv.DataPropertyName = vStrCampo
                ' The shown rows are bound again so the column reads its new field.
                If Not prvBlnArmando AndAlso MyBase.DataSource IsNot Nothing Then
                    Dim vIntFila As Integer = Row
                    MyBase.DataSource = Nothing
                    MyBase.DataSource = prvVista
                    MoverA(vIntFila, Col)
                End If
            End If
        End Sub

        Friend Sub AgregarColumnaVisual(ByVal pvIntIndice As Integer, ByVal pvCol As C1DataColumn)
            pvCol.prvGrilla = Me
            pvCol.prvDgv.SortMode = If(prvBlnOrdenar, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            MyBase.Columns.Insert(pvIntIndice, pvCol.prvDgv)
            prvAnchos(pvCol.prvDgv) = pvCol.prvDgv.Width
            EnlazarColumna(pvCol)
            AjustarUltimaColumna()
            ArmarFiltros()
        End Sub

        Friend Sub QuitarColumnaVisual(ByVal pvCol As C1DataColumn)
            MyBase.Columns.Remove(pvCol.prvDgv)
            prvAnchos.Remove(pvCol.prvDgv)
            pvCol.prvGrilla = Nothing
            pvCol.prvCampo = ""
            ArmarFiltros()
        End Sub

        Private Sub AjustarUltimaColumna()
            Dim vUltima As DataGridViewColumn = MyBase.Columns.GetLastColumn(DataGridViewElementStates.Visible, DataGridViewElementStates.None)
            For Each vCol As DataGridViewColumn In MyBase.Columns
                vCol.AutoSizeMode = If(prvBlnExtender AndAlso vCol Is vUltima, DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.NotSet)
            Next
        End Sub
#End Region

#Region "Valores de las celdas"
        ''' <summary>True when the cell being edited shows a text other than its stored value.</summary>
        Private Function CeldaEditada() As Boolean
            If Not IsCurrentCellInEditMode OrElse EditingControl Is Nothing OrElse CurrentCell.ColumnIndex >= prvColumnas.Count Then Return False
            Return IsCurrentCellDirty OrElse EditingControl.Text <> TextoCelda(prvColumnas(CurrentCell.ColumnIndex), CurrentCell.RowIndex, False)
        End Function

        Private Function EditandoCelda(ByVal pvCol As C1DataColumn, ByVal pvIntFila As Integer) As Boolean
            Return IsCurrentCellInEditMode AndAlso EditingControl IsNot Nothing AndAlso CurrentCell IsNot Nothing AndAlso
                   CurrentCell.RowIndex = pvIntFila AndAlso CurrentCell.ColumnIndex = pvCol.prvDgv.Index
        End Function

        ''' <summary>Value of a column in a row; pvBlnEdicion takes the edited text of the cell being edited.</summary>
        Friend Function ValorCelda(ByVal pvCol As C1DataColumn, ByVal pvIntFila As Integer, ByVal pvBlnEdicion As Boolean) As Object
            If pvBlnEdicion AndAlso EditandoCelda(pvCol, pvIntFila) Then
                Try
                    Return pvCol.Convertir(pvCol.ValueItems.ValorDe(EditingControl.Text))
                Catch ex As Exception
                    Return EditingControl.Text
                End Try
            End If
            If prvVista Is Nothing OrElse pvIntFila < 0 OrElse pvIntFila >= prvVista.Count Then Return DBNull.Value
            If pvCol.prvCampo <> "" Then Return prvVista(pvIntFila)(pvCol.prvCampo)
            ' Unbound column: the value kept in the cell, offered to the UnboundColumnFetch handlers.
            Dim vObjValor As Object = Nothing
            If pvIntFila < MyBase.Rows.Count Then vObjValor = MyBase.Rows(pvIntFila).Cells(pvCol.prvDgv.Index).Value
            Dim vArgs As New UnboundColumnFetchEventArgs(pvCol, prvColumnas.IndexOf(pvCol), pvIntFila, If(IsDBNull(vObjValor), Nothing, vObjValor))
            RaiseEvent UnboundColumnFetch(Me, vArgs)
            Return If(vArgs.Value, DBNull.Value)
        End Function

        Friend Function TextoCelda(ByVal pvCol As C1DataColumn, ByVal pvIntFila As Integer, ByVal pvBlnEdicion As Boolean) As String
            If pvBlnEdicion AndAlso EditandoCelda(pvCol, pvIntFila) Then Return EditingControl.Text
            If prvVista Is Nothing OrElse pvIntFila < 0 OrElse pvIntFila >= prvVista.Count Then Return ""
            Return Formatear(pvCol, pvIntFila, ValorCelda(pvCol, pvIntFila, False))
        End Function

        ''' <summary>Shown text of a value: value items, then NumberFormat (or the FormatText event).</summary>
        Private Function Formatear(ByVal pvCol As C1DataColumn, ByVal pvIntFila As Integer, ByVal pvObjValor As Object) As String
            Dim vObjTexto As Object = pvCol.ValueItems.TextoDe(pvObjValor)
            Dim vStrTexto As String = If(vObjTexto Is Nothing OrElse IsDBNull(vObjTexto), "", vObjTexto.ToString)
            If pvCol.NumberFormat = "FormatText Event" Then
                Dim vArgs As New FormatTextEventArgs(prvColumnas.IndexOf(pvCol), pvIntFila, vStrTexto)
                RaiseEvent FormatText(Me, vArgs)
                Return vArgs.Value
            End If
            If pvCol.NumberFormat <> "" AndAlso vStrTexto <> "" AndAlso Not (TypeOf vObjTexto Is String AndAlso Not IsNumeric(vObjTexto)) Then
                If TypeOf vObjTexto Is String Then vObjTexto = CDec(vObjTexto)
                Return Format(vObjTexto, pvCol.NumberFormat)
            End If
            Return vStrTexto
        End Function

        ''' <summary>Writes a value: into the editor when that cell is being edited, else into the row.</summary>
        Friend Sub AsignarValor(ByVal pvCol As C1DataColumn, ByVal pvIntFila As Integer, ByVal pvObjValor As Object)
            If EditandoCelda(pvCol, pvIntFila) Then
                Dim vObjTexto As Object = pvCol.ValueItems.TextoDe(pvObjValor)
                EditingControl.Text = If(vObjTexto Is Nothing OrElse IsDBNull(vObjTexto), "", vObjTexto.ToString)
                NotifyCurrentCellDirty(True)
                Exit Sub
            End If
            If prvVista Is Nothing OrElse pvIntFila < 0 OrElse pvIntFila >= prvVista.Count Then Exit Sub
            If pvCol.prvCampo <> "" Then
                prvVista(pvIntFila)(pvCol.prvCampo) = pvCol.Convertir(pvObjValor)
            ElseIf pvIntFila < MyBase.Rows.Count Then
                MyBase.Rows(pvIntFila).Cells(pvCol.prvDgv.Index).Value = pvObjValor
            End If
            pvCol.DataChanged = True
            prvBlnCambios = True
            If pvIntFila < MyBase.Rows.Count Then InvalidateRow(pvIntFila)
        End Sub

        ''' <summary>Adds a row from a text with the cell values separated by ";".</summary>
        Public Sub AddRow(ByVal row As String)
            If prvVista Is Nothing OrElse (prvTablaLibre IsNot Nothing AndAlso prvTablaLibre.Rows.Count = 0 AndAlso prvTablaLibre.Columns.Count <> prvColumnas.Count) Then ArmarTablaLibre()
            Dim vStrValores() As String = If(row, "").Split(";"c)
            Dim vFila As DataRow = prvVista.Table.NewRow
            For vIntI As Integer = 0 To Math.Min(vStrValores.Length, prvColumnas.Count) - 1
                Dim vCol As C1DataColumn = prvColumnas(vIntI)
                If vCol.prvCampo <> "" Then
                    Try
                        vFila(vCol.prvCampo) = vCol.Convertir(vStrValores(vIntI))
                    Catch ex As Exception
                        vFila(vCol.prvCampo) = DBNull.Value
                    End Try
                End If
            Next
            prvVista.Table.Rows.Add(vFila)
        End Sub

        ''' <summary>Deletes the current row, between BeforeDelete (which may cancel) and AfterDelete.</summary>
        Public Overridable Overloads Sub Delete()
            Dim vIntFila As Integer = Row
            If vIntFila < 0 OrElse vIntFila >= RowCount Then Exit Sub
            Dim vArgs As New CancelEventArgs
            RaiseEvent BeforeDelete(Me, vArgs)
            If vArgs.Cancel Then Exit Sub
            Delete(vIntFila, 1)
            RaiseEvent AfterDelete(Me, EventArgs.Empty)
        End Sub

        Public Overloads Sub Delete(ByVal index As Integer, ByVal count As Integer)
            If IsCurrentCellInEditMode Then MyBase.CancelEdit()
            For vIntI As Integer = 1 To count
                If prvVista Is Nothing OrElse index < 0 OrElse index >= prvVista.Count Then Exit For
                prvVista(index).Delete()
            Next
        End Sub

        ''' <summary>Ends the edit and writes the current row's changes, between BeforeUpdate and AfterUpdate.</summary>
        Public Sub UpdateData()
            If IsCurrentCellInEditMode Then EndEdit()
            GuardarFila(Row)
        End Sub

        ''' <summary>
        ''' Writes the pending changes of a row, asking BeforeInsert (new row) or BeforeUpdate first; a cancel
        ''' drops them. AfterInsert or AfterUpdate follow.
        ''' </summary>
        Private Sub GuardarFila(ByVal pvIntFila As Integer)
            If Not prvBlnCambios Then Exit Sub
            Dim vBlnNueva As Boolean = pvIntFila = prvIntFilaNueva
            Dim vArgs As New CancelEventArgs
            If vBlnNueva Then RaiseEvent BeforeInsert(Me, vArgs) Else RaiseEvent BeforeUpdate(Me, vArgs)
            Dim vFila As DataRowView = If(prvVista IsNot Nothing AndAlso pvIntFila >= 0 AndAlso pvIntFila < prvVista.Count, prvVista(pvIntFila), Nothing)
            prvBlnCambios = False
            prvIntFilaNueva = -1
            For Each vCol As C1DataColumn In prvColumnas
                vCol.DataChanged = False
            Next
            If vArgs.Cancel Then
                If vFila IsNot Nothing Then vFila.CancelEdit()
                Exit Sub
            End If
            If vFila IsNot Nothing Then vFila.EndEdit()
            If vBlnNueva Then RaiseEvent AfterInsert(Me, EventArgs.Empty) Else RaiseEvent AfterUpdate(Me, EventArgs.Empty)
        End Sub

        Public Shadows Sub Update()
            UpdateData()
            MyBase.Update()
        End Sub

        Friend Sub MarcarFila(ByVal pvIntFila As Integer, ByVal pvBlnMarcar As Boolean)
            If pvIntFila >= 0 AndAlso pvIntFila < MyBase.Rows.Count Then MyBase.Rows(pvIntFila).Selected = pvBlnMarcar
        End Sub
#End Region

#Region "Posicion"
        ''' <summary>Makes a cell current (after BeforeRowColChange); rows or columns out of range are ignored.</summary>
        Private Sub MoverA(ByVal pvIntFila As Integer, ByVal pvIntCol As Integer)
            If pvIntFila < 0 OrElse pvIntFila >= MyBase.Rows.Count Then Exit Sub
            If pvIntCol < 0 OrElse pvIntCol >= MyBase.Columns.Count OrElse Not MyBase.Columns(pvIntCol).Visible Then
                Dim vPrimera As DataGridViewColumn = MyBase.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
                If vPrimera Is Nothing Then
                    If BindingContext IsNot Nothing AndAlso prvVista IsNot Nothing Then BindingContext(prvVista).Position = pvIntFila
                    Exit Sub
                End If
                pvIntCol = vPrimera.Index
            End If
            If CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex = pvIntFila AndAlso CurrentCell.ColumnIndex = pvIntCol Then Exit Sub
            Dim vArgs As New CancelEventArgs
            RaiseEvent BeforeRowColChange(Me, vArgs)
            If vArgs.Cancel Then Exit Sub
            CurrentCell = MyBase.Rows(pvIntFila).Cells(pvIntCol)
        End Sub

        Public Sub SetActiveCell(ByVal row As Integer, ByVal col As Integer)
            MoverA(row, col)
        End Sub

        Public Sub MoveNext()
            If Row < RowCount - 1 Then MoverA(Row + 1, Col)
        End Sub

        Public Sub MoveLast()
            MoverA(RowCount - 1, Col)
        End Sub

        Public Function RowBookmark(ByVal row As Integer) As Integer
            Return row
        End Function

        Public Function RowContaining(ByVal y As Integer) As Integer
            Dim vHit As HitTestInfo = HitTest(If(RowHeadersVisible, RowHeadersWidth \ 2, 2), y)
            Return If(vHit.RowIndex < RowCount, vHit.RowIndex, -1)
        End Function

        Public Function ColContaining(ByVal x As Integer) As Integer
            Return HitTest(x, Math.Max(1, ColumnHeadersHeight \ 2)).ColumnIndex
        End Function

        Public Function CellContaining(ByVal x As Integer, ByVal y As Integer, ByRef row As Integer, ByRef col As Integer) As Boolean
            Dim vHit As HitTestInfo = HitTest(x, y)
            row = vHit.RowIndex
            col = vHit.ColumnIndex
            Return vHit.Type = DataGridViewHitTestType.Cell
        End Function

        Public Function SplitContaining(ByVal x As Integer, ByVal y As Integer) As Integer
            Return If(ClientRectangle.Contains(x, y), 0, -1)
        End Function

        Public Function RowTop(ByVal row As Integer) As Integer
            If row < 0 OrElse row >= MyBase.Rows.Count Then Return 0
            Return GetRowDisplayRectangle(row, False).Top
        End Function

        ''' <summary>A grid keeps at least one split, so removing the only one fails.</summary>
        Public Sub RemoveHorizontalSplit(ByVal index As Integer)
            If prvSplits.Count <= 1 OrElse index < 0 OrElse index >= prvSplits.Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
            prvSplits.RemoveAt(index)
            SplitIndex = 0
        End Sub
#End Region

#Region "Eventos de la grilla"
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            If Not prvBlnIniciado Then
                prvBlnIniciado = True
                RaiseEvent OnInit(Me, EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Sub OnCurrentCellChanged(ByVal e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            If CurrentCell Is Nothing Then
                prvIntUltFila = -1
                prvIntUltCol = -1
            ElseIf CurrentCell.RowIndex <> prvIntUltFila OrElse CurrentCell.ColumnIndex <> prvIntUltCol Then
                If CurrentCell.RowIndex <> prvIntUltFila AndAlso prvIntUltFila >= 0 Then GuardarFila(prvIntUltFila)
                Dim vArgs As New RowColChangeEventArgs(prvIntUltFila, prvIntUltCol)
                prvIntUltFila = CurrentCell.RowIndex
                prvIntUltCol = CurrentCell.ColumnIndex
                prvIntCol = prvIntUltCol
                RaiseEvent RowColChange(Me, vArgs)
            End If
        End Sub

        Protected Overrides Sub OnSelectionChanged(ByVal e As EventArgs)
            MyBase.OnSelectionChanged(e)
            RaiseEvent SelChange(Me, New CancelEventArgs)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If Char.IsLetterOrDigit(ChrW(e.KeyValue)) AndAlso Not e.Control AndAlso Not e.Alt Then prvChrTecla = ChrW(e.KeyValue)
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            prvChrTecla = e.KeyChar
            MyBase.OnKeyPress(e)
        End Sub

        ''' <summary>Arrow, tab, enter and paging keys ask BeforeRowColChange first; a cancel keeps the cell.</summary>
        Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
            Select Case e.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Tab, Keys.Enter, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                    Dim vArgs As New CancelEventArgs
                    RaiseEvent BeforeRowColChange(Me, vArgs)
                    If vArgs.Cancel Then Return True
            End Select
            Return MyBase.ProcessDataGridViewKey(e)
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            prvChrTecla = ChrW(0)
            Dim vHit As HitTestInfo = HitTest(e.X, e.Y)
            If vHit.Type = DataGridViewHitTestType.Cell AndAlso CurrentCell IsNot Nothing AndAlso
               (vHit.RowIndex <> CurrentCell.RowIndex OrElse vHit.ColumnIndex <> CurrentCell.ColumnIndex) Then
                Dim vArgs As New CancelEventArgs
                RaiseEvent BeforeRowColChange(Me, vArgs)
                If vArgs.Cancel Then Exit Sub
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
            If e.ColumnIndex >= 0 AndAlso e.ColumnIndex < prvColumnas.Count Then
                Dim vVisual As C1DisplayColumn = prvColumnas(e.ColumnIndex).prvVisual
                If vVisual.Locked OrElse vVisual.Style.Locked Then e.Cancel = True
                If Not e.Cancel Then
                    Dim vArgs As New BeforeColEditEventArgs(e.ColumnIndex, vVisual, prvChrTecla)
                    RaiseEvent BeforeColEdit(Me, vArgs)
                    e.Cancel = vArgs.Cancel
                End If
                prvChrTecla = ChrW(0)
                If Not e.Cancel Then RaiseEvent ColEdit(Me, New ColEventArgs(e.ColumnIndex, vVisual))
            End If
            MyBase.OnCellBeginEdit(e)
        End Sub

        Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
            MyBase.OnEditingControlShowing(e)
            Dim vEditor As TextBox = TryCast(e.Control, TextBox)
            If vEditor IsNot Nothing AndAlso CurrentCell IsNot Nothing AndAlso CurrentCell.ColumnIndex < prvColumnas.Count Then
                RemoveHandler vEditor.TextChanged, AddressOf EditorCambiado
                AddHandler vEditor.TextChanged, AddressOf EditorCambiado
                Dim vIntLargo As Integer = prvColumnas(CurrentCell.ColumnIndex).DataWidth
                vEditor.MaxLength = If(vIntLargo > 0, vIntLargo, 32767)
            End If
        End Sub

        Private Sub EditorCambiado(ByVal sender As Object, ByVal e As EventArgs)
            If IsCurrentCellInEditMode Then RaiseEvent Change(Me, EventArgs.Empty)
        End Sub

        ''' <summary>An edited cell asks BeforeColUpdate; a cancel keeps the editor, or drops the edit when EditActive was set False.</summary>
        Protected Overrides Sub OnCellValidating(ByVal e As DataGridViewCellValidatingEventArgs)
            If Not prvBlnEnValidacion AndAlso e.ColumnIndex >= 0 AndAlso e.ColumnIndex < prvColumnas.Count AndAlso CeldaEditada() Then
                Dim vCol As C1DataColumn = prvColumnas(e.ColumnIndex)
                Dim vArgs As New BeforeColUpdateEventArgs(e.ColumnIndex, vCol.prvVisual, ValorCelda(vCol, e.RowIndex, False))
                prvBlnEnValidacion = True
                prvBlnFinEdicion = False
                Try
                    RaiseEvent BeforeColUpdate(Me, vArgs)
                Finally
                    prvBlnEnValidacion = False
                End Try
                If Not vArgs.Cancel Then
                    prvBlnColCambiada = True
                ElseIf prvBlnFinEdicion Then
                    MyBase.CancelEdit()
                Else
                    e.Cancel = True
                End If
            End If
            MyBase.OnCellValidating(e)
        End Sub

        Protected Overrides Sub OnCellParsing(ByVal e As DataGridViewCellParsingEventArgs)
            If e.ColumnIndex >= 0 AndAlso e.ColumnIndex < prvColumnas.Count Then
                Dim vCol As C1DataColumn = prvColumnas(e.ColumnIndex)
                Try
                    e.Value = vCol.Convertir(vCol.ValueItems.ValorDe(e.Value))
                    e.ParsingApplied = True
                Catch ex As Exception
                End Try
            End If
            MyBase.OnCellParsing(e)
        End Sub

        Protected Overrides Sub OnCellValidated(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellValidated(e)
            If prvBlnColCambiada AndAlso e.ColumnIndex >= 0 AndAlso e.ColumnIndex < prvColumnas.Count Then
                prvBlnColCambiada = False
                prvBlnCambios = True
                prvColumnas(e.ColumnIndex).DataChanged = True
                prvBlnColActualizada = True
            End If
        End Sub

        ''' <summary>AfterColUpdate comes once the edit is committed and the cell has left edit mode, before AfterColEdit.</summary>
        Protected Overrides Sub OnCellEndEdit(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellEndEdit(e)
            If e.ColumnIndex >= 0 AndAlso e.ColumnIndex < prvColumnas.Count Then
                If prvBlnColActualizada Then
                    prvBlnColActualizada = False
                    RaiseEvent AfterColUpdate(Me, New ColEventArgs(e.ColumnIndex, prvColumnas(e.ColumnIndex).prvVisual))
                End If
                RaiseEvent AfterColEdit(Me, New ColEventArgs(e.ColumnIndex, prvColumnas(e.ColumnIndex).prvVisual))
            End If
        End Sub

        Protected Overrides Sub OnUserAddedRow(ByVal e As DataGridViewRowEventArgs)
            MyBase.OnUserAddedRow(e)
            prvIntFilaNueva = e.Row.Index - 1
            RaiseEvent OnAddNew(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnUserDeletingRow(ByVal e As DataGridViewRowCancelEventArgs)
            Dim vArgs As New CancelEventArgs
            RaiseEvent BeforeDelete(Me, vArgs)
            e.Cancel = vArgs.Cancel
            MyBase.OnUserDeletingRow(e)
        End Sub

        Protected Overrides Sub OnUserDeletedRow(ByVal e As DataGridViewRowEventArgs)
            MyBase.OnUserDeletedRow(e)
            RaiseEvent AfterDelete(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnColumnHeaderMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
            MyBase.OnColumnHeaderMouseClick(e)
            If e.ColumnIndex >= 0 AndAlso e.ColumnIndex < prvColumnas.Count Then
                RaiseEvent HeadClick(Me, New ColEventArgs(e.ColumnIndex, prvColumnas(e.ColumnIndex).prvVisual))
            End If
        End Sub

        ''' <summary>A user resize (mouse held) asks ColResize; a cancel puts the old width back.</summary>
        Protected Overrides Sub OnColumnWidthChanged(ByVal e As DataGridViewColumnEventArgs)
            MyBase.OnColumnWidthChanged(e)
            Dim vIntIndice As Integer = e.Column.Index
            If Control.MouseButtons = MouseButtons.Left AndAlso vIntIndice >= 0 AndAlso vIntIndice < prvColumnas.Count AndAlso prvAnchos.ContainsKey(e.Column) Then
                Dim vArgs As New ColResizeEventArgs(vIntIndice, prvColumnas(vIntIndice).prvVisual)
                RaiseEvent ColResize(Me, vArgs)
                If vArgs.Cancel Then
                    e.Column.Width = prvAnchos(e.Column)
                    Exit Sub
                End If
            End If
            prvAnchos(e.Column) = e.Column.Width
            ArmarFiltros()
        End Sub

        Protected Overrides Sub OnColumnStateChanged(ByVal e As DataGridViewColumnStateChangedEventArgs)
            MyBase.OnColumnStateChanged(e)
            If e.StateChanged = DataGridViewElementStates.Visible Then
                AjustarUltimaColumna()
                ArmarFiltros()
            End If
        End Sub

        ''' <summary>Scroll may be cancelled (the shown rows go back); a new first column raises LeftColChange.</summary>
        Protected Overrides Sub OnScroll(ByVal e As ScrollEventArgs)
            Dim vArgs As New CancelEventArgs
            RaiseEvent Scroll(Me, vArgs)
            If vArgs.Cancel Then
                If e.ScrollOrientation = ScrollOrientation.VerticalScroll Then FirstRow = prvIntPrimeraFila
                Exit Sub
            End If
            MyBase.OnScroll(e)
            prvIntPrimeraFila = FirstRow
            If FirstDisplayedScrollingColumnIndex <> prvIntPrimeraCol Then
                prvIntPrimeraCol = FirstDisplayedScrollingColumnIndex
                RaiseEvent LeftColChange(Me, New SplitEventArgs(prvIntSplit))
            End If
            ArmarFiltros()
        End Sub

        ''' <summary>Error, then the message unless handled; a failed commit drops the edit, so it is reported once.</summary>
        Protected Overrides Sub OnDataError(ByVal displayErrorDialogIfNoHandler As Boolean, ByVal e As DataGridViewDataErrorEventArgs)
            Dim vArgs As New ErrorEventArgs(e.Exception)
            RaiseEvent [Error](Me, vArgs)
            e.ThrowException = False
            If Not vArgs.Handled AndAlso e.Exception IsNot Nothing Then MessageBox.Show(e.Exception.Message, Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            If IsCurrentCellInEditMode AndAlso (e.Context And DataGridViewDataErrorContexts.Commit) <> 0 Then MyBase.CancelEdit()
        End Sub

        ''' <summary>Clicks on check-box, cycling, combo, button or drop-down columns act on the cell.</summary>
        Protected Overrides Sub OnCellClick(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellClick(e)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.ColumnIndex >= prvColumnas.Count Then Exit Sub
            Dim vCol As C1DataColumn = prvColumnas(e.ColumnIndex)
            Dim vItems As ValueItems = vCol.ValueItems
            If vItems.Presentation = PresentationEnum.CheckBox OrElse vItems.CycleOnClick Then
                If BeginEdit(False) Then
                    Dim vObjValor As Object = vCol.Value
                    vCol.Value = If(vItems.CycleOnClick, vItems.Siguiente(vObjValor), Not (Not IsDBNull(vObjValor) AndAlso CBool(vObjValor)))
                End If
            ElseIf vCol.prvVisual.ButtonAlways OrElse vCol.prvVisual.ButtonText OrElse vCol.DropDown IsNot Nothing OrElse vItems.Presentation = PresentationEnum.ComboBox Then
                RaiseEvent ButtonClick(Me, New ColEventArgs(e.ColumnIndex, vCol.prvVisual))
                If vCol.DropDown IsNot Nothing Then
                    vCol.DropDown.Abrir(Me, vCol)
                ElseIf vItems.Presentation = PresentationEnum.ComboBox AndAlso vItems.Values.Count > 0 Then
                    MostrarLista(vCol, e.RowIndex)
                End If
            End If
        End Sub

        ''' <summary>List of the value items under the cell; picking one edits the cell and raises ComboSelect.</summary>
        Private Sub MostrarLista(ByVal pvCol As C1DataColumn, ByVal pvIntFila As Integer)
            Dim vMenu As New ContextMenuStrip
            For Each vItem As ValueItem In pvCol.ValueItems.Values
                Dim vObjValor As Object = vItem.Value
                vMenu.Items.Add(CStr(If(vItem.DisplayValue, vItem.Value)), Nothing,
                    Sub()
                        If BeginEdit(False) Then
                            pvCol.Value = vObjValor
                            RaiseEvent ComboSelect(Me, New ColEventArgs(prvColumnas.IndexOf(pvCol), pvCol.prvVisual))
                        End If
                    End Sub)
            Next
            Dim vRect As Rectangle = GetCellDisplayRectangle(pvCol.prvDgv.Index, pvIntFila, False)
            vMenu.Show(Me, New Point(vRect.Left, vRect.Bottom))
        End Sub

        Protected Overrides Sub OnRowPrePaint(ByVal e As DataGridViewRowPrePaintEventArgs)
            If e.RowIndex >= 0 AndAlso e.RowIndex < RowCount Then
                Dim vEstilo As New Style
                RaiseEvent FetchRowStyle(Me, New FetchRowStyleEventArgs(prvIntSplit, e.RowIndex, vEstilo))
                prvEstilosFila(e.RowIndex) = vEstilo
            End If
            MyBase.OnRowPrePaint(e)
        End Sub

        ''' <summary>Shown text and look of each cell: format, unbound values, merge, column/row/cell styles.</summary>
        Protected Overrides Sub OnCellFormatting(ByVal e As DataGridViewCellFormattingEventArgs)
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso e.ColumnIndex < prvColumnas.Count AndAlso e.RowIndex < RowCount Then
                Dim vCol As C1DataColumn = prvColumnas(e.ColumnIndex)
                Dim vVisual As C1DisplayColumn = vCol.prvVisual
                Dim vStrTexto As String = Formatear(vCol, e.RowIndex, If(vCol.prvCampo = "", ValorCelda(vCol, e.RowIndex, False), e.Value))
                If vVisual.Merge <> ColumnMergeEnum.None AndAlso e.RowIndex > 0 AndAlso vStrTexto = TextoCelda(vCol, e.RowIndex - 1, False) Then vStrTexto = ""
                e.Value = vStrTexto
                e.FormattingApplied = True
                vVisual.Style.AplicarA(e.CellStyle, vCol.EsNumero, True)
                Dim vEstiloFila As Style = Nothing
                If prvEstilosFila.TryGetValue(e.RowIndex, vEstiloFila) Then vEstiloFila.AplicarA(e.CellStyle, vCol.EsNumero, False)
                If vVisual.FetchStyle Then
                    Dim vEstilo As New Style
                    RaiseEvent FetchCellStyle(Me, New FetchCellStyleEventArgs(prvIntSplit, e.RowIndex, e.ColumnIndex, vEstilo))
                    vEstilo.AplicarA(e.CellStyle, vCol.EsNumero, False)
                End If
            End If
            MyBase.OnCellFormatting(e)
        End Sub

        Protected Overrides Sub OnCellPainting(ByVal e As DataGridViewCellPaintingEventArgs)
            If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 AndAlso e.ColumnIndex < prvColumnas.Count Then
                prvColumnas(e.ColumnIndex).prvVisual.HeadingStyle.AplicarA(e.CellStyle, False, False)
            End If
            MyBase.OnCellPainting(e)
        End Sub
#End Region

    End Class

End Namespace
