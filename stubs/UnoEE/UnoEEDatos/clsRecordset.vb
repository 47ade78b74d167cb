' Stand-in for UnoEEDatos.clsRecordset (the maker's data library, not available here): an in-memory,
' ADO-style recordset over a System.Data.DataTable (pubObjDtTabla) and the DataView that grids bind to
' (pubOjbDtView). Nothing opens a connection: the recordset holds what its caller puts in it.
' The current record is a row of the view; AbsolutePosition counts from 1. The optional Boolean
' arguments (MoveFirst(False), Fields(name, False), Filter(False) = ...) say whether events are raised.
Imports System.Data.Common

Namespace UnoEEDatos

    <Serializable()>
    Public Class clsRecordset
        Implements Runtime.Serialization.ISerializable

#Region "Enumeraciones"
        Public Enum pubEnumStart
            adBookmarkCurrent = 0
            adBookmarkFirst = 1
            StartFromStart = 1
        End Enum

        Public Enum SearchDirectionEnum
            adSearchForward = 1
            searchDown = 1
        End Enum

        ''' <summary>Kept for the callers' signatures: an in-memory recordset takes no locks.</summary>
        Public Enum pubEnumLockTypeEnum
            enuReadOnly = 1
            adLockOptimistic = 3
            dbOptimisticLock = 3
            ENUMREC_OPENDYNAMIC = 4
        End Enum

        Public Enum pubEnumFieldAttributeEnum
            adFldUnspecified = -1
        End Enum

        Public Enum pubEnumEnMetodo
            PooleadoMetodoRecord = 1
            FillMetodoRecord = 2
        End Enum

        Public Enum EventStatusEnumRecordset
            adStatusOK = 1
        End Enum

        Public Enum EventReasonEnumRecordset
            adRsnAddNew = 1
        End Enum
#End Region

#Region "Eventos"
        ''' <summary>The current record changed to another record (not raised when a move lands on BOF/EOF).</summary>
        Public Event MoverPosicion()
        Public Event FieldChangeComplete(ByVal cFields As Long, ByRef Fields As Object, ByVal pError As DbException, ByRef adStatus As EventStatusEnumRecordset, ByVal pRecordset As clsRecordset)
        Public Event RecordChangeComplete(ByVal adReason As EventReasonEnumRecordset, ByVal cRecords As Integer, ByVal pError As Object, ByRef adStatus As EventStatusEnumRecordset, ByVal pRecordset As clsRecordset)
        ''' <summary>Raised by Update after AddNew, with the new record current.</summary>
        Public Event RecordAdded()
#End Region

#Region "Variables"
        Public pubObjDtTabla As DataTable
        Public pubOjbDtView As DataView
        Public PubBlnDesdeCtlAdodc As Boolean
        Public PubBlnDesdeCtlAdodcPorNavegacion As Boolean
        Public pubIntEnMetodo As pubEnumEnMetodo
        Public pubobjGrilla As Object
        Public pubobjFlexGrid As Object
        Public pubintEventoActivoGrilla As Integer
        ''' <summary>True while a Value assignment accepts the row's changes.</summary>
        Public pubBlnAcceptChangesDesdeValue As Boolean
        ''' <summary>True once the recordset is closed.</summary>
        Public pubBlnDispose As Boolean

        Private prvBlnAbierto As Boolean
        Private prvIntPosicion As Integer = -1
        Private prvObjFila As DataRow
        Private prvObjFilaNueva As DataRow
        Private prvBlnBorrado As Boolean
#End Region

        Public Sub New()
            Me.New(New DataTable)
        End Sub

        Private Sub New(ByVal pvObjTabla As DataTable)
            pubObjDtTabla = pvObjTabla
            pubOjbDtView = New DataView(pvObjTabla)
        End Sub

        ''' <summary>ModFlexGrid.Clonar (BinaryFormatter) gets an independent copy: table, sort, filter and current record.</summary>
        Protected Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
            Me.New(DirectCast(info.GetValue("tabla", GetType(DataTable)), DataTable))
            pubOjbDtView.Sort = info.GetString("orden")
            pubOjbDtView.RowFilter = info.GetString("filtro")
            If info.GetBoolean("abierto") Then Open() : IrA(info.GetInt32("posicion"), False)
        End Sub

        Public Sub GetObjectData(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext) Implements Runtime.Serialization.ISerializable.GetObjectData
            info.AddValue("tabla", pubObjDtTabla.Copy())
            info.AddValue("orden", pubOjbDtView.Sort)
            info.AddValue("filtro", pubOjbDtView.RowFilter)
            info.AddValue("abierto", prvBlnAbierto)
            info.AddValue("posicion", Posicion())
        End Sub

#Region "Posicion"
        ''' <summary>
        ''' Index of the current record in the view. The record is followed when a sort or a changed
        ''' value moves it; after a Delete the index stays where the deleted row was.
        ''' </summary>
        Private Function Posicion() As Integer
            Dim intCantidad As Integer = pubOjbDtView.Count
            If FilaVigente(prvObjFila) AndAlso Not (prvIntPosicion >= 0 AndAlso prvIntPosicion < intCantidad AndAlso pubOjbDtView(prvIntPosicion).Row Is prvObjFila) Then
                For intI As Integer = 0 To intCantidad - 1
                    If pubOjbDtView(intI).Row Is prvObjFila Then prvIntPosicion = intI : Exit For
                Next
            End If
            If prvIntPosicion > intCantidad Then prvIntPosicion = intCantidad
            Return prvIntPosicion
        End Function

        Private Shared Function FilaVigente(ByVal pvObjFila As DataRow) As Boolean
            Return pvObjFila IsNot Nothing AndAlso (pvObjFila.RowState And (DataRowState.Deleted Or DataRowState.Detached)) = 0
        End Function

        ''' <summary>The current row, or Nothing at BOF/EOF.</summary>
        Friend Function FilaActual() As DataRow
            If Not prvBlnAbierto Then Return Nothing
            If FilaVigente(prvObjFila) Then Return prvObjFila
            Dim intPos As Integer = Posicion()
            If intPos >= 0 AndAlso intPos < pubOjbDtView.Count Then Return pubOjbDtView(intPos).Row
            Return Nothing
        End Function

        Private Sub IrA(ByVal pvIntPosicion As Integer, ByVal pvBlnEventos As Boolean)
            Dim objAnterior As DataRow = FilaActual()
            prvIntPosicion = Math.Max(-1, Math.Min(pvIntPosicion, pubOjbDtView.Count))
            prvBlnBorrado = False
            prvObjFila = Nothing
            prvObjFila = FilaActual()
            If pvBlnEventos AndAlso prvObjFila IsNot Nothing AndAlso prvObjFila IsNot objAnterior Then RaiseEvent MoverPosicion()
        End Sub
#End Region

#Region "Estructura"
        Public ReadOnly Property Fields() As clsFields
            Get
                Return New clsFields(Me, True)
            End Get
        End Property

        Public ReadOnly Property Fields(ByVal pvBlnEventos As Boolean) As clsFields
            Get
                Return New clsFields(Me, pvBlnEventos)
            End Get
        End Property

        ''' <summary>A field by position (from 0) or by name (any case).</summary>
        Public Property Fields(ByVal pvObjIndice As Object, Optional ByVal pvBlnEventos As Boolean = True) As clsField
            Get
                Return Fields(pvBlnEventos)(pvObjIndice)
            End Get
            Set(ByVal value As clsField)
                Fields(pvBlnEventos)(pvObjIndice) = value
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal pvObjIndice As Object, Optional ByVal pvBlnEventos As Boolean = True) As clsField
            Get
                Return Fields(pvObjIndice, pvBlnEventos)
            End Get
        End Property

        Public ReadOnly Property FieldsCount() As Integer
            Get
                Return pubObjDtTabla.Columns.Count
            End Get
        End Property

        ''' <summary>The values of the current record, in field order.</summary>
        Public ReadOnly Property getFields() As Object()
            Get
                Dim objFila As DataRow = FilaActual()
                Return If(objFila Is Nothing, New Object() {}, objFila.ItemArray)
            End Get
        End Property

        Public Function getDataFields() As DataView
            Return pubOjbDtView
        End Function

        Public Sub Open()
            prvBlnAbierto = True
            pubBlnDispose = False
            IrA(0, False)
        End Sub

        Public Sub Close()
            prvBlnAbierto = False
            pubBlnDispose = True
            prvObjFila = Nothing
            prvIntPosicion = -1
        End Sub

        ''' <summary>Gets the table; takes a DataTable (or a DataView's table) as the new content and opens on its first row.</summary>
        Public Property DataSource() As Object
            Get
                Return pubObjDtTabla
            End Get
            Set(ByVal value As Object)
                If TypeOf value Is DataView Then value = DirectCast(value, DataView).Table
                pubObjDtTabla = If(DirectCast(value, DataTable), New DataTable)
                pubOjbDtView = New DataView(pubObjDtTabla)
                prvObjFila = Nothing
                Open()
            End Set
        End Property

        Public Function LeerVistaCliente() As DataView
            Return pubOjbDtView
        End Function

        ''' <summary>A data set holding the records the recordset shows (its filter and sort applied).</summary>
        Public Function GetDataSet() As DataSet
            Dim objDataSet As New DataSet
            objDataSet.Tables.Add(pubOjbDtView.ToTable(pubObjDtTabla.TableName))
            Return objDataSet
        End Function

        ''' <summary>A second cursor over the same table (its own filter, sort and position).</summary>
        Public Function Clone(Optional ByVal pvIntBloqueo As pubEnumLockTypeEnum = pubEnumLockTypeEnum.adLockOptimistic) As clsRecordset
            Dim objClon As New clsRecordset(pubObjDtTabla)
            If prvBlnAbierto Then objClon.Open()
            Return objClon
        End Function

        ''' <summary>An independent recordset over a copy of the table, with the same sort and filter.</summary>
        Public Function Copy() As clsRecordset
            Dim objCopia As New clsRecordset(pubObjDtTabla.Copy())
            objCopia.pubOjbDtView.Sort = pubOjbDtView.Sort
            objCopia.pubOjbDtView.RowFilter = pubOjbDtView.RowFilter
            If prvBlnAbierto Then objCopia.Open()
            Return objCopia
        End Function
#End Region

#Region "Navegacion"
        Public ReadOnly Property EOF(Optional ByVal pvBlnEventos As Boolean = True) As Boolean
            Get
                Return Not prvBlnAbierto OrElse pubOjbDtView.Count = 0 OrElse Posicion() >= pubOjbDtView.Count
            End Get
        End Property

        Public ReadOnly Property BOF(Optional ByVal pvBlnEventos As Boolean = True) As Boolean
            Get
                Return Not prvBlnAbierto OrElse pubOjbDtView.Count = 0 OrElse Posicion() < 0
            End Get
        End Property

        Public ReadOnly Property RecordCount(Optional ByVal pvBlnEventos As Boolean = True) As Integer
            Get
                Return pubOjbDtView.Count
            End Get
        End Property

        ''' <summary>From 1; -2 at BOF and -3 at EOF, as in ADO.</summary>
        Public Property AbsolutePosition() As Integer
            Get
                If EOF Then Return -3
                If BOF Then Return -2
                Return Posicion() + 1
            End Get
            Set(ByVal value As Integer)
                IrA(value - 1, True)
            End Set
        End Property

        ''' <summary>The current row's index in the table: it survives sorting and filtering.</summary>
        Public Property Bookmark() As Object
            Get
                Dim objFila As DataRow = FilaActual()
                Return If(objFila Is Nothing, Nothing, CObj(pubObjDtTabla.Rows.IndexOf(objFila)))
            End Get
            Set(ByVal value As Object)
                Dim objFila As DataRow = pubObjDtTabla.Rows(CInt(value))
                For intI As Integer = 0 To pubOjbDtView.Count - 1
                    If pubOjbDtView(intI).Row Is objFila Then IrA(intI, True) : Exit Property
                Next
            End Set
        End Property

        ''' <summary>
        ''' pubblnDesdeCtlAdodc marks the move as made by ctlAdodc (PubBlnDesdeCtlAdodc) while it runs. Bound grids
        ''' follow MoverPosicion, so pvBlnSincronizarGrilla False moves without raising it.
        ''' </summary>
        Public Sub MoveFirst(Optional ByVal pvBlnEventos As Boolean = True, Optional ByVal pubblnDesdeCtlAdodc As Boolean = False, Optional ByVal pvBlnSincronizarGrilla As Boolean = True)
            Dim blnAnterior As Boolean = PubBlnDesdeCtlAdodc
            PubBlnDesdeCtlAdodc = PubBlnDesdeCtlAdodc Or pubblnDesdeCtlAdodc
            Try
                IrA(0, pvBlnEventos AndAlso pvBlnSincronizarGrilla)
            Finally
                PubBlnDesdeCtlAdodc = blnAnterior
            End Try
        End Sub

        Public Sub MoveLast(Optional ByVal pvBlnEventos As Boolean = True)
            IrA(pubOjbDtView.Count - 1, pvBlnEventos)
        End Sub

        ''' <summary>Right after a Delete, the next record already sits at the current index.</summary>
        Public Sub MoveNext(Optional ByVal pvBlnEventos As Boolean = True)
            IrA(Posicion() + If(prvBlnBorrado, 0, 1), pvBlnEventos)
        End Sub

        Public Sub MovePrevious(Optional ByVal pvBlnEventos As Boolean = True)
            IrA(Posicion() - 1, pvBlnEventos)
        End Sub

        ''' <summary>Setting a filter moves to its first record.</summary>
        Public Property Filter(Optional ByVal pvBlnEventos As Boolean = True) As String
            Get
                Return pubOjbDtView.RowFilter
            End Get
            Set(ByVal value As String)
                pubOjbDtView.RowFilter = value
                IrA(0, pvBlnEventos)
            End Set
        End Property

        ''' <summary>Sorting keeps the current record.</summary>
        Public Property Sort(Optional ByVal pvBlnEventos As Boolean = True) As String
            Get
                Return pubOjbDtView.Sort
            End Get
            Set(ByVal value As String)
                pubOjbDtView.Sort = value
            End Set
        End Property

        ''' <summary>
        ''' Moves to the first record, from the start or from the current record (plus pvIntSaltar),
        ''' that meets the criteria (DataView filter syntax, e.g. "codigo like 'AB*'") and returns its
        ''' AbsolutePosition. Without a match it moves to EOF and returns -1.
        ''' </summary>
        Public Function Find(ByVal pvStrCriterio As String, Optional ByVal pvIntSaltar As Integer = 0, Optional ByVal pvIntDireccion As SearchDirectionEnum = SearchDirectionEnum.adSearchForward, Optional ByVal pvIntInicio As pubEnumStart = pubEnumStart.adBookmarkCurrent) As Integer
            Dim objCumplen As New HashSet(Of DataRow)
            For Each objVista As DataRowView In New DataView(pubObjDtTabla, pvStrCriterio, "", DataViewRowState.CurrentRows)
                objCumplen.Add(objVista.Row)
            Next
            Dim intDesde As Integer = If(pvIntInicio = pubEnumStart.adBookmarkFirst, 0, Math.Max(Posicion(), 0)) + pvIntSaltar
            For intI As Integer = Math.Max(intDesde, 0) To pubOjbDtView.Count - 1
                If objCumplen.Contains(pubOjbDtView(intI).Row) Then
                    IrA(intI, True)
                    Return intI + 1
                End If
            Next
            IrA(pubOjbDtView.Count, False)
            Return -1
        End Function
#End Region

#Region "Edicion"
        ''' <summary>
        ''' Appends a row and makes it current. With names and values the row is filled and saved
        ''' at once; otherwise Update saves it after the caller has set its fields.
        ''' </summary>
        Public Sub AddNew(Optional ByVal pvArrCampos As Object = Nothing, Optional ByVal pvArrValores As Object = Nothing)
            Dim objFila As DataRow = pubObjDtTabla.NewRow()
            If pvArrCampos IsNot Nothing Then
                For intI As Integer = 0 To UBound(pvArrCampos)
                    objFila(CStr(pvArrCampos(intI))) = If(pvArrValores(intI), DBNull.Value)
                Next
            End If
            pubObjDtTabla.Rows.Add(objFila)
            prvBlnAbierto = True
            prvBlnBorrado = False
            prvObjFila = objFila
            prvObjFilaNueva = objFila
            If pvArrCampos IsNot Nothing Then Update()
        End Sub

        Public Sub Update()
            If prvObjFilaNueva IsNot Nothing Then
                prvObjFilaNueva = Nothing
                RaiseEvent RecordAdded()
            End If
        End Sub

        ''' <summary>Deletes the current record; the position stays until the next move.</summary>
        Public Sub Delete(Optional ByVal pvBlnEventos As Boolean = True)
            Dim objFila As DataRow = FilaActual()
            If objFila Is Nothing Then Exit Sub
            Dim intPos As Integer = Posicion()
            If objFila Is prvObjFilaNueva Then prvObjFilaNueva = Nothing
            objFila.Delete()
            prvObjFila = objFila
            prvIntPosicion = intPos
            prvBlnBorrado = True
        End Sub

        Public Function GetField(ByVal pvIntFila As Integer, ByVal pvStrCampo As String) As Object
            Return pubOjbDtView(pvIntFila).Row(pvStrCampo)
        End Function

        ''' <summary>Writes a field of the view's row pvIntFila (from 0), as Fields(...).Value does for the current one.</summary>
        Public WriteOnly Property SetField(ByVal pvIntFila As Integer, ByVal pvStrCampo As String) As Object
            Set(ByVal value As Object)
                Dim objFila As DataRow = pubOjbDtView(pvIntFila).Row
                AsignarValor(objFila, objFila.Table.Columns(pvStrCampo), value, True)
            End Set
        End Property

        ''' <summary>Writes a value and, when pvBlnAceptar, accepts the row's changes.</summary>
        Friend Sub AsignarValor(ByVal pvObjFila As DataRow, ByVal pvObjColumna As DataColumn, ByVal pvObjValor As Object, ByVal pvBlnAceptar As Boolean)
            If pvObjFila Is Nothing Then Throw New InvalidOperationException("No hay registro actual (BOF o EOF).")
            If TypeOf pvObjValor Is clsField Then pvObjValor = DirectCast(pvObjValor, clsField).Value
            pvObjFila(pvObjColumna) = If(pvObjValor, DBNull.Value)
            If pvBlnAceptar Then
                pubBlnAcceptChangesDesdeValue = True
                Try
                    pvObjFila.AcceptChanges()
                Finally
                    pubBlnAcceptChangesDesdeValue = False
                End Try
            End If
        End Sub

        Friend Sub DispararFieldChangeComplete(ByVal pvObjCampo As clsField)
            Dim objCampo As Object = pvObjCampo
            RaiseEvent FieldChangeComplete(1, objCampo, Nothing, EventStatusEnumRecordset.adStatusOK, Me)
        End Sub

        Public Sub DispararEvento_RecordChangeComplete(ByVal adReason As EventReasonEnumRecordset, ByVal cRecords As Integer, ByVal pError As Object, ByVal adStatus As EventStatusEnumRecordset, ByVal pRecordset As clsRecordset)
            RaiseEvent RecordChangeComplete(adReason, cRecords, pError, adStatus, pRecordset)
        End Sub
#End Region

    End Class

End Namespace
