Imports UnoEEDatos
Imports UnoEEGeneral
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Tile
Imports DevExpress.XtraEditors

Partial Public Class ctlTileMatriz
    Inherits System.Windows.Forms.UserControl

    Private prvRstDataSource As clsRecordset


    ''' <summary>
    ''' se registra el datasource de Registros que se desean presentar para esto debe 
    ''' conocer los nombres reales de las columnas que representarán 
    ''' cada una de las 3 partes de un tile-view-emntItems
    ''' </summary>
    ''' <param name="pvLstCampos"></param>
    ''' <remarks></remarks>
    Public Property DataSourceExt(ByVal pvLstCampos As List(Of String)) As clsRecordset
        Get
            Return prvRstDataSource
        End Get
        Set(value As clsRecordset)

            ' An invalid recordset leaves the previous source and grid data in place.
            If clsGenerales.GblEsValidoRecordSet(value) Then
                prvRstDataSource = value
                Me.grdMatrizItems.DataSource = prvRstDataSource.pubObjDtTabla

                'si cuenta el grid con los 3 componentes posibles 
                If TileView1.TileTemplate.Count = pvLstCampos.Count Then
                    For intContador As Int16 = 0 To pvLstCampos.Count - 1
                        ' Element i of the tile template is bound to the column named at position
                        ' i of the list, so the list order must follow the template order.
                        DirectCast(TileView1.TileTemplate.Item(intContador), TileViewItemElement).Column = TileView1.Columns(pvLstCampos(intContador))
                    Next

                End If

            End If
        End Set
    End Property

    ''' <summary>
    ''' define la clave primaria que se empleará para realizar la búsqueda y 
    ''' poder ir hasta ese registro en el recordset asociado
    ''' </summary>
    ''' <remarks></remarks>
    Public pubStrColumnaLlave As String
    ''' <summary>
    ''' evento que logra trasladarnos el RowFocus entre Recordset y el Grid por medio del 
    ''' campo llave.
    ''' Implementa constantes de control de trafico
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TileView1_FocusedRowChanged(sender As Object, e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles TileView1.FocusedRowChanged

        Dim intRegActual As Integer = -1
        ' These handles are not data rows.
        If e.FocusedRowHandle = DevExpress.XtraGrid.GridControl.NewItemRowHandle OrElse e.FocusedRowHandle = DevExpress.XtraGrid.GridControl.AutoFilterRowHandle Then
            Return
        End If
        ' Negative handles and a null key leave the recordset position unchanged.
        ' pubStrColumnaLlave must name a column of the bound table before focus moves.
        If prvRstDataSource IsNot Nothing AndAlso e.FocusedRowHandle >= 0 AndAlso (e.FocusedRowHandle >= 0 And Not IsDBNull(TileView1.GetDataRow(e.FocusedRowHandle)(pubStrColumnaLlave))) Then
            ' The search runs forward from the first record, so the first matching key wins; keys
            ' are expected to be unique.
            intRegActual = prvRstDataSource.Find(pubStrColumnaLlave & " = '" & CStr(TileView1.GetDataRow(e.FocusedRowHandle)(pubStrColumnaLlave)).Replace("'", "''") & "'", 0, clsRecordset.SearchDirectionEnum.adSearchForward, clsRecordset.pubEnumStart.adBookmarkFirst)
            prvRstDataSource.AbsolutePosition = intRegActual
        End If
    End Sub

    Public ReadOnly Property VistaTile As TileView
        Get
            Return TileView1
        End Get
    End Property
    Public ReadOnly Property GrillaDatos As GridControl
        Get
            Return grdMatrizItems
        End Get
    End Property
    ''' <summary>
    ''' This is the live template, so changes here affect every tile.
    ''' </summary>
    Public ReadOnly Property ComponentesTile As TileItemElementCollection
        Get
            Return TileView1.TileTemplate
        End Get
    End Property
End Class
