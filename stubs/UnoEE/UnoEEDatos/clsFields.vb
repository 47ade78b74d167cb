' Stand-in for the Fields collection and the Field of UnoEEDatos.clsRecordset (the maker's data library,
' not available here): the recordset's columns (DataColumns of its DataTable) and, through Value, the
' current record's values. A field declared with Append keeps its DbType and size.
Namespace UnoEEDatos

    Public Class clsFields
        Implements IEnumerable

        Private ReadOnly prvObjRecordset As clsRecordset
        Private ReadOnly prvBlnEventos As Boolean

        Friend Sub New(ByVal pvObjRecordset As clsRecordset, ByVal pvBlnEventos As Boolean)
            prvObjRecordset = pvObjRecordset
            prvBlnEventos = pvBlnEventos
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return prvObjRecordset.pubObjDtTabla.Columns.Count
            End Get
        End Property

        ''' <summary>A field by position (from 0) or by name (any case). Assigning a field copies its value.</summary>
        Default Public Property Item(ByVal pvObjIndice As Object, Optional ByVal pvBlnEventos As Boolean = True) As clsField
            Get
                Dim objColumnas As DataColumnCollection = prvObjRecordset.pubObjDtTabla.Columns
                Dim objColumna As DataColumn = If(TypeOf pvObjIndice Is String, objColumnas(CStr(pvObjIndice)), objColumnas(CInt(pvObjIndice)))
                If objColumna Is Nothing Then Throw New ArgumentException("El campo '" & CStr(pvObjIndice) & "' no existe en el recordset.")
                Return New clsField(prvObjRecordset, objColumna, prvBlnEventos And pvBlnEventos)
            End Get
            Set(ByVal value As clsField)
                Item(pvObjIndice, pvBlnEventos).Value = value.Value
            End Set
        End Property

        ''' <summary>Adds a column of the .NET type that matches pvIntTipo; a string column takes the size as its MaxLength.</summary>
        Public Sub Append(ByVal pvStrNombre As String, ByVal pvIntTipo As DbType, Optional ByVal pvIntTamano As Integer = -1, Optional ByVal pvIntAtributo As clsRecordset.pubEnumFieldAttributeEnum = clsRecordset.pubEnumFieldAttributeEnum.adFldUnspecified)
            Dim objColumna As New DataColumn(pvStrNombre, clsField.TipoNet(pvIntTipo))
            If objColumna.DataType Is GetType(String) AndAlso pvIntTamano > 0 Then objColumna.MaxLength = pvIntTamano
            objColumna.ExtendedProperties("DbType") = pvIntTipo
            objColumna.ExtendedProperties("DefinedSize") = pvIntTamano
            prvObjRecordset.pubObjDtTabla.Columns.Add(objColumna)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim lstCampos As New List(Of clsField)
            For Each objColumna As DataColumn In prvObjRecordset.pubObjDtTabla.Columns
                lstCampos.Add(New clsField(prvObjRecordset, objColumna, prvBlnEventos))
            Next
            Return lstCampos.GetEnumerator()
        End Function
    End Class

    Public Class clsField
        Private ReadOnly prvObjRecordset As clsRecordset
        Private ReadOnly prvObjColumna As DataColumn
        Private ReadOnly prvBlnEventos As Boolean

        Friend Sub New(ByVal pvObjRecordset As clsRecordset, ByVal pvObjColumna As DataColumn, ByVal pvBlnEventos As Boolean)
            prvObjRecordset = pvObjRecordset
            prvObjColumna = pvObjColumna
            prvBlnEventos = pvBlnEventos
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return prvObjColumna.ColumnName
            End Get
        End Property

        Public ReadOnly Property Type() As DbType
            Get
                If prvObjColumna.ExtendedProperties.Contains("DbType") Then Return CType(prvObjColumna.ExtendedProperties("DbType"), DbType)
                Select Case System.Type.GetTypeCode(prvObjColumna.DataType)
                    Case TypeCode.String : Return DbType.String
                    Case TypeCode.Boolean : Return DbType.Boolean
                    Case TypeCode.Byte : Return DbType.Byte
                    Case TypeCode.Int16 : Return DbType.Int16
                    Case TypeCode.Int32 : Return DbType.Int32
                    Case TypeCode.Int64 : Return DbType.Int64
                    Case TypeCode.Decimal : Return DbType.Decimal
                    Case TypeCode.Double : Return DbType.Double
                    Case TypeCode.Single : Return DbType.Single
                    Case TypeCode.DateTime : Return DbType.DateTime
                End Select
                If prvObjColumna.DataType Is GetType(Guid) Then Return DbType.Guid
                If prvObjColumna.DataType Is GetType(Byte()) Then Return DbType.Binary
                Return DbType.Object
            End Get
        End Property

        Friend Shared Function TipoNet(ByVal pvIntTipo As DbType) As System.Type
            Select Case pvIntTipo
                Case DbType.String, DbType.AnsiString, DbType.StringFixedLength, DbType.AnsiStringFixedLength, DbType.Xml : Return GetType(String)
                Case DbType.Boolean : Return GetType(Boolean)
                Case DbType.Byte : Return GetType(Byte)
                Case DbType.Int16 : Return GetType(Short)
                Case DbType.Int32 : Return GetType(Integer)
                Case DbType.Int64 : Return GetType(Long)
                Case DbType.Decimal, DbType.Currency, DbType.VarNumeric : Return GetType(Decimal)
                Case DbType.Double : Return GetType(Double)
                Case DbType.Single : Return GetType(Single)
                Case DbType.Date, DbType.DateTime, DbType.DateTime2, DbType.Time : Return GetType(Date)
                Case DbType.Guid : Return GetType(Guid)
                Case DbType.Binary : Return GetType(Byte())
            End Select
            Return GetType(Object)
        End Function

        ''' <summary>The size given to Append, else the column's MaxLength.</summary>
        Public ReadOnly Property DefinedSize() As Integer
            Get
                If prvObjColumna.ExtendedProperties.Contains("DefinedSize") Then Return CInt(prvObjColumna.ExtendedProperties("DefinedSize"))
                Return prvObjColumna.MaxLength
            End Get
        End Property

        ''' <summary>
        ''' The current record's value (DBNull at BOF/EOF). Assigning writes it, accepts the row's
        ''' changes and raises FieldChangeComplete unless the field was taken with events off.
        ''' </summary>
        Public Property Value() As Object
            Get
                Dim objFila As DataRow = prvObjRecordset.FilaActual()
                Return If(objFila Is Nothing, DBNull.Value, objFila(prvObjColumna))
            End Get
            Set(ByVal value As Object)
                prvObjRecordset.AsignarValor(prvObjRecordset.FilaActual(), prvObjColumna, value, True)
                If prvBlnEventos Then prvObjRecordset.DispararFieldChangeComplete(Me)
            End Set
        End Property

        Public ReadOnly Property GetValue() As Object
            Get
                Return Value
            End Get
        End Property

        ''' <summary>Writes the value and leaves the row's changes pending (no event).</summary>
        Public WriteOnly Property ValueWithoutAcceptChanges() As Object
            Set(ByVal value As Object)
                prvObjRecordset.AsignarValor(prvObjRecordset.FilaActual(), prvObjColumna, value, False)
            End Set
        End Property

        Public Sub ReasignarMaxLength(ByVal pvObjLongitud As Object)
            If prvObjColumna.DataType Is GetType(String) Then prvObjColumna.MaxLength = If(CInt(pvObjLongitud) > 0, CInt(pvObjLongitud), -1)
        End Sub
    End Class

End Namespace
