' Translates the events of the C1 TrueDBGrid base control into the grid's own _Vb6 events, with
' integer cancel flags and column indexes. Most handlers set prvIntEventoActivo to the event being
' handled and reset or restore it afterwards. When a recordset is bound and the grid is not fed
' from an array, that value is also copied to the recordset, so code on that side can tell which
' grid event is running. Shared flags such as prvBlnDesdeBeforeDelete, prvBlnDatasourceExt and
' pubblnDesdeRecordset carry state from one handler to the next and decide whether
' RowColChange_Vb6 is raised.
Option Strict Off
Imports UnoEEDatos
Imports UnoEEGeneral.clsGenerales
Partial Public Class UnoEETrueDbGridVb6
    Inherits RenvoZaTrueDBGrid
#Region "Declaraciones Objetos bindings y datasourceExt"

    'bug 10529 - se corrigio el llamado Change_Vb6Event dado que no estaba para el UnoeeTrueDbGrid


    ''Properties para Colocar atributos de UnoeeGrilla para representar a DataSource
    ''visibles desde el Visual.
    Private prvBlnArrayPorRowColChange As Boolean = False
    ''' <summary>
    ''' When True, it keeps RowColChange_Vb6 from being raised while an external data source is set.
    ''' </summary>
    Private prvBlnDatasourceExtForRowColchange As Boolean = False
    'bug #25361 02-jul-2012 la variable decide si se ejecuta BeforeRowColChange.
    Private prvBlnNOEjecutarBeforeRowColChange As Boolean = False

    'Bug  18903
    Private prvBlnBeforeColEdit As Boolean = False

    ''' <summary>
    ''' While True, BeforeRowColChange_Vb6 is not raised, and the first RowColChange triggers a
    ''' single Rebind.
    ''' </summary>
    Private prvBlnDatasourceExt As Boolean = False

    ''' <summary>
    ''' While True, RowColChange only syncs the recordset position and raises no client event.
    ''' </summary>
    Private prvBlnBookmark As Boolean = False

    'Bug #19585
    Private prvDicNumberFormatFooter As New Dictionary(Of Short, String)

    Private prvBlnIndEjecutarFoco As Boolean = False

    ''' <summary>
    ''' While True, RowColChange_Vb6 is held back, just as it is while the change comes from the
    ''' recordset.
    ''' </summary>
    Private prvBlnAsignarRow As Boolean = False

    ''' <summary>
    ''' Set elsewhere to ask for one PostEvent_Vb6 on the next AfterColUpdate, which clears it after
    ''' raising the event.
    ''' </summary>
    Private prvBlnPostEvent As Boolean = False

    ''' <summary>
    ''' While True, DataSourceChanged_Vb6 is not raised.
    ''' </summary>
    Private prvBlnDatasourceExtNothing As Boolean = False


    'SE AGREGO LA BANDERA PARA RESOLVER EL BUG 4028
    Private prvBlnDesdeBeforeDelete As Boolean = False

    '11/11/2015 se agrega bandera para controlar cuando se debe realizar un refresco utilojando sort/filter
    Public prvBlnAfterUpdateRefrescar As Boolean = False

    '22072014 Se agrega bandera para resolver el Bug 14276
    Public pubBlnEjecutarFind As Boolean = False

#End Region

    ''' <summary>
    ''' Starts with no help ids, no external data source and an empty ColumnsVb6 collection whose
    ''' parent is this grid. Sorting on the base grid is turned off, so ordering is left to the code
    ''' that handles header clicks.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        prvHelpContextId = 0
        prvLngIDAyuda = 0
        prvIntIndex = 0
        DataSourceExt = Nothing
        ColumnsVb6 = New clsCollectionColumnVb6
        ColumnsVb6.parent = Me
        prvBlnAlignment = True
        MyBase.AllowSort = False
    End Sub

#Region "Eventos"
    Private Sub UnoEETrueDbGridVb6_BeforeColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColEditEventArgs) Handles Me.BeforeColEdit
        'Manejo filter bug 30354,30333 25-04-2014***************
        If FilterActive Then
            Exit Sub
        End If

        ' ''Se sincroniza la posicion del datasource con la del gri,Preservar Bug #7046
        If Not IsNothing(Me.DataSource) Then
            ' AbsolutePosition counts from one and RowPosition from zero, so grid row 0 matches
            ' position 1. Any other value means the recordset has drifted and must be moved before
            ' the client sees the edit.
            If DataSource.AbsolutePosition <> Me.RowPosition + 1 Then
                SincronizarRecordConGrilla()
            End If
        End If
        Dim intEvent As Integer
        ' A Delete key arrives with a null KeyChar, so the last key code is used to tell it apart
        ' from an edit that no key started.
        If CStr(e.KeyChar) = Chr(0) And prvKeyCode = Keys.Delete Then
            intEvent = prvKeyCode
        Else
            intEvent = Asc(e.KeyChar)
        End If
        ' An edit code of 0 means no key started the edit, for example a mouse click. In that case
        ' the edit is cancelled, unless the column is a checkbox, a combo box, cycles on click or
        ' has a dropdown, or the split highlights whole rows.
        If intEvent = 0 And Not (e.Column.DataColumn.ValueItems.Presentation.Equals(C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox) Or e.Column.DataColumn.ValueItems.Presentation.Equals(C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox) Or e.Column.DataColumn.ValueItems.CycleOnClick) And IsNothing(e.Column.DataColumn.DropDown) Then
            If Not (Me.FocusedSplit.MarqueeStyle.Equals(C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow)) Then
                e.Cancel = True
            End If
        End If
        ' Client handlers take the cancel flag as an integer. False becomes 0, and on the way back
        ' any nonzero value, such as -1 or 1, converts to True.
        Dim vCancel As Integer = Convert.ToInt32(e.Cancel)
        ' This flag is True only while the client's BeforeColEdit_Vb6 handler runs, so code it
        ' calls can tell it is inside that event.
        prvBlnBeforeColEdit = True
        RaiseEvent BeforeColEdit_Vb6(DeducirIndexDataColumn(e.Column), intEvent, vCancel)
        prvBlnBeforeColEdit = False
        e.Cancel = Convert.ToBoolean(vCancel)
    End Sub


    Private Sub UnoEETrueDbGridVb6_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles Me.BeforeColUpdate
        prvIntEventoActivo = pubEnumEventoTDGrid.BeforeColUpdate
        Dim vCancel As Integer = Convert.ToInt32(e.Cancel) 'Bug #11545
        ' The client receives the value before the edit. If that value is DBNull, the column's
        ' current value is sent instead, so the handler never sees DBNull here.
        Dim vValor As Object = e.OldValue
        If IsDBNull(vValor) Then
            vValor = DeducirValorColumnaTrueDBGrid(Me.Columns.Item(DeducirIndexDataColumn(e.Column)))
        End If

        If Not DataSource Is Nothing And prvBlnDesdeArray = False Then LeerDataSourceRecordset.pubintEventoActivoGrilla = prvIntEventoActivo

        RaiseEvent BeforeColUpdate_Vb6(DeducirIndexDataColumn(e.Column), vValor, vCancel)
        e.Cancel = Convert.ToBoolean(vCancel)

        ' On cancel, the old value is written back into the cell text and edit mode is left, so
        ' the rejected input does not stay on screen.
        If e.Cancel Then
            e.Column.DataColumn.Text = CStr(vValor)
            Me.EditActive = False
        Else
            '05/12/2012:Se realiza esta validación para que
            'en los eventos afterdelete y afterupdate no se aplique un acceptcharges()'
            'ya que en estos eventos se obtiene la 'vista planchada' y si se confirma
            'los cambios se elimina esta vista planchada.'
            If Not DataSource Is Nothing And prvBlnDesdeArray = False Then
                If (LeerDataSourceRecordset.pubObjDtTabla.GetChanges IsNot Nothing) Then
                End If
            End If
        End If
        ' The active event is reset on both the cancel and the accept paths before the recordset
        ' copy is updated.
        prvIntEventoActivo = pubEnumEventoTDGrid.NoEjecutandoEventoTDGrid

        If Not DataSource Is Nothing And prvBlnDesdeArray = False Then LeerDataSourceRecordset.pubintEventoActivoGrilla = prvIntEventoActivo

    End Sub

    Private Sub UnoEETrueDbGridVb6_HeadClick(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles Me.HeadClick
        ' Turns on header wrapping when the column name is too wide for the column. For example, a
        ' 10-character name gives 104, which exceeds a width of 90, so the heading wraps.
        If e.Column.Name.Count * 10.4 > e.Column.Width Then
            DeducirDisplayColumn(Me.FocusedSplit, e.ColIndex).HeadingStyle.Wrap = C1.Win.C1TrueDBGrid.TextWrapping.Normal
        End If

        Dim vColSelect As Integer
        Dim vRowSelect As Integer
        Dim blnCambiar As Boolean
        If Me.AllowColSelect = False Then
            vColSelect = DeducirIndexDataColumn(e.Column)
            vRowSelect = Me.Row
        End If

        ' bug 27011 se crea variable para comparar si las propiedades sort o filter de la colección de la grilla se han modificado
        Dim vSortOrigen As String = If(DataSource Is Nothing, String.Empty, DataSource.sort)

        'bug 797
        RaiseEvent HeadClick_Vb6(DeducirIndexDataColumn(e.Column))

        Dim vSortDestino As String = If(DataSource Is Nothing, String.Empty, DataSource.sort)

        ' The Rebind picks up a new sort, and the column and row are then restored. blnCambiar is
        ' True only when Rebind left the current row where it was. With column select allowed,
        ' blnCambiar stays False.
        If Me.AllowColSelect = False Then
            Me.Rebind(True)
            Me.Col = vColSelect
            blnCambiar = Me.Row = vRowSelect
            Me.Row = vRowSelect
        End If


        ' The grid does not report a re-sort that keeps the current row as a row change, so a
        ' synthetic row/col change is raised instead.
        If GblCadenasIguales(vSortOrigen, vSortDestino) = False And blnCambiar = True Then
            GenerarEventoRowColChange()
        End If

    End Sub

    Private Sub UnoEETrueDbGridVb6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        RaiseEvent Click_Vb6()
        ' A pending EOF reset requested through pubCambiarEOF is applied on the click and then
        ' cleared.
        If pubCambiarEOF Then
            prvBlnEOF = False
            pubCambiarEOF = False
        End If
        If pubBlnRowNothing = False Then
            RaiseEvent SelChange_Vb6(0)
        End If
    End Sub

    ''' <summary>
    ''' A chain of guards decides whether RowColChange_Vb6 is raised. The order matters, because the
    ''' Rebind and the recordset sync run even when the client event is suppressed later on.
    ''' </summary>
    Private Sub UnoEETrueDbGridVb6_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles Me.RowColChange
        'Bug 959 Si el Padre de la grilla desaparece, las líneas siguientes producen error
        Dim blnDispararEvento As Boolean = False

        If Me.Parent Is Nothing Then
            Exit Sub
        End If

        If DataSourceExt Is Nothing And prvBlnDesdeArray = False Then
            Exit Sub
        End If

        If prvBlnCol = True Then
            Exit Sub
        End If

        ' The Rebind happens once, on the first row change after an external data source is set.
        ' Setting prvBlnRowColChange prevents a second one.
        If prvBlnRowColChange = False And prvBlnDatasourceExt = True Then
            Me.Rebind(True)
            prvBlnRowColChange = True
        End If

        ' pubIntDestinoRow counts from zero, so row 4 is only synced when RowCount is at least 5.
        If pubIntDestinoRow + 1 <= Me.RowCount Then
            SincronizarPosicionRecordset()
        End If

        If prvBlnBookmark Then
            Exit Sub
        End If

        If DataSource Is Nothing = False And prvBlnDesdeArray = False Then
            ' No client event is raised while the recordset itself is moving rows during a pooled
            ' or fill operation.
            If LeerDataSourceRecordset.pubIntEnMetodo = clsRecordset.pubEnumEnMetodo.PooleadoMetodoRecord Or _
                LeerDataSourceRecordset.pubIntEnMetodo = clsRecordset.pubEnumEnMetodo.FillMetodoRecord Then
                Exit Sub
            End If
        End If

        If prvDataSourceExt Is Nothing Then
            blnDispararEvento = (Not prvBlnAsignarRow) And (Not pubblnDesdeRecordset)
        Else
            blnDispararEvento = (Not prvBlnAsignarRow) And (Not pubblnDesdeRecordset) And (Not prvDataSourceExt.pubBlnDesdectlAdodc) And (Not prvBlnDatasourceExtForRowColchange)
        End If

        Dim blnEsControlAdodcDesdeNavegacion As Boolean = False

        If Not prvDataSourceExt Is Nothing And prvBlnDesdeArray = False Then blnEsControlAdodcDesdeNavegacion = prvDataSourceExt.pubBlnDesdectlAdodcPorNavegacion

        ' The event is raised in three cases: the normal change outside a delete, navigation from
        ' an ADODC-style control when no external data source is active, or any time
        ' pubBlnEjecutarFind is set. The last row is passed counting from one.
        If (blnDispararEvento And Not prvBlnDesdeBeforeDelete) Or (blnEsControlAdodcDesdeNavegacion And Not prvBlnDatasourceExt) Or pubBlnEjecutarFind Then

            RaiseEvent RowColChange_Vb6(e.LastRow + 1, e.LastCol)

        End If

    End Sub

    Private Sub UnoEETrueDbGridVb6_AfterColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles Me.AfterColUpdate

        Dim blnIsAddNew As Boolean = False

        If DataSource Is Nothing = False And prvBlnDesdeArray = False Then

            ' Pending changes are committed on the bound table before the refresh.
            If (LeerDataSourceRecordset.pubObjDtTabla.GetChanges IsNot Nothing) Then
                LeerDataSourceRecordset.pubObjDtTabla.AcceptChanges()
            End If

        End If

        ' bug:20801 verifica si el row es nuevo  
        If Me.AddNewMode = C1.Win.C1TrueDBGrid.AddNewModeEnum.AddNewPending Then
            blnIsAddNew = True
        End If

        prvIntEventoActivo = pubEnumEventoTDGrid.AfterColUpdate
        RefrescarDatos() ' se re-consulta desde la base de datos para cargar los datos con la version mas reciente

        If prvBlnPostEvent Then
            RaiseEvent PostEvent_Vb6(prvIntMsgIDPostEvent)
            prvBlnPostEvent = False
        End If

        RaiseEvent AfterColUpdate_Vb6(DeducirIndexDataColumn(e.Column))
        prvIntEventoActivo = pubEnumEventoTDGrid.NoEjecutandoEventoTDGrid

        ' This runs after AfterColUpdate_Vb6 and before the synthetic AfterInsert_Vb6, so the
        ' insert is reported last.
        ValidarLlamadoChangeComplete()

        ' Bug:20801
        If blnIsAddNew Then
            RaiseEvent AfterInsert_Vb6()
        End If

    End Sub

    Private Sub UnoEETrueDbGridVb6_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        SincronizarPosicionRecordset()
        RaiseEvent DblClick_Vb6()
    End Sub

    Private Sub UnoEETrueDbGridVb6_AfterDelete(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AfterDelete
        ' The previous active event is saved and restored instead of reset, so a delete that
        ' happens inside another grid event leaves that event's marker intact.
        Dim vEnumAnterior As pubEnumEventoTDGrid
        vEnumAnterior = prvIntEventoActivo
        prvIntEventoActivo = pubEnumEventoTDGrid.AfterDelete

        DispararAcceptChanges()

        RaiseEvent AfterDelete_Vb6()

        ' Clearing this flag lets RowColChange_Vb6 fire again. The synthetic row change that
        ' follows reports the row that became current after the delete.
        prvBlnDesdeBeforeDelete = False

        ' bug: 21342
        GenerarEventoRowColChange()

        prvIntEventoActivo = vEnumAnterior
    End Sub

    ''' <summary>
    ''' Sets prvBlnDesdeBeforeDelete, which keeps RowColChange_Vb6 silent until AfterDelete clears
    ''' it.
    ''' </summary>
    Private Sub UnoEETrueDbGridVb6_BeforeDelete(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles Me.BeforeDelete
        'SE AGREGO LA BANDERA PARA RESOLVER EL BUG 4028
        prvBlnDesdeBeforeDelete = True
        prvIntEventoActivo = pubEnumEventoTDGrid.BeforeDelete
        Dim vCancel As Integer = Convert.ToInt32(e.Cancel) 'Bug #11545
        RaiseEvent BeforeDelete_Vb6(vCancel)
        e.Cancel = Convert.ToBoolean(vCancel)
        ' When the client cancels, no delete follows, so the flag is cleared here. Otherwise it
        ' would keep suppressing row change events.
        If e.Cancel Then prvBlnDesdeBeforeDelete = False
        prvIntEventoActivo = pubEnumEventoTDGrid.NoEjecutandoEventoTDGrid

    End Sub

    Private Sub UnoEETrueDbGridVb6_BeforeInsert(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles Me.BeforeInsert
        Dim vCancel As Integer = Convert.ToInt32(e.Cancel) 'Bug #11545
        RaiseEvent BeforeInsert_Vb6(vCancel)
        e.Cancel = Convert.ToBoolean(vCancel)
    End Sub

    Private Sub UnoEETrueDbGridVb6_AfterColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles Me.AfterColEdit
        prvIntEventoActivo = pubEnumEventoTDGrid.AfterColEdit
        RaiseEvent AfterColEdit_Vb6(DeducirIndexDataColumn(e.Column))
        prvIntEventoActivo = pubEnumEventoTDGrid.NoEjecutandoEventoTDGrid
    End Sub

    Private Sub UnoEETrueDbGridVb6_AfterInsert(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AfterInsert

        Dim vEnumAnterior As pubEnumEventoTDGrid
        vEnumAnterior = prvIntEventoActivo
        prvIntEventoActivo = pubEnumEventoTDGrid.AfterInsert

        ' With a bound recordset, AfterInsert_Vb6 is held back while the recordset reports
        ' pubBlnAcceptChangesDesdeValue. Without one, the event is always raised.
        If Not LeerDataSourceRecordset() Is Nothing Then
            If Not LeerDataSourceRecordset.pubBlnAcceptChangesDesdeValue Then
                RaiseEvent AfterInsert_Vb6()
            End If
        Else
            RaiseEvent AfterInsert_Vb6()
        End If
        prvIntEventoActivo = vEnumAnterior

    End Sub

    Private Sub UnoEETrueDbGridVb6_AfterUpdate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AfterUpdate
        Dim vAnterior As pubEnumEventoTDGrid
        vAnterior = prvIntEventoActivo

        prvIntEventoActivo = pubEnumEventoTDGrid.AfterUpdate

        If Not LeerDataSourceRecordset() Is Nothing Then
            ' The event is also held back while prvBlnAfterUpdateRefrescar is True.
            If prvBlnAfterUpdateRefrescar = False And Not LeerDataSourceRecordset.pubBlnAcceptChangesDesdeValue Then
                RaiseEvent AfterUpdate_Vb6()
            End If
        Else
            RaiseEvent AfterUpdate_Vb6()
        End If

        prvIntEventoActivo = vAnterior

    End Sub

    Private Sub UnoEETrueDbGridVb6_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles Me.BeforeRowColChange

        'MODIFICACIÓN PARA EVITAR ERRORES
        If Me.Parent Is Nothing Then
            Exit Sub
        End If

        ' No cancelable event is raised during changes that come from the recordset or are
        ' explicitly blocked, or when no external data source is set.
        If pubblnDesdeRecordset Or prvBlnNOEjecutarBeforeRowColChange Then
            Exit Sub
        End If

        'Para no disparar eventos on entrar al método
        If DataSourceExt Is Nothing Then Exit Sub

        Dim vCancel As Integer = Convert.ToInt32(e.Cancel)
        If Not prvBlnDatasourceExt Then
            ' Errors raised by client handlers are ignored here, so e.Cancel is still assigned
            ' from whatever vCancel holds.
            On Error Resume Next
            RaiseEvent BeforeRowColChange_Vb6(vCancel)
        End If

        e.Cancel = Convert.ToBoolean(vCancel)
    End Sub

    Private Sub UnoEETrueDbGridVb6_BeforeUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.CancelEventArgs) Handles Me.BeforeUpdate
        Dim vCancel As Integer = Convert.ToInt32(e.Cancel) 'Bug #11545
        RaiseEvent BeforeUpdate_Vb6(vCancel)
        e.Cancel = Convert.ToBoolean(vCancel)
    End Sub

    Private Sub UnoEETrueDbGridVb6_ButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles Me.ButtonClick
        RaiseEvent ButtonClick_Vb6(DeducirIndexDataColumn(e.Column))
        ' Buttons on columns whose dropdown is UnoEETrueDBDropdownVb6 also raise BeforeColEdit_Vb6
        ' with key 0. The cancel argument is a literal, so a cancel set by the handler has no
        ' effect.
        If TypeName(Me.Columns.Item(DeducirIndexDataColumn(e.Column)).DropDown) = "UnoEETrueDBDropdownVb6" Then
            RaiseEvent BeforeColEdit_Vb6(DeducirIndexDataColumn(e.Column), 0, 0)
        End If
    End Sub

    Private Sub UnoEETrueDbGridVb6_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Change
        'bug 10529
        RaiseEvent Change_Vb6()
    End Sub

    Private Sub UnoEETrueDbGridVb6_ColEdit(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles Me.ColEdit
        RaiseEvent ColEdit_Vb6(DeducirIndexDataColumn(e.Column))
    End Sub

    Private Sub UnoEETrueDbGridVb6_ColResize(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColResizeEventArgs) Handles Me.ColResize
        Dim vCancel As Integer = Convert.ToInt32(e.Cancel) 'Bug #11545
        RaiseEvent ColResize_Vb6(DeducirIndexDataColumn(e.Column), vCancel)
        e.Cancel = Convert.ToBoolean(vCancel)
    End Sub

    Private Sub UnoEETrueDbGridVb6_ComboSelect(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles Me.ComboSelect
        RaiseEvent ComboSelect_Vb6(DeducirIndexDataColumn(e.Column))
    End Sub

    Private Sub UnoEETrueDbGridVb6_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DataSourceChanged
        ' Any exception from reading the recordset is caught, and in that case
        ' DataSourceChanged_Vb6 is simply not raised.
        Try
            If Not prvBlnDatasourceExtNothing Then
                If Not LeerDataSourceRecordset.pubBlnDispose Then
                    'bug 10529 se adiciono evento change, para que change se disparara cuando cambiara el datasource
                    RaiseEvent DataSourceChanged_Vb6()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub UnoEETrueDbGridVb6_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim vPunto As System.Drawing.Point
        ' Drag coordinates arrive in screen space and are converted to grid client coordinates
        ' before they reach the client.
        vPunto = Me.PointToClient(New System.Drawing.Point(e.X, e.Y))
        RaiseEvent DragDrop_Vb6(sender, vPunto.X, vPunto.Y)
    End Sub

    Private Sub UnoEETrueDbGridVb6_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        Dim vPunto As System.Drawing.Point
        vPunto = Me.PointToClient(New System.Drawing.Point(e.X, e.Y))
        Dim vState As Integer = 0
        ' State 1 means the point lies outside the grid's bounds and 0 means inside. The drop
        ' effect is Move in both cases.
        If vPunto.X < 0 Or vPunto.X > Me.Width Or vPunto.Y < 0 Or vPunto.Y > Me.Height Then
            vState = 1
        End If
        RaiseEvent DragOver_Vb6(sender, vPunto.X, vPunto.Y, vState)
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub UnoEETrueDbGridVb6_FetchCellStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchCellStyleEventArgs) Handles Me.FetchCellStyle
        ' The picture position and alignment of the column's display style are copied into the
        ' cell style before the client's handler can change them.
        e.CellStyle.ForeGroundPicturePosition = Me.Splits(e.Split).DisplayColumns(Me.Columns(e.Col)).Style.ForeGroundPicturePosition
        e.CellStyle.HorizontalAlignment = Me.Splits(e.Split).DisplayColumns(Me.Columns(e.Col)).Style.HorizontalAlignment
        Dim vBookmark As Object
        Dim xvBookmark As Object
        ' A copy of the row's bookmark is kept. If the handler replaces the value it received, the
        ' new value is written back to the row through AsignarValorRow.
        xvBookmark = TraerBookmar(e.Row)
        vBookmark = xvBookmark
        RaiseEvent FetchCellStyle_Vb6(e.Condition, e.Split, vBookmark, e.Col, e.CellStyle)
        If Not vBookmark.Equals(xvBookmark) Then
            AsignarValorRow(e.Row, vBookmark)
        End If

    End Sub

    Private Sub UnoEETrueDbGridVb6_FetchRowStyle(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchRowStyleEventArgs) Handles Me.FetchRowStyle

        Dim xvBookmark As Object
        ' This uses the same bookmark round trip as FetchCellStyle: the row is only reassigned
        ' when the handler returns a value that differs from the original.
        Dim vBookmark As Object = TraerBookmar(e.Row)
        xvBookmark = vBookmark
        RaiseEvent FetchRowStyle_Vb6(e.Split, vBookmark, e.CellStyle)
        If Not vBookmark.Equals(xvBookmark) Then
            AsignarValorRow(e.Row, vBookmark)
        End If

    End Sub

    Private Sub UnoEETrueDbGridVb6_FormatText(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FormatTextEventArgs) Handles Me.FormatText
        Dim vRowFGP As Object, xvRowFGP As Object

        ' The client gets the cell value and the row's bookmark. Only a changed bookmark is
        ' written back to the row.
        xvRowFGP = TraerBookmar(e.Row)
        vRowFGP = xvRowFGP

        'Se ejecuta el evento en el cliente para definir el valor de visualizacion
        'del campo, ya sea el fijado desde la grilla o el que se desea visualizar
        RaiseEvent FormatText_Vb6(e.ColIndex, e.Value, vRowFGP)

        'Le devuelve el nuevo valor del campo que se desea visualizar

        If Not vRowFGP.Equals(xvRowFGP) Then
            AsignarValorRow(e.Row, vRowFGP)
        End If

    End Sub

    ''' <summary>
    ''' Entering the grid is reported to the client as GotFocus_Vb6.
    ''' </summary>
    Private Sub UnoEETrueDbGridVb6_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        RaiseEvent GotFocus_Vb6()
    End Sub
#End Region

End Class
