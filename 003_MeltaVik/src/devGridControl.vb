' Binds a clsRecordset's table to a DevExpress grid and keeps the recordset's current position in
' step with the row the user focuses or presses. Data enters through either SetDatasource overload
' or the DataSourceExt setter. Each one calls Limpiar first, binds pubObjDtTabla and then calls
' moverInicio to put the view and the recordset on the first row. The Load handler hooks
' FocusedRowChanged and, for tile views, ItemPress. Both handlers turn a row handle into a
' recordset position, by key lookup when pubStrColumnaLlave is set and by index otherwise.
Imports UNOEEGeneral.clsGenerales
Imports DevExpress.XtraGrid.Views
Imports UnoEEDatos

Public Class devGridControl
    Private prvShtIntEstilo As Int16
    Private prvRstDataSource As clsRecordset
    ''' <summary>
    ''' When non-blank, the row handlers find the record by this column's value; when blank they
    ''' assume grid row order equals recordset order. The string overload of SetDatasource sets it,
    ''' DataSourceExt clears it, and the list overload leaves it unchanged.
    ''' </summary>
    Public pubStrColumnaLlave As String
    'Variable utilizada para manejar el enfoque de la tabla

    Public Property Estilo() As Int16
        Get
            Estilo = prvShtIntEstilo
        End Get
        Set(ByVal Value As Int16)
            prvShtIntEstilo = Value
        End Set
    End Property

    ''' <summary>
    ''' Every loader calls this first, so a recordset that fails validation leaves the control empty
    ''' instead of still showing the previous data.
    ''' </summary>
    Public Sub Limpiar()

        prvRstDataSource = Nothing
        Me.DataSource = Nothing
        Me.RefreshDataSource()
    End Sub

    ''' <summary>
    ''' Binds only when GblEsValidoRecordSet accepts the recordset; otherwise the control stays
    ''' cleared and moverInicio is not called.
    ''' </summary>
    Public Overloads Sub SetDatasource(pvLstCampos As List(Of String), pvRstDatos As clsRecordset)
        Limpiar()

        If GblEsValidoRecordSet(pvRstDatos) Then
            prvRstDataSource = pvRstDatos
            ' Clearing the tile view's columns before rebinding lets it build columns from the new
            ' table instead of keeping those of the old one.
            If Not Me.MainView Is Nothing And TypeOf Me.MainView Is DevExpress.XtraGrid.Views.Tile.TileView Then
                DirectCast(Me.MainView, DevExpress.XtraGrid.Views.Tile.TileView).Columns.Clear()
            End If
            Me.DataSource = prvRstDataSource.pubObjDtTabla

            If Not Me.MainView Is Nothing And TypeOf Me.MainView Is DevExpress.XtraGrid.Views.Tile.TileView Then
                DirectCast(Me.MainView, DevExpress.XtraGrid.Views.Tile.TileView).RefreshData()
            End If
            ' Binds tile template elements to columns by name, in list order, only when the list
            ' length equals the template count exactly. For example, a three-element template with
            ' {"A","B","C"} shows column A in element 0, while a two-name list changes nothing.
            If TypeOf Me.MainView Is DevExpress.XtraGrid.Views.Tile.TileView AndAlso Not pvLstCampos Is Nothing Then
                If DirectCast(Me.MainView, DevExpress.XtraGrid.Views.Tile.TileView).TileTemplate.Count = pvLstCampos.Count Then
                    For shtIndice As Int16 = 0 To pvLstCampos.Count - 1
                        DirectCast(DirectCast(Me.MainView, DevExpress.XtraGrid.Views.Tile.TileView).TileTemplate(shtIndice), DevExpress.XtraGrid.Views.Tile.TileViewItemElement).Column = DirectCast(Me.MainView, DevExpress.XtraGrid.Views.Tile.TileView).Columns(pvLstCampos(shtIndice))
                    Next shtIndice
                End If
            End If
            moverInicio()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the list overload, this one stores the key column and clears tile columns even when
    ''' the recordset is invalid, and it runs moverInicio in both cases.
    ''' </summary>
    Public Overloads Sub SetDatasource(pvStrColumnaLLave As String, pvRstDatos As clsRecordset)

        pubStrColumnaLlave = pvStrColumnaLLave
        Limpiar()
        If Not Me.MainView Is Nothing And TypeOf Me.MainView Is DevExpress.XtraGrid.Views.Tile.TileView Then
            DirectCast(Me.MainView, DevExpress.XtraGrid.Views.Tile.TileView).Columns.Clear()
        End If
        If GblEsValidoRecordSet(pvRstDatos) Then
            prvRstDataSource = pvRstDatos
            Me.DataSource = prvRstDataSource.pubObjDtTabla
        End If

        moverInicio()
    End Sub

    Public Property DataSourceExt() As clsRecordset
        Get
            DataSourceExt = prvRstDataSource
        End Get
        Set(pvRstData As clsRecordset)
            ' The key column is cleared here, so for data assigned through this property the row
            ' handlers fall back to matching by row index.
            Limpiar()

            pubStrColumnaLlave = String.Empty
            prvRstDataSource = pvRstData
            If GblEsValidoRecordSet(prvRstDataSource) Then
                Me.DataSource = prvRstDataSource.pubObjDtTabla
            Else
                Me.DataSource = Nothing
            End If
            moverInicio()
        End Set
    End Property

    ''' <summary>
    ''' Handlers are attached when the control loads and not in the constructor. The view is cast to
    ''' ColumnView, and ItemPress is hooked only for a tile view.
    ''' </summary>
    Private Sub ctlGridView_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Me.MainView IsNot Nothing Then
            AddHandler DirectCast(Me.MainView, DevExpress.XtraGrid.Views.Base.ColumnView).FocusedRowChanged, New DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler(AddressOf grid_FocusedRowChanged)
            If TypeOf Me.MainView Is DevExpress.XtraGrid.Views.Tile.TileView Then
                AddHandler DirectCast(Me.MainView, DevExpress.XtraGrid.Views.Tile.TileView).ItemPress, New DevExpress.XtraGrid.Views.Tile.TileViewItemClickEventHandler(AddressOf grid_tileItemPress)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Performs the same position sync as grid_FocusedRowChanged, but for a pressed tile; any
    ''' exception raised while looking up or moving is discarded.
    ''' </summary>
    Private Sub grid_tileItemPress(sender As System.Object, e As DevExpress.XtraGrid.Views.Tile.TileViewItemClickEventArgs)
        Dim lngFind As Integer = -1

        Try
            ' The new-item row and the auto-filter row have no record behind them, so they are
            ' ignored.
            If e.Item.RowHandle = DevExpress.XtraGrid.GridControl.NewItemRowHandle OrElse e.Item.RowHandle = DevExpress.XtraGrid.GridControl.AutoFilterRowHandle Then
                Exit Sub
            End If
            If Not GblEsBlanco(pubStrColumnaLlave) Then
                If Not prvRstDataSource Is Nothing AndAlso e.Item.RowHandle >= 0 Then
                    If e.Item.RowHandle >= 0 And Not IsDBNull(DirectCast(Me.MainView, DevExpress.XtraGrid.Views.Base.ColumnView).GetDataRow(e.Item.RowHandle).Item(pubStrColumnaLlave)) Then
                        ' Builds a filter of the form Key = 'value' with embedded single quotes
                        ' doubled, so ab'c becomes 'ab''c'. The search runs forward from the first
                        ' record, so with duplicate keys the first match wins. Rows whose key is
                        ' DBNull are skipped.
                        lngFind = prvRstDataSource.Find(pubStrColumnaLlave & " = '" & CStr(DirectCast(Me.MainView, DevExpress.XtraGrid.Views.Base.ColumnView).GetDataRow(e.Item.RowHandle).Item(pubStrColumnaLlave)).Replace("'", "''") & "'", 0, clsRecordset.SearchDirectionEnum.adSearchForward, clsRecordset.pubEnumStart.adBookmarkFirst)
                        prvRstDataSource.AbsolutePosition = lngFind
                    End If
                End If
            Else
                If Not prvRstDataSource Is Nothing AndAlso e.Item.RowHandle >= 0 Then
                    ''-- No hay columna llave, se asume que los rowhandle son coincidentes entre el control y el recordset
                    If e.Item.RowHandle < prvRstDataSource.RecordCount(False) Then
                        prvRstDataSource.AbsolutePosition = e.Item.RowHandle + 1
                    End If
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves the recordset to the record behind the newly focused row, so code reading the
    ''' recordset sees the user's selection. Unlike the tile handler, this one has no Try block.
    ''' </summary>
    Private Sub grid_FocusedRowChanged(sender As System.Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs)
        Dim lngFind As Integer = -1

        If e.FocusedRowHandle = DevExpress.XtraGrid.GridControl.NewItemRowHandle OrElse e.FocusedRowHandle = DevExpress.XtraGrid.GridControl.AutoFilterRowHandle Then
            Exit Sub
        End If
        If Not GblEsBlanco(pubStrColumnaLlave) Then
            If Not prvRstDataSource Is Nothing AndAlso e.FocusedRowHandle >= 0 Then
                If e.FocusedRowHandle >= 0 And Not IsDBNull(DirectCast(Me.MainView, DevExpress.XtraGrid.Views.Base.ColumnView).GetDataRow(e.FocusedRowHandle).Item(pubStrColumnaLlave)) Then
                    lngFind = prvRstDataSource.Find(pubStrColumnaLlave & " = '" & CStr(DirectCast(Me.MainView, DevExpress.XtraGrid.Views.Base.ColumnView).GetDataRow(e.FocusedRowHandle).Item(pubStrColumnaLlave)).Replace("'", "''") & "'", 0, clsRecordset.SearchDirectionEnum.adSearchForward, clsRecordset.pubEnumStart.adBookmarkFirst)
                    prvRstDataSource.AbsolutePosition = lngFind
                End If
            End If
        Else
            If Not prvRstDataSource Is Nothing AndAlso e.FocusedRowHandle >= 0 Then
                ''-- No hay columna llave, se asume que los rowhandle son coincidentes entre el control y el recordset
                If e.FocusedRowHandle < prvRstDataSource.RecordCount(False) Then
                    prvRstDataSource.AbsolutePosition = e.FocusedRowHandle + 1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Focuses row 0 for tile and grid views, then moves the recordset to its first record. When no
    ''' recordset is held, the MoveFirst call raises on Nothing and the Catch discards it.
    ''' </summary>
    Private Sub moverInicio()
        Try
            If Not Me.MainView Is Nothing Then
                If TypeOf Me.MainView Is DevExpress.XtraGrid.Views.Tile.TileView Then
                    DirectCast(Me.MainView, DevExpress.XtraGrid.Views.Tile.TileView).FocusedRowHandle = 0
                ElseIf TypeOf Me.MainView Is DevExpress.XtraGrid.Views.Grid.GridView Then
                    DirectCast(Me.MainView, DevExpress.XtraGrid.Views.Grid.GridView).FocusedRowHandle = 0
                End If
            End If
            prvRstDataSource.MoveFirst(False, True)

        Catch ex As Exception

        End Try

    End Sub

    Public Sub New()
        InitializeComponent()
        ' Double buffering draws off-screen before showing, which reduces flicker on redraws.
        Me.DoubleBuffered = True
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            ' ORs 2^25 into the window style bits supplied by the base class and keeps all of
            ' those bits.
            cp.Style = cp.Style Or 2 ^ 25
            Return cp
        End Get
    End Property

End Class
