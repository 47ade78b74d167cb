' Stand-in for DevExpress.XtraGrid.Columns (third-party data grid, not available here): GridColumn (a column of
' a view, bound to a field of the data source, with caption, visibility, width, sort order and display
' format) and the view's column collection, indexed by position or by field name.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Columns

    Public Class GridColumn
        Inherits Component

        Private prvStrCaption As String
        Private prvBlnVisible As Boolean = True
        Private prvIntWidth As Integer = 75
        Private prvEnmOrden As DevExpress.Data.ColumnSortOrder

        Friend View As ColumnView

        Public Property FieldName As String = ""
        Public Property MinWidth As Integer = 20
        Public ReadOnly Property DisplayFormat As New DevExpress.Utils.FormatInfo
        Public ReadOnly Property ImageOptions As New GridColumnImageOptions

        Public Property Caption As String
            Get
                Return If(String.IsNullOrEmpty(prvStrCaption), FieldName, prvStrCaption)
            End Get
            Set(value As String)
                prvStrCaption = value
                Repintar()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return prvBlnVisible
            End Get
            Set(value As Boolean)
                prvBlnVisible = value
                Repintar()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return prvIntWidth
            End Get
            Set(value As Integer)
                prvIntWidth = Math.Max(value, MinWidth)
                Repintar()
            End Set
        End Property

        Public Property SortOrder As DevExpress.Data.ColumnSortOrder
            Get
                Return prvEnmOrden
            End Get
            Set(value As DevExpress.Data.ColumnSortOrder)
                prvEnmOrden = value
                If View IsNot Nothing Then View.CambioOrden(Me)
            End Set
        End Property

        ''' <summary>Position of the column in its view's Columns.</summary>
        Public ReadOnly Property AbsoluteIndex As Integer
            Get
                Return If(View Is Nothing, -1, View.Columns.IndexOf(Me))
            End Get
        End Property

        ''' <summary>Type of the bound field in the data source (Object when unbound).</summary>
        Public ReadOnly Property ColumnType As Type
            Get
                Return If(View Is Nothing, GetType(Object), View.TipoColumna(Me))
            End Get
        End Property

        ''' <summary>Sets the width that fits the caption and every displayed value.</summary>
        Public Sub BestFit()
            If View Is Nothing Then Return
            Dim fnt As Font = View.Pantalla.Font
            Dim intAncho As Integer = TextRenderer.MeasureText(Caption, fnt).Width
            For intFila As Integer = 0 To View.RowCount - 1
                intAncho = Math.Max(intAncho, TextRenderer.MeasureText(View.TextoCelda(intFila, Me), fnt).Width)
            Next
            Width = intAncho + 12
        End Sub

        Private Sub Repintar()
            If View IsNot Nothing Then View.MostrarDatos()
        End Sub
    End Class

    ''' <summary>Header image of a column and its alignment.</summary>
    Public Class GridColumnImageOptions
        Public Property Image As Image
        Public Property Alignment As StringAlignment
    End Class

    Public Class GridColumnCollection
        Inherits Collection(Of GridColumn)

        Private ReadOnly prvVista As ColumnView

        Friend Sub New(view As ColumnView)
            prvVista = view
        End Sub

        ''' <summary>The column bound to the field (case-insensitive), or Nothing.</summary>
        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            item.View = prvVista
            MyBase.InsertItem(index, item)
            If item.SortOrder <> DevExpress.Data.ColumnSortOrder.None Then prvVista.CambioOrden(item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            prvVista.QuitarDeOrden(Me(index))
            Me(index).View = Nothing
            MyBase.RemoveItem(index)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each col As GridColumn In Me
                prvVista.QuitarDeOrden(col)
                col.View = Nothing
            Next
            MyBase.ClearItems()
        End Sub
    End Class

End Namespace
