' Stand-in for DevExpress.XtraGrid.GridControl (third-party data grid, not available here): a UserControl that
' shows its MainView (a GridView or a TileView) over its DataSource (a DataTable or DataView) and reloads the
' view when the source's rows change.
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid

    Public Class GridControl
        Inherits UserControl
        Implements ISupportInitialize

        Public Const NewItemRowHandle As Integer = -2147483647
        Public Const AutoFilterRowHandle As Integer = -2147483646

        Private prvObjDataSource As Object
        Private prvLista As IBindingList
        Private prvVista As BaseView
        Private prvIntInit As Integer

        ''' <summary>Views the grid knows (the designer adds its MainView here).</summary>
        Public ReadOnly Property ViewCollection As New List(Of BaseView)

        ''' <summary>In-place editors the designer registers with the grid.</summary>
        Public ReadOnly Property RepositoryItems As New List(Of DevExpress.XtraEditors.Repository.RepositoryItem)

        Public Property MainView As BaseView
            Get
                Return prvVista
            End Get
            Set(value As BaseView)
                If value Is prvVista Then Return
                If prvVista IsNot Nothing Then Controls.Remove(prvVista.Pantalla)
                prvVista = value
                If value IsNot Nothing Then
                    value.GridControl = Me
                    Dim ctl As Control = value.Pantalla
                    ctl.Dock = DockStyle.Fill
                    Controls.Add(ctl)
                    CargarVista()
                End If
            End Set
        End Property

        ''' <summary>A DataTable, a DataView (any IBindingList of DataRowView) or Nothing.</summary>
        Public Property DataSource As Object
            Get
                Return prvObjDataSource
            End Get
            Set(value As Object)
                If prvLista IsNot Nothing Then RemoveHandler prvLista.ListChanged, AddressOf Lista_ListChanged
                prvObjDataSource = value
                prvLista = If(TypeOf value Is DataTable, DirectCast(value, DataTable).DefaultView, TryCast(value, IBindingList))
                If prvLista IsNot Nothing Then AddHandler prvLista.ListChanged, AddressOf Lista_ListChanged
                CargarVista()
            End Set
        End Property

        ''' <summary>The rows of the source in its own order (deleted rows left out).</summary>
        Friend Function FilasOrigen() As List(Of DataRow)
            Dim lst As New List(Of DataRow)
            If prvLista IsNot Nothing Then
                For Each obj As Object In prvLista
                    Dim drv As DataRowView = TryCast(obj, DataRowView)
                    If drv IsNot Nothing Then lst.Add(drv.Row)
                Next
            End If
            Return lst
        End Function

        ''' <summary>The columns of the source table, or Nothing without a source.</summary>
        Friend Function ColumnasOrigen() As DataColumnCollection
            If TypeOf prvObjDataSource Is DataTable Then Return DirectCast(prvObjDataSource, DataTable).Columns
            If TypeOf prvObjDataSource Is DataView Then Return DirectCast(prvObjDataSource, DataView).Table.Columns
            Return Nothing
        End Function

        Public Sub RefreshDataSource()
            CargarVista()
        End Sub

        Private Sub Lista_ListChanged(sender As Object, e As ListChangedEventArgs)
            CargarVista()
        End Sub

        Private Sub CargarVista()
            If prvIntInit = 0 AndAlso TypeOf prvVista Is ColumnView Then DirectCast(prvVista, ColumnView).CargarDatos()
        End Sub

        ''' <summary>Keys pressed in the view reach the grid's own KeyDown/KeyPress handlers.</summary>
        Friend Sub ReenviarTecla(e As KeyEventArgs)
            OnKeyDown(e)
        End Sub

        ''' <summary>Stops following the source's changes, so a disposed grid is not reloaded.</summary>
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso prvLista IsNot Nothing Then RemoveHandler prvLista.ListChanged, AddressOf Lista_ListChanged : prvLista = Nothing
            MyBase.Dispose(disposing)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            prvIntInit += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            prvIntInit -= 1
            CargarVista()
        End Sub

    End Class

End Namespace
