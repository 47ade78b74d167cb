' Lets the user edit a filter expression as rows of operator and value in a grid, and rebuilds the
' expression when the user accepts. The caller fills pubStrFiltro, pubIntTipoDato and
' pubLngNroConsecutivo, shows the form, then reads pubStrFiltro and pubBlnAceptar. Load picks the
' connector from the incoming filter, splits the filter into rows of a DataTable bound to the
' grid, and fills the operator combo from a seven-row recordset. On accept, every row with both
' cells filled becomes "[@alias] operator value", quoted or padded by pubIntTipoDato and joined by
' the chosen connector.
Option Strict Off
Option Explicit On

Imports UnoEEDatos
Imports UnoEEGeneral

Public Class frmFiltro
	
	'Columnas del grid de operadores
	Private Enum EnumCol
		''' <summary>
		''' Values 0 and 1 follow the order in which Load adds the Operador and Dato columns, so
		''' they index the grid columns directly.
		''' </summary>
		EnumColOperador
        enumColdato
	End Enum
	
	
	
	'Operadores para el filtro
	Private Const prvConstStrOperadorAnd As String = " AND "
	Private Const prvConstStrOperadorOR As String = " OR "
	
	'Variables públicas
	Public pubIntTipoDato As Integer
	''' <summary>
	''' Zero-padding width used only when pubIntTipoDato is 7; for example 5 turns 42 into 00042.
	''' </summary>
	Public pubLngNroConsecutivo As Integer
	''' <summary>
	''' Holds the incoming filter on entry and the rebuilt filter after accept; it is left unchanged
	''' when the form is closed with cmdCerrar.
	''' </summary>
	Public pubStrFiltro As String
	''' <summary>
	''' Reset to False on Load and set to True only by cmdAceptar, so the caller can tell accept
	''' from cancel.
	''' </summary>
	Public pubBlnAceptar As Boolean
    ''' <summary>
    ''' Public and replaced by the grid's DataSource on accept, so after closing it holds the edited
    ''' rows.
    ''' </summary>
    Public pubDt As Data.DataTable
	
	'Variables privadas
	Private prvStrConector As String 'Conector de las condiciones del filtro
    Private prvRecOperadores As clsRecordset 'Operadores que se pasaran al grid
    Private prvRecRegistros As clsRecordset 'Registros que se pasaran al grid
	
	
	Private Sub frmFiltro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		On Error Resume Next
		' On Error Resume Next means any failure below is skipped silently and Load continues with
		' the next step.
		pubBlnAceptar = False
		
		'Coloco el primer operador para que en el Load se cargen los operadores de cada registro
		If InStr(pubStrFiltro, prvConstStrOperadorOR) Then
			prvStrConector = prvConstStrOperadorOR
			optOR.Checked = True
			cmdAceptar.Enabled = True
			grdOperador.Enabled = True
		Else
			prvStrConector = prvConstStrOperadorAnd
			optAND.Checked = True
			cmdAceptar.Enabled = True
			grdOperador.Enabled = True
		End If
		
		'Construyo el Dataset con los datos que traerá el grid de operadores
        pubDt = New Data.DataTable("grdOperador")
		Dim oDataColumn As New DataColumn
		With oDataColumn
			.DataType = Type.GetType("System.String")
			.ColumnName = "Operador"
			.Caption = "Operador"
		End With
		pubDt.Columns.Add(oDataColumn)
		oDataColumn = Nothing
		
		oDataColumn = New DataColumn
		With oDataColumn
			.DataType = Type.GetType("System.String")
			.ColumnName = "Dato"
			.Caption = "Dato"
		End With
		pubDt.Columns.Add(oDataColumn)
		oDataColumn = Nothing
		
        'Llenenamos los recorsets de los operadores
        Call LlenarRecorsetOperadores()

        'Llenenamos los recorsets de los registros
        Call LlenarRecorsetRegistros()
		
		'Llenamos el grid de operadores
		Call LlenaGrdOperador()
	End Sub
	
	Private Sub frmFiltro_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        On Error Resume Next
        grdOperador.Focus()
	End Sub
	
	Private Sub frmFiltro_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        prvRecOperadores = Nothing
        prvRecRegistros = Nothing
    End Sub
    ''' <summary>
    ''' Creamos el recordset de los ítems del operador que se cargan en el grid
    ''' </summary>
    Private Sub LlenarRecorsetOperadores()
        prvRecOperadores = New clsRecordset
        With prvRecOperadores.Fields(False)
            ' Code and description get the same text, so the combo shows exactly the operator that
            ' is written into the filter.
            .Append("cbo_operador", DbType.String, 10, clsRecordset.pubEnumFieldAttributeEnum.adFldUnspecified)
            .Append("descripcion", DbType.String, 20, clsRecordset.pubEnumFieldAttributeEnum.adFldUnspecified)
        End With
            prvRecOperadores.Open()

            With prvRecOperadores
                .AddNew(New String() {"cbo_operador", "descripcion"}, New String() {"=", "="})
                .AddNew(New String() {"cbo_operador", "descripcion"}, New String() {"<>", "<>"})
                .AddNew(New String() {"cbo_operador", "descripcion"}, New String() {">", ">"})
                .AddNew(New String() {"cbo_operador", "descripcion"}, New String() {">=", ">="})
                .AddNew(New String() {"cbo_operador", "descripcion"}, New String() {"<", "<"})
                .AddNew(New String() {"cbo_operador", "descripcion"}, New String() {"<=", "<="})
                .AddNew(New String() {"cbo_operador", "descripcion"}, New String() {"Like", "Like"})
            End With
    End Sub


    ''' <summary>
    ''' Cargamos en la tabla del grid las condiciones del filtro actual
    ''' </summary>
    Private Sub LlenarRecorsetRegistros()
        Dim vntPartidas() As String
        Dim vntPartida As String
        Dim lngIndiceArrayPartidas As Long, strCampos() As String
        Dim strFiltro As String
        Dim rowIterador As Data.DataRow

        With Me
            strFiltro = pubStrFiltro
            ' A blank filter adds no rows and leaves an empty table bound to the grid.
            If Not clsGenerales.GblEsBlanco(strFiltro) Then

                vntPartidas = Split(strFiltro, prvStrConector)

                For lngIndiceArrayPartidas = LBound(vntPartidas) To UBound(vntPartidas)
                    vntPartida = vntPartidas(lngIndiceArrayPartidas)

                    ' The limit of 3 keeps spaces inside the value. For example, "[@alias] =
                    ' 'O''Brien'" gives the tokens [@alias], =, and 'O''Brien'.
                    strCampos = Split(Trim(vntPartida), " ", 3)
                    ' Parts with fewer than three tokens add no row.
                    If UBound(strCampos) >= 2 Then
                        rowIterador = pubDt.NewRow
                        rowIterador("Operador") = strCampos(1)
                        ' Strips the outer quotes and restores doubled quotes, so 'O''Brien'
                        ' becomes O'Brien. This undoes the escaping that cmdAceptar applies.
                        If Len(strCampos(2)) >= 2 And strCampos(2).StartsWith("'") And strCampos(2).EndsWith("'") Then strCampos(2) = Replace(Mid(strCampos(2), 2, Len(strCampos(2)) - 2), "''", "'")
                        rowIterador("Dato") = strCampos(2)
                        pubDt.Rows.Add(rowIterador)
                    End If
                Next lngIndiceArrayPartidas
            End If
        End With

        'Binding
        grdOperador.DataSource = pubDt
        ' Translate with ComboBox presentation makes the Operador cell a drop-down of the value
        ' items added in LlenaGrdOperador.
        grdOperador.Columns("Operador").ValueItems.Translate = True
        grdOperador.Columns("Operador").ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.ComboBox
    End Sub
    ''' <summary>
    ''' Llena Grid Operador
    ''' </summary>
    Private Sub LlenaGrdOperador()
        ' Set to the recordset's row count, seven here, so the drop-down lists every operator.
        grdOperador.Columns(EnumCol.EnumColOperador).ValueItems.MaxComboItems = prvRecOperadores.RecordCount(False)
       prvRecOperadores.MoveFirst(False, True)
        Do While Not prvRecOperadores.EOF(False)
            Dim oValueItem As New C1.Win.C1TrueDBGrid.ValueItem
            oValueItem.Value = CStr(prvRecOperadores.Fields("cbo_operador", False).Value)
            oValueItem.DisplayValue = prvRecOperadores.Fields("descripcion", False).Value
            grdOperador.Columns(0).ValueItems.Values.Add(oValueItem)
            prvRecOperadores.MoveNext(False)
        Loop
    End Sub


    Private Sub optAND_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAND.Click
        On Error GoTo ErrProcedure
        If optAND.Checked = True Then
            prvStrConector = prvConstStrOperadorAnd
            cmdAceptar.Enabled = True
            grdOperador.Enabled = True
        Else
            ' With no connector, accept and editing are both disabled.
            prvStrConector = ""
            cmdAceptar.Enabled = False
            grdOperador.Enabled = False
        End If
        Exit Sub
ErrProcedure:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub
	
	Private Sub optOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOR.Click
		On Error GoTo ErrProcedure
		If optOR.Checked = True Then
			prvStrConector = prvConstStrOperadorOR
			cmdAceptar.Enabled = True
			grdOperador.Enabled = True
		Else
			prvStrConector = ""
			cmdAceptar.Enabled = False
			grdOperador.Enabled = False
		End If
		Exit Sub
ErrProcedure: 
		MsgBox(Err.Description, MsgBoxStyle.Critical)
	End Sub
	
	Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
		Dim strResultado As String = ""
		On Error GoTo ErrProcedure
		' Commits the cell being edited so its value is in the DataTable before the rows are read.
		grdOperador.Update()
        pubDt = grdOperador.DataSource
		Dim intCantidad As Integer = pubDt.Rows.Count - 1
		For intIndice As Integer = 0 To intCantidad
			Dim strDato As String = pubDt.Rows(intIndice).Item(1).ToString
			' A row missing either its operator or its value is skipped and contributes nothing.
			If Not clsGenerales.GblEsBlanco(pubDt.Rows(intIndice).Item(0).ToString) And Not clsGenerales.GblEsBlanco(pubDt.Rows(intIndice).Item(1).ToString) Then
				Select Case pubIntTipoDato
					' Numeric types go in without quotes.
					Case 3, 4, 5, 6, 14, 15, 16, 17
						strResultado += "[@alias] " & pubDt.Rows(intIndice).Item(0).ToString & " " & pubDt.Rows(intIndice).Item(1).ToString & prvStrConector
					Case 7
						' CDec parses the value and Format pads it with zeros to
						' pubLngNroConsecutivo digits. With a width of 5, 42 gives "[@alias] =
						' 00042".
						strResultado += "[@alias] " & pubDt.Rows(intIndice).Item(0).ToString & " " & Format(CDec(pubDt.Rows(intIndice).Item(1).ToString), New String("0"c, pubLngNroConsecutivo)) & prvStrConector
					Case Else
						' All other types are quoted, with inner quotes doubled. For example,
						' O'Brien becomes 'O''Brien'.
						strResultado += "[@alias] " & pubDt.Rows(intIndice).Item(0).ToString & " " & "'" & Replace(pubDt.Rows(intIndice).Item(1).ToString, "'", "''") & "'" & prvStrConector
				End Select
			End If
		Next 
		If Not clsGenerales.GblEsBlanco(strResultado) Then
			' Cuts the last four characters so the text no longer ends with the connector appended
			' after the final condition.
			strResultado = Microsoft.VisualBasic.Left(strResultado, Len(strResultado) - 4)
		End If
		
		pubStrFiltro = strResultado
		pubBlnAceptar = True
		Me.Close()
		Me.Dispose()
		
		Exit Sub
ErrProcedure: 
		MsgBox(Err.Description, MsgBoxStyle.Critical)
	End Sub
	
	Private Sub cmdCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerrar.Click
		On Error GoTo ErrProcedure
		Me.Close()
		Me.Dispose()
		Exit Sub
ErrProcedure: 
		MsgBox(Err.Description, MsgBoxStyle.Critical)
	End Sub
	
	Private Sub grdOperador_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs) Handles grdOperador.BeforeColUpdate
		On Error GoTo ErrProcedure
		' Column 1 is Dato; operator changes are not checked.
		If e.ColIndex = 1 Then
			If Not clsGenerales.GblEsBlanco(grdOperador.Columns(EnumCol.enumColdato).Value) Then
				' Covers the same numeric codes that cmdAceptar writes unquoted, plus 7, whose
				' value CDec must parse.
				If pubIntTipoDato = 3 Or pubIntTipoDato = 14 Or pubIntTipoDato = 4 Or pubIntTipoDato = 15 Or pubIntTipoDato = 5 Or pubIntTipoDato = 16 Or pubIntTipoDato = 6 Or pubIntTipoDato = 17 Or pubIntTipoDato = 7 Then
					If Not IsNumeric(grdOperador.Columns(EnumCol.enumColdato).Text) Then
						MsgBox("El dato debe ser de tipo numerico.", MsgBoxStyle.Information, "- Msg:")
						grdOperador.Columns(1).Value = ""
						' Cancelling keeps the cursor in the cell after clearing it, so a
						' non-numeric value never reaches the DataTable.
						e.Cancel = True
					End If
				End If
				' Types 2 and 13 are the ones given the ##/##/#### mask in RowColChange; text
				' IsDate rejects is cleared here.
				If pubIntTipoDato = 2 Or pubIntTipoDato = 13 Then
                    If Not IsDate(grdOperador.Columns(EnumCol.enumColdato).Text) Then
                        MsgBox("El dato debe ser de tipo fecha.", MsgBoxStyle.Information, "- Msg:")
                        grdOperador.Columns(1).Value = ""
                        e.Cancel = True
                    End If
				End If
			End If
		End If
		Exit Sub
ErrProcedure: 
		MsgBox(Err.Description, MsgBoxStyle.Critical)
	End Sub
	
	Private Sub grdOperador_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles grdOperador.RowColChange
        ' The column is read before the settings change and reassigned at the end, so the cursor
        ' stays in the same column.
        Dim lngColAct As Integer = grdOperador.Col
        On Error GoTo ErrProcedure
        ' Types 1 and 12 get a data width of 40 and no mask.
        If pubIntTipoDato = 1 Or pubIntTipoDato = 12 Then
            grdOperador.Columns(EnumCol.enumColdato).DataWidth = 40
            grdOperador.Columns(EnumCol.enumColdato).EditMask = ""
        End If
        If pubIntTipoDato = 3 Or pubIntTipoDato = 14 Or pubIntTipoDato = 4 Or pubIntTipoDato = 15 Or pubIntTipoDato = 5 Or pubIntTipoDato = 16 Or pubIntTipoDato = 6 Or pubIntTipoDato = 17 Or pubIntTipoDato = 7 Then
            ' Numeric types have no mask and a DataWidth of 0, leaving the length open; IsNumeric
            ' in BeforeColUpdate does the checking instead.
            grdOperador.Columns(EnumCol.enumColdato).DataWidth = 0
            grdOperador.Columns(EnumCol.enumColdato).EditMask = ""
        End If
        If pubIntTipoDato = 2 Or pubIntTipoDato = 13 Then
            grdOperador.Columns(EnumCol.enumColdato).DataWidth = 0
            grdOperador.Columns(EnumCol.enumColdato).EditMask = "##/##/####"
            ' EditMaskUpdate makes the masked text the stored value, so the date keeps its slashes
            ' when validated and written to the filter.
            grdOperador.Columns(EnumCol.enumColdato).EditMaskUpdate = True
        End If

        'Establecemos el foco
        grdOperador.Col = lngColAct
        Exit Sub
ErrProcedure:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub
End Class
