' Stand-in for the column types of C1.Win.C1TrueDBGrid (third-party grid, not available here):
' C1DataColumn (binding, caption, format, value of the current row; backed by a DataGridView column),
' C1DisplayColumn (how a split shows it: visibility, width, lock, styles), their collections and the
' value items (stored value -> shown text translation).
Namespace C1.Win.C1TrueDBGrid

    Public Class C1DataColumn
        Friend prvGrilla As C1TrueDBGrid
        Friend ReadOnly prvDgv As New DataGridViewTextBoxColumn
        Friend ReadOnly prvVisual As C1DisplayColumn
        ''' <summary>Name of the field this column reads in the bound view ("" = unbound column).</summary>
        Friend prvCampo As String = ""
        Private prvStrCampo As String = ""
        Private prvTipo As Type = GetType(String)
        Private prvObjValorLibre As Object = DBNull.Value

        Public Property NumberFormat As String = ""
        Public Property FooterText As String = ""
        Public Property DefaultValue As String = ""
        Public Property DropDown As C1TrueDBDropdown
        Public ReadOnly Property ValueItems As New ValueItems
        ''' <summary>Maximum number of characters the cell editor accepts (0 = no limit).</summary>
        Public Property DataWidth As Integer
        Public Property EditMask As String = ""
        Public Property EditMaskUpdate As Boolean
        ''' <summary>True once the value of the current row was changed and not yet written by UpdateData.</summary>
        Public Property DataChanged As Boolean

        Public Sub New()
            prvVisual = New C1DisplayColumn(Me)
        End Sub

        Public Property Caption As String
            Get
                Return prvDgv.HeaderText
            End Get
            Set(ByVal value As String)
                prvDgv.HeaderText = value
            End Set
        End Property

        Public Property DataField As String
            Get
                Return prvStrCampo
            End Get
            Set(ByVal value As String)
                prvStrCampo = If(value, "")
                If prvGrilla IsNot Nothing Then prvGrilla.EnlazarColumna(Me)
            End Set
        End Property

        Public Property DataType As Type
            Get
                Return prvTipo
            End Get
            Set(ByVal value As Type)
                prvTipo = If(value, GetType(String))
                If prvGrilla IsNot Nothing Then prvGrilla.EnlazarColumna(Me)
            End Set
        End Property

        ''' <summary>Value of the column in the current row (while the cell is edited, the edited value).</summary>
        Public Property Value As Object
            Get
                If prvGrilla Is Nothing Then Return prvObjValorLibre
                Return prvGrilla.ValorCelda(Me, prvGrilla.Row, True)
            End Get
            Set(ByVal value As Object)
                If prvGrilla Is Nothing Then prvObjValorLibre = value Else prvGrilla.AsignarValor(Me, prvGrilla.Row, value)
            End Set
        End Property

        ''' <summary>Shown text of the column in the current row; setting it converts the text to the column's type.</summary>
        Public Property Text As String
            Get
                If prvGrilla Is Nothing Then Return If(IsDBNull(prvObjValorLibre) OrElse prvObjValorLibre Is Nothing, "", prvObjValorLibre.ToString)
                Return prvGrilla.TextoCelda(Me, prvGrilla.Row, True)
            End Get
            Set(ByVal value As String)
                Me.Value = ValueItems.ValorDe(value)
            End Set
        End Property

        Public Function CellText(ByVal row As Integer) As String
            Return prvGrilla.TextoCelda(Me, row, False)
        End Function

        Public Function CellValue(ByVal row As Integer) As Object
            Return prvGrilla.ValorCelda(Me, row, False)
        End Function

        ''' <summary>Value converted to this column's data type ("" on a non-text column = null).</summary>
        Friend Function Convertir(ByVal pvObjValor As Object) As Object
            If pvObjValor Is Nothing OrElse IsDBNull(pvObjValor) Then Return DBNull.Value
            If prvTipo Is GetType(Object) OrElse prvTipo.IsInstanceOfType(pvObjValor) Then Return pvObjValor
            If TypeOf pvObjValor Is String AndAlso CStr(pvObjValor).Trim = "" Then Return DBNull.Value
            If prvTipo Is GetType(String) Then Return pvObjValor.ToString
            If prvTipo Is GetType(Boolean) Then Return CBool(pvObjValor)
            If prvTipo Is GetType(Date) Then Return CDate(pvObjValor)
            If prvTipo.IsPrimitive OrElse prvTipo Is GetType(Decimal) Then Return Convert.ChangeType(CDec(pvObjValor), prvTipo)
            Return Convert.ChangeType(pvObjValor, prvTipo)
        End Function

        Friend ReadOnly Property EsNumero As Boolean
            Get
                Return prvTipo IsNot GetType(String) AndAlso prvTipo IsNot GetType(Boolean) AndAlso (prvTipo.IsPrimitive OrElse prvTipo Is GetType(Decimal))
            End Get
        End Property
    End Class

    ''' <summary>The grid's data columns, by position or by caption/field name; adding or removing one changes the shown columns.</summary>
    Public Class C1DataColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of C1DataColumn)
        Private prvGrilla As C1TrueDBGrid

        Friend Sub New(ByVal pvGrilla As C1TrueDBGrid)
            prvGrilla = pvGrilla
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal pvStrNombre As String) As C1DataColumn
            Get
                For Each vCol As C1DataColumn In Me
                    If String.Equals(vCol.Caption, pvStrNombre, StringComparison.OrdinalIgnoreCase) Then Return vCol
                Next
                For Each vCol As C1DataColumn In Me
                    If String.Equals(vCol.DataField, pvStrNombre, StringComparison.OrdinalIgnoreCase) Then Return vCol
                Next
                Throw New ArgumentException("No existe la columna " & pvStrNombre)
            End Get
        End Property

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As C1DataColumn)
            MyBase.InsertItem(index, item)
            prvGrilla.AgregarColumnaVisual(index, item)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            prvGrilla.QuitarColumnaVisual(Me(index))
            MyBase.RemoveItem(index)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each vCol As C1DataColumn In Me
                prvGrilla.QuitarColumnaVisual(vCol)
            Next
            MyBase.ClearItems()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As C1DataColumn)
            RemoveItem(index)
            InsertItem(index, item)
        End Sub
    End Class

    ''' <summary>How a split shows a data column. Visible, Width, Locked and AllowSizing act on the shown grid column.</summary>
    Public Class C1DisplayColumn
        Private prvColumna As C1DataColumn
        Private prvBlnBloqueada As Boolean
        Public ReadOnly Property Style As New Style
        Public ReadOnly Property HeadingStyle As New Style
        Public ReadOnly Property FooterStyle As New Style
        Public ReadOnly Property EditorStyle As New Style
        Public Property AllowFocus As Boolean = True
        Public Property ButtonAlways As Boolean
        Public Property ButtonText As Boolean
        Public Property ButtonHeader As Boolean
        Public Property FooterDivider As Boolean = True
        ''' <summary>Repeated equal values in consecutive rows are shown once.</summary>
        Public Property Merge As ColumnMergeEnum
        ''' <summary>The grid raises FetchCellStyle for the cells of this column.</summary>
        Public Property FetchStyle As Boolean

        Friend Sub New(ByVal pvColumna As C1DataColumn)
            prvColumna = pvColumna
        End Sub

        Public ReadOnly Property DataColumn As C1DataColumn
            Get
                Return prvColumna
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return prvColumna.Caption
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return prvColumna.prvDgv.Visible
            End Get
            Set(ByVal value As Boolean)
                prvColumna.prvDgv.Visible = value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return prvColumna.prvDgv.Width
            End Get
            Set(ByVal value As Integer)
                prvColumna.prvDgv.Width = Math.Max(value, prvColumna.prvDgv.MinimumWidth)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return prvBlnBloqueada
            End Get
            Set(ByVal value As Boolean)
                prvBlnBloqueada = value
                prvColumna.prvDgv.ReadOnly = value
            End Set
        End Property

        Public Property AllowSizing As Boolean
            Get
                Return prvColumna.prvDgv.Resizable <> DataGridViewTriState.False
            End Get
            Set(ByVal value As Boolean)
                prvColumna.prvDgv.Resizable = If(value, DataGridViewTriState.True, DataGridViewTriState.False)
            End Set
        End Property

        ''' <summary>Fits the width to the widest shown text of the column.</summary>
        Public Sub AutoSize()
            If prvColumna.prvGrilla IsNot Nothing AndAlso prvColumna.prvDgv.Index >= 0 Then
                prvColumna.prvGrilla.AutoResizeColumn(prvColumna.prvDgv.Index, DataGridViewAutoSizeColumnMode.AllCells)
            End If
        End Sub
    End Class

    ''' <summary>Display columns of a split, in the order of the data columns; indexed by position or by data column.</summary>
    Public Class C1DisplayColumnCollection
        Implements IEnumerable(Of C1DisplayColumn)
        Private prvGrilla As C1TrueDBGrid

        Friend Sub New(ByVal pvGrilla As C1TrueDBGrid)
            prvGrilla = pvGrilla
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return prvGrilla.Columns.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal pvIntIndice As Integer) As C1DisplayColumn
            Get
                Return prvGrilla.Columns(pvIntIndice).prvVisual
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal pvColumna As C1DataColumn) As C1DisplayColumn
            Get
                If pvColumna Is Nothing OrElse pvColumna.prvGrilla IsNot prvGrilla Then Throw New ArgumentException("La columna no pertenece a la grilla")
                Return pvColumna.prvVisual
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of C1DisplayColumn) Implements IEnumerable(Of C1DisplayColumn).GetEnumerator
            Return prvGrilla.Columns.Select(Function(c) c.prvVisual).GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>A stored value and the text shown for it.</summary>
    Public Class ValueItem
        Public Property Value As Object
        Public Property DisplayValue As Object
    End Class

    ''' <summary>How a column presents its values: plain, combo list or check box, and the value -> text translation.</summary>
    Public Class ValueItems
        Public Property Presentation As PresentationEnum
        Public Property Translate As Boolean
        Public Property MaxComboItems As Integer = 5
        ''' <summary>A click on the cell moves to the next value of the list.</summary>
        Public Property CycleOnClick As Boolean
        Public ReadOnly Property Values As New System.Collections.ObjectModel.Collection(Of ValueItem)

        ''' <summary>Shown text for a stored value (translated when Translate is on).</summary>
        Friend Function TextoDe(ByVal pvObjValor As Object) As Object
            If Translate Then
                For Each vItem As ValueItem In Values
                    If Object.Equals(CStr(vItem.Value), If(IsDBNull(pvObjValor), Nothing, CStr(pvObjValor))) Then Return vItem.DisplayValue
                Next
            End If
            Return pvObjValor
        End Function

        ''' <summary>Stored value for a shown text (the reverse of TextoDe).</summary>
        Friend Function ValorDe(ByVal pvObjTexto As Object) As Object
            If Translate AndAlso pvObjTexto IsNot Nothing Then
                For Each vItem As ValueItem In Values
                    If String.Equals(CStr(vItem.DisplayValue), CStr(pvObjTexto)) Then Return vItem.Value
                Next
            End If
            Return pvObjTexto
        End Function

        ''' <summary>The item after the one holding pvObjValor, going round (for CycleOnClick).</summary>
        Friend Function Siguiente(ByVal pvObjValor As Object) As Object
            If Values.Count = 0 Then Return pvObjValor
            Dim vIntPos As Integer = -1
            For vIntI As Integer = 0 To Values.Count - 1
                If String.Equals(CStr(Values(vIntI).Value), If(IsDBNull(pvObjValor), Nothing, CStr(pvObjValor))) Then vIntPos = vIntI
            Next
            Return Values((vIntPos + 1) Mod Values.Count).Value
        End Function
    End Class

End Namespace
