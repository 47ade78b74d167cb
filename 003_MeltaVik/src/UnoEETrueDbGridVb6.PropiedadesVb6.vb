' Adds VB6-style members to the grid: row and bookmark positioning, EOF/BOF, twip-based sizes,
' column wrappers, Move and Update, plus two ways of loading data. Data arrives either from a
' clsRecordset assigned to DataSourceExt, which binds its client view LeerVistaCliente, or from an
' array object assigned to Array, which unbinds the grid and adds its cells as rows. Shared flags
' record which mode is active (prvBlnDesdeArray, prvBlnTieneDatosArray) and which assignment is in
' progress (prvBlnDatasourceExt, prvBlnBookmark, prvBlnAsignarRow). Bookmark, EOF and Update
' branch on those flags. In array mode, Update copies the grid cells back into the array.
Imports System.IO


Partial Public Class UnoEETrueDbGridVb6
    Inherits RenvoZaTrueDBGrid
    Implements IControlVb6

#Region "Variables"

#End Region

#Region "Propiedades Compatibles con VB6"

    ''' <summary>
    ''' Bookmarks are 1-based. In array mode one is the grid row plus one; with a recordset it is
    ''' the row's index in pubObjDtTabla plus one, and it is mapped to and from the row's position
    ''' in the filtered client view.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Bookmark As Object
        Get
            ' And binds tighter than Or, so DBNull comes back when there is no DataSource outside
            ' array mode, or when array mode has loaded no rows yet.
            If DataSource Is Nothing And Not prvBlnDesdeArray Or prvBlnDesdeArray And Not prvBlnTieneDatosArray Then
                Return DBNull.Value
            Else
                If prvBlnDesdeArray Then
                    Return MyBase.Row + 1
                Else
                    Dim vObjBookmark As Object
                    ' DataSource is either the clsRecordset itself or an object that exposes one
                    ' through Recordset; TypeName compares only the class name.
                    If TypeName(DataSource) = "clsRecordset" Then
                        vObjBookmark = consultarBookmarkRecordSet(MyBase.RowPosition, DataSource)
                    Else
                        vObjBookmark = consultarBookmarkRecordSet(MyBase.RowPosition, DataSource.Recordset)
                    End If
                    ' A failed lookup stays DBNull; otherwise table index 3 becomes bookmark 4.
                    If Not IsDBNull(vObjBookmark) Then vObjBookmark = vObjBookmark + 1
                    Return vObjBookmark
                End If
            End If
        End Get
        Set(value As Object)
            ' DBNull (no row) leaves the position as it is.
            If IsDBNull(value) Then Exit Property
            If prvBlnDesdeArray Then
                MyBase.Row = value - 1
            Else
                ' Converts the 1-based bookmark to a 0-based table index, which is then located in
                ' the client view.
                If Not IsDBNull(value) Then value = value - 1
                MyBase.Bookmark = ConsultaBookmarkVistaGrilla(value)
                ' The grid steps to a neighbouring view row and then back to the target, with
                ' prvBlnBookmark True only while it steps. For example, with 5 view rows and a
                ' target at position 4 (the last), 4 > 4 is false, so it visits 3 and then settles
                ' on 4.
                prvBlnBookmark = True
                If DataSourceExt.LeerVistaCliente.Count - 1 > MyBase.Bookmark Then
                    MyBase.Bookmark = MyBase.Bookmark + 1
                Else
                    MyBase.Bookmark = MyBase.Bookmark - 1
                End If
                prvBlnBookmark = False
                MyBase.Bookmark = ConsultaBookmarkVistaGrilla(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the first client-view position whose row equals the table row at pvIntRow under
    ''' DataRowComparer.Default, which compares field values. Duplicate rows therefore resolve to
    ''' the earliest match. A row absent from the view makes First() throw, and an index outside the
    ''' table makes Rows() throw.
    ''' </summary>
    Private Function ConsultaBookmarkVistaGrilla(pvIntRow As Integer) As Integer
        Dim vIEQComp As IEqualityComparer(Of DataRow) = DataRowComparer.Default
        Dim vDrRowBookmark As DataRow = DataSourceExt.pubObjDtTabla.Rows(pvIntRow)
        Dim vIntBookmark As Integer = Enumerable.Range(0, DataSourceExt.LeerVistaCliente.Count).Where(Function(vIntI) vIEQComp.Equals(DataSourceExt.LeerVistaCliente()(vIntI).Row, vDrRowBookmark)).First()
        Return vIntBookmark
    End Function

    ''' <summary>
    ''' Assigning a recordset binds the grid to its client view and restores the recordset's current
    ''' position. Assigning Nothing unbinds the grid.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property DataSourceExt As UnoEEDatos.clsRecordset
        Get
            Return prvDataSourceExt
        End Get
        Set(value As UnoEEDatos.clsRecordset)
            If value Is Nothing Then
                ' prvBlnDatasourceExtNothing is True only while the grid is unbound.
                prvBlnDatasourceExtNothing = True
                prvDataSourceExt = value
                Me.SetDataBinding(Nothing, "", True)

                prvBlnDatasourceExtNothing = False
                Exit Property

            End If
            'Genera error si se trata de asignar textbox
            prvDataSourceExt = value


            prvBlnDatasourceExtForRowColchange = True

            prvBlnDatasourceExt = True

            ' The position is read before rebinding and is then reapplied through Bookmark. A
            ' value of 1 or less skips that step and leaves the grid wherever the binding placed
            ' it.
            Dim vActual As Integer = CInt(value.AbsolutePosition)
            ' The third argument comes from OldFiles, which is False only for a grid still holding
            ' two blank columns.
            Me.SetDataBinding(prvDataSourceExt.LeerVistaCliente, "", OldFiles())
            If Not vActual <= 1 Then
                Me.Bookmark = vActual
            End If

            prvBlnDatasourceExt = False


            If prvDataSourceExt.LeerVistaCliente IsNot Nothing Then
                If Not prvDataSourceExt.LeerVistaCliente.Table Is Nothing Then
                    If Me.BindingContext IsNot Nothing Then
                        ' Keeps the binding manager for the view and refreshes it, and gives the
                        ' recordset a back-reference to this grid through pubobjGrilla.
                        prvObjCurr = Me.BindingContext.Item(prvDataSourceExt.LeerVistaCliente)
                        prvObjCurr.Refresh()
                        prvDataSourceExt.pubobjGrilla = Me

                    End If
                End If
                'Inicio Prueba 20180430
                Try
                    ' Date columns with no format get "Short Date", and string columns still
                    ' aligned General are set to Near in every split. Any exception is swallowed,
                    ' so formatting never stops the assignment.
                    Dim vColsFecha = From vCol In Me.Columns Where vCol.DataType.FullName = "System.DateTime" Select vCol
                    For vIntI As Integer = 0 To vColsFecha.Count - 1
                        Dim vColFecha As C1.Win.C1TrueDBGrid.C1DataColumn = vColsFecha.ElementAt(vIntI)
                        If String.IsNullOrEmpty(vColFecha.NumberFormat) Then
                            vColFecha.NumberFormat = "Short Date"
                        End If
                    Next
                    Dim vColsTexto = From vCol In Me.Columns Where vCol.DataType.FullName = "System.String" Select vCol
                    For Each vSplit As C1.Win.C1TrueDBGrid.Split In Me.Splits
                        For Each vColTexto As C1.Win.C1TrueDBGrid.C1DataColumn In vColsTexto
                            If vSplit.DisplayColumns(vColTexto).Style.HorizontalAlignment.Equals(C1.Win.C1TrueDBGrid.AlignHorzEnum.General) Then
                                vSplit.DisplayColumns(vColTexto).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                            End If

                        Next
                    Next

                Catch ex As Exception

                End Try
                'Fin Prueba 20180430

            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns False, and sets prvBlnRowColChange True, only when the grid has exactly two columns
    ''' whose captions and DataFields are all empty. In every other case it returns True and clears
    ''' prvBlnRowColChange.
    ''' </summary>
    Private Function OldFiles() As Boolean
        Dim vBlnResult As Boolean = True
        prvBlnRowColChange = False
        If Me.Columns.Count = 2 Then
            If Me.Columns(0).Caption = "" And Me.Columns(1).Caption = "" _
                And Me.Columns(0).DataField = "" And Me.Columns(1).DataField = "" Then

                vBlnResult = False
                prvBlnRowColChange = True

            End If
        End If

        Return vBlnResult

    End Function


    ''' <summary>
    ''' An empty grid reports -1 instead of the base row.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Shadows Property Row As Integer
        Get
            If Me.RowCount = 0 Then
                Return -1
            Else
                Return MyBase.Row
            End If
        End Get
        Set(value As Integer)
            MyBase.Row = value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the height in twips. The setter rounds the twips value to a whole number with CInt
    ''' before converting it to pixels.
    ''' </summary>
    Public Shadows Property RowHeight As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, MyBase.RowHeight)
        End Get
        Set(value As Single)
            MyBase.RowHeight = ModGenerales.TwipsToPixelsYVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    Public Shadows Function RowTop(RowNum As Integer) As Single
        Return ModGenerales.PixelsToTwipsYVb6(Me, MyBase.RowTop(RowNum))
    End Function

    ''' <summary>
    ''' The result is prvColLeft minus the column's VB6 width plus 440. For example, prvColLeft 3000
    ''' and width 1000 give 2440.
    ''' </summary>
    Public Function ColLeft(ColNum As Integer) As Single
        Dim oColumnVb6 As clsCollectionColumnVb6.clsColumnVb6
        oColumnVb6 = Me.ColumnVb6(ColNum)
        Return prvColLeft - oColumnVb6.WidthVb6 + 440

    End Function

    ''' <summary>
    ''' Maps a client-view index to the same row's index in pubObjDtTabla through late-bound calls.
    ''' Any failure, such as an index past the view's end, yields DBNull instead of an exception.
    ''' </summary>
    Private Function consultarBookmarkRecordSet(pvObjBookmark As Object, pvObjRecordset As Object) As Object
        'nota 20120403: tiene error si el parámatro bookmark consultado no tiene registro (Verificar cod-motivo-regalo-new)
        Dim vIEQComp As IEqualityComparer(Of DataRow) = DataRowComparer.Default
        Try
            Dim vDrRowBookmark As DataRow = pvObjRecordset.LeerVistaCliente(pvObjBookmark).Row
            Return pvObjRecordset.pubObjDtTabla.Rows.IndexOf(vDrRowBookmark)
        Catch ex As Exception
            Return DBNull.Value
        End Try
    End Function

    ''' <summary>
    ''' prvBlnEOF is cleared whenever the current row is before the last one. After that, EOF is the
    ''' flag itself, or a DBNull Bookmark when the flag is off.
    ''' </summary>
    Shadows ReadOnly Property EOF As Boolean
        Get
            If MyBase.Row < Me.RowCount - 1 Then
                prvBlnEOF = False
            End If
            Return If(prvBlnEOF, True, IsDBNull(Bookmark))
        End Get
    End Property

    ''' <summary>
    ''' True only when Bookmark is the integer -1; a DBNull bookmark gives False.
    ''' </summary>
    Shadows ReadOnly Property BOF As Boolean
        Get
            Return Me.Bookmark.Equals(-1)
        End Get
    End Property


    Shadows Property Split As Short
        Get
            Return CType(MyBase.SplitIndex, Short)
        End Get
        Set(value As Short)
            MyBase.SplitIndex = CType(value, Short)
        End Set
    End Property

    ''' <summary>
    ''' Returns the exact row count, not an estimate.
    ''' </summary>
    Shadows ReadOnly Property ApproxCount As Integer
        Get
            Return Me.RowCount
        End Get
    End Property

    ''' <summary>
    ''' Se utiliza para que la grilla pueda ser llenada por medio de una matriz
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Array As Object
        Get
            Return prvArray
        End Get
        Set(value As Object)
            ' Two inputs are accepted: an object typed IXArrayDB, or an object whose Value is a
            ' two-dimensional Object array. Anything else leaves the grid and prvArray untouched.
            Dim vStrEvaluarTipo As String = TypeName(value)
            If vStrEvaluarTipo.Equals("IXArrayDB") Then
                prvArray = value
                prvBlnDesdeArray = True
                prvBlnArrayPorRowColChange = True

                ' Columns with a number format are retyped to Decimal before the grid is unbound.
                ArrayColumnaNumberFormat()

                Dim vStream As Stream

                ' The layout is saved to memory before SetDataBinding() unbinds the grid and is
                ' then reloaded, so column setup survives. The stream is rewound first, because
                ' LoadLayout reads from its current position.
                vStream = New MemoryStream
                Me.SaveLayout(vStream)
                Me.SetDataBinding()
                vStream.Position = 0
                Me.LoadLayout(vStream)

                Me.AdicionarFilas(value)
            ElseIf TipoValorArray(value).Equals("Object(,)") Then
                prvArray = value
                prvBlnDesdeArray = True
                prvBlnArrayPorRowColChange = True

                ArrayColumnaNumberFormat()

                Dim vStream As Stream

                vStream = New MemoryStream
                Me.SaveLayout(vStream)
                Me.SetDataBinding()
                vStream.Position = 0
                Me.LoadLayout(vStream)

                AdicionarFilasObject(value)

            End If
        End Set
    End Property

    ''' <summary>
    ''' Gives TypeName of the late-bound Value member, or an empty string when the object is Nothing
    ''' or has no readable Value.
    ''' </summary>
    Private Function TipoValorArray(pvObj As Object) As String
        If pvObj Is Nothing Then Return String.Empty
        Try
            Return TypeName(pvObj.Value)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' The first loop finds the first readable cell, scanning row 0 by column, then row 1, and so
    ''' on. That cell fixes where rows and columns start. The second loop joins each row's cells
    ''' with ";" and adds the result as one grid row. Despite their names, vInt_FilaI holds the
    ''' starting column and vInt_ColI the starting row.
    ''' </summary>
    Private Sub AdicionarFilas(ByVal value)
        prvBlnTieneDatosArray = False

        Dim vStr_Linea As String
        Dim vInt_FilaI As Integer = 0
        Dim vInt_ColI As Integer = 1
        Dim vInt_ColF As Integer = 1
        Dim vArrayAux = Nothing
        Dim vBlnEncontrado As Boolean = False

        For vcont_row As Integer = 0 To value.Count(1) - 1
            For vcont_col As Integer = 0 To value.Count(2) - 1
                Try
                    vArrayAux = value(vcont_row, vcont_col)
                    vBlnEncontrado = True
                    ' If cell (0,0) reads, the defaults stand: rows 1 to Count(1) and columns 0 to
                    ' Count(2)-1.
                    If vcont_col = 0 And vcont_row = 0 Then
                        Exit For
                    End If
                    vInt_FilaI = (vcont_col)
                    vInt_ColI = (vcont_row)

                    ' If (0,0) throws but (0,1) reads, this gives rows 0 to Count(1) and columns 1
                    ' to Count(2).
                    If vInt_FilaI <> 0 Then
                        vInt_ColF = 0
                    End If

                Catch ex As Exception
                    Continue For
                End Try
                Exit For

            Next
            If vBlnEncontrado = True Then
                Exit For
            End If
        Next

        For vcont_row As Integer = vInt_ColI To value.Count(1)
            vStr_Linea = String.Empty
            For vcont_col As Integer = vInt_FilaI To value.Count(2) - vInt_ColF
                If vcont_col = vInt_FilaI Then
                    vStr_Linea = value(vcont_row, vcont_col)
                Else
                    vStr_Linea = String.Format("{0};{1}", vStr_Linea, value(vcont_row, vcont_col))
                End If
            Next
            ' prvBlnAsignarRow is True only during AddRow, which marks the rows added from the
            ' array.
            prvBlnTieneDatosArray = True
            prvBlnAsignarRow = True
            Me.AddRow(vStr_Linea)
            prvBlnAsignarRow = False
        Next

    End Sub

    Private Sub ArrayColumnaNumberFormat()
        For vIntContadorI = 0 To Me.Columns.Count - 1
            If Not Me.Columns(vIntContadorI).NumberFormat Is "" Then
                Dim vStrFieldName As String
                vStrFieldName = Me.Columns(vIntContadorI).DataField.ToString()
                ' DataField is emptied while DataType changes and then restored to its saved name.
                Me.Columns(vIntContadorI).DataField = ""
                Me.Columns(vIntContadorI).DataType = Type.GetType("System.Decimal")
                Me.Columns(vIntContadorI).DataField = vStrFieldName
            End If
        Next vIntContadorI
    End Sub

    Private Sub EliminarFilas()
        prvBlnTieneDatosArray = False
        ' Clears the data flag so Bookmark reports DBNull, then deletes every row.
        Me.Delete(0, Me.RowCount)
    End Sub

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property BatchUpdates As Boolean
        Get
            ' The value is only stored here; the base grid's BatchUpdates is not touched.
            Return prvBlnBatchUpdate
        End Get
        Set(value As Boolean)
            prvBlnBatchUpdate = value

        End Set
    End Property

    ''' <summary>
    ''' Crea un objeto clsColumnVb6
    ''' </summary>
    ''' <param name="pvColumna">Indica la columna de la grilla que posee la propiedad FieldChanged</param>
    Public Function ColumnVb6(ByVal pvColumna As Integer) As clsCollectionColumnVb6.clsColumnVb6
        Return New clsCollectionColumnVb6.clsColumnVb6(Me, pvColumna, True)
    End Function

    ''' <summary>
    ''' Crea un objeto clsColumnVb6
    ''' </summary>
    ''' <param name="pvColumna">Indica la columna de la grilla que posee la propiedad FieldChanged</param>
    Public Function ColumnVb6(ByVal pvColumna As String) As clsCollectionColumnVb6.clsColumnVb6
        ' Resolves the column name to its index and builds the same wrapper as the integer
        ' overload.
        Return New clsCollectionColumnVb6.clsColumnVb6(Me, Me.Columns.IndexOf(Me.Columns(pvColumna)), True)
    End Function

#End Region

#Region "Metodos"
    ''' <summary>
    ''' Mueve un control y /o redimensiona un control.
    ''' </summary>
    ''' <param name="Left">Valor que especifica una posición a lo largo del eje horizontal, expresada en twips.</param>
    ''' <param name="Top">Valor que especifica una posición a lo largo del eje vertical, expresada en twips.</param>
    ''' <param name="Width"> Valor que especifica un nuevo ancho para mover o redimensionar, expresado en twips.</param>
    ''' <param name="Height">Valor que especifica un nuevo alto para mover o redimensionar, expresado en twips</param>
    Public Sub MoveVb6(ByRef Left, Optional ByRef Top = Nothing, Optional ByRef Width = Nothing, Optional ByRef Height = Nothing)
        ' A Nothing argument keeps the current value. IIf evaluates both branches, so every
        ' current value is read either way.
        Me.LeftVb6 = IIf(Left IsNot Nothing, Left, Me.LeftVb6)
        Me.TopVb6 = IIf(Top IsNot Nothing, Top, Me.TopVb6)
        Me.WidthVb6 = IIf(Width IsNot Nothing, Width, Me.WidthVb6)
        Me.HeightVb6 = IIf(Height IsNot Nothing, Height, Me.HeightVb6)
    End Sub

    Public Sub Move(ByRef Left, Optional ByRef Top = Nothing, Optional ByRef Width = Nothing, Optional ByRef Height = Nothing)
        Me.LeftVb6 = IIf(Left IsNot Nothing, Left, Me.LeftVb6)
        Me.TopVb6 = IIf(Top IsNot Nothing, Top, Me.TopVb6)
        Me.WidthVb6 = IIf(Width IsNot Nothing, Width, Me.WidthVb6)
        Me.HeightVb6 = IIf(Height IsNot Nothing, Height, Me.HeightVb6)
    End Sub

    ''' <summary>
    ''' prvStrDataSource is saved and then restored, so it keeps its value after the DataSource is
    ''' cleared.
    ''' </summary>
    Public Sub Close(Optional Repaint = Nothing)
        If Not IsNothing(Me.DataSource) Then
            Dim vStrDatasource As String = prvStrDataSource
            Me.DataSource = Nothing
            prvStrDataSource = vStrDatasource
        End If
    End Sub

    ''' <summary>
    ''' Valida los datos de las columnas de edición. Si algún dato no es válido, el control mostrará un cuadro de mensaje.
    ''' </summary>
    ''' <remarks>Si CancelUpdate se ejecuta en el evento AfterUpdate, la posición de la fila actual se restablece al valor que tenía antes de la llamada a Update. </remarks>
    Public Sub Update(Optional pvBlnUpdateData As Boolean = True)

        Dim vUnoEETrueDBGridColumnVb6 As clsCollectionColumnVb6.clsColumnVb6 = New clsCollectionColumnVb6.clsColumnVb6(Me, Me.Col, True)
        Dim vIntCancel As Integer
        Dim vBlnEjecutarAcceptChanges As Boolean = True

        ' For a dropdown of type UnoEETrueDBDropdownVb6, BeforeColUpdate_Vb6 runs first. A nonzero
        ' cancel ends the whole Update; otherwise the update continues, but DispararAcceptChanges
        ' is skipped later.
        If Not Me.Columns(Col).DropDown Is Nothing Then
            If Me.Columns(Col).DropDown.GetType().Name = "UnoEETrueDBDropdownVb6" Then
                RaiseEvent BeforeColUpdate_Vb6(Me.Col, vUnoEETrueDBGridColumnVb6.Value, vIntCancel)
                If vIntCancel <> 0 Then Exit Sub
                vBlnEjecutarAcceptChanges = False

            End If
        End If

        ' While the RowColChange event is active, UpdateData and DispararAcceptChanges are both
        ' skipped, but MyBase.Update always runs.
        If prvIntEventoActivo <> UnoEEGeneral.clsGenerales.pubEnumEventoTDGrid.pubEnumRowColChange Then
            'Prueba 20160906 - Solucion Pago_Proveedor
            If pvBlnUpdateData = True Then Me.UpdateData()
        End If
        MyBase.Update()

        If prvIntEventoActivo <> UnoEEGeneral.clsGenerales.pubEnumEventoTDGrid.pubEnumRowColChange Then
            If vBlnEjecutarAcceptChanges = True Then
                Me.DispararAcceptChanges()
            End If
        End If

        ' In array mode, the edited grid values are then written back into the source array.
        If prvBlnDesdeArray Then
            Me.ActualizarArray(prvArray)
        End If

    End Sub

    ''' <summary>
    ''' Writes grid cell (i, j) into array cell (i + 1, j), so grid row 0 fills array row 1, over
    ''' Count(1) rows and Count(2) columns. The Object(,) case also sets the array's pubobjGrilla,
    ''' and any exception is swallowed.
    ''' </summary>
    Private Sub ActualizarArray(ByRef pvObjArray As Object)
        Try
            If prvBlnDesdeArray Then
                If TypeName(pvObjArray).Equals("IXArrayDB") Then
                    For vIntConI As Integer = 0 To pvObjArray.Count(1) - 1
                        For vIntConJ As Integer = 0 To pvObjArray.Count(2) - 1
                            pvObjArray(vIntConI + 1, vIntConJ) = Me.Rows.Item(vIntConI).Item(vIntConJ)
                        Next
                    Next

                ElseIf TypeName(pvObjArray.Value).Equals("Object(,)") Then
                    For vIntConI As Integer = 0 To pvObjArray.Count(1) - 1
                        For vIntConJ As Integer = 0 To pvObjArray.Count(2) - 1
                            pvObjArray.Value(vIntConI + 1, vIntConJ) = Me.Rows.Item(vIntConI).Item(vIntConJ)
                        Next
                    Next
                    pvObjArray.pubobjGrilla = Me
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
