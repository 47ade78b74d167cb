' Stand-in for the rows, columns, their collections, outline nodes, cell ranges and hit-test results of
' C1.Win.C1FlexGrid (third-party grid, not available here). A row keeps its cells keyed by column object,
' so data, styles and images follow a column when it moves; a bound row reads its DataRow.
Namespace C1.Win.C1FlexGrid

    Public Class RowCol
        Friend prvObjGrid As C1FlexGridBase
        Private prvBlnVisible As Boolean = True
        Private prvObjEstilo, prvObjEstiloFijo As CellStyle
        Friend prvIntTamano As Integer = -1
        Public Property UserData As Object

        Friend Sub New(grid As C1FlexGridBase)
            prvObjGrid = grid
        End Sub

        Public Property Visible As Boolean
            Get
                Return prvBlnVisible
            End Get
            Set(value As Boolean)
                prvBlnVisible = value
                prvObjGrid.Refrescar()
            End Set
        End Property

        ' The row's or column's own style; Nothing until one is set.
        Public Property Style As CellStyle
            Get
                Return prvObjEstilo
            End Get
            Set(value As CellStyle)
                prvObjEstilo = value
                prvObjGrid.Invalidate()
            End Set
        End Property

        Public ReadOnly Property StyleNew As CellStyle
            Get
                If prvObjEstilo Is Nothing OrElse prvObjEstilo.Name <> "" Then
                    Dim objNuevo As New CellStyle("", prvObjGrid, prvObjGrid.Styles.Normal)
                    objNuevo.Combinar(prvObjEstilo)
                    prvObjEstilo = objNuevo
                End If
                Return prvObjEstilo
            End Get
        End Property

        ' Shown values of the row/column; what is set on it stays on the row/column.
        Public ReadOnly Property StyleDisplay As CellStyle
            Get
                Return StyleNew
            End Get
        End Property

        ' The style used where this row/column crosses the fixed area.
        Public Property StyleFixed As CellStyle
            Get
                Return prvObjEstiloFijo
            End Get
            Set(value As CellStyle)
                prvObjEstiloFijo = value
                prvObjGrid.Invalidate()
            End Set
        End Property

        Public ReadOnly Property StyleFixedDisplay As CellStyle
            Get
                If prvObjEstiloFijo Is Nothing Then prvObjEstiloFijo = New CellStyle("", prvObjGrid, prvObjGrid.Styles.Fixed)
                Return prvObjEstiloFijo
            End Get
        End Property
    End Class

    Public Class Row
        Inherits RowCol
        Friend ReadOnly prvDicDatos As New Dictionary(Of Column, Object)
        Friend ReadOnly prvDicEstilos As New Dictionary(Of Column, CellStyle)
        Friend ReadOnly prvDicImagenes As New Dictionary(Of Column, Image)
        Friend prvObjFilaDatos As DataRow
        Friend prvBlnNodo, prvBlnColapsado, prvBlnSubtotal As Boolean
        Friend prvIntNivel As Integer
        Friend prvBlnOculta As Boolean    ' hidden under a collapsed node
        Friend prvIntTop As Integer

        Friend Sub New(grid As C1FlexGridBase)
            MyBase.New(grid)
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return prvObjGrid.Rows.IndiceDe(Me)
            End Get
        End Property

        Default Public Property Item(col As Integer) As Object
            Get
                Return prvObjGrid.GetData(Index, col)
            End Get
            Set(value As Object)
                prvObjGrid.SetData(Index, col, value)
            End Set
        End Property

        Public Property Height As Integer
            Get
                Return prvIntTamano
            End Get
            Set(value As Integer)
                prvIntTamano = value
                prvObjGrid.Refrescar()
            End Set
        End Property

        Public Property HeightDisplay As Integer
            Get
                Return If(prvIntTamano < 0, prvObjGrid.Rows.DefaultSize, prvIntTamano)
            End Get
            Set(value As Integer)
                Height = value
            End Set
        End Property

        Public ReadOnly Property Top As Integer
            Get
                prvObjGrid.AsegurarDiseno()
                Return prvIntTop
            End Get
        End Property

        Public Property IsNode As Boolean
            Get
                Return prvBlnNodo
            End Get
            Set(value As Boolean)
                prvBlnNodo = value
                prvObjGrid.Refrescar()
            End Set
        End Property

        Public ReadOnly Property Node As Node
            Get
                If Not prvBlnNodo Then Return Nothing
                Return New Node(Me)
            End Get
        End Property

        Public ReadOnly Property IsCollapsed As Boolean
            Get
                Return prvBlnNodo AndAlso prvBlnColapsado
            End Get
        End Property

        Friend ReadOnly Property VisibleEfectiva As Boolean
            Get
                prvObjGrid.AsegurarDiseno()
                Return Visible AndAlso Not prvBlnOculta
            End Get
        End Property
    End Class

    Public Class Column
        Inherits RowCol
        Private prvStrNombre As String = ""
        Private prvStrFormato As String = ""
        Private prvObjTipo As Type = GetType(Object)
        Private prvEnuOrden As SortFlags = SortFlags.None
        Private prvEnuAlinear As TextAlignEnum = TextAlignEnum.GeneralCenter
        Private prvEnuAlinearFijo As TextAlignEnum = TextAlignEnum.GeneralCenter
        Friend prvStrCampo As String       ' bound field
        Friend prvIntLeft As Integer
        Public Property AllowEditing As Boolean = True
        Public Property AllowMerging As Boolean
        Public Property AllowResizing As Boolean = True
        Public Property ImageAlign As ImageAlignEnum = ImageAlignEnum.LeftCenter
        Public Property ImageAlignFixed As ImageAlignEnum = ImageAlignEnum.LeftCenter
        Public Property Editor As Control
        Public Property EditMask As String = ""
        Public Property ComboList As String = ""

        Friend Sub New(grid As C1FlexGridBase)
            MyBase.New(grid)
        End Sub

        Public ReadOnly Property Index As Integer
            Get
                Return prvObjGrid.Cols.IndiceDe(Me)
            End Get
        End Property

        ' The cell of this column in a row.
        Default Public Property Item(row As Integer) As Object
            Get
                Return prvObjGrid.GetData(row, Index)
            End Get
            Set(value As Object)
                prvObjGrid.SetData(row, Index, value)
            End Set
        End Property

        Public Property Name As String
            Get
                Return prvStrNombre
            End Get
            Set(value As String)
                prvStrNombre = If(value, "")
            End Set
        End Property

        ' A column reads as its name (the library names each column after its field alias).
        Public Overrides Function ToString() As String
            Return prvStrNombre
        End Function

        ' The caption is the text of the first fixed row.
        Public Property Caption As String
            Get
                If prvObjGrid.Rows.Fixed = 0 OrElse prvObjGrid.Rows.Count = 0 Then Return prvStrNombre
                Return CStr(If(prvObjGrid.Rows(0).prvDicDatos.ContainsKey(Me), prvObjGrid.Rows(0).prvDicDatos(Me), ""))
            End Get
            Set(value As String)
                If prvObjGrid.Rows.Count > 0 Then prvObjGrid.Rows(0).prvDicDatos(Me) = value
                prvObjGrid.Invalidate()
            End Set
        End Property

        Public Property Format As String
            Get
                Return prvStrFormato
            End Get
            Set(value As String)
                prvStrFormato = If(value, "")
                prvObjGrid.Invalidate()
            End Set
        End Property

        Public Property DataType As Type
            Get
                Return prvObjTipo
            End Get
            Set(value As Type)
                prvObjTipo = If(value, GetType(Object))
                prvObjGrid.Invalidate()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return prvIntTamano
            End Get
            Set(value As Integer)
                prvIntTamano = value
                prvObjGrid.Refrescar()
            End Set
        End Property

        Public Property WidthDisplay As Integer
            Get
                Return If(prvIntTamano < 0, prvObjGrid.Cols.DefaultSize, prvIntTamano)
            End Get
            Set(value As Integer)
                Width = value
            End Set
        End Property

        Public ReadOnly Property Left As Integer
            Get
                prvObjGrid.AsegurarDiseno()
                Return prvIntLeft
            End Get
        End Property

        Public Sub Move(indexTo As Integer)
            prvObjGrid.Cols.Move(Index, indexTo)
        End Sub

        Public Property Sort As SortFlags
            Get
                Return prvEnuOrden
            End Get
            Set(value As SortFlags)
                prvEnuOrden = value
            End Set
        End Property

        Public Property TextAlign As TextAlignEnum
            Get
                Return prvEnuAlinear
            End Get
            Set(value As TextAlignEnum)
                prvEnuAlinear = value
                prvObjGrid.Invalidate()
            End Set
        End Property

        Public Property TextAlignFixed As TextAlignEnum
            Get
                Return prvEnuAlinearFijo
            End Get
            Set(value As TextAlignEnum)
                prvEnuAlinearFijo = value
                prvObjGrid.Invalidate()
            End Set
        End Property
    End Class

    ' Common part of the row and column collections: the list, the fixed and frozen counts.
    Public MustInherit Class RowColCollection
        Protected ReadOnly prvObjGrid As C1FlexGridBase
        Friend ReadOnly prvLista As New List(Of RowCol)
        Private prvIntFijas, prvIntCongeladas As Integer
        Private prvIntTamano As Integer

        Friend Sub New(grid As C1FlexGridBase, fixedCount As Integer, defaultSize As Integer)
            prvObjGrid = grid : prvIntFijas = fixedCount : prvIntTamano = defaultSize
        End Sub

        Protected MustOverride Function Nuevo() As RowCol

        Public ReadOnly Property Grid As C1FlexGridBase
            Get
                Return prvObjGrid
            End Get
        End Property

        Public Property Count As Integer
            Get
                Return prvLista.Count
            End Get
            Set(value As Integer)
                If value < 0 Then value = 0
                While prvLista.Count > value
                    prvLista.RemoveAt(prvLista.Count - 1)
                End While
                While prvLista.Count < value
                    prvLista.Add(Nuevo())
                End While
                prvObjGrid.Refrescar()
            End Set
        End Property

        Public Property Fixed As Integer
            Get
                Return prvIntFijas
            End Get
            Set(value As Integer)
                prvIntFijas = value
                If Count < value Then Count = value
                prvObjGrid.Refrescar()
            End Set
        End Property

        Public Property Frozen As Integer
            Get
                Return prvIntCongeladas
            End Get
            Set(value As Integer)
                prvIntCongeladas = value
                prvObjGrid.Refrescar()
                If TypeOf Me Is ColumnCollection Then prvObjGrid.AlCongelar()
            End Set
        End Property

        Public Property DefaultSize As Integer
            Get
                Return prvIntTamano
            End Get
            Set(value As Integer)
                prvIntTamano = value
                prvObjGrid.Refrescar()
            End Set
        End Property

        Friend Function IndiceDe(item As RowCol) As Integer
            Return prvLista.IndexOf(item)
        End Function

        Public Sub Move(indexFrom As Integer, indexTo As Integer)
            Dim objItem As RowCol = prvLista(indexFrom)
            prvLista.RemoveAt(indexFrom)
            prvLista.Insert(indexTo, objItem)
            prvObjGrid.Refrescar()
        End Sub

        Public Sub RemoveRange(index As Integer, count As Integer)
            prvLista.RemoveRange(index, count)
            prvObjGrid.Refrescar()
        End Sub

        Friend Function InsertarEn(index As Integer) As RowCol
            Dim objItem As RowCol = Nuevo()
            prvLista.Insert(index, objItem)
            prvObjGrid.Refrescar()
            Return objItem
        End Function
    End Class

    Public Class RowCollection
        Inherits RowColCollection

        Friend Sub New(grid As C1FlexGridBase)
            MyBase.New(grid, 1, 19)
        End Sub

        Protected Overrides Function Nuevo() As RowCol
            Return New Row(prvObjGrid)
        End Function

        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return CType(prvLista(index), Row)
            End Get
        End Property

        Public Function Add() As Row
            Return Insert(Count)
        End Function

        Public Function Insert(index As Integer) As Row
            Return CType(InsertarEn(index), Row)
        End Function

        ' A subtotal/outline row at the given level.
        Public Function InsertNode(index As Integer, level As Integer) As Node
            Dim objFila As Row = Insert(index)
            objFila.prvBlnNodo = True
            objFila.prvIntNivel = level
            Return objFila.Node
        End Function

        Public Sub Remove(index As Integer)
            RemoveRange(index, 1)
        End Sub
    End Class

    Public Class ColumnCollection
        Inherits RowColCollection

        Friend Sub New(grid As C1FlexGridBase)
            MyBase.New(grid, 1, 75)
        End Sub

        Protected Overrides Function Nuevo() As RowCol
            Return New Column(prvObjGrid)
        End Function

        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return CType(prvLista(index), Column)
            End Get
        End Property

        Public Function IndexOf(name As String) As Integer
            For intCol As Integer = 0 To Count - 1
                If String.Equals(Item(intCol).Name, name, StringComparison.OrdinalIgnoreCase) Then Return intCol
            Next
            Return -1
        End Function

        Public Function Add() As Column
            Return CType(InsertarEn(Count), Column)
        End Function
    End Class

    ' An outline node: a node row, its level and the rows under it.
    Public Class Node
        Private ReadOnly prvObjFila As Row
        Friend Sub New(row As Row)
            prvObjFila = row
        End Sub

        Public ReadOnly Property Row As Row
            Get
                Return prvObjFila
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return prvObjFila.Index
            End Get
        End Property

        Public Property Level As Integer
            Get
                Return prvObjFila.prvIntNivel
            End Get
            Set(value As Integer)
                prvObjFila.prvIntNivel = value
                prvObjFila.prvObjGrid.Refrescar()
            End Set
        End Property

        Public Property Collapsed As Boolean
            Get
                Return prvObjFila.prvBlnColapsado
            End Get
            Set(value As Boolean)
                If prvObjFila.prvBlnColapsado = value Then Exit Property
                prvObjFila.prvBlnColapsado = value
                prvObjFila.prvObjGrid.Refrescar()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return Not Collapsed
            End Get
            Set(value As Boolean)
                Collapsed = Not value
            End Set
        End Property

        Public Function GetNode(which As NodeTypeEnum) As Node
            Return prvObjFila.prvObjGrid.BuscarNodo(Index, which)
        End Function

        ' Sorts the children of this node (each with the rows under it) by the text of the tree column.
        Public Sub Sort(order As SortFlags)
            prvObjFila.prvObjGrid.OrdenarHijos(Index, order)
        End Sub
    End Class

    Public Class CellRange
        Private ReadOnly prvObjGrid As C1FlexGridBase
        Public r1, c1, r2, c2 As Integer

        Friend Sub New(grid As C1FlexGridBase, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            prvObjGrid = grid : r1 = row1 : c1 = col1 : r2 = row2 : c2 = col2
        End Sub

        Public ReadOnly Property TopRow As Integer
            Get
                Return Math.Min(r1, r2)
            End Get
        End Property
        Public ReadOnly Property BottomRow As Integer
            Get
                Return Math.Max(r1, r2)
            End Get
        End Property
        Public ReadOnly Property LeftCol As Integer
            Get
                Return Math.Min(c1, c2)
            End Get
        End Property
        Public ReadOnly Property RightCol As Integer
            Get
                Return Math.Max(c1, c2)
            End Get
        End Property

        ' The style of the first cell; setting it gives that style to every cell of the range.
        Public Property Style As CellStyle
            Get
                Return prvObjGrid.GetCellStyle(TopRow, LeftCol)
            End Get
            Set(value As CellStyle)
                For intFila As Integer = TopRow To BottomRow
                    For intCol As Integer = LeftCol To RightCol
                        prvObjGrid.SetCellStyle(intFila, intCol, value)
                    Next
                Next
            End Set
        End Property

        ' A style of the range's own (kept if the cells already share one), set on every cell.
        Public ReadOnly Property StyleNew As CellStyle
            Get
                Dim objEstilo As CellStyle = Style
                If objEstilo Is Nothing OrElse objEstilo.Name <> "" Then
                    Dim objNuevo As New CellStyle("", prvObjGrid, prvObjGrid.Styles.Normal)
                    objNuevo.Combinar(objEstilo)
                    objEstilo = objNuevo
                End If
                Style = objEstilo
                Return objEstilo
            End Get
        End Property

        Public ReadOnly Property StyleDisplay As CellStyle
            Get
                Return StyleNew
            End Get
        End Property
    End Class

    Public Class HitTestInfo
        Private ReadOnly prvIntFila, prvIntCol As Integer
        Private ReadOnly prvEnuTipo As HitTestTypeEnum
        Friend Sub New(row As Integer, col As Integer, type As HitTestTypeEnum)
            prvIntFila = row : prvIntCol = col : prvEnuTipo = type
        End Sub
        Public ReadOnly Property Row As Integer
            Get
                Return prvIntFila
            End Get
        End Property
        Public ReadOnly Property Column As Integer
            Get
                Return prvIntCol
            End Get
        End Property
        Public ReadOnly Property Type As HitTestTypeEnum
            Get
                Return prvEnuTipo
            End Get
        End Property
    End Class

    ' How the outline is drawn: the column that holds it, its style and line colour.
    Public Class GridTree
        Private ReadOnly prvObjGrid As C1FlexGridBase
        Private prvIntCol As Integer = -1
        Private prvEnuEstilo As TreeStyleFlags = TreeStyleFlags.Complete
        Public Property LineColor As Color = SystemColors.ControlDark

        Friend Sub New(grid As C1FlexGridBase)
            prvObjGrid = grid
        End Sub

        Public Property Column As Integer
            Get
                Return prvIntCol
            End Get
            Set(value As Integer)
                prvIntCol = value
                prvObjGrid.Invalidate()
            End Set
        End Property

        Public Property Style As TreeStyleFlags
            Get
                Return prvEnuEstilo
            End Get
            Set(value As TreeStyleFlags)
                prvEnuEstilo = value
                prvObjGrid.Invalidate()
            End Set
        End Property

        ' Collapses the nodes at the given level and opens the ones above it; a negative level opens all.
        Public Sub Show(level As Integer)
            For intFila As Integer = 0 To prvObjGrid.Rows.Count - 1
                Dim objFila As Row = prvObjGrid.Rows(intFila)
                If objFila.IsNode Then objFila.prvBlnColapsado = (level >= 0 AndAlso objFila.prvIntNivel >= level)
            Next
            prvObjGrid.Refrescar()
        End Sub
    End Class

    ' Print settings of the grid: a PrintDocument that prints the grid's image, with header/footer texts.
    Public Class GridPrinter
        Private ReadOnly prvObjGrid As C1FlexGridBase
        Private prvObjDocumento As Printing.PrintDocument
        Public Property Header As String = ""
        Public Property Footer As String = ""
        Public Property HeaderFont As Font

        Friend Sub New(grid As C1FlexGridBase)
            prvObjGrid = grid
        End Sub

        Public ReadOnly Property PrintDocument As Printing.PrintDocument
            Get
                If prvObjDocumento Is Nothing Then
                    prvObjDocumento = New Printing.PrintDocument()
                    AddHandler prvObjDocumento.PrintPage, AddressOf ImprimirPagina
                End If
                Return prvObjDocumento
            End Get
        End Property

        ' One page: header, the grid's image scaled to the margins, footer ({0} page, {1} pages).
        Private Sub ImprimirPagina(sender As Object, e As Printing.PrintPageEventArgs)
            Dim objFuente As Font = If(HeaderFont, prvObjGrid.Font)
            Dim rc As Rectangle = e.MarginBounds
            ' Tabs in the header become three spaces, and the whole text is drawn left-aligned
            ' above the top margin. In the library, a tab splits the header into left, centre and
            ' right parts.
            e.Graphics.DrawString(Header.Replace(vbTab, "   "), objFuente, Brushes.Black, rc.Left, Math.Max(0, rc.Top - objFuente.Height * 2))
            Using objImagen As Image = prvObjGrid.CreateImage(0, 0, prvObjGrid.Rows.Count - 1, prvObjGrid.Cols.Count - 1)
                Dim sngZoom As Single = Math.Min(1.0F, Math.Min(CSng(rc.Width / Math.Max(1, objImagen.Width)), CSng(rc.Height / Math.Max(1, objImagen.Height))))
                e.Graphics.DrawImage(objImagen, rc.Left, rc.Top, objImagen.Width * sngZoom, objImagen.Height * sngZoom)
            End Using
            ' Here the {0} and {1} placeholders are always filled with 1 and 1, unlike the
            ' library, which fills them with the real page number and page count. Tabs are
            ' flattened to spaces as in the header, and the footer uses the grid's font, not
            ' HeaderFont.
            e.Graphics.DrawString(String.Format(Footer.Replace(vbTab, "   "), 1, 1), prvObjGrid.Font, Brushes.Black, rc.Left, rc.Bottom + 4)
            e.HasMorePages = False
        End Sub
    End Class

End Namespace
