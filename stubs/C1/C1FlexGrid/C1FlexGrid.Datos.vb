' Stand-in for C1.Win.C1FlexGrid.C1FlexGridBase (third-party grid, not available here): binding to a
' DataTable/DataView, sorting, subtotals and the outline, the ColumnInfo/StyleInfo designer strings and
' SaveExcel (a real .xls written through NPOI).
Imports System.ComponentModel
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.Util

Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGridBase

        Private prvObjVista As DataView

#Region "Enlace"
        ' Binds to a DataTable, DataView or DataSet (first table): one row per record after the fixed rows;
        ' with AutoGenerateColumns a column per field, otherwise the columns whose Name is a field.
        Private Sub Enlazar(value As Object)
            If prvObjVista IsNot Nothing Then RemoveHandler prvObjVista.ListChanged, AddressOf Vista_ListChanged
            prvObjOrigen = value
            prvObjVista = Nothing
            If TypeOf value Is DataView Then
                prvObjVista = CType(value, DataView)
            ElseIf TypeOf value Is DataTable Then
                prvObjVista = CType(value, DataTable).DefaultView
            ElseIf TypeOf value Is DataSet AndAlso CType(value, DataSet).Tables.Count > 0 Then
                prvObjVista = CType(value, DataSet).Tables(0).DefaultView
            End If
            prvObjTabla = If(prvObjVista Is Nothing, Nothing, prvObjVista.Table)
            If prvObjVista Is Nothing Then
                For intCol As Integer = 0 To prvObjCols.Count - 1
                    prvObjCols(intCol).prvStrCampo = Nothing
                Next
                For intFila As Integer = prvObjFilas.Count - 1 To prvObjFilas.Fixed Step -1
                    If prvObjFilas(intFila).prvObjFilaDatos IsNot Nothing Then prvObjFilas.Remove(intFila)
                Next
                Refrescar()
                Exit Sub
            End If
            If AutoGenerateColumns Then
                prvObjCols.Count = prvObjCols.Fixed + prvObjTabla.Columns.Count
                If prvObjFilas.Count < prvObjFilas.Fixed Then prvObjFilas.Count = prvObjFilas.Fixed
                For intCampo As Integer = 0 To prvObjTabla.Columns.Count - 1
                    Dim objCol As Column = prvObjCols(prvObjCols.Fixed + intCampo)
                    objCol.Name = prvObjTabla.Columns(intCampo).ColumnName
                    objCol.Caption = prvObjTabla.Columns(intCampo).Caption
                Next
            End If
            For intCol As Integer = 0 To prvObjCols.Count - 1
                Dim objCol As Column = prvObjCols(intCol)
                objCol.prvStrCampo = If(objCol.Name <> "" AndAlso prvObjTabla.Columns.Contains(objCol.Name), objCol.Name, Nothing)
                If objCol.prvStrCampo IsNot Nothing Then objCol.DataType = prvObjTabla.Columns(objCol.prvStrCampo).DataType
            Next
            CargarFilas()
            AddHandler prvObjVista.ListChanged, AddressOf Vista_ListChanged
            If AutoResize Then
                For intCol As Integer = prvObjCols.Fixed To prvObjCols.Count - 1
                    AutoSizeCol(intCol)
                Next
            End If
            AvisarDatos(New ListChangedEventArgs(ListChangedType.Reset, -1))
        End Sub

        Private Sub CargarFilas()
            If prvObjFilas.Count > prvObjFilas.Fixed Then prvObjFilas.RemoveRange(prvObjFilas.Fixed, prvObjFilas.Count - prvObjFilas.Fixed)
            For Each objRegistro As DataRowView In prvObjVista
                prvObjFilas.Add().prvObjFilaDatos = objRegistro.Row
            Next
            Dim intFila As Integer = If(prvObjFilas.Count > prvObjFilas.Fixed, prvObjFilas.Fixed, -1)
            Seleccionar(intFila, If(intFila < 0, -1, Math.Min(prvObjCols.Fixed, prvObjCols.Count - 1)), intFila, If(intFila < 0, -1, Math.Min(prvObjCols.Fixed, prvObjCols.Count - 1)))
            Refrescar()
        End Sub

        ' Records added, removed or re-filtered reload the rows; a changed value only repaints.
        Private Sub Vista_ListChanged(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType = ListChangedType.ItemChanged Then
                Invalidate()
            ElseIf e.ListChangedType = ListChangedType.ItemAdded OrElse e.ListChangedType = ListChangedType.ItemDeleted OrElse e.ListChangedType = ListChangedType.Reset Then
                CargarFilas()
            End If
            AvisarDatos(e)
        End Sub
#End Region

#Region "Orden"
        Public Sub Sort(order As SortFlags, col As Integer)
            Sort(order, col, col)
        End Sub

        ' Sorts the scrollable rows by the columns col1..col2 (each with its own Sort with UseColSort);
        ' node rows stay where they are and the rows between them sort among themselves.
        Public Sub Sort(order As SortFlags, col1 As Integer, col2 As Integer)
            Dim lstClaves As New List(Of KeyValuePair(Of Integer, SortFlags))
            For intCol As Integer = Math.Min(col1, col2) To Math.Max(col1, col2)
                Dim enuOrden As SortFlags = If((order And SortFlags.UseColSort) <> 0, prvObjCols(intCol).Sort, order)
                If (enuOrden And (SortFlags.Ascending Or SortFlags.Descending)) <> 0 Then lstClaves.Add(New KeyValuePair(Of Integer, SortFlags)(intCol, enuOrden))
            Next
            If lstClaves.Count = 0 Then Exit Sub
            Try
                Dim intInicio As Integer = prvObjFilas.Fixed
                For intFila As Integer = prvObjFilas.Fixed To prvObjFilas.Count
                    If intFila = prvObjFilas.Count OrElse prvObjFilas(intFila).IsNode Then
                        OrdenarTramo(intInicio, intFila - intInicio, Function(a, b) CompararFilas(a, b, lstClaves))
                        intInicio = intFila + 1
                    End If
                Next
            Catch ex As Exception
                AvisarError(ex)
            End Try
            prvIntColOrden = lstClaves(0).Key
            prvEnuOrden = lstClaves(0).Value And (SortFlags.Ascending Or SortFlags.Descending)
            Refrescar()
        End Sub

        ' Stable sort of count rows from index, as blocks of one row each.
        Private Sub OrdenarTramo(index As Integer, count As Integer, comparar As Func(Of Row, Row, Integer))
            If count < 2 Then Exit Sub
            Dim lstFilas As List(Of RowCol) = prvObjFilas.prvLista.GetRange(index, count)
            Dim lstOrden As List(Of RowCol) = lstFilas.Select(Function(f, i) New With {.Fila = f, .Pos = i}).
                OrderBy(Function(x) x, Comparer(Of Object).Create(Function(a, b)
                                                                        Dim intRes As Integer = comparar(CType(a.Fila, Row), CType(b.Fila, Row))
                                                                        Return If(intRes <> 0, intRes, CInt(a.Pos).CompareTo(CInt(b.Pos)))
                                                                    End Function)).Select(Function(x) CType(x.Fila, RowCol)).ToList()
            For intPos As Integer = 0 To count - 1
                prvObjFilas.prvLista(index + intPos) = lstOrden(intPos)
            Next
        End Sub

        Private Function CompararFilas(a As Row, b As Row, lstClaves As List(Of KeyValuePair(Of Integer, SortFlags))) As Integer
            For Each kv In lstClaves
                Dim intRes As Integer = CompararValores(a, b, kv.Key, kv.Value)
                If intRes <> 0 Then Return If((kv.Value And SortFlags.Descending) <> 0, -intRes, intRes)
            Next
            Return 0
        End Function

        Private Function CompararValores(a As Row, b As Row, col As Integer, flags As SortFlags) As Integer
            Dim objA As Object, objB As Object
            If (flags And SortFlags.AsDisplayed) <> 0 Then
                objA = TextoCelda(a, prvObjCols(col), False) : objB = TextoCelda(b, prvObjCols(col), False)
            Else
                objA = DatoCelda(a, prvObjCols(col)) : objB = DatoCelda(b, prvObjCols(col))
            End If
            Dim blnVacioA As Boolean = objA Is Nothing OrElse IsDBNull(objA), blnVacioB As Boolean = objB Is Nothing OrElse IsDBNull(objB)
            If blnVacioA OrElse blnVacioB Then Return If(blnVacioA, 0, 1) - If(blnVacioB, 0, 1)
            If Not TypeOf objA Is String AndAlso Not TypeOf objB Is String Then
                If IsNumeric(objA) AndAlso IsNumeric(objB) Then Return CDbl(objA).CompareTo(CDbl(objB))
                If TypeOf objA Is IComparable AndAlso objA.GetType() Is objB.GetType() Then Return CType(objA, IComparable).CompareTo(objB)
            End If
            Return String.Compare(CStr(objA), CStr(objB), If((flags And SortFlags.IgnoreCase) <> 0, StringComparison.CurrentCultureIgnoreCase, StringComparison.CurrentCulture))
        End Function

        ' Shows the sort glyph on a column header without sorting.
        Public Sub ShowSortAt(order As SortFlags, col As Integer)
            prvIntColOrden = col
            prvEnuOrden = order And (SortFlags.Ascending Or SortFlags.Descending)
            Invalidate()
        End Sub
#End Region

#Region "Subtotales y esquema"
        Public Sub Subtotal(aggregate As AggregateEnum)
            Subtotal(aggregate, -1, -1, -1, "")
        End Sub

        ' Clear removes every subtotal row. Otherwise, for each run of rows with equal values in the columns
        ' from the first scrollable one to groupOn, a node row of the given level (one per run, reused by
        ' later calls) gets caption (with {0} the group's text) in groupOn and the aggregate of totalOn.
        ' groupOn -1 makes one grand-total row over all the data.
        Public Sub Subtotal(aggregate As AggregateEnum, level As Integer, groupOn As Integer, totalOn As Integer, caption As String)
            If aggregate = AggregateEnum.Clear Then
                For intFila As Integer = prvObjFilas.Count - 1 To prvObjFilas.Fixed Step -1
                    If prvObjFilas(intFila).prvBlnSubtotal Then prvObjFilas.prvLista.RemoveAt(intFila)
                Next
                Refrescar()
                Exit Sub
            End If
            Dim lstDatos As New List(Of Row)
            For intFila As Integer = prvObjFilas.Fixed To prvObjFilas.Count - 1
                If Not prvObjFilas(intFila).prvBlnSubtotal Then lstDatos.Add(prvObjFilas(intFila))
            Next
            Dim blnDebajo As Boolean = SubtotalPosition = SubtotalPositionEnum.BelowData
            Dim intInicio As Integer = 0
            While intInicio < lstDatos.Count OrElse (groupOn < 0 AndAlso intInicio = 0)
                Dim intFin As Integer = intInicio
                Dim strClave As String = ""
                If groupOn < 0 Then
                    intFin = lstDatos.Count
                    level = -1
                Else
                    strClave = ClaveGrupo(lstDatos(intInicio), groupOn)
                    While intFin < lstDatos.Count AndAlso ClaveGrupo(lstDatos(intFin), groupOn) = strClave
                        intFin += 1
                    End While
                End If
                Dim objTotal As Row = FilaSubtotal(lstDatos, intInicio, intFin, level, strClave, blnDebajo)
                Dim intColTitulo As Integer = If(groupOn >= 0, groupOn, If(prvObjArbol.Column >= 0, prvObjArbol.Column, prvObjCols.Fixed))
                If intColTitulo < prvObjCols.Count AndAlso caption IsNot Nothing AndAlso intFin > intInicio Then
                    Dim strGrupo As String = If(groupOn >= 0, TextoCelda(lstDatos(intInicio), prvObjCols(groupOn), False), "")
                    objTotal.prvDicDatos(prvObjCols(intColTitulo)) = String.Format(caption, strGrupo)
                End If
                If aggregate <> AggregateEnum.None AndAlso totalOn >= 0 AndAlso totalOn < prvObjCols.Count Then
                    objTotal.prvDicDatos(prvObjCols(totalOn)) = Agregar(aggregate, lstDatos, intInicio, intFin, totalOn)
                End If
                intInicio = Math.Max(intFin, intInicio + 1)
            End While
            Refrescar()
        End Sub

        Private Function ClaveGrupo(objFila As Row, groupOn As Integer) As String
            Dim sb As New System.Text.StringBuilder
            For intCol As Integer = Math.Min(prvObjCols.Fixed, groupOn) To groupOn
                sb.Append(TextoCelda(objFila, prvObjCols(intCol), False)).Append(ChrW(1))
            Next
            Return sb.ToString()
        End Function

        ' The subtotal row of a run at a level: the one already made for it, or a new one above or below it.
        Private Function FilaSubtotal(lstDatos As List(Of Row), intInicio As Integer, intFin As Integer, level As Integer, strClave As String, blnDebajo As Boolean) As Row
            For intFila As Integer = prvObjFilas.Fixed To prvObjFilas.Count - 1
                Dim objFila As Row = prvObjFilas(intFila)
                If objFila.prvBlnSubtotal AndAlso objFila.prvIntNivel = level AndAlso CStr(objFila.UserData) = strClave & "|" & intInicio Then Return objFila
            Next
            Dim intPos As Integer
            If lstDatos.Count = 0 Then
                intPos = If(blnDebajo, prvObjFilas.Count, prvObjFilas.Fixed)
            ElseIf level < 0 Then
                intPos = If(blnDebajo, prvObjFilas.Count, prvObjFilas.Fixed)
            Else
                intPos = If(blnDebajo, lstDatos(intFin - 1).Index + 1, lstDatos(intInicio).Index)
            End If
            Dim objNueva As Row = prvObjFilas.Insert(intPos)
            objNueva.prvBlnNodo = True : objNueva.prvBlnSubtotal = True : objNueva.prvIntNivel = level
            objNueva.UserData = strClave & "|" & intInicio
            Return objNueva
        End Function

        Private Function Agregar(aggregate As AggregateEnum, lstDatos As List(Of Row), intInicio As Integer, intFin As Integer, col As Integer) As Object
            Dim lstValores As New List(Of Double)
            Dim intCuenta As Integer = 0
            For intPos As Integer = intInicio To intFin - 1
                Dim objValor As Object = DatoCelda(lstDatos(intPos), prvObjCols(col))
                If objValor Is Nothing OrElse IsDBNull(objValor) OrElse CStr(objValor) = "" Then Continue For
                intCuenta += 1
                If IsNumeric(objValor) Then lstValores.Add(CDbl(objValor))
            Next
            Select Case aggregate
                Case AggregateEnum.Count : Return intCuenta
                Case AggregateEnum.Sum : Return lstValores.Sum()
                Case AggregateEnum.Percent
                    Dim dblTotal As Double = 0
                    For Each objFila As Row In lstDatos
                        Dim objValor As Object = DatoCelda(objFila, prvObjCols(col))
                        If objValor IsNot Nothing AndAlso Not IsDBNull(objValor) AndAlso IsNumeric(objValor) Then dblTotal += CDbl(objValor)
                    Next
                    Return If(dblTotal = 0, 0, lstValores.Sum() / dblTotal * 100)
            End Select
            If lstValores.Count = 0 Then Return Nothing
            Dim dblMedia As Double = lstValores.Average()
            Select Case aggregate
                Case AggregateEnum.Average : Return dblMedia
                Case AggregateEnum.Max : Return lstValores.Max()
                Case AggregateEnum.Min : Return lstValores.Min()
                Case AggregateEnum.Var, AggregateEnum.Std
                    If lstValores.Count < 2 Then Return 0
                    Dim dblVar As Double = lstValores.Sum(Function(v) (v - dblMedia) ^ 2) / (lstValores.Count - 1)
                    Return If(aggregate = AggregateEnum.Var, dblVar, Math.Sqrt(dblVar))
            End Select
            Return Nothing
        End Function

        ' The rows under a node: from the next row to the next node of the same or a lower level.
        Private Function FinHijos(row As Integer) As Integer
            Dim intNivel As Integer = prvObjFilas(row).prvIntNivel
            Dim intFila As Integer = row + 1
            While intFila < prvObjFilas.Count AndAlso Not (prvObjFilas(intFila).IsNode AndAlso prvObjFilas(intFila).prvIntNivel <= intNivel)
                intFila += 1
            End While
            Return intFila
        End Function

        Friend Function BuscarNodo(row As Integer, which As NodeTypeEnum) As Node
            Dim intNivel As Integer = prvObjFilas(row).prvIntNivel
            Select Case which
                Case NodeTypeEnum.Parent, NodeTypeEnum.Root
                    Dim intFila As Integer = row - 1, objRes As Node = Nothing
                    While intFila >= 0
                        Dim objFila As Row = prvObjFilas(intFila)
                        If objFila.IsNode AndAlso objFila.prvIntNivel < intNivel Then
                            objRes = objFila.Node : intNivel = objFila.prvIntNivel
                            If which = NodeTypeEnum.Parent Then Exit While
                        End If
                        intFila -= 1
                    End While
                    Return objRes
                Case NodeTypeEnum.FirstChild, NodeTypeEnum.LastChild
                    Dim objRes As Node = Nothing
                    For intFila As Integer = row + 1 To FinHijos(row) - 1
                        If prvObjFilas(intFila).IsNode AndAlso (objRes Is Nothing OrElse prvObjFilas(intFila).prvIntNivel <= objRes.Level) Then
                            If objRes Is Nothing OrElse which = NodeTypeEnum.LastChild Then objRes = prvObjFilas(intFila).Node
                        End If
                    Next
                    Return objRes
                Case NodeTypeEnum.NextSibling, NodeTypeEnum.LastSibling
                    Dim objRes As Node = Nothing
                    For intFila As Integer = row + 1 To prvObjFilas.Count - 1
                        Dim objFila As Row = prvObjFilas(intFila)
                        If Not objFila.IsNode Then Continue For
                        If objFila.prvIntNivel < intNivel Then Exit For
                        If objFila.prvIntNivel = intNivel Then
                            objRes = objFila.Node
                            If which = NodeTypeEnum.NextSibling Then Exit For
                        End If
                    Next
                    Return objRes
                Case Else
                    Dim objRes As Node = Nothing
                    For intFila As Integer = row - 1 To 0 Step -1
                        Dim objFila As Row = prvObjFilas(intFila)
                        If Not objFila.IsNode Then Continue For
                        If objFila.prvIntNivel < intNivel Then Exit For
                        If objFila.prvIntNivel = intNivel Then
                            objRes = objFila.Node
                            If which = NodeTypeEnum.PreviousSibling Then Exit For
                        End If
                    Next
                    If which = NodeTypeEnum.FirstSibling AndAlso objRes Is Nothing Then Return prvObjFilas(row).Node
                    Return objRes
            End Select
        End Function

        ' Reorders the children of a node (each child node with the rows under it) by the tree column.
        Friend Sub OrdenarHijos(row As Integer, order As SortFlags)
            Dim intFin As Integer = FinHijos(row)
            Dim intNivelMin As Integer = Integer.MaxValue
            For intFila As Integer = row + 1 To intFin - 1
                If prvObjFilas(intFila).IsNode Then intNivelMin = Math.Min(intNivelMin, prvObjFilas(intFila).prvIntNivel)
            Next
            Dim lstBloques As New List(Of List(Of RowCol))
            Dim lstPrefijo As New List(Of RowCol)
            For intFila As Integer = row + 1 To intFin - 1
                Dim objFila As Row = prvObjFilas(intFila)
                If intNivelMin = Integer.MaxValue OrElse (objFila.IsNode AndAlso objFila.prvIntNivel = intNivelMin) Then
                    lstBloques.Add(New List(Of RowCol) From {objFila})
                ElseIf lstBloques.Count = 0 Then
                    lstPrefijo.Add(objFila)
                Else
                    lstBloques(lstBloques.Count - 1).Add(objFila)
                End If
            Next
            Dim intCol As Integer = Math.Max(0, prvObjArbol.Column)
            Dim lstClaves As New List(Of KeyValuePair(Of Integer, SortFlags)) From {New KeyValuePair(Of Integer, SortFlags)(intCol, order)}
            Dim lstOrden = lstBloques.Select(Function(b, i) New With {.Bloque = b, .Pos = i}).ToList()
            lstOrden.Sort(Function(a, b)
                              Dim intRes As Integer = CompararFilas(CType(a.Bloque(0), Row), CType(b.Bloque(0), Row), lstClaves)
                              Return If(intRes <> 0, intRes, a.Pos.CompareTo(b.Pos))
                          End Function)
            Dim intPos As Integer = row + 1
            For Each objItem As RowCol In lstPrefijo.Concat(lstOrden.SelectMany(Function(x) x.Bloque)).ToList()
                prvObjFilas.prvLista(intPos) = objItem
                intPos += 1
            Next
            Refrescar()
        End Sub
#End Region

#Region "Cadenas del diseñador"
        ' "cols,fixedCols,0,0,0,size,Columns:i{Name:"..";Caption:"..";Visible:False;Width:n;}<tab>..."
        Public Property ColumnInfo As String
            Get
                Dim sb As New System.Text.StringBuilder
                sb.Append(prvObjCols.Count).Append(",").Append(prvObjCols.Fixed).Append(",0,0,0,").Append(prvObjCols.DefaultSize).Append(",Columns:")
                For intCol As Integer = 0 To prvObjCols.Count - 1
                    Dim objCol As Column = prvObjCols(intCol)
                    sb.Append(intCol).Append("{")
                    If objCol.Name <> "" Then sb.Append("Name:""").Append(objCol.Name).Append(""";")
                    If objCol.Caption <> "" Then sb.Append("Caption:""").Append(objCol.Caption).Append(""";")
                    If Not objCol.Visible Then sb.Append("Visible:False;")
                    If objCol.Width >= 0 Then sb.Append("Width:").Append(objCol.Width).Append(";")
                    sb.Append("}").Append(vbTab)
                Next
                Return sb.ToString()
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then Exit Property
                Dim intPos As Integer = value.IndexOf("Columns:", StringComparison.Ordinal)
                Dim arrNumeros As String() = If(intPos < 0, value, value.Substring(0, intPos)).Split(","c)
                If arrNumeros.Length > 1 AndAlso IsNumeric(arrNumeros(0)) AndAlso IsNumeric(arrNumeros(1)) Then
                    prvObjCols.Count = CInt(arrNumeros(0))
                    prvObjCols.Fixed = CInt(arrNumeros(1))
                    If arrNumeros.Length > 5 AndAlso IsNumeric(arrNumeros(5)) Then prvObjCols.DefaultSize = CInt(arrNumeros(5))
                End If
                If intPos < 0 Then Exit Property
                For Each strParte As String In value.Substring(intPos + 8).Split(ChrW(9))
                    Dim intLlave As Integer = strParte.IndexOf("{"c)
                    If intLlave <= 0 OrElse Not IsNumeric(strParte.Substring(0, intLlave)) Then Continue For
                    Dim intCol As Integer = CInt(strParte.Substring(0, intLlave))
                    If intCol >= prvObjCols.Count Then Continue For
                    For Each strPar As String In strParte.Substring(intLlave + 1).TrimEnd("}"c).Split(";"c)
                        Dim intDos As Integer = strPar.IndexOf(":"c)
                        If intDos <= 0 Then Continue For
                        Dim strValor As String = strPar.Substring(intDos + 1).Trim(""""c)
                        ' In this stub only the Name, Caption, Visible and Width keys are read,
                        ' and any other key is skipped. The real C1FlexGrid designer strings also
                        ' carry keys such as DataType and TextAlign, and the real grid applies
                        ' them to the column.
                        Select Case strPar.Substring(0, intDos).Trim()
                            Case "Name" : prvObjCols(intCol).Name = strValor
                            Case "Caption" : prvObjCols(intCol).Caption = strValor
                            Case "Visible" : prvObjCols(intCol).Visible = CBool(strValor)
                            Case "Width" : prvObjCols(intCol).Width = CInt(strValor)
                        End Select
                    Next
                Next
            End Set
        End Property

        ' The styles as "Name{Key:Value;...}" entries separated by tabs.
        Public Property StyleInfo As String
            Get
                Return prvObjEstilos.Texto
            End Get
            Set(value As String)
                prvObjEstilos.Texto = value
            End Set
        End Property
#End Region

#Region "Exportar"
        ' Writes the cell texts to an Excel 97 (.xls) workbook: fixed cells only with IncludeFixedCells,
        ' hidden rows/columns left out with VisibleOnly, joined cells merged with IncludeMergedRanges.
        Public Sub SaveExcel(fileName As String, flags As FileFlags)
            Dim lstFilas As New List(Of Integer), lstCols As New List(Of Integer)
            For intFila As Integer = 0 To prvObjFilas.Count - 1
                If intFila < prvObjFilas.Fixed AndAlso (flags And FileFlags.IncludeFixedCells) = 0 Then Continue For
                If (flags And FileFlags.VisibleOnly) <> 0 AndAlso Not prvObjFilas(intFila).VisibleEfectiva Then Continue For
                lstFilas.Add(intFila)
            Next
            For intCol As Integer = 0 To prvObjCols.Count - 1
                If intCol < prvObjCols.Fixed AndAlso (flags And FileFlags.IncludeFixedCells) = 0 Then Continue For
                If (flags And FileFlags.VisibleOnly) <> 0 AndAlso Not prvObjCols(intCol).Visible Then Continue For
                lstCols.Add(intCol)
            Next
            ' In this stub the workbook is always Excel 97 (.xls), whatever the flags or the
            ' file's extension. The real C1FlexGrid writes an OpenXml (.xlsx) workbook when
            ' FileFlags.OpenXml is passed.
            Dim objLibro As New HSSFWorkbook()
            Dim objHoja = objLibro.CreateSheet(If(String.IsNullOrEmpty(Name), "Sheet1", Name))
            For intR As Integer = 0 To lstFilas.Count - 1
                Dim objFilaXls = objHoja.CreateRow(intR)
                For intC As Integer = 0 To lstCols.Count - 1
                    objFilaXls.CreateCell(intC).SetCellValue(GetDataDisplay(lstFilas(intR), lstCols(intC)))
                    If (flags And FileFlags.IncludeMergedRanges) = 0 OrElse prvEnuCombinar = AllowMergingEnum.None Then Continue For
                    Dim objRango As CellRange = RangoCombinado(lstFilas(intR), lstCols(intC))
                    If objRango.r1 <> lstFilas(intR) OrElse objRango.c1 <> lstCols(intC) OrElse (objRango.r2 = objRango.r1 AndAlso objRango.c2 = objRango.c1) Then Continue For
                    Dim intR2 As Integer = lstFilas.FindLastIndex(Function(f) f <= objRango.r2), intC2 As Integer = lstCols.FindLastIndex(Function(c) c <= objRango.c2)
                    If intR2 > intR OrElse intC2 > intC Then objHoja.AddMergedRegion(New CellRangeAddress(intR, intR2, intC, intC2))
                Next
            Next
            For intC As Integer = 0 To lstCols.Count - 1
                objHoja.SetColumnWidth(intC, Math.Min(255 * 256, Math.Max(1, AnchoCol(lstCols(intC))) * 256 \ 7))
            Next
            Using objArchivo As New IO.FileStream(fileName, IO.FileMode.Create, IO.FileAccess.Write)
                objLibro.Write(objArchivo)
            End Using
        End Sub
#End Region

    End Class

End Namespace
