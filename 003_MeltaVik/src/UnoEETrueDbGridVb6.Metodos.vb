Imports C1.Win.C1TrueDBGrid
Imports UNOEEGeneral.clsGenerales
Imports UNOEEDatos
Imports System.ComponentModel

Partial Public Class UnoEETrueDbGridVb6 : Inherits RenvoZaTrueDBGrid
    Implements IControlVb6

    Public Shared Sub asignarStyles(ByRef pvObjStyle As Style, ByVal pvStyleNew As Style)
        ' A style font equal to this one is treated as unset and replaced.
        Dim pvObjFont As System.Drawing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Dim pvObjMargins As System.Drawing.Printing.Margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)

        ' Each property is taken from pvStyleNew only while the target still holds the value
        ' treated as unset here. Background and foreground images are always overwritten.
        If pvObjStyle.Alpha.Equals(255) Then pvObjStyle.Alpha = pvStyleNew.Alpha
        If pvObjStyle.BackColor.Equals(SystemColors.ButtonFace) Then pvObjStyle.BackColor = pvStyleNew.BackColor
        If pvObjStyle.BackColor2.Equals(SystemColors.ButtonFace) Then pvObjStyle.BackColor2 = pvStyleNew.BackColor2
        pvObjStyle.BackgroundImage = pvStyleNew.BackgroundImage
        If pvObjStyle.BackgroundPictureDrawMode.Equals(CType(5, BackgroundPictureDrawModeEnum)) Then pvObjStyle.BackgroundPictureDrawMode = pvStyleNew.BackgroundPictureDrawMode
        If pvObjStyle.Font.Equals(pvObjFont) Then pvObjStyle.Font = pvStyleNew.Font
        pvObjStyle.ForegroundImage = pvStyleNew.ForegroundImage
        If pvObjStyle.ForeGroundPicturePosition.Equals(ForeGroundPicturePositionEnum.LeftOfText) Then pvObjStyle.ForeGroundPicturePosition = pvStyleNew.ForeGroundPicturePosition
        If pvObjStyle.GammaCorrection.Equals(True) Then pvObjStyle.GammaCorrection = pvStyleNew.GammaCorrection
        If pvObjStyle.GradientMode.Equals(GradientModeEnum.None) Then pvObjStyle.GradientMode = pvStyleNew.GradientMode
        If pvObjStyle.HorizontalAlignment.Equals(AlignHorzEnum.General) Then pvObjStyle.HorizontalAlignment = pvStyleNew.HorizontalAlignment
        If pvObjStyle.Locked.Equals(False) Then pvObjStyle.Locked = pvStyleNew.Locked
        ' Zero padding counts as unset.
        If pvObjStyle.Padding.Equals(pvObjMargins) Then pvObjStyle.Padding = pvStyleNew.Padding
        If pvObjStyle.Trimming.Equals(StringTrimming.Character) Then pvObjStyle.Trimming = pvStyleNew.Trimming
        If pvObjStyle.VerticalAlignment.Equals(AlignVertEnum.Top) Then pvObjStyle.VerticalAlignment = pvStyleNew.VerticalAlignment
        If pvObjStyle.Wrap.Equals(False) Then pvObjStyle.Wrap = pvStyleNew.Wrap
        pvObjFont.Dispose()
    End Sub

    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' en VB6, cuando ocurre un evento HeadClick, se cambia el sort 
    ' si cambio el sort entonces toca ejecutar rowcolchange. en .Net no ocurre, por eso toca hacerlo a la
    ' fuerza
    Public Sub generarEventoHeadClick_vb6(ByVal pvIntColIndex As Integer)
        Dim pvStrSort As String
        ' The sort is captured before HeadClick_Vb6 is raised. RowColChange_Vb6 then fires only if
        ' a handler actually changed it.
        pvStrSort = DataSource.sort

        RaiseEvent HeadClick_Vb6(pvIntColIndex)
        If Not GblCadenasIguales(pvStrSort, DataSource.sort) Then
            RaiseEvent RowColChange_Vb6(MyBase.Row, Me.Col)
        End If


    End Sub

    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' En las rutinas donde se requiera código tiene que estar bajo #if vb6
    ' id estup32_x: Este procedimiento convertia el indice de la columna de 
    ' datacolumn a displayColumns,
    Private Function DeducirIndexDataColumn(ByVal pvColumn As C1DisplayColumn) As Integer
        DeducirIndexDataColumn = Me.Columns.IndexOf(pvColumn.DataColumn)
    End Function

    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' En las rutinas donde se requiera código tiene que estar bajo #if vb6
    'Z:Este procedimiento corresponde a los gotchas de rutinas que se
    ' hacen para simular que c# soporta la propiedad .Column.Array
    ' id estup32_x: este metodo esta listo para ejecutar en Cluster/Pruebas
    Public Function DeducirDisplayColumn(ByVal pvSplit As Split, ByVal pvIndexColumn As Integer) As C1DisplayColumn
        DeducirDisplayColumn = pvSplit.DisplayColumns(Columns(pvIndexColumn))
    End Function

    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' En las rutinas donde se requiera código tiene que estar bajo #if vb6
    'Z:Esta variable existe unicamente para el gotcha que simula AcceptChanges
    Private Sub DispararAcceptChanges()
        Dim pvObjRecordSet As clsRecordset

        ' TypeName compares the runtime class name as a string, so renaming ctlAdodcVb6 silently
        ' sends it down the other branch. Its Recordset is unwrapped, and any other DataSource is
        ' used as the recordset itself.
        If TypeName(DataSource).Equals("ctlAdodcVb6") Then
            With DataSource
                pvObjRecordSet = .Recordset
            End With
        Else
            pvObjRecordSet = DataSource
        End If

        If Not pvObjRecordSet Is Nothing Then
            ' AcceptChanges commits the table's pending row states, so they no longer report as
            ' changed.
            pvObjRecordSet.pubObjDtTabla.AcceptChanges()
        End If

        pvObjRecordSet = Nothing
    End Sub

    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' Es decir, se usa para esta unidad. En las rutinas donde se requiera código
    ' tiene que estar bajo #if vb6
    'Z:Este procedimiento existe para efectos de compatibilidad con ctlADodc
    ' mas exactamente para que pueda leer su RecordSet 
    Public Function LeerDataSourceRecordset() As clsRecordset
        ' Obtengo el dataSource preguntando con TypeName
        Dim pvObjTDbGrid As Object
        pvObjTDbGrid = DataSource

        ' The same class-name check as DispararAcceptChanges. Any other DataSource is returned as
        ' is, without conversion.
        If TypeName(pvObjTDbGrid).Equals("ctlAdodcVb6") Then
            ' Entonces tengo que retornar la propiedad Recordset
            LeerDataSourceRecordset = pvObjTDbGrid.Recordset
        Else
            ' Si no tengo eso entonces tengo que devolver el valor normal
            LeerDataSourceRecordset = pvObjTDbGrid
        End If
    End Function


    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' Es decir, se usa para esta unidad. En las rutinas donde se requiera código
    ' tiene que estar bajo #if vb6
    ' Desafortunadamente no es posible replicar el comportamiento del metodo VB6 Rebind ya
    ' que este metodo consultaba el Array de datos original del DataSourceExt (El recordSet de la pantalla)
    ' para traer el valor original desde el servidor y reestablece los valores edidados en el datatable
    ' , y como en la presente estrategia siempre se actualiza el recordSet manteniendo el mismo 
    ' datatable, no es posible reestablecer el valor original.
    Public Overloads Sub Rebind()
        If prvBlnDesdeArray Then
            ' Entonces no está vinculado por bindsource, toca manejarlo aca
            If TypeName(prvArray).Equals("IXArrayDB") Then
                ' When the row count differs, the rows are rebuilt and the cursor is put on the
                ' last row. When the counts match and are not zero, nothing happens.
                If prvArray.Count(1) <> Me.RowCount Then
                    EliminarFilas()
                    AdicionarFilas(prvArray)
                    MyBase.Row = Me.RowCount - 1
                ElseIf (prvArray.Count(1) = 0 And Me.RowCount = 0) Then
                    ' Como no hay filas entonces tengo que generar evento rowColChange
                    RaiseEvent RowColChange_Vb6(MyBase.Row, Me.Col)
                End If


            ElseIf TypeName(prvArray.Value).Equals("Object(,)") Then
                ' Esto es Unicamente para el Cluster/Pruebas
                If prvArray.Count(1) <> Me.RowCount Then
                    EliminarFilas()
                    AdicionarFilasObject(prvArray)
                    MyBase.Row = Me.RowCount - 1
                ElseIf (prvArray.Count(1) = 0 And Me.RowCount = 0) Then
                    ' Como no hay filas entonces tengo que generar evento rowColChange
                    RaiseEvent RowColChange_Vb6(MyBase.Row, Me.Col)
                End If

            End If
            ' Grids loaded from arrays never reach MyBase.Rebind.
            Exit Sub
        End If

        ' En el caso de VB6, el hecho de que sea un DatafSource o un recordset
        ' no hacia ninguna diferencia. El comportamiento era el mismo. 
        MyBase.Rebind(True)

    End Sub


    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' Es decir, se usa para esta unidad. En las rutinas donde se requiera código
    ' tiene que estar bajo #if vb6
    ' Buscar detallado en el procedimiento .Rebind anterior
    Public Shadows Sub Refresh()
        Dim pvRowActual As Integer

        If prvBlnDesdeArray Then
            ' Entonces no está vinculado por bindsource, toca manejarlo aca
            If TypeName(prvArray).Equals("IXArrayDB") Then
                ' Unlike Rebind, Refresh only rebuilds when the row count is unchanged. It
                ' restores the saved row afterwards, and prvBlnCol is True for the whole rebuild.
                If prvArray.Count(1) = Me.RowCount Then
                    prvBlnCol = True
                    pvRowActual = MyBase.Row

                    EliminarFilas()
                    AdicionarFilas(prvArray)

                    MyBase.Row = pvRowActual

                    prvBlnCol = False
                End If

            ElseIf TypeName(prvArray.Value).Equals("Object(,)") Then
                ' Esto es Unicamente para el Cluster/Pruebas
                If prvArray.Count(1) = Me.RowCount Then
                    prvBlnCol = True
                    pvRowActual = MyBase.Row
                    EliminarFilas()
                    AdicionarFilasObject(prvArray)
                    MyBase.Row = pvRowActual

                    prvBlnCol = False
                End If

            End If

        End If

        Try
            MyBase.Refresh()
        Catch ex As Exception
        End Try

    End Sub

    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' Es decir, se usa para esta unidad. En las rutinas donde se requiera código
    ' tiene que estar bajo #if vb6
    'Z: Este procedimiento existe por el problema solo de GotCha de los grid usados
    ' en ctlADOdc
    Private Function TraerBookmar(ByVal pvIntRow As Integer)


        If IsNothing(DataSource) Then
            ' Supongo que está leyendo un array o un Grid
            If prvBlnDesdeArray Then
                If prvBlnTieneDatosArray Then
                    Return pvIntRow + 1
                Else
                    Return System.DBNull.Value
                End If
            Else
                Return System.DBNull.Value

            End If

        End If

        If TypeName(DataSource) = "clsRecordset" Then
            TraerBookmar = consultarBookmarkRecordSet(pvIntRow, DataSource)
        Else
            TraerBookmar = consultarBookmarkRecordSet(pvIntRow, DataSource.Recordset)
        End If


        If Not IsDBNull(TraerBookmar) Then
            ' The bookmark is made one-based here. DBNull passes through unchanged.
            TraerBookmar = TraerBookmar + 1
        End If

    End Function

    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' Es decir, se usa para esta unidad. En las rutinas donde se requiera código
    ' tiene que estar bajo #if vb6
    'Z:Este procedimiento existe por el problema solo de GotCha de los grid usados
    ' en ctlADOdc
    Private Sub AsignarValorRow(ByRef prRow As Integer, ByVal pvRowOld As Object)

        If IsDBNull(pvRowOld) Then
            prRow = -1
            Exit Sub
        End If

        ' This undoes the one-based offset from TraerBookmar. DBNull maps to -1.
        prRow = ConsultaBookmarkVistaGrilla(pvRowOld - 1)
    End Sub


    Private Sub prvObjCurr_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles prvObjCurr.PositionChanged
        If prvDataSourceExt Is Nothing Then Exit Sub
        ' When the ctlAdodc path drives the move, the reverse sync in
        ' prvDataSourceExt_MoverPosicion owns the position and this handler steps aside.
        If prvDataSourceExt.pubBlnDesdectlAdodc Then Exit Sub
        ' The CurrencyManager position is zero-based and AbsolutePosition is one-based, so
        ' position 0 is record 1. The inequality check skips the write when they already match.
        If prvDataSourceExt.AbsolutePosition <> prvObjCurr.Position + 1 Then
            prvDataSourceExt.AbsolutePosition = prvObjCurr.Position + 1

        End If
    End Sub

    Private Sub BDSource_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BDSource.PositionChanged
    End Sub

    Private Sub RefrescarDatos()
        If Me.DataChanged Then
            ' The flag is True only while UpdateData runs, and only when there are pending edits.
            prvBlnAfterUpdateRefrescar = True
            Me.UpdateData()

            prvBlnAfterUpdateRefrescar = False
        End If
    End Sub

    ' Este procedimiento se usa cuando no hay datos en el grid o El retorno de AdicionarRow
    Private Sub VerificarFoco()
        Try
            If MyBase.Row = 0 And Me.RowCount > 0 Then
                ' On row 0 the first call focuses row 0. A repeated call focuses RowCount, one
                ' past the last row. Any other row, or an empty grid, resets the toggle.
                If prvBlnIndEjecutarFoco = False Then
                    prvBlnIndEjecutarFoco = True

                    Me.SetActiveCell(MyBase.Row, Col)
                Else
                    Me.SetActiveCell(Me.RowCount, Col)

                End If
            Else
                prvBlnIndEjecutarFoco = False
                Me.SetActiveCell(MyBase.Row, Col)

            End If
        Catch ex As Exception
        End Try
    End Sub

    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' Es decir, se usa para esta unidad. En las rutinas donde se requiera código
    ' tiene que estar bajo #if vb6
    ' 1 dic 2006
    ' Este propiedad, en VB6 siempre devuelve UN TWIP, en .Net siempre devuelve PIXELES
    ' Por esta razon, hay que conviertir los valores
    Public Property SplitSizeVb6(ByVal pvintIndice As Integer) As Long
        Get

            ' If the split item is Nothing, Get returns 0.
            If Not IsNothing(Splits.Item(pvintIndice)) Then
                ' Only Exact-mode splits are converted between twips and pixels. Other modes pass
                ' the value through unchanged.
                If Splits.Item(pvintIndice).SplitSizeMode = SizeModeEnum.Exact Then
                    SplitSizeVb6 = PixelsToTwipsXVb6(Me, Splits.Item(pvintIndice).SplitSize)
                Else
                    SplitSizeVb6 = Splits.Item(pvintIndice).SplitSize

                End If

            End If

        End Get
        Set(ByVal Value As Long)

            ' If the split item is Nothing, the assignment is ignored.
            If Not IsNothing(Splits.Item(pvintIndice)) Then
                If Splits.Item(pvintIndice).SplitSizeMode = SizeModeEnum.Exact Then
                    Splits.Item(pvintIndice).SplitSize = TwipsToPixelsXVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
                Else
                    Splits.Item(pvintIndice).SplitSize = Value

                End If

            End If

        End Set

    End Property

    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' Es decir, se usa para esta unidad. En las rutinas donde se requiera código
    ' tiene que estar bajo #if vb6
    'Z: Esto existe unicamente para colocar el grid en el ambiente VB6 adecuado
    ' Hay momemtos en que la instrucción MoveNext/MoveLast/MoveFirst/MovePrevious
    ' UNICAMENTE SE PUEDE EJECUTAR UNA VEZ. POR ESO TOCA DONDE SE SABE SINCRONIZAR
    ' LA POSICION, NO PONER .Row SINO: .Bookmark
    Private Sub SincronizarPosicionRecordset()
        Dim pvObjRecordSet As clsRecordset
        ' Establezco el record
        If TypeName(DataSource).Equals("ctlAdodcVb6") Then
            With DataSource
                pvObjRecordSet = .Recordset
            End With

        Else
            pvObjRecordSet = DataSource
        End If

        If GblEsValidoRecordSet(pvObjRecordSet) Then
            ' The recordset is one-based and RowPosition is zero-based, so they match when
            ' AbsolutePosition equals RowPosition + 1.
            If pvObjRecordSet.AbsolutePosition <> Me.RowPosition + 1 Then

                ' This only applies after MoveNext was asked to pass the last row and the
                ' recordset reports a negative position. The flag is cleared so this happens once.
                If prvBlnEOF And pvObjRecordSet.AbsolutePosition < 0 Then
                    ' Este caso esta diseñado para que cuando se pase un recordSet
                    ' cerrado por un precedimiento almacenado, y luego se requiere
                    ' almacenar un registro nuevo y otro editado, pueda generar
                    ' correctamente el grid y poder usar F7 para copiar registro
                    ' 19 julio 2007
                    MyBase.Bookmark = pvObjRecordSet.AbsolutePosition
                    prvBlnEOF = False
                End If

                ' For ctlAdodc navigation the position is only pushed while the container has an
                ' active control.
                If prvDataSourceExt.pubBlnDesdectlAdodcPorNavegacion Then
                    If Not IsNothing(Me.GetContainerControl.ActiveControl) Then
                        pvObjRecordSet.AbsolutePosition = Me.RowPosition + 1
                    End If
                Else
                    pvObjRecordSet.AbsolutePosition = Me.RowPosition + 1
                End If

            End If
        End If

        pvObjRecordSet = Nothing

    End Sub

    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' Es decir, se usa para esta unidad. En las rutinas donde se requiera código
    ' tiene que estar bajo #if vb6
    Private Sub SincronizarRecordConGrilla()

        ' This writes unconditionally, so prvDataSourceExt must already be set.
        prvDataSourceExt.AbsolutePosition = Me.RowPosition + 1

    End Sub


    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' Es decir, se usa para esta unidad. En las rutinas donde se requiera código
    ' tiene que estar bajo #if vb6
    'Z:Este procedimiento existe por el problema solo de GotCha de los grid usados
    ' en ctlADOdc
    Public Shadows Sub MoveLast()

        MyBase.MoveLast()

        ' This forces Row onto the last index after the base move. An empty grid gets Row -1.
        If Not MyBase.Row.Equals(Me.RowCount - 1) Then
            MyBase.Row = Me.RowCount - 1

        End If

    End Sub

    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' Es decir, se usa para esta unidad. En las rutinas donde se requiera código
    ' tiene que estar bajo #if vb6
    'Z:Este procedimiento existe por el problema solo de GotCha de los grid usados
    ' en ctlADOdc
    ' Este variable pvBlnEOF se usa para controlar un fallo de VB6 con ctlAdodc
    ' cuando se hace .CancelAll y se manda a .Refresh
    Public Shadows Sub MoveNext()
        ' Poner pvBlnEOF en True me sirve a mi para un control
        ' se requiere para revisar en sincronizarControlADOdc 
        ' Entonces se va a manejar 

        If Not Me.RowPosition < Me.RowCount - 1 Then
            prvBlnEOF = True

        End If

        MyBase.MoveNext()
    End Sub

    <DefaultValue(True)> _
    Public Overloads Property Visible() As Boolean
        Get
            Return DeducirPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadVisible, prvblnVisible)
        End Get
        Set(ByVal value As Boolean)
            ' The value is stored before the base is set, because the getter reads the stored
            ' value and not MyBase.Visible.
            prvblnVisible = value
            MyBase.Visible = value
        End Set
    End Property

    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' Es decir, se usa para esta unidad. En las rutinas donde se requiera código
    ' tiene que estar bajo #if vb6
    'Z:Este procedimiento existe por el problema solo de GotCha de los grid usados
    ' en ctlADOdc
    Public Overrides Sub Delete()
        MyBase.Delete()

        ' Array-loaded grids have no DataSource, and there is nothing to accept.
        If IsNothing(DataSource) Then
            ' Está leyendo un array, be quiet
            Exit Sub

        End If

        ' AcceptChanges runs only when GetChanges returns something, so a delete with nothing
        ' pending leaves the table's row states alone.
        If Not IsNothing(DataSourceExt.DataSource.GetChanges) Then DispararAcceptChanges()

    End Sub

    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' Es decir, se usa para esta unidad. En las rutinas donde se requiera código
    ' tiene que estar bajo #if vb6
    'Z:Este procedimiento existe por el problema solo de GotCha de los grid usados
    ' en ctlADOdc
    Public Shadows Function RowBookmark(ByVal row As Integer) As Integer
        Dim pvRowOld As Integer
        ' The row is one-based, so row 3 looks up view index 2. The result then goes back through
        ' TraerBookmar as a one-based bookmark.
        pvRowOld = ConsultaBookmarkVistaGrilla(row - 1)
        RowBookmark = TraerBookmar(MyBase.RowBookmark(pvRowOld))
    End Function

    ' Este procedimiento existe unicamente para compatibilidad con Visual Basic 6
    ' Esto se ejecuta, entonces, para .Net no se usa, unico para este proyecto
    ' Es decir, se usa para esta unidad. En las rutinas donde se requiera código
    ' tiene que estar bajo #if vb6
    'Z:Este procedimiento existe por el problema solo de GotCha de los grid usados
    ' en ctlADOdc
    Public Shadows Function CellContaining(ByVal x As Integer, ByVal y As Integer, ByRef row As Integer, ByRef col As Integer) As Boolean
        CellContaining = False
        CellContaining = MyBase.CellContaining(x, y, row, col)
        ' The grid's row index is replaced by the one-based value from TraerBookmar.
        row = TraerBookmar(row)


    End Function

    Private Sub prvDataSourceExt_MoverPosicion() Handles prvDataSourceExt.MoverPosicion
        If prvDataSourceExt.pubBlnDesdectlAdodc And GblEsBlanco(DataSourceVb6) Then
            ' This is the reverse of prvObjCurr_PositionChanged: record N becomes grid row N - 1.
            ' It only runs for ctlAdodc moves with a blank DataSourceVb6.
            If Not MyBase.Row = prvDataSourceExt.AbsolutePosition - 1 Then
                MyBase.Row = prvDataSourceExt.AbsolutePosition - 1

            End If

        End If

    End Sub

    ' Esta variable existe unicamente para guardar cual fue el evento que esta
    ' ejecutando. Este procedimiento busca simular el evento VB6 "ChangeLog para el
    ' grid en VB6"
    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property pubIntEventoActivo As pubEnumEventoTDGrid
        Get
            ' This holds the event currently being handled, for callers that need to know which
            ' one is active.
            Return prvIntEventoActivo
        End Get

    End Property

    ' Para la carga del grid
    Public Sub GenerarEventoRowColChange()
        Try

            ' At least one column must exist, or nothing is raised.
            If Me.Columns.Count > 0 Then
                ' Hay datos

                prvBlnNOEjecutarBeforeRowColChange = True

                Dim pvLngColActual As Integer
                pvLngColActual = Me.Col

                ' The column is moved away and back so that a column change occurs even though the
                ' final column is the same. prvBlnCol is True only for the move back.
                MyBase.Col = DeducirColumnaVisibleDiferenteA(pvLngColActual)
                prvBlnCol = True

                MyBase.Col = pvLngColActual
                prvBlnCol = False


                prvBlnNOEjecutarBeforeRowColChange = False

            End If

        Catch ex As Exception
            prvBlnNOEjecutarBeforeRowColChange = False

        End Try

    End Sub

    Private Function DeducirColumnaVisibleDiferenteA(ByVal pvintIndiceColumna As Integer) As Integer
        Dim pvIntIndex As Integer
        Dim pvObjColumn As C1DisplayColumn

        Try
            pvIntIndex = pvintIndiceColumna ' lo coloco para que si es igual, no haya problema
            ' Splits and columns are scanned in order. The data-column index of the first visible
            ' display column that differs from the given one is returned.
            For Each pvObjSplit In Me.Splits
                For Each pvObjColumn In pvObjSplit.DisplayColumns
                    ' hay sobre cargas unicamente para 
                    pvIntIndex = DeducirIndexDataColumn(pvObjColumn)

                    If pvIntIndex <> pvintIndiceColumna Then
                        ' Esta columna en el grid y it no es la mia
                        If pvObjColumn.Visible Then
                            DeducirColumnaVisibleDiferenteA = pvIntIndex
                            Exit Function

                        End If
                    End If
                Next
            Next

        Catch ex As Exception
            ' On an exception the original index comes back. If the scan finds no other visible
            ' column, the function returns 0.
            DeducirColumnaVisibleDiferenteA = pvintIndiceColumna

        End Try
    End Function

    Private Sub AdicionarFilasObject(ByVal value As Object)
        Dim pvStrFila As String

        Dim pvIntColumn As Integer
        Dim pvIntFila As Integer

        Dim pvIntColInicio As Integer

        Dim pvLngFilaFinal As Integer

        Dim pvIntCol As Integer
        Dim pvintRow As Integer

        Dim pvObjValue As Object
        Dim pvBlnYaEncontro As Boolean

        prvBlnTieneDatosArray = False
        pvBlnYaEncontro = False

        ' Calculo la columna donde inicia a asignar
        ' el puntero de datos
        pvIntFila = 0
        pvLngFilaFinal = 1

        ' Coloco 0 para todas las 
        pvIntColInicio = 1

        ' The first pass finds the first readable cell, scanning from row 1 and column 0. A cell
        ' that throws while being read is skipped. With Count(1) = 0 neither loop runs, so
        ' prvBlnTieneDatosArray stays False.
        For pvintRow = 1 To value.Count(1)
            ' negociacioens que se hayan grabado
            ' sin este proceso para =1 la columna5

            For pvIntColumn = 0 To value.Count(2) - 1
                ' 0 Para 1
                ' 0 Para 2
                ' Tal vez este cambiando todas las columnas 1 X 1
                Try
                    pvObjValue = value.Value(pvintRow, pvIntColumn)
                    pvBlnYaEncontro = True
                    If pvIntColumn = 0 And pvintRow = 0 Then Exit For

                    pvIntFila = pvIntColumn
                    pvLngFilaFinal = pvintRow
                    ' Where the first value sits fixes the column window. If it is at (1,0) with
                    ' Count(2) = 3, columns 0 to 2 are read. If it is at (1,1), columns 1 to 3 are
                    ' read.
                    If pvIntFila <> 0 Then pvIntColInicio = 0

                Catch ex As Exception
                    ' Aqui se tuvo que meter una excepcion para controlar que ciertos valores del array
                    ' estan siendo ignorados en un momento de la actualizacion de la grilla
                End Try

                If pvBlnYaEncontro Then Exit For

            Next

            If pvBlnYaEncontro Then Exit For
        Next

        ' Rows are read one-based from the first row that held a value through Count(1) inclusive.
        ' Each row becomes one string with its fields joined by ';'.
        For pvintRow = pvLngFilaFinal To value.Count(1)
            pvStrFila = String.Empty

            For pvIntCol = pvIntFila To value.Count(2) - pvIntColInicio
                If pvIntCol = pvIntFila Then

                    pvStrFila = value.Value(pvintRow, pvIntCol)

                Else
                    pvStrFila = String.Format("{0};{1}", pvStrFila, value.Value(pvintRow, pvIntCol))

                End If


            Next

            ' This flag is set once any row is processed, even if that row is then skipped. It
            ' later decides whether TraerBookmar returns a number or DBNull.
            prvBlnTieneDatosArray = True
            prvBlnAsignarRow = True

            ' A row that is exactly 14 semicolons, meaning 15 empty fields, is not added.
            If Not pvStrFila.Equals(";;;;;;;;;;;;;;") Then AddRow(pvStrFila)

            ' Aqui hay un cambio que puede afectar, es necesario revisar
            prvBlnAsignarRow = False

        Next

        ' Ahora busco que parece el Loop del PArecombo
        ' /Aqui puedo actualizar el grid
        value.pubobjGrilla = Me



    End Sub

    Partial Public Class clsCollectionColumnVb6
        Public Property parent As UnoEETrueDbGridVb6

        Public Function Add(ByVal pvIntColumna As Short) As clsColumnVb6
            ' Add always builds a column fixed to the given index and registers it in the parent's
            ' Columns.
            Add = New clsColumnVb6(parent, pvIntColumna, True)
            parent.Columns.Add(Add)
        End Function

        Partial Public Class clsColumnVb6
            Inherits C1DataColumn



            Public Sub New(ByRef prObjParent As UnoEETrueDbGridVb6, ByVal pvIntColumn As Integer, ByVal pvBlnSetColumn As Boolean)
                Me.parent = prObjParent
                Me.prvIntColumn = pvIntColumn
                Me.prvBlnSetColumn = pvBlnSetColumn

            End Sub

            Public Function CellText(ByVal row As Integer) As String
                Dim pvIntRow As Integer

                ' The row is one-based here, so row - 1 is passed on.
                pvIntRow = TraerBookmark(row - 1)
                ' A column built through Add reads the index fixed at construction. Otherwise it
                ' reads its own ColIndex.
                If prvBlnSetColumn Then
                    CellText = parent.Columns(prvIntColumn).CellText(pvIntRow)

                Else
                    CellText = parent.Columns(ColIndex).CellText(pvIntRow)

                End If

            End Function

            Public Shadows Property DataChanged() As Boolean
                Get
                    ' This always uses the fixed index, even for columns where prvBlnSetColumn is
                    ' False.
                    Return parent.Columns(prvIntColumn).DataChanged
                End Get
                Set(ByVal Value As Boolean)
                    parent.Columns(prvIntColumn).DataChanged = Value
                End Set
            End Property

        End Class

    End Class

End Class
