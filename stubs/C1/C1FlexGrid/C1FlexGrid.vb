' Stand-in for C1.Win.C1FlexGrid.C1FlexGridBase / C1FlexGrid (third-party grid, not available here): a
' control that holds its rows and columns (fixed and scrollable), cell data, styles, selection, outline
' and subtotals, paints them itself and edits a cell in a TextBox. This file: state, properties, events
' and cell data; the other C1FlexGrid.*.vb files hold painting, user input and data operations.
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid

    Public Class C1FlexGrid
        Inherits C1FlexGridBase
    End Class

    Partial Public Class C1FlexGridBase
        Inherits ScrollableControl
        Implements ISupportInitialize

        ' The designers bracket their settings with these; the grid applies each setting at once.
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

#Region "Eventos"
        Public Event AfterDataRefresh(sender As Object, e As ListChangedEventArgs)
        Public Event AfterDragColumn(sender As Object, e As DragRowColEventArgs)
        Public Event AfterEdit(sender As Object, e As RowColEventArgs)
        Public Event AfterFreezeColumn(sender As Object, e As RowColEventArgs)
        Public Event AfterResizeColumn(sender As Object, e As RowColEventArgs)
        Public Event AfterResizeRow(sender As Object, e As RowColEventArgs)
        Public Event AfterRowColChange(sender As Object, e As RangeEventArgs)
        Public Event AfterScroll(sender As Object, e As RangeEventArgs)
        Public Event AfterSort(sender As Object, e As SortColEventArgs)
        Public Event BeforeCollapse(sender As Object, e As RowColEventArgs)
        Public Event BeforeEdit(sender As Object, e As RowColEventArgs)
        Public Event BeforeMouseDown(sender As Object, e As BeforeMouseDownEventArgs)
        Public Event BeforeRowColChange(sender As Object, e As RangeEventArgs)
        Public Event BeforeSort(sender As Object, e As SortColEventArgs)
        Public Event CellButtonClick(sender As Object, e As RowColEventArgs)
        Public Event CellChanged(sender As Object, e As RowColEventArgs)
        Public Event ChangeEdit(sender As Object, e As EventArgs)
        Public Event EnterCell(sender As Object, e As EventArgs)
        Public Event GridError(sender As Object, e As GridErrorEventArgs)
        Public Event KeyPressEdit(sender As Object, e As KeyPressEditEventArgs)
        Public Event RowColChange(sender As Object, e As EventArgs)
        Public Event SelChange(sender As Object, e As EventArgs)
        Public Event StartEdit(sender As Object, e As RowColEventArgs)
        Public Event ValidateEdit(sender As Object, e As ValidateEditEventArgs)
        Public Event StartDrag(sender As Object, e As DragEventArgs)
#End Region

#Region "Estado"
        Private ReadOnly prvObjFilas As RowCollection
        Private ReadOnly prvObjCols As ColumnCollection
        Private ReadOnly prvObjEstilos As CellStyleCollection
        Private ReadOnly prvObjArbol As GridTree
        Private prvObjImpresion As GridPrinter
        Private prvIntFila As Integer = -1, prvIntCol As Integer = -1, prvIntFilaSel As Integer = -1, prvIntColSel As Integer = -1
        Private prvIntFilaMouse As Integer = -1, prvIntColMouse As Integer = -1
        Private prvBlnRedraw As Boolean = True
        Private prvObjOrigen As Object
        Friend prvObjTabla As DataTable

        Public Property AllowDragging As AllowDraggingEnum = AllowDraggingEnum.Columns
        Public Property AllowEditing As Boolean = True
        Public Property AllowResizing As AllowResizingEnum = AllowResizingEnum.Columns
        Public Property AllowSorting As AllowSortingEnum = AllowSortingEnum.SingleColumn
        Public Property AutoGenerateColumns As Boolean = True
        Public Property AutoResize As Boolean
        Public Property AutoSearch As AutoSearchEnum = AutoSearchEnum.None
        Public Property AutoSearchDelay As Double = 2
        Public Property DragMode As DragModeEnum = DragModeEnum.Manual
        Public Property DropMode As DropModeEnum = DropModeEnum.None
        Public Property SubtotalPosition As SubtotalPositionEnum = SubtotalPositionEnum.AboveData
#End Region

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.Selectable Or ControlStyles.ResizeRedraw, True)
            prvObjFilas = New RowCollection(Me)
            prvObjCols = New ColumnCollection(Me)
            prvObjEstilos = New CellStyleCollection(Me)
            prvObjArbol = New GridTree(Me)
            MyBase.BackColor = SystemColors.Window
            AutoScroll = True
            ' The grid starts with only one row and one column here, which leaves no scrollable
            ' cells until counts are set; C1FlexGrid starts with 50 rows and 10 columns.
            prvObjFilas.Count = 1
            prvObjCols.Count = 1
        End Sub

#Region "Propiedades"
        Public ReadOnly Property Rows As RowCollection
            Get
                Return prvObjFilas
            End Get
        End Property

        Public ReadOnly Property Cols As ColumnCollection
            Get
                Return prvObjCols
            End Get
        End Property

        Public ReadOnly Property Styles As CellStyleCollection
            Get
                Return prvObjEstilos
            End Get
        End Property

        Public ReadOnly Property Tree As GridTree
            Get
                Return prvObjArbol
            End Get
        End Property

        Public ReadOnly Property PrintParameters As GridPrinter
            Get
                If prvObjImpresion Is Nothing Then prvObjImpresion = New GridPrinter(Me)
                Return prvObjImpresion
            End Get
        End Property

        ' The outline node of a row.
        Public ReadOnly Property Nodes(index As Integer) As Node
            Get
                Return prvObjFilas(index).Node
            End Get
        End Property

        Private prvBlnExtender As Boolean
        Public Property ExtendLastCol As Boolean
            Get
                Return prvBlnExtender
            End Get
            Set(value As Boolean)
                prvBlnExtender = value
                Refrescar()
            End Set
        End Property

        Private prvEnuCombinar As AllowMergingEnum = AllowMergingEnum.None
        Public Property AllowMerging As AllowMergingEnum
            Get
                Return prvEnuCombinar
            End Get
            Set(value As AllowMergingEnum)
                prvEnuCombinar = value
                Invalidate()
            End Set
        End Property

        Private prvEnuFoco As FocusRectEnum = FocusRectEnum.Light
        Public Property FocusRect As FocusRectEnum
            Get
                Return prvEnuFoco
            End Get
            Set(value As FocusRectEnum)
                prvEnuFoco = value
                Invalidate()
            End Set
        End Property

        Private prvEnuResaltar As HighLightEnum = HighLightEnum.Always
        Public Property HighLight As HighLightEnum
            Get
                Return prvEnuResaltar
            End Get
            Set(value As HighLightEnum)
                prvEnuResaltar = value
                Invalidate()
            End Set
        End Property

        Private prvEnuModoSel As SelectionModeEnum = SelectionModeEnum.Default
        Public Property SelectionMode As SelectionModeEnum
            Get
                Return prvEnuModoSel
            End Get
            Set(value As SelectionModeEnum)
                prvEnuModoSel = value
                Invalidate()
            End Set
        End Property

        Private prvEnuPosOrden As ShowSortPositionEnum = ShowSortPositionEnum.Column
        Public Property ShowSortPosition As ShowSortPositionEnum
            Get
                Return prvEnuPosOrden
            End Get
            Set(value As ShowSortPositionEnum)
                prvEnuPosOrden = value
                Invalidate()
            End Set
        End Property

        Private prvEnuBarras As ScrollBars = ScrollBars.Both
        Public Property ScrollBars As ScrollBars
            Get
                Return prvEnuBarras
            End Get
            Set(value As ScrollBars)
                prvEnuBarras = value
                Refrescar()
            End Set
        End Property

        ' Scroll offset of the scrollable area (0 or negative, as AutoScrollPosition gives it).
        Public Property ScrollPosition As Point
            Get
                Return AutoScrollPosition
            End Get
            Set(value As Point)
                AsegurarDiseno()
                Dim objAntes As CellRange = RangoVisible()
                AutoScrollPosition = New Point(-value.X, -value.Y)
                Invalidate()
                AvisarScroll(objAntes)
            End Set
        End Property

        ' When False the grid does not paint; setting it back repaints.
        Public Property Redraw As Boolean
            Get
                Return prvBlnRedraw
            End Get
            Set(value As Boolean)
                prvBlnRedraw = value
                If value Then Refrescar()
            End Set
        End Property

        Public Sub BeginUpdate()
            Redraw = False
        End Sub

        Public Sub EndUpdate()
            Redraw = True
        End Sub

        Public ReadOnly Property MouseRow As Integer
            Get
                Return prvIntFilaMouse
            End Get
        End Property

        Public ReadOnly Property MouseCol As Integer
            Get
                Return prvIntColMouse
            End Get
        End Property

        Public Overrides Property BackColor As Color
            Get
                Return MyBase.BackColor
            End Get
            Set(value As Color)
                MyBase.BackColor = value
                Invalidate()
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return prvObjOrigen
            End Get
            Set(value As Object)
                Enlazar(value)
            End Set
        End Property
#End Region

#Region "Seleccion"
        Public Property Row As Integer
            Get
                Return prvIntFila
            End Get
            Set(value As Integer)
                Seleccionar(value, prvIntCol, value, prvIntCol)
            End Set
        End Property

        Public Property Col As Integer
            Get
                Return prvIntCol
            End Get
            Set(value As Integer)
                Seleccionar(prvIntFila, value, prvIntFila, value)
            End Set
        End Property

        Public Property RowSel As Integer
            Get
                Return prvIntFilaSel
            End Get
            Set(value As Integer)
                Seleccionar(prvIntFila, prvIntCol, value, prvIntColSel)
            End Set
        End Property

        Public Property ColSel As Integer
            Get
                Return prvIntColSel
            End Get
            Set(value As Integer)
                Seleccionar(prvIntFila, prvIntCol, prvIntFilaSel, value)
            End Set
        End Property

        Public ReadOnly Property Selection As CellRange
            Get
                Return New CellRange(Me, prvIntFila, prvIntCol, prvIntFilaSel, prvIntColSel)
            End Get
        End Property

        Public Overloads Sub [Select](row As Integer, col As Integer)
            Seleccionar(row, col, row, col)
        End Sub

        Public Overloads Sub [Select](row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, Optional show As Boolean = True)
            Seleccionar(row1, col1, row2, col2)
            If show Then MostrarCelda(row1, col1)
        End Sub

        ' Moves the cursor and the selection, raising the events of what changed; BeforeRowColChange may cancel.
        Friend Sub Seleccionar(row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            row1 = Math.Min(Math.Max(row1, -1), prvObjFilas.Count - 1) : row2 = Math.Min(Math.Max(row2, -1), prvObjFilas.Count - 1)
            col1 = Math.Min(Math.Max(col1, -1), prvObjCols.Count - 1) : col2 = Math.Min(Math.Max(col2, -1), prvObjCols.Count - 1)
            Dim blnCursor As Boolean = (row1 <> prvIntFila OrElse col1 <> prvIntCol)
            Dim blnSel As Boolean = blnCursor OrElse row2 <> prvIntFilaSel OrElse col2 <> prvIntColSel
            If Not blnSel Then Exit Sub
            Dim objAntes As CellRange = Selection
            If blnCursor Then
                If prvTxtEditor IsNot Nothing AndAlso Not FinishEditing(False) Then Exit Sub
                Dim e As New RangeEventArgs(objAntes, New CellRange(Me, row1, col1, row2, col2))
                RaiseEvent BeforeRowColChange(Me, e)
                If e.Cancel Then Exit Sub
            End If
            prvIntFila = row1 : prvIntCol = col1 : prvIntFilaSel = row2 : prvIntColSel = col2
            Invalidate()
            If blnCursor Then
                RaiseEvent AfterRowColChange(Me, New RangeEventArgs(objAntes, Selection))
                RaiseEvent RowColChange(Me, EventArgs.Empty)
                If prvIntFila >= 0 AndAlso prvIntCol >= 0 Then RaiseEvent EnterCell(Me, EventArgs.Empty)
            End If
            RaiseEvent SelChange(Me, EventArgs.Empty)
        End Sub

        ' Whether a cell lies in the selection (whole rows or columns in the row/column modes).
        Friend Function EstaSeleccionada(row As Integer, col As Integer) As Boolean
            If prvIntFila < 0 Then Return False
            Dim blnFila As Boolean = row >= Math.Min(prvIntFila, prvIntFilaSel) AndAlso row <= Math.Max(prvIntFila, prvIntFilaSel)
            Dim blnCol As Boolean = col >= Math.Min(prvIntCol, prvIntColSel) AndAlso col <= Math.Max(prvIntCol, prvIntColSel)
            Select Case prvEnuModoSel
                Case SelectionModeEnum.Row, SelectionModeEnum.RowRange, SelectionModeEnum.ListBox : Return blnFila
                Case SelectionModeEnum.Column, SelectionModeEnum.ColumnRange : Return blnCol
                Case SelectionModeEnum.Cell : Return row = prvIntFila AndAlso col = prvIntCol
            End Select
            Return blnFila AndAlso blnCol
        End Function
#End Region

#Region "Datos de celda"
        Private Function FilaEnlazada(objFila As Row, objCol As Column) As Boolean
            Return objFila.prvObjFilaDatos IsNot Nothing AndAlso Not String.IsNullOrEmpty(objCol.prvStrCampo) AndAlso
                objFila.prvObjFilaDatos.RowState <> DataRowState.Detached AndAlso objFila.prvObjFilaDatos.Table.Columns.Contains(objCol.prvStrCampo)
        End Function

        ' col is Long so that Long column numbers pick this overload rather than the column-name one.
        Public Function GetData(row As Integer, col As Long) As Object
            Return DatoCelda(prvObjFilas(row), prvObjCols(CInt(col)))
        End Function

        Friend Function DatoCelda(objFila As Row, objCol As Column) As Object
            If FilaEnlazada(objFila, objCol) Then Return objFila.prvObjFilaDatos(objCol.prvStrCampo)
            Dim objValor As Object = Nothing
            objFila.prvDicDatos.TryGetValue(objCol, objValor)
            Return objValor
        End Function

        Public Function GetData(row As Integer, colName As String) As Object
            Return GetData(row, IndiceColumna(colName))
        End Function

        Public Function SetData(row As Integer, col As Integer, value As Object) As Boolean
            Dim objFila As Row = prvObjFilas(row), objCol As Column = prvObjCols(col)
            Try
                If row >= prvObjFilas.Fixed AndAlso value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso objCol.DataType IsNot GetType(Object) AndAlso Not objCol.DataType.IsInstanceOfType(value) Then
                    If TypeOf value Is String AndAlso CStr(value) = "" Then
                        value = Nothing
                    Else
                        value = Convert.ChangeType(value, objCol.DataType)
                    End If
                End If
                If FilaEnlazada(objFila, objCol) Then
                    objFila.prvObjFilaDatos(objCol.prvStrCampo) = If(value, DBNull.Value)
                Else
                    objFila.prvDicDatos(objCol) = value
                End If
            Catch ex As Exception
                RaiseEvent GridError(Me, New GridErrorEventArgs(ex))
                Return False
            End Try
            Invalidate()
            RaiseEvent CellChanged(Me, New RowColEventArgs(row, col))
            Return True
        End Function

        Default Public Property Item(row As Integer, col As Integer) As Object
            Get
                Return GetData(row, col)
            End Get
            Set(value As Object)
                SetData(row, col, value)
            End Set
        End Property

        Private Function IndiceColumna(colName As String) As Integer
            Dim intCol As Integer = prvObjCols.IndexOf(colName)
            If intCol < 0 Then Throw New ArgumentException("Column not found: " & colName)
            Return intCol
        End Function

        ' The text a cell shows: its value formatted with the style's or the column's Format.
        Public Function GetDataDisplay(row As Integer, col As Long) As String
            Return TextoCelda(prvObjFilas(row), prvObjCols(CInt(col)), row < prvObjFilas.Fixed)
        End Function

        Friend Function TextoCelda(objFila As Row, objCol As Column, blnFija As Boolean) As String
            Dim objValor As Object = DatoCelda(objFila, objCol)
            If objValor Is Nothing OrElse IsDBNull(objValor) Then Return ""
            If blnFija Then Return CStr(objValor)
            Dim strFormato As String = objCol.Format
            Dim objEstilo As CellStyle = Nothing
            If objFila.prvDicEstilos.TryGetValue(objCol, objEstilo) AndAlso objEstilo.prvDicValores.ContainsKey("Format") Then strFormato = objEstilo.Format
            If strFormato <> "" AndAlso (IsNumeric(objValor) OrElse TypeOf objValor Is Date) AndAlso Not TypeOf objValor Is String Then
                Try
                    Return Microsoft.VisualBasic.Format(objValor, strFormato)
                Catch ex As Exception
                End Try
            End If
            Return CStr(objValor)
        End Function

        Public Function GetDataDisplay(row As Integer, colName As String) As String
            Return GetDataDisplay(row, IndiceColumna(colName))
        End Function

        Public Function GetCellCheck(row As Integer, col As Integer) As CheckEnum
            If prvObjCols(col).DataType IsNot GetType(Boolean) Then Return CheckEnum.None
            Dim objValor As Object = GetData(row, col)
            Return If(objValor IsNot Nothing AndAlso Not IsDBNull(objValor) AndAlso CBool(objValor), CheckEnum.Checked, CheckEnum.Unchecked)
        End Function

        Public Function GetCellRange(row1 As Integer, col1 As Integer, Optional row2 As Integer = -1, Optional col2 As Integer = -1) As CellRange
            Return New CellRange(Me, row1, col1, If(row2 < 0, row1, row2), If(col2 < 0, col1, col2))
        End Function

        Public Function GetCellStyle(row As Integer, col As Integer) As CellStyle
            Dim objEstilo As CellStyle = Nothing
            prvObjFilas(row).prvDicEstilos.TryGetValue(prvObjCols(col), objEstilo)
            Return objEstilo
        End Function

        Public Sub SetCellStyle(row As Integer, col As Integer, styleName As String)
            SetCellStyle(row, col, prvObjEstilos(styleName))
        End Sub

        Public Sub SetCellStyle(row As Integer, col As Integer, style As CellStyle)
            If style Is Nothing Then
                prvObjFilas(row).prvDicEstilos.Remove(prvObjCols(col))
            Else
                prvObjFilas(row).prvDicEstilos(prvObjCols(col)) = style
            End If
            Invalidate()
        End Sub

        Public Sub SetCellImage(row As Integer, col As Integer, img As Image)
            prvObjFilas(row).prvDicImagenes(prvObjCols(col)) = img
            Invalidate()
        End Sub

        ' The style a cell is painted with: Normal, then Fixed or the subtotal style, the column's, the row's,
        ' the cell's own, and Highlight when the cell is selected.
        Public Function GetCellStyleDisplay(row As Integer, col As Integer) As CellStyle
            Return EstiloCelda(row, col, True)
        End Function

        Friend Function EstiloCelda(row As Integer, col As Integer, blnResaltar As Boolean) As CellStyle
            Dim objFila As Row = prvObjFilas(row), objCol As Column = prvObjCols(col)
            Dim objEstilo As New CellStyle("", Me, prvObjEstilos.Normal)
            Dim blnFija As Boolean = row < prvObjFilas.Fixed OrElse col < prvObjCols.Fixed
            If blnFija Then
                objEstilo.Combinar(prvObjEstilos.Fixed)
                objEstilo.prvDicValores("TextAlign") = objCol.TextAlignFixed
                objEstilo.Combinar(objCol.StyleFixed)
                objEstilo.Combinar(objFila.StyleFixed)
            Else
                If objFila.prvBlnSubtotal Then objEstilo.Combinar(prvObjEstilos("Subtotal" & Math.Min(5, Math.Max(0, objFila.prvIntNivel + 1))))
                objEstilo.prvDicValores("TextAlign") = objCol.TextAlign
                objEstilo.Combinar(objCol.Style)
                objEstilo.Combinar(objFila.Style)
            End If
            objEstilo.Combinar(GetCellStyle(row, col))
            If blnResaltar AndAlso Not blnFija AndAlso EstaSeleccionada(row, col) AndAlso
                (prvEnuResaltar = HighLightEnum.Always OrElse (prvEnuResaltar = HighLightEnum.WithFocus AndAlso ContainsFocus)) Then
                objEstilo.Combinar(prvObjEstilos.Highlight)
            End If
            Return objEstilo
        End Function
#End Region

#Region "Filas"
        ' Adds a row whose cells take the tab-separated texts of item, from column 0.
        Public Function AddItem(item As String, Optional index As Integer = -1) As Row
            Dim objFila As Row = prvObjFilas.Insert(If(index < 0, prvObjFilas.Count, index))
            Dim arrTextos As String() = If(item, "").Split(ChrW(9))
            For intCol As Integer = 0 To Math.Min(arrTextos.Length, prvObjCols.Count) - 1
                If arrTextos(intCol) <> "" Then objFila.prvDicDatos(prvObjCols(intCol)) = arrTextos(intCol)
            Next
            Return objFila
        End Function

        Public Sub RemoveItem(index As Integer)
            prvObjFilas.Remove(index)
            If prvIntFila >= prvObjFilas.Count Then Seleccionar(prvObjFilas.Count - 1, prvIntCol, prvObjFilas.Count - 1, prvIntColSel)
        End Sub

        ' Content empties the unbound cells; Style drops the cell styles; no flags does both.
        Public Sub Clear(Optional flags As ClearFlags = 0)
            If flags = 0 Then flags = ClearFlags.All
            For intFila As Integer = 0 To prvObjFilas.Count - 1
                If (flags And ClearFlags.Content) <> 0 Then prvObjFilas(intFila).prvDicDatos.Clear()
                If (flags And ClearFlags.Style) <> 0 Then prvObjFilas(intFila).prvDicEstilos.Clear()
            Next
            Invalidate()
        End Sub

        ' Tab-separated texts of the selection, one line per row.
        Public ReadOnly Property Clip As String
            Get
                Dim sb As New System.Text.StringBuilder
                If prvIntFila < 0 OrElse prvIntCol < 0 Then Return ""
                For intFila As Integer = Math.Min(prvIntFila, prvIntFilaSel) To Math.Max(prvIntFila, prvIntFilaSel)
                    If intFila > Math.Min(prvIntFila, prvIntFilaSel) Then sb.Append(vbCr)
                    For intCol As Integer = Math.Min(prvIntCol, prvIntColSel) To Math.Max(prvIntCol, prvIntColSel)
                        If intCol > Math.Min(prvIntCol, prvIntColSel) Then sb.Append(vbTab)
                        sb.Append(GetDataDisplay(intFila, intCol))
                    Next
                Next
                Return sb.ToString()
            End Get
        End Property

        ' First row from rowStart whose text in col matches; -1 if none.
        Public Function FindRow(text As String, rowStart As Integer, col As Integer, caseSensitive As Boolean, fullMatch As Boolean, wrap As Boolean) As Integer
            Dim intTotal As Integer = prvObjFilas.Count
            If rowStart < 0 Then rowStart = prvObjFilas.Fixed
            If col < 0 Then col = Math.Max(0, prvIntCol)
            Dim enuComp As StringComparison = If(caseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            For intPaso As Integer = 0 To intTotal - 1
                Dim intFila As Integer = rowStart + intPaso
                If intFila >= intTotal Then
                    If Not wrap Then Exit For
                    intFila -= intTotal - prvObjFilas.Fixed
                    If intFila >= rowStart Then Exit For
                End If
                Dim strCelda As String = GetDataDisplay(intFila, col)
                If If(fullMatch, String.Equals(strCelda, text, enuComp), strCelda.StartsWith(If(text, ""), enuComp)) Then Return intFila
            Next
            Return -1
        End Function
#End Region

        Friend Sub AlCongelar()
            RaiseEvent AfterFreezeColumn(Me, New RowColEventArgs(-1, prvObjCols.Frozen))
        End Sub

        Friend Sub AvisarError(ex As Exception)
            RaiseEvent GridError(Me, New GridErrorEventArgs(ex))
        End Sub

        Friend Sub AvisarDatos(e As ListChangedEventArgs)
            RaiseEvent AfterDataRefresh(Me, e)
        End Sub

        Friend Sub AvisarOrden(blnAntes As Boolean, e As SortColEventArgs)
            If blnAntes Then RaiseEvent BeforeSort(Me, e) Else RaiseEvent AfterSort(Me, e)
        End Sub

    End Class

End Namespace
