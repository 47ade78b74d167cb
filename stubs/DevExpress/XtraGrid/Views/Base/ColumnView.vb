' Stand-in for DevExpress.XtraGrid.Views.Base (third-party data grid, not available here): BaseView (a view
' shown by a GridControl) and ColumnView, which holds the columns, the rows of the grid's data source in
' display order (a row handle is a row's position there), the sort and the focused row, and raises
' FocusedRowChanged, StartSorting and EndSorting when they change.
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Columns

Namespace DevExpress.XtraGrid.Views.Base

    Public Enum ShowFilterPanelMode
        [Default] = 0
        ShowAlways = 1
        Never = 2
    End Enum

    Public Enum GridAnimationType
        [Default] = 0
        AnimateFocusedItem = 1
        AnimateAllContent = 2
        NeverAnimate = 3
    End Enum

    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' The previous handle is dropped here, whereas DevExpress keeps it in the event arguments
        ''' as PrevFocusedRowHandle.
        ''' </summary>
        Public Sub New(prevFocusedRowHandle As Integer, focusedRowHandle As Integer)
            Me.FocusedRowHandle = focusedRowHandle
        End Sub

        Public ReadOnly Property FocusedRowHandle As Integer
    End Class

    Public Delegate Sub FocusedRowChangedEventHandler(sender As Object, e As FocusedRowChangedEventArgs)

    Public MustInherit Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Private prvCtlPantalla As Control

        Public Property Name As String
        Public Property GridControl As GridControl

        ''' <summary>The control that paints the view inside its GridControl.</summary>
        Friend ReadOnly Property Pantalla As Control
            Get
                If prvCtlPantalla Is Nothing Then prvCtlPantalla = CrearPantalla()
                Return prvCtlPantalla
            End Get
        End Property

        Protected MustOverride Function CrearPantalla() As Control

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public MustInherit Class ColumnView
        Inherits BaseView

        Friend Const InvalidRowHandle As Integer = Integer.MinValue

        Private prvLstFilas As New List(Of DataRow)
        Private prvLstOrigen As New List(Of DataRow)
        Private prvLstOrden As New List(Of GridColumn)
        Private prvIntFoco As Integer = InvalidRowHandle
        Private prvIntBloqueoOrden As Integer

        Public Event FocusedRowChanged As FocusedRowChangedEventHandler
        Public Event StartSorting As EventHandler
        Public Event EndSorting As EventHandler

        Public Sub New()
            Columns = New GridColumnCollection(Me)
        End Sub

        Public ReadOnly Property Columns As GridColumnCollection
        ''' <summary>
        ''' Only stored: this stub filters nothing, so the value has no effect, whereas in
        ''' DevExpress it turns the view's active filter on or off.
        ''' </summary>
        Public Property ActiveFilterEnabled As Boolean = True

        Public ReadOnly Property RowCount As Integer
            Get
                Return prvLstFilas.Count
            End Get
        End Property

        ''' <summary>
        ''' Always the same count as RowCount here, because this stub has no group rows; in
        ''' DevExpress RowCount also counts group rows and DataRowCount does not.
        ''' </summary>
        Public ReadOnly Property DataRowCount As Integer
            Get
                Return prvLstFilas.Count
            End Get
        End Property

        Public Property FocusedRowHandle As Integer
            Get
                Return prvIntFoco
            End Get
            Set(value As Integer)
                If value >= prvLstFilas.Count Then value = If(prvLstFilas.Count = 0, InvalidRowHandle, prvLstFilas.Count - 1)
                If value = prvIntFoco Then Return
                Dim intPrevio As Integer = prvIntFoco
                prvIntFoco = value
                MostrarFoco()
                RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(intPrevio, value))
            End Set
        End Property

        Public Function GetDataRow(rowHandle As Integer) As DataRow
            If rowHandle < 0 OrElse rowHandle >= prvLstFilas.Count Then Return Nothing
            Return prvLstFilas(rowHandle)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Dim dr As DataRow = GetDataRow(rowHandle)
            If dr Is Nothing OrElse fieldName Is Nothing OrElse Not dr.Table.Columns.Contains(fieldName) Then Return Nothing
            Return dr(fieldName)
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
            If column Is Nothing Then Return Nothing
            Return GetRowCellValue(rowHandle, column.FieldName)
        End Function

        ''' <summary>The value as the column displays it (its DisplayFormat applied).</summary>
        Friend Function TextoCelda(rowHandle As Integer, column As GridColumn) As String
            Return column.DisplayFormat.GetDisplayText(GetRowCellValue(rowHandle, column))
        End Function

        Public Function GetFocusedDataRow() As DataRow
            Return GetDataRow(prvIntFoco)
        End Function

        ''' <summary>Position of the focused row in the data source (before the view's sort), or -1.</summary>
        Public Function GetFocusedDataSourceRowIndex() As Integer
            Dim dr As DataRow = GetFocusedDataRow()
            Return If(dr Is Nothing, -1, prvLstOrigen.IndexOf(dr))
        End Function

        Public Sub RefreshData()
            CargarDatos()
        End Sub

        ''' <summary>Reads the rows of the grid's source, makes columns for a new table, sorts and repaints.</summary>
        Friend Sub CargarDatos()
            prvLstOrigen = If(GridControl Is Nothing, New List(Of DataRow), GridControl.FilasOrigen())
            Dim cols As DataColumnCollection = If(GridControl Is Nothing, Nothing, GridControl.ColumnasOrigen())
            If cols IsNot Nothing AndAlso Not Columns.Any(Function(c) cols.Contains(c.FieldName)) Then
                Columns.Clear()
                For Each dc As DataColumn In cols
                    Columns.Add(New GridColumn With {.FieldName = dc.ColumnName, .Caption = dc.ColumnName, .Visible = True})
                Next
            End If
            Ordenar(False)
            Dim intFoco As Integer = prvIntFoco
            If prvLstFilas.Count = 0 Then
                intFoco = InvalidRowHandle
            ElseIf intFoco < 0 Then
                intFoco = 0
            End If
            FocusedRowHandle = intFoco
            MostrarFoco()
        End Sub

        Friend Function TipoColumna(column As GridColumn) As Type
            Dim cols As DataColumnCollection = If(GridControl Is Nothing, Nothing, GridControl.ColumnasOrigen())
            If cols Is Nothing OrElse Not cols.Contains(column.FieldName) Then Return GetType(Object)
            Return cols(column.FieldName).DataType
        End Function

#Region "Orden"
        Public Sub BeginSort()
            prvIntBloqueoOrden += 1
        End Sub

        Public Sub EndSort()
            prvIntBloqueoOrden -= 1
            If prvIntBloqueoOrden <= 0 Then prvIntBloqueoOrden = 0 : Ordenar(True)
        End Sub

        Public Sub ClearSorting()
            BeginSort()
            For Each col As GridColumn In prvLstOrden.ToArray()
                col.SortOrder = DevExpress.Data.ColumnSortOrder.None
            Next
            EndSort()
        End Sub

        ''' <summary>A column's SortOrder changed: it joins or leaves the sort list, and the rows are sorted again.</summary>
        Friend Sub CambioOrden(column As GridColumn)
            prvLstOrden.Remove(column)
            If column.SortOrder <> DevExpress.Data.ColumnSortOrder.None Then prvLstOrden.Add(column)
            If prvIntBloqueoOrden = 0 Then Ordenar(True)
        End Sub

        Friend Sub QuitarDeOrden(column As GridColumn)
            prvLstOrden.Remove(column)
        End Sub

        Private Sub Ordenar(blnAvisar As Boolean)
            If blnAvisar Then RaiseEvent StartSorting(Me, EventArgs.Empty)
            Dim consulta As IEnumerable(Of DataRow) = prvLstOrigen
            Dim ordenada As IOrderedEnumerable(Of DataRow) = Nothing
            For Each col As GridColumn In prvLstOrden
                Dim campo As String = col.FieldName
                Dim clave As Func(Of DataRow, Object) = Function(dr) If(dr.Table.Columns.Contains(campo), dr(campo), Nothing)
                Dim cmp As New ComparadorValores
                If ordenada Is Nothing Then
                    ordenada = If(col.SortOrder = DevExpress.Data.ColumnSortOrder.Descending, consulta.OrderByDescending(clave, cmp), consulta.OrderBy(clave, cmp))
                Else
                    ordenada = If(col.SortOrder = DevExpress.Data.ColumnSortOrder.Descending, ordenada.ThenByDescending(clave, cmp), ordenada.ThenBy(clave, cmp))
                End If
            Next
            prvLstFilas = If(ordenada, consulta).ToList()
            MostrarDatos()
            If blnAvisar Then RaiseEvent EndSorting(Me, EventArgs.Empty)
        End Sub

        Private Class ComparadorValores
            Implements IComparer(Of Object)

            Public Function Compare(x As Object, y As Object) As Integer Implements IComparer(Of Object).Compare
                Dim blnX As Boolean = x Is Nothing OrElse IsDBNull(x)
                Dim blnY As Boolean = y Is Nothing OrElse IsDBNull(y)
                If blnX OrElse blnY Then Return If(blnX, 0, 1) - If(blnY, 0, 1)
                If x.GetType() Is y.GetType() AndAlso TypeOf x Is IComparable Then Return DirectCast(x, IComparable).CompareTo(y)
                Return String.Compare(Convert.ToString(x), Convert.ToString(y), StringComparison.CurrentCultureIgnoreCase)
            End Function
        End Class
#End Region

        ''' <summary>Repaints the rows (columns, values, sort) on the view's control.</summary>
        Friend MustOverride Sub MostrarDatos()

        ''' <summary>Shows the focused row on the view's control.</summary>
        Protected MustOverride Sub MostrarFoco()

    End Class

End Namespace
