' Extends the DevExpress grid control so a clsRecordset can be bound to it and the record set's
' current position follows the row the user focuses or presses. SetDatasource clears the old
' binding through Limpiar, lowercases column names and binds the data. moveInicio then focuses row
' 0 and moves the record set to its first record. At load, handlers on the main view map each
' focused or pressed row back to a record, by key value when pubStrColumnaLlave is set or by row
' index otherwise. Focus changes are then passed on through CurrentRowFinalize.
Imports DevExpress.XtraGrid.Views.Base
Imports UnoEEDatos
Imports DevExpress.XtraGrid.Views.Tile
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports UnoEEGeneral
Imports DevExpress.XtraEditors

Public Class ctlGridView
    Inherits GridControl
    Public Sub New()

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        MostrarContexMenu = False

    End Sub

    ''' <summary>
    ''' Raised after each focus change, once the position sync step has run, except for the two
    ''' fixed negative handles skipped in grid_FocusedRowChanged.
    ''' </summary>
    Public Event CurrentRowFinalize(ByVal sender As Object, ByVal e As FocusedRowChangedEventArgs)
    Private prvRstDataSource As clsRecordset
    ''' <summary>
    ''' When blank, the focus and press handlers turn the row handle into a position instead of
    ''' searching the record set by key.
    ''' </summary>
    Public pubStrColumnaLlave As String
    ''' <summary>
    ''' Set False in the constructor; while it stays False the grid view's context menu is blocked.
    ''' </summary>
    Public MostrarContexMenu As Boolean
    Private prvEnumEstilo As clsGeneral.pubEnumEstilo

    Public Property Estilo As clsGeneral.pubEnumEstilo
        Get
            Return prvEnumEstilo
        End Get
        Set(value As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = value
        End Set
    End Property

    ''' <summary>
    ''' Drops both bindings before refreshing, so the grid shows no rows and DataSourceExt returns
    ''' Nothing until a new record set is bound.
    ''' </summary>
    Public Sub Limpiar()
        prvRstDataSource = Nothing
        DataSource = Nothing
        RefreshDataSource()
    End Sub

    ''' <summary>
    ''' Binds the table itself. For a tile view whose template has exactly one element per field
    ''' name, each element is bound in order to the column of that name; e.g. three elements and the
    ''' list a, b, c put column a on element 0. An invalid record set leaves the grid cleared and
    ''' skips moveInicio.
    ''' </summary>
    Public Sub SetDatasource(ByVal pvLstCampos As List(Of String), ByVal pvRstDatos As clsRecordset)
        Limpiar()
        If clsGenerales.GblEsValidoRecordSet(pvRstDatos) Then
            prvRstDataSource = pvRstDatos
            DatasourceToLower()
            If Not MainView Is Nothing AndAlso TypeOf MainView Is TileView Then
                ' Clears old columns before binding so the tile view's columns come from the new
                ' table, and the element loop below looks them up by name.
                DirectCast(MainView, TileView).Columns.Clear()
            End If
            Try
                DataSource = prvRstDataSource.pubObjDtTabla
            Catch ex As Exception
            End Try
            If Not MainView Is Nothing AndAlso TypeOf MainView Is TileView Then
                DirectCast(MainView, TileView).RefreshData()
            End If
            If TypeOf MainView Is TileView AndAlso Not pvLstCampos Is Nothing Then
                If DirectCast(MainView, TileView).TileTemplate.Count = pvLstCampos.Count Then
                    For pvSerCont As Short = 0 To CShort(pvLstCampos.Count - 1)
                        DirectCast(DirectCast(MainView, TileView).TileTemplate(pvSerCont), TileViewItemElement).Column = DirectCast(MainView, TileView).Columns(pvLstCampos(pvSerCont))
                    Next
                End If
            End If
            moverInicio()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the list overload, this binds pubOjbDtView rather than the table and checks only for
    ''' a non-null table. It calls moveInicio even when nothing was bound. Passing pvBlnLimpiarView
    ''' as False keeps a tile view's existing columns.
    ''' </summary>
    Public Sub SetDatasource(ByVal pvStrColumnaLLave As String, ByVal pvRstDatos As clsRecordset, Optional ByVal pvBlnLimpiarView As Boolean = True)
        ' Set before binding, so any focus change raised while binding uses the new key column.
        pubStrColumnaLlave = pvStrColumnaLLave
        Limpiar()
        If Not MainView Is Nothing AndAlso TypeOf MainView Is TileView And pvBlnLimpiarView Then
            DirectCast(MainView, TileView).Columns.Clear()
        End If
        If Not pvRstDatos Is Nothing AndAlso Not pvRstDatos.pubObjDtTabla Is Nothing Then
            prvRstDataSource = pvRstDatos
            DatasourceToLower()
            DataSource = prvRstDataSource.pubOjbDtView
        End If
        moverInicio()
    End Sub

    ''' <summary>
    ''' When the grid view auto-populates columns, only names containing "F_" are lowercased; e.g.
    ''' F_Fecha becomes f_fecha while Nombre stays. In every other case all names are lowercased.
    ''' </summary>
    Private Sub DatasourceToLower()
        Dim blnEsAutoColumn As Boolean = False
        If Not MainView Is Nothing AndAlso TypeOf MainView Is GridView Then
            If CType(MainView, GridView).OptionsBehavior.AutoPopulateColumns Then
                blnEsAutoColumn = True
            End If
        End If
        ' Both callers run this before assigning DataSource, so the grid binds to the final names.
        For pvSerCont As Short = 0 To CShort(prvRstDataSource.pubObjDtTabla.Columns.Count - 1)
            If Not blnEsAutoColumn Or (blnEsAutoColumn And prvRstDataSource.pubObjDtTabla.Columns.Item(pvSerCont).ColumnName.IndexOf("F_") >= 0) Then
                prvRstDataSource.pubObjDtTabla.Columns.Item(pvSerCont).ColumnName = prvRstDataSource.pubObjDtTabla.Columns.Item(pvSerCont).ColumnName.ToLower
            End If
        Next
    End Sub

    Public ReadOnly Property DataSourceExt As clsRecordset
        Get
            Return prvRstDataSource
        End Get
    End Property

    ''' <summary>
    ''' Handlers are attached once, to whatever MainView exists at load. A tile view gets the press
    ''' handler, a GridView gets the menu handler, and both get the focus handler.
    ''' </summary>
    Private Sub ctlGridView_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not MainView Is Nothing Then
            AddHandler CType(MainView, ColumnView).FocusedRowChanged, AddressOf grid_FocusedRowChanged
            If TypeOf MainView Is TileView Then
                AddHandler CType(MainView, TileView).ItemPress, AddressOf grid_tileItemPress
            ElseIf TypeOf MainView Is GridView Then
                AddHandler CType(MainView, GridView).PopupMenuShowing, AddressOf grid_PopupMenuShowing
            End If
        End If
    End Sub

    Private Sub grid_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs)
        If Not MostrarContexMenu Then
            e.Allow = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors grid_FocusedRowChanged for a pressed tile but raises no event. With a key column, a
    ''' null key value leaves the position unchanged. Single quotes in the key are doubled, so
    ''' O'Neil is searched as col = 'O''Neil'.
    ''' </summary>
    Private Sub grid_tileItemPress(sender As Object, ByVal e As TileViewItemClickEventArgs)
        Dim pvSerPosicion As Integer = -1
        Try
            If Not e.Item.RowHandle = -2147483647 AndAlso Not e.Item.RowHandle = -2147483646 Then
                If Not clsGenerales.GblEsBlanco(pubStrColumnaLlave) Then
                    If Not prvRstDataSource Is Nothing AndAlso e.Item.RowHandle >= 0 Then
                        If (e.Item.RowHandle >= 0 And Not IsDBNull(DirectCast(MainView, ColumnView).GetDataRow(e.Item.RowHandle)(pubStrColumnaLlave))) Then
                            pvSerPosicion = prvRstDataSource.Find(pubStrColumnaLlave & " = '" & CStr(DirectCast(MainView, ColumnView).GetDataRow(e.Item.RowHandle)(pubStrColumnaLlave)).Replace("'", "''") & "'", 0, clsRecordset.SearchDirectionEnum.searchDown, clsRecordset.pubEnumStart.StartFromStart)
                            prvRstDataSource.AbsolutePosition = pvSerPosicion
                        End If
                    End If
                Else
                    ' Row handle 0 maps to position 1; handles at or beyond RecordCount(False)
                    ' leave the position as it was.
                    If Not prvRstDataSource Is Nothing AndAlso e.Item.RowHandle >= 0 AndAlso e.Item.RowHandle < prvRstDataSource.RecordCount(False) Then
                        prvRstDataSource.AbsolutePosition = e.Item.RowHandle + 1
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grid_FocusedRowChanged(ByVal sender As Object, ByVal e As FocusedRowChangedEventArgs)
        Dim pvSerPosicion As Integer = -1
        ' Other negative handles still reach RaiseEvent, but the inner checks for handles from 0
        ' up leave the position unchanged.
        If Not e.FocusedRowHandle = -2147483647 AndAlso Not e.FocusedRowHandle = -2147483646 Then
            ' With a key column the record is found by its key value, so the position follows the
            ' row whatever order the view shows; without one the row handle (from 0) gives the
            ' position (from 1) and only matches while rows keep record set order.
            If Not clsGenerales.GblEsBlanco(pubStrColumnaLlave) Then
                If Not prvRstDataSource Is Nothing AndAlso e.FocusedRowHandle >= 0 Then
                    ' Find searches down from the first record, so when keys repeat the position
                    ' lands on the first record carrying that value.
                    If (e.FocusedRowHandle >= 0 And Not IsDBNull(DirectCast(MainView, ColumnView).GetDataRow(e.FocusedRowHandle)(pubStrColumnaLlave))) Then
                        pvSerPosicion = prvRstDataSource.Find(pubStrColumnaLlave & " = '" & CStr(DirectCast(MainView, ColumnView).GetDataRow(e.FocusedRowHandle)(pubStrColumnaLlave)).Replace("'", "''") & "'", 0, clsRecordset.SearchDirectionEnum.searchDown, clsRecordset.pubEnumStart.StartFromStart)
                        prvRstDataSource.AbsolutePosition = pvSerPosicion
                    End If
                End If
            Else
                If Not prvRstDataSource Is Nothing AndAlso e.FocusedRowHandle >= 0 AndAlso e.FocusedRowHandle < prvRstDataSource.RecordCount(False) Then
                    prvRstDataSource.AbsolutePosition = e.FocusedRowHandle + 1
                End If
            End If

            RaiseEvent CurrentRowFinalize(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Focuses row 0 first and then moves the record set to its first record. With nothing bound,
    ''' the call on the Nothing record set throws, and the Catch leaves Limpiar's empty state as it
    ''' is.
    ''' </summary>
    Private Sub moverInicio()
        Try
            If Not MainView Is Nothing Then
                If TypeOf MainView Is TileView Then
                    DirectCast(MainView, TileView).FocusedRowHandle = 0
                ElseIf TypeOf MainView Is GridView Then
                    DirectCast(MainView, GridView).FocusedRowHandle = 0
                End If
            End If
            prvRstDataSource.MoveFirst(False, True)
        Catch ex As Exception
        End Try
    End Sub
End Class
