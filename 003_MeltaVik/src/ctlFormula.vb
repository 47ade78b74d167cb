''' <summary>
''' Builds a row formula by picking from lists, where operands alternate with operators ('+', '-',
''' '*', '/') and ')'; operands are bracketed row references, bracketed constants, bracketed
''' Sumatoria ranges and '('. The formula is kept in name form ("[F&lt;number&gt; &lt;name&gt;]"),
''' and Convertir translates it to and from rowid form ("[Rowid&lt;n&gt;]") and number form
''' ("[Fila&lt;n&gt;]") by scanning the rows recordset given to Iniciar, which must run before
''' anything else. Clicking the text selects one element through SeleccionarOpera, which with
''' EsOperando, EsOperador and EsParentesis writes the shared start, length and kind fields.
''' ProcesarOpera then appends, inserts or replaces text according to the add or modify mode, and
''' RefrescarOpera switches the list between operands and operators. ValidarSintaxis walks the text
''' recursively and records where it failed; cmdValidar_Click reports the outcome through the
''' OnError event, while ValidacionOK hands it back to the caller.
''' </summary>
Public Class ctlFormula

    ' *
    ' * Eventos
    ' *

    Public Event OnError(intNumero As Long, strDescripcion As String)

    ' *
    ' * Datos miembro
    ' *

    Private mvarStrFormula As String
    ''' <summary>
    ''' Number form of the formula, which is otherwise kept in name form in mvarStrFormula and shown
    ''' in txtFormula; Formula and cmdVerCodigo_Click rebuild it from the name form each time before
    ''' using it.
    ''' </summary>
    Private mvarStrFormulaNumero As String
    ''' <summary>
    ''' Rowid form of the formula, as handed in by Iniciar and rebuilt by Formula("ROWID"); Iniciar
    ''' derives the displayed name form from this value.
    ''' </summary>
    Private mvarStrFormulaRowid As String

    ''' <summary>
    ''' Counts of '(' and ')' lying strictly before the edit point mvarIntOperaStart, recomputed by
    ''' ContarParentesis; PoblarOperadores offers ')' only while the first is larger, so ')' can
    ''' only be picked when an unmatched '(' precedes the edit point.
    ''' </summary>
    Private mvarIntParentesisAbiertos As Integer
    Private mvarIntParentesisCerrados As Integer
    ''' <summary>
    ''' Counts of '(' and ')' over the whole formula; ValidacionOK and cmdValidar_Click compare them
    ''' before the syntax walk, and ProcesarOpera bumps them before ContarParentesis recounts them.
    ''' </summary>
    Private mvarIntParentesisAbiertosTotal As Integer
    Private mvarIntParentesisCerradosTotal As Integer

    ''' <summary>
    ''' Holds an enumPidiendo value telling whether lstOpera currently lists operands or operators;
    ''' PedirOperando and PedirOperador set it together with the list contents.
    ''' </summary>
    Private mvarIntPidiendo As Integer
    ''' <summary>
    ''' True only while PoblarOperadores refills the list; optModo_0_Click and optModo_1_Click skip
    ''' their work while it is set.
    ''' </summary>
    Private prvblnPoblarOperadores As Boolean = False
    ''' <summary>
    ''' Current enumModo value, copied from the two mode radio buttons by MantenerModo;
    ''' ProcesarOpera and RefrescarOpera branch on it.
    ''' </summary>
    Private mvarIntOperaModo As Integer
    ''' <summary>
    ''' True when a formula element with nonzero length is selected; it enables modify mode and
    ''' cmdEliminar, and makes add mode insert before the selection instead of appending.
    ''' </summary>
    Private mvarBooOperaSelec As Boolean
    ''' <summary>
    ''' Kind of the selected element: OPERANDO, OPERADOR, "(" , ")" or NULO when the edit point lies
    ''' past the end of the formula.
    ''' </summary>
    Private mvarStrOperaTipo As String
    ''' <summary>
    ''' 1-based start of the selected element; txtFormula.SelectionStart is always set to this minus
    ''' one, so in "[F1 A]+[F2 B]" the second operand has start 8 and caret 7.
    ''' </summary>
    Private mvarIntOperaStart As Integer
    ''' <summary>
    ''' Length of the selected element: 1 for operators and parentheses, bracket-to-bracket width
    ''' for operands (6 for "[F2 B]"), 0 at the end.
    ''' </summary>
    Private mvarIntOperaLongi As Integer

    ''' <summary>
    ''' Location of the element where ValidarSintaxis failed, saved by GuardarOperaError; it is kept
    ''' apart because the walk itself overwrites the selection fields as it moves through the
    ''' formula.
    ''' </summary>
    Private mvarStrOperaTipoV As String
    Private mvarIntOperaStartV As Integer
    Private mvarIntOperaLongiV As Integer

    ''' <summary>
    ''' Text and resource number of the last validation outcome; success is stored here too (108),
    ''' and the pair is what OnError or ValidacionOK passes on.
    ''' </summary>
    Private mvarStrErrorValidacion As String
    Private mvarIntErrorValidacion As Integer

    ''' <summary>
    ''' Rows the formula can reference; every lookup scans it from the first record and puts the
    ''' saved bookmark back, so the current record stays on the row the formula belongs to.
    ''' </summary>
    Public mvarRstFilas As UnoEEDatos.clsRecordset
    ''' <summary>
    ''' Field names supplied by Iniciar for row name, row number, row type and rowid; rows whose
    ''' type field is 0 are never offered as operands or Sumatoria bounds.
    ''' </summary>
    Private mvarStrCampoNombre As String
    Private mvarStrCampoNumero As String
    Private mvarStrCampoTipo As String
    Private mvarStrCampoRowid As String
    ''' <summary>
    ''' Number of the row at the recordset's current record when Iniciar ran, 0 for an empty
    ''' recordset; it is excluded from the Sumatoria lists and caps the second list when the first
    ''' bound lies below it.
    ''' </summary>
    Private mvarIntFilaActual As Long

    ''' <summary>
    ''' Decides what ProcesarOpera does with the chosen list entry and whether
    ''' lstOpera_SelectedIndexChanged reacts to a selection at all.
    ''' </summary>
    Private Enum enumPidiendo
        'valores de la variable mvarIntPidiendo
        enumPidiendoOperando = 1
        enumPidiendoOperador = 2
    End Enum

    ''' <summary>
    ''' Add appends or inserts a new element; modify replaces the selected one, and RefrescarModo
    ''' only allows it while something is selected.
    ''' </summary>
    Private Enum enumModo
        'valores mvarIntOperaModo y optModo(i).Tipo
        enumModoAdicionar = 0
        enumModoModificar = 1
    End Enum

    ''' <summary>
    ''' Single-character tokens; outside bracketed operands the formula text contains only
    ''' parentheses and the four operator signs, which Convertir copies unchanged.
    ''' </summary>
    Private Const constStrPunto As String = "."
    Private Const constStrEspacio As String = " "
    Private Const constStrVacio As String = ""
    Private Const constStrComa As String = ","
    Private Const constStrSuma As String = "+"
    Private Const constStrResta As String = "-"
    Private Const constStrDivision As String = "/"
    Private Const constStrMultiplicacion As String = "*"
    Private Const constStrParentesisAbierto As String = "("
    Private Const constStrParentesisCerrado As String = ")"
    Private Const constStrMenor As String = "<"
    Private Const constStrMayor As String = ">"
    Private Const constStrCorcheteAbierto As String = "["
    Private Const constStrCorcheteCerrado As String = "]"

    ''' <summary>
    ''' Kind names shared by SeleccionarOpera, TipoOperaAnterior, RefrescarOpera and
    ''' ValidarSintaxis; NOMBRE, ROWID and NUMERO pick the reference form in Formula and Convertir,
    ''' and ABRIR and CERRAR pick which parenthesis EsParentesis tests.
    ''' </summary>
    Private Const constStrOperando As String = "OPERANDO"
    Private Const constStrOperador As String = "OPERADOR"
    Private Const constStrAbrir As String = "ABRIR"
    Private Const constStrCerrar As String = "CERRAR"
    Private Const constStrNombre As String = "NOMBRE"
    Private Const constStrRowid As String = "ROWID"
    Private Const constStrNumero As String = "NUMERO"
    Private Const constStrNulo As String = "NULO"

    ''' <summary>
    ''' Returns the formula in the form named by strTipo, compared without regard to case; the
    ''' number and rowid forms are rebuilt through Convertir on each call, so they follow the
    ''' recordset at that moment, and any other value matches no case and returns Nothing.
    ''' </summary>
    Public Function Formula(strTipo As String) As String
        ' ---------------------------------------------------------------
        ' Objetivo: Retornar el contenido de la formula
        ' ---------------------------------------------------------------

        Select Case UCase(strTipo)
            Case constStrNombre
                Formula = mvarStrFormula
            Case constStrNumero
                mvarStrFormulaNumero = Convertir(mvarStrFormula, constStrNombre, constStrNumero)
                Formula = mvarStrFormulaNumero
            Case constStrRowid
                mvarStrFormulaRowid = Convertir(mvarStrFormula, constStrNombre, constStrRowid)
                Formula = mvarStrFormulaRowid
        End Select
    End Function

    ''' <summary>
    ''' Must be called before any other member, since every lookup reads Filas and the four field
    ''' names stored here; it also resets the mode to add, puts the edit point at the end and fills
    ''' both Sumatoria lists.
    ''' </summary>
    Public Sub Iniciar(FormulaNombre As String, FormulaRowid As String, Filas As UnoEEDatos.clsRecordset, CampoNombre As String, CampoNumero As String, CampoTipo As String, CampoRowid As String)

        mvarStrFormula = FormulaNombre
        mvarStrFormulaRowid = FormulaRowid
        mvarRstFilas = Filas
        mvarStrCampoNombre = CampoNombre
        mvarStrCampoNumero = CampoNumero
        mvarStrCampoTipo = CampoTipo
        mvarStrCampoRowid = CampoRowid
        ' The displayed name form is rebuilt from the rowid form: with a row numbered 3, named
        ' "Ventas" and having rowid 57, "[Rowid57]" becomes "[F3 Ventas]"; a rowid no row carries
        ' becomes "[Error]".
        mvarStrFormula = Convertir(mvarStrFormulaRowid, constStrRowid, constStrNombre)
        txtFormula.Text = mvarStrFormula
        ' Edit point just past the last character, so a newly picked element is appended unless
        ' the user clicks inside the formula.
        mvarIntOperaStart = Len(mvarStrFormula) + 1
        mvarStrOperaTipo = constStrNulo
        mvarBooOperaSelec = False
        ' CheckedTrue selects add mode and MantenerModo copies it into mvarIntOperaModo before
        ' RefrescarModo and RefrescarOpera read it.
        CheckedTrue()
        MantenerModo()
        RefrescarModo()
        ' Passing length plus one counts every parenthesis as lying before the edit point, and
        ' this must happen before RefrescarOpera so PoblarOperadores knows whether to offer ')'.
        ContarParentesis(Len(mvarStrFormula) + 1)
        RefrescarOpera()
        RefrescarBotones()
        With txtFormula
            .Text = mvarStrFormula
            .SelectionStart = mvarIntOperaStart - 1
            .SelectionLength = mvarIntOperaLongi
        End With

        ' Obtener fila actual
        mvarIntFilaActual = 0
        With mvarRstFilas
            ' A recordset that is both at EOF and BOF has no rows, so the current row number stays
            ' 0.
            If Not (.EOF And .BOF) Then
                mvarIntFilaActual = .Fields(mvarStrCampoNumero).Value
            End If
        End With

        ' Poblar combos 1 y 2 con las filas disponibles en sumatoria
        PoblarSumatoria(cboSumatoria1, 0, MaximaFila())

        ' With eligible rows 1 to 10 and current row 6, MaximaFila is 10 and MinimaFila is 1, so
        ' the second list gets rows 2 to 5; with current row 0, MinimaFila is not below it and the
        ' list runs from above the minimum through the maximum.
        If MinimaFila() < mvarIntFilaActual Then
            PoblarSumatoria(cboSumatoria2, MinimaFila(), mvarIntFilaActual)
        Else
            PoblarSumatoria(cboSumatoria2, MinimaFila(), MaximaFila() + 1)
        End If

        'boton de validar
        cmdValidar.Enabled = (Len(txtFormula.Text) > 0)
        ' The validate and view-code buttons start enabled only when the loaded formula has text;
        ' applying an element enables them and cmdLimpiar_Click disables them again.
        cmdVerCodigo.Enabled = cmdValidar.Enabled

    End Sub

    ''' <summary>
    ''' Walks the formula one element at a time and rebuilds it with each bracketed row reference
    ''' translated; strTipo is the source form and strTipoSalida the target. Only name and rowid
    ''' sources are handled: name to rowid or number, and rowid to name or number, each translated
    ''' through the recordset lookups below. Constants are copied as they are.
    ''' </summary>
    Public Function Convertir(strFormula As String, strTipo As String, strTipoSalida As String) As String
        ' ---------------------------------------------------------------
        ' Objetivo: Convertir la formula de un tipo de referencia de filas
        '           (nombre, rowid o número) a otro
        ' ---------------------------------------------------------------

        Dim strResultado As String
        Dim intLongiFormula As Integer
        Dim intPos As Integer
        Dim intFin As Integer
        Dim intLongiOpera As Integer
        Dim strOperando As String
        Dim lngRowid As Long
        Dim strOperando1 As String
        Dim lngRowid1 As Long
        Dim strOperando2 As String
        Dim lngRowid2 As Long
        Dim strNombre As String
        Dim strNombre1 As String
        Dim strNombre2 As String
        Dim lngValor As Long
        Dim lngValor1 As Long
        Dim lngValor2 As Long
        Dim intLongi1 As Integer
        Dim intLongi2 As Integer
        Dim intComa As Integer
        Dim strSumando1 As String
        Dim strSumando2 As String

        ' The result is built by concatenation, so an empty formula yields an empty string without
        ' entering the loop.
        strResultado = constStrVacio
        intLongiFormula = Len(strFormula)

        If intLongiFormula > 0 Then
            intPos = 1
            Do While intPos <= intLongiFormula
                Select Case Mid(strFormula, intPos, 1)

                    ' Parentheses and operators are one character each and pass through unchanged
                    ' in every form.
                    Case constStrParentesisAbierto, constStrParentesisCerrado, constStrSuma, constStrResta, constStrMultiplicacion, constStrDivision
                        strResultado = strResultado & Mid(strFormula, intPos, 1)
                        intPos = intPos + 1

                    Case constStrCorcheteAbierto
                        ' Buscar el corchete que cierra el operando
                        intLongiOpera = 1
                        ' Scans forward to the closing ']' while counting the operand width
                        ' including both brackets; for "[F3 Ventas]" intLongiOpera ends at 11 and
                        ' intFin on the ']'.
                        For intFin = intPos + 1 To intLongiFormula
                            intLongiOpera = intLongiOpera + 1
                            If Mid(strFormula, intFin, 1) = constStrCorcheteCerrado Then
                                Exit For
                            End If
                        Next intFin

                        ' A constant is recognised by the character after '[' being a digit, '.'
                        ' or '-'; row references start with "F", "Rowid" or "Fila" and never
                        ' match, so a constant such as "[-2.5]" is copied in every form.
                        If InStr("0123456789.-", Mid(strFormula, intPos + 1, 1)) > 0 Then
                            ' Constante
                            strResultado = strResultado & Mid(strFormula, intPos, intLongiOpera)

                        ElseIf Mid(strFormula, intPos + 1, 10) = "Sumatoria<" Then
                            ' Sumatoria
                            intComa = InStr(intPos + 1, strFormula, ",")
                            intLongi1 = intComa - (intPos + 11)
                            intLongi2 = intFin - 2 - intComa

                            Select Case UCase(strTipo)
                                Case constStrNombre
                                    strOperando1 = Mid(strFormula, intPos + 11, intLongi1)
                                    Select Case UCase(strTipoSalida)
                                        Case constStrRowid
                                            lngValor1 = ConvertirNombreRowid(strOperando1)
                                            strSumando1 = "Rowid" & Trim(Str(lngValor1))
                                        Case constStrNumero
                                            lngValor1 = ConvertirNombreNumero(strOperando1)
                                            strSumando1 = "Fila" & Trim(Str(lngValor1))
                                    End Select
                                Case constStrRowid
                                    ' In rowid form the bound text starts with "Rowid", so five
                                    ' characters are skipped: in "[Sumatoria<Rowid7,Rowid9>]" the
                                    ' comma is at 18, intLongi1 is 6 and the slice from position
                                    ' 17 of length 1 is "7".
                                    strOperando1 = Mid(strFormula, intPos + 16, intLongi1 - 5)
                                    lngRowid1 = CLng(Val(strOperando1))
                                    Select Case UCase(strTipoSalida)
                                        Case constStrNombre
                                            strNombre1 = ConvertirRowidNombre(lngRowid1)
                                            strSumando1 = strNombre1
                                        Case constStrNumero
                                            lngValor1 = ConvertirRowidNumero(lngRowid1)
                                            strSumando1 = "Fila" & Trim(Str(lngValor1))
                                    End Select
                            End Select

                            ' The second bound follows the comma; in rowid form the comma and
                            ' "Rowid" are skipped, so the example above gives intLongi2 = 26-2-18
                            ' = 6 and the slice "9" from position 24.
                            Select Case UCase(strTipo)
                                Case constStrNombre
                                    strOperando2 = Mid(strFormula, intComa + 1, intLongi2)
                                    Select Case UCase(strTipoSalida)
                                        Case constStrRowid
                                            lngValor2 = ConvertirNombreRowid(strOperando2)
                                            strSumando2 = "Rowid" & Trim(Str(lngValor2))
                                        Case constStrNumero
                                            lngValor2 = ConvertirNombreNumero(strOperando2)
                                            strSumando2 = "Fila" & Trim(Str(lngValor2))
                                    End Select
                                Case constStrRowid
                                    strOperando2 = Mid(strFormula, intComa + 6, intLongi2 - 5)
                                    lngRowid2 = CLng(Val(strOperando2))
                                    Select Case UCase(strTipoSalida)
                                        Case constStrNombre
                                            strNombre2 = ConvertirRowidNombre(lngRowid2)
                                            strSumando2 = strNombre2
                                        Case constStrNumero
                                            lngValor2 = ConvertirRowidNumero(lngRowid2)
                                            strSumando2 = "Fila" & Trim(Str(lngValor2))
                                    End Select
                            End Select

                            ' Bounds are written without their own brackets, in the same "F<n>
                            ' <name>" shape that ProcesarOpera takes from the combo text, so
                            ' name-form Sumatoria operands convert back and forth.
                            strResultado = strResultado & "[Sumatoria<" & strSumando1 & "," & strSumando2 & ">]"

                        Else
                            ' Fila
                            Select Case UCase(strTipo)
                                Case constStrNombre
                                    ' Dropping both brackets leaves "F3 Ventas", which FilaNombre
                                    ' and FilaNumero split into the name and the number that must
                                    ' both match a row.
                                    strOperando = Mid(strFormula, intPos + 1, intLongiOpera - 2)
                                    Select Case UCase(strTipoSalida)
                                        Case constStrRowid
                                            lngValor = ConvertirNombreRowid(strOperando)
                                            strResultado = strResultado & "[Rowid" & Trim(Str(lngValor)) & "]"
                                        Case constStrNumero
                                            lngValor = ConvertirNombreNumero(strOperando)
                                            strResultado = strResultado & "[Fila" & Trim(Str(lngValor)) & "]"
                                    End Select
                                Case constStrRowid
                                    ' Skipping "[Rowid" and the closing bracket leaves the digits:
                                    ' "[Rowid57]" has width 9, so the slice from position 7 of
                                    ' length 2 is "57".
                                    strOperando = Mid(strFormula, intPos + 6, intLongiOpera - 7)
                                    lngRowid = CLng(Val(strOperando))
                                    Select Case UCase(strTipoSalida)
                                        Case constStrNombre
                                            strNombre = ConvertirRowidNombre(lngRowid)
                                            strResultado = strResultado & "[" & strNombre & "]"
                                        Case constStrNumero
                                            lngValor = ConvertirRowidNumero(lngRowid)
                                            strResultado = strResultado & "[Fila" & Trim(Str(lngValor)) & "]"
                                    End Select
                            End Select
                        End If

                        ' intLongiOpera spans the whole operand including ']', so the next
                        ' character read is the one following it.
                        intPos = intPos + intLongiOpera

                End Select
            Loop
        End If

        Return strResultado
    End Function

    ''' <summary>
    ''' Runs the same checks as cmdValidar_Click but returns the outcome through the two ByRef
    ''' arguments and the Boolean result instead of raising OnError; on success the user's selection
    ''' is put back, and on failure the faulty element is selected in txtFormula.
    ''' </summary>
    Public Function ValidacionOK(ByRef lngErrMensaje As Long, ByRef strMensaje As String) As Boolean
        ' ---------------------------------------------------------------
        ' Objetivo: Validar la formula y obtener el mensaje del resultado
        ' ---------------------------------------------------------------

        Dim strOperaTipo As String
        Dim intOperaLongi As Integer
        Dim intOperaStart As Integer
        Dim intReturn As Integer

        ' A surplus of '(' gets the number still open, so 3 opened and 1 closed puts 2 in place of
        ' "%". A surplus of ')' gets the unbalanced message, as in cmdValidar.
        If mvarIntParentesisAbiertosTotal > mvarIntParentesisCerradosTotal Then
            mvarStrErrorValidacion = ReemplazarCadenaEnTexto(LeerRecursoCadena(107), "%", Trim(Str(mvarIntParentesisAbiertosTotal - mvarIntParentesisCerradosTotal)))
            mvarIntErrorValidacion = 107
            lngErrMensaje = mvarIntErrorValidacion
            strMensaje = mvarStrErrorValidacion
            ValidacionOK = False
        ElseIf mvarIntParentesisAbiertosTotal < mvarIntParentesisCerradosTotal Then
            mvarStrErrorValidacion = LeerRecursoCadena(109)
            mvarIntErrorValidacion = 109
            lngErrMensaje = mvarIntErrorValidacion
            strMensaje = mvarStrErrorValidacion
            ValidacionOK = False
        Else
            ' The selection is saved because ValidarSintaxis moves it through SeleccionarOpera
            ' while walking the formula.
            intOperaStart = mvarIntOperaStart
            intOperaLongi = mvarIntOperaLongi
            strOperaTipo = mvarStrOperaTipo

            mvarStrErrorValidacion = constStrVacio
            ' Starts the walk at the first character; an empty formula has balanced counts of
            ' zero, so it reaches here and fails at once with 102 because position 1 lies past its
            ' end.
            intReturn = ValidarSintaxis(1)

            If intReturn = 0 Then
                ' Correcto
                ' Restaurar los datos
                mvarIntOperaStart = intOperaStart
                mvarIntOperaLongi = intOperaLongi
                mvarStrOperaTipo = strOperaTipo
                mvarStrErrorValidacion = LeerRecursoCadena(108)
                mvarIntErrorValidacion = 108
                lngErrMensaje = mvarIntErrorValidacion
                strMensaje = mvarStrErrorValidacion
                ValidacionOK = True
            Else
                ' Error
                ' Seleccionar la opera en donde está el error
                mvarIntOperaStart = mvarIntOperaStartV
                mvarIntOperaLongi = mvarIntOperaLongiV
                mvarStrOperaTipo = mvarStrOperaTipoV
                With txtFormula
                    .Focus()
                    .SelectionStart = mvarIntOperaStart - 1
                    .SelectionLength = mvarIntOperaLongi
                End With
                RefrescarModo()
                RefrescarOpera()
                RefrescarBotones()
                lngErrMensaje = mvarIntErrorValidacion
                strMensaje = mvarStrErrorValidacion
                ValidacionOK = False
            End If

            txtFormula.Focus()
        End If

    End Function

    ''' <summary>
    ''' Reads the digits between the leading "F" and the first space: for "F12 Ventas" the space is
    ''' at 4, so two characters from position 2 give 12.
    ''' </summary>
    Private Function FilaNumero(strNumeroNombre As String) As Long
        ' ---------------------------------------------------------------
        ' Objetivo: Obtener el número de fila de un texto "F<número> <nombre>"
        ' ---------------------------------------------------------------
        Dim lngPosEspacio As Long
        Dim lngLongi As Long

        lngPosEspacio = InStr(strNumeroNombre, constStrEspacio)
        lngLongi = lngPosEspacio - 2
        FilaNumero = CLng(Val(Mid(strNumeroNombre, 2, CInt(lngLongi))))
    End Function

    ''' <summary>
    ''' Takes everything after the first space, so names may contain spaces: for "F12 Ventas" the
    ''' length is 10-4 = 6 and Substring(4, 6) gives "Ventas".
    ''' </summary>
    Private Function FilaNombre(strNumeroNombre As String) As String
        ' ---------------------------------------------------------------
        ' Objetivo: Obtener el nombre de fila de un texto "F<número> <nombre>"
        ' ---------------------------------------------------------------
        Dim lngPosEspacio As Long
        Dim lngLongi As Long

        lngPosEspacio = InStr(strNumeroNombre, constStrEspacio)
        lngLongi = Len(strNumeroNombre) - lngPosEspacio
        FilaNombre = strNumeroNombre.Substring(CInt(Len(strNumeroNombre) - lngLongi), CInt(lngLongi))
    End Function

    ''' <summary>
    ''' Finds the row whose trimmed name and number both match the "F&lt;n&gt; &lt;name&gt;" text
    ''' and returns its rowid, or 0 when none matches or the recordset is empty; the bookmark is put
    ''' back on both exits.
    ''' </summary>
    Private Function ConvertirNombreRowid(ByRef strOperando As String) As Long
        ' ---------------------------------------------------------------
        ' Objetivo: Obtener el rowid de la fila a partir de su nombre
        ' ---------------------------------------------------------------
        Dim varBmk As Object

        ConvertirNombreRowid = 0
        With mvarRstFilas
            If Not (.EOF And .BOF) Then
                varBmk = .Bookmark
                .MoveFirst(False, True)
                While Not .EOF
                    ' The number is compared too, so two rows sharing a name resolve to the one
                    ' with the referenced number.
                    If (FilaNombre(strOperando) = Trim(.Fields(mvarStrCampoNombre).Value)) And (FilaNumero(strOperando) = .Fields(mvarStrCampoNumero).Value) Then
                        ConvertirNombreRowid = .Fields(mvarStrCampoRowid).Value
                        .Bookmark = varBmk
                        Exit Function
                    End If
                    .MoveNext(False)
                End While
                .Bookmark = varBmk
            End If
        End With
    End Function

    ''' <summary>
    ''' Uses the same name-and-number match as ConvertirNombreRowid but returns the row number, so a
    ''' reference to a row that no longer exists yields 0 and is written as "[Fila0]".
    ''' </summary>
    Private Function ConvertirNombreNumero(ByRef strOperando As String) As Long
        ' ---------------------------------------------------------------
        ' Objetivo: Obtener el número de la fila a partir de su nombre
        ' ---------------------------------------------------------------
        Dim varBmk As Object

        ConvertirNombreNumero = 0
        With mvarRstFilas
            If Not (.EOF And .BOF) Then
                varBmk = .Bookmark
                .MoveFirst(False, True)
                While Not .EOF
                    If (FilaNombre(strOperando) = Trim(.Fields(mvarStrCampoNombre).Value)) And (FilaNumero(strOperando) = .Fields(mvarStrCampoNumero).Value) Then
                        ConvertirNombreNumero = .Fields(mvarStrCampoNumero).Value
                        .Bookmark = varBmk
                        Exit Function
                    End If
                    .MoveNext(False)
                End While
                .Bookmark = varBmk
            End If
        End With
    End Function

    ''' <summary>
    ''' Returns the "F&lt;n&gt; &lt;name&gt;" text for the row with this rowid, or the text "Error"
    ''' when no row carries it.
    ''' </summary>
    Private Function ConvertirRowidNombre(ByRef intRowid As Long) As String
        ' ---------------------------------------------------------------
        ' Objetivo: Obtener el nombre de la fila a partir de su rowid
        ' ---------------------------------------------------------------
        Dim varBmk As Object

        ConvertirRowidNombre = "Error"
        With mvarRstFilas
            If Not (.EOF And .BOF) Then
                varBmk = .Bookmark
                .MoveFirst(False, True)
                While Not .EOF
                    If intRowid = .Fields(mvarStrCampoRowid).Value Then
                        ' Builds the same "F<n> <name>" shape that FilaNumero and FilaNombre
                        ' parse, so rowid to name and name to rowid are inverse lookups.
                        ConvertirRowidNombre = "F" & Trim(Str(.Fields(mvarStrCampoNumero).Value)) & constStrEspacio & Trim(.Fields(mvarStrCampoNombre).Value)
                        .Bookmark = varBmk
                        Exit Function
                    End If
                    .MoveNext(False)
                End While
                .Bookmark = varBmk
            End If
        End With
    End Function

    ''' <summary>
    ''' Returns the row number for a rowid, or 0 when no row carries it or the recordset is empty.
    ''' </summary>
    Private Function ConvertirRowidNumero(ByRef intRowid As Long) As Long
        ' ---------------------------------------------------------------
        ' Objetivo: Obtener el número de la fila a partir de su rowid
        ' ---------------------------------------------------------------
        Dim varBmk As Object

        ConvertirRowidNumero = 0
        With mvarRstFilas
            If Not (.EOF And .BOF) Then
                varBmk = .Bookmark
                .MoveFirst(False, True)
                While Not .EOF
                    If intRowid = .Fields(mvarStrCampoRowid).Value Then
                        ConvertirRowidNumero = .Fields(mvarStrCampoNumero).Value
                        .Bookmark = varBmk
                        Exit Function
                    End If
                    .MoveNext(False)
                End While
                .Bookmark = varBmk
            End If
        End With
    End Function

    ''' <summary>
    ''' Returns the rowid for a row number, or 0 when no row has that number; the first matching
    ''' record in recordset order wins.
    ''' </summary>
    Private Function ConvertirNumeroRowid(ByRef intNumero As Long) As Long
        ' ---------------------------------------------------------------
        ' Objetivo: Obtener el rowid de la fila a partir de su número
        ' ---------------------------------------------------------------
        Dim varBmk As Object

        ConvertirNumeroRowid = 0
        With mvarRstFilas
            If Not (.EOF And .BOF) Then
                varBmk = .Bookmark
                .MoveFirst(False, True)
                While Not .EOF
                    If intNumero = .Fields(mvarStrCampoNumero).Value Then
                        ConvertirNumeroRowid = .Fields(mvarStrCampoRowid).Value
                        .Bookmark = varBmk
                        Exit Function
                    End If
                    .MoveNext(False)
                End While
                .Bookmark = varBmk
            End If
        End With
    End Function

    ''' <summary>
    ''' Returns the "F&lt;n&gt; &lt;name&gt;" text for a row number, or "Error" when no row has that
    ''' number.
    ''' </summary>
    Private Function ConvertirNumeroNombre(ByRef intNumero As Long) As String
        ' ---------------------------------------------------------------
        ' Objetivo: Obtener el nombre de la fila a partir de su número
        ' ---------------------------------------------------------------
        Dim varBmk As Object

        ConvertirNumeroNombre = "Error"
        With mvarRstFilas
            If Not (.EOF And .BOF) Then
                varBmk = .Bookmark
                .MoveFirst(False, True)
                While Not .EOF
                    If intNumero = .Fields(mvarStrCampoNumero).Value Then
                        ConvertirNumeroNombre = "F" & Trim(Str(.Fields(mvarStrCampoNumero).Value)) & constStrEspacio & Trim(.Fields(mvarStrCampoNombre).Value)
                        .Bookmark = varBmk
                        Exit Function
                    End If
                    .MoveNext(False)
                End While
                .Bookmark = varBmk
            End If
        End With
    End Function

    ''' <summary>
    ''' Switches the list into operand mode: the state field is set first so
    ''' lstOpera_SelectedIndexChanged, fired by PoblarOperandos, takes the operand branch.
    ''' </summary>
    Private Sub PedirOperando()
        ' ---------------------------------------------------------------
        ' Objetivo: Cambiar la lista para pedir un operando
        ' ---------------------------------------------------------------
        mvarIntPidiendo = enumPidiendo.enumPidiendoOperando
        Frame1.Text = LeerRecursoCadena(120)
        PoblarOperandos()
    End Sub

    ''' <summary>
    ''' Lists the three fixed entries first, at indices 0 to 2, which ProcesarOpera turns into '('
    ''' (116), a Sumatoria (117) and a constant (118), then one bracketed "[F&lt;n&gt;
    ''' &lt;name&gt;]" entry per eligible row.
    ''' </summary>
    Private Sub PoblarOperandos()
        ' ---------------------------------------------------------------
        ' Objetivo: Poblar la lista con los operandos disponibles
        ' ---------------------------------------------------------------
        lstOpera.Clear()
        lstOpera.AddItem(LeerRecursoCadena(116), -1)
        lstOpera.AddItem(LeerRecursoCadena(117), -1)
        lstOpera.AddItem(LeerRecursoCadena(118), -1)

        Dim varBmk As Object
        With mvarRstFilas
            If Not (.EOF And .BOF) Then
                varBmk = .Bookmark
                .MoveFirst(False, True)
                While Not .EOF
                    ' Skips rows of type 0 and the record the bookmark was saved on, which is the
                    ' formula's own row, so a formula cannot reference its own row directly.
                    If (.Fields(mvarStrCampoTipo).Value <> 0) And (varBmk <> .Bookmark) Then
                        lstOpera.AddItem("[F" & Trim(Str(.Fields(mvarStrCampoNumero).Value)) & constStrEspacio & Trim(.Fields(mvarStrCampoNombre).Value) & "]", -1)
                    End If
                    .MoveNext(False)
                End While
                .Bookmark = varBmk
            End If
        End With

        ' Selecting the first entry fires lstOpera_SelectedIndexChanged, which hides the constant
        ' and Sumatoria controls because entry 0 is the '(' entry.
        CType(lstOpera, ListBox).SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Switches the list into operator mode; the state field is set before the list is filled so
    ''' the selection change that follows does nothing.
    ''' </summary>
    Private Sub PedirOperador()
        ' ---------------------------------------------------------------
        ' Objetivo: Cambiar la lista para pedir un operador
        ' ---------------------------------------------------------------
        mvarIntPidiendo = enumPidiendo.enumPidiendoOperador
        Frame1.Text = LeerRecursoCadena(121)
        PoblarOperadores()
    End Sub

    ''' <summary>
    ''' Refills the list with operators and hides the operand controls; the flag is raised around
    ''' the work so the mode radio handlers skip it.
    ''' </summary>
    Private Sub PoblarOperadores()
        ' ---------------------------------------------------------------
        ' Objetivo: Poblar la lista con los operadores disponibles
        ' ---------------------------------------------------------------
        prvblnPoblarOperadores = True
        lstOpera.Clear()
        ' ')' is offered only when more '(' than ')' precede the edit point: in "(([F1 A])" two
        ' are open and one closed, so it still appears.
        If mvarIntParentesisAbiertos > mvarIntParentesisCerrados Then
            lstOpera.AddItem(LeerRecursoCadena(119), -1)
        End If
        lstOpera.AddItem(LeerRecursoCadena(112), -1)
        lstOpera.AddItem(LeerRecursoCadena(113), -1)
        lstOpera.AddItem(LeerRecursoCadena(114), -1)
        lstOpera.AddItem(LeerRecursoCadena(115), -1)
        lstOpera.SelectedIndex = 0

        ' Escondiendo los botones de la sección de operando
        cboSumatoria1.Visible = False
        cboSumatoria2.Visible = False
        ctlConstante.Visible = False
        cmdAplicar.Visible = False
        prvblnPoblarOperadores = False
    End Sub

    ''' <summary>
    ''' Rebuilds the second Sumatoria list so its bound lies above the chosen first one; with
    ''' current row 6, picking row 2 offers rows 3 to 5, and picking row 7 offers rows 8 up to the
    ''' maximum.
    ''' </summary>
    Private Sub cboSumatoria1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboSumatoria1.SelectedIndexChanged
        ' ---------------------------------------------------------------
        ' Objetivo: Despoblar la lista 2 de sumatoria de acuerdo a lo
        '           que se vaya eligiendo en la lista 1
        ' ---------------------------------------------------------------

        Dim lngNumero As Long

        ' The combo entries have the "F<n> <name>" shape written by PoblarSumatoria, so FilaNumero
        ' can read the row number back.
        lngNumero = FilaNumero(cboSumatoria1.Items(cboSumatoria1.ListIndex))

        If lngNumero < mvarIntFilaActual Then
            PoblarSumatoria(cboSumatoria2, lngNumero, mvarIntFilaActual)
        Else
            PoblarSumatoria(cboSumatoria2, lngNumero, MaximaFila() + 1)
        End If

        ' The second list may now be empty, which RefrescarAplicar turns into a disabled apply
        ' button.
        RefrescarAplicar()
    End Sub

    ''' <summary>
    ''' Applies a constant or Sumatoria, which need this button because lstOpera_DoubleClick ignores
    ''' those two entries, then hides the operand controls again.
    ''' </summary>
    Private Sub cmdAplicar_Click(sender As System.Object, e As System.EventArgs) Handles cmdAplicar.Click
        ' ---------------------------------------------------------------
        ' Objetivo: Aplicar el operando que se eligió en la lista
        ' ---------------------------------------------------------------

        cmdValidar.Enabled = True
        cmdVerCodigo.Enabled = True

        ProcesarOpera()

        ' Escondiendo los botones de la sección de operando
        cboSumatoria1.Visible = False
        cboSumatoria2.Visible = False
        ctlConstante.Visible = False
        cmdAplicar.Visible = False

    End Sub

    ''' <summary>
    ''' Cuts the selected element out of the formula and selects whatever element now starts at the
    ''' same place; with "[F1 A]+[F2 B]" and the '+' selected, the result is "[F1 A][F2 B]" with
    ''' "[F2 B]" selected at start 7.
    ''' </summary>
    Private Sub cmdEliminar_Click(sender As System.Object, e As System.EventArgs) Handles cmdEliminar.Click
        ' ---------------------------------------------------------------
        ' Objetivo: Eliminar el operando seleccionado de la formula
        ' ---------------------------------------------------------------

        Dim strTempo As String
        Dim intPosRel As Integer
        Dim blnSeleccionado As Boolean

        strTempo = constStrVacio
        If mvarIntOperaStart > 1 Then
            strTempo = strTempo + Mid(mvarStrFormula, 1, mvarIntOperaStart - 1)
        End If
        ' Position just past the kept prefix, where the text following the removed element now
        ' begins.
        intPosRel = Len(strTempo) + 1
        ' The tail is appended only when the removed element was not the last one; otherwise the
        ' prefix alone remains.
        If mvarIntOperaStart + mvarIntOperaLongi <= Len(mvarStrFormula) Then
            strTempo = strTempo + Mid(mvarStrFormula, mvarIntOperaStart + mvarIntOperaLongi, Len(mvarStrFormula) - (mvarIntOperaStart + mvarIntOperaLongi) + 1)
        End If

        mvarStrFormula = strTempo

        blnSeleccionado = False
        ' SeleccionarOpera sets the start, length and kind for the element at the cut point, or
        ' the end-of-formula state when nothing follows it.
        SeleccionarOpera(intPosRel, blnSeleccionado)

        If blnSeleccionado Then
            txtFormula.SelectionLength = mvarIntOperaLongi
            If txtFormula.SelectionLength > 0 Then
                mvarBooOperaSelec = True
            Else
                mvarBooOperaSelec = False
            End If
        Else
            mvarBooOperaSelec = False
        End If

        ' Recounted from the new text so the ')' offer and the balance check see the removal.
        ContarParentesis(mvarIntOperaStart)

        With txtFormula
            .Text = mvarStrFormula
            .Focus()
            .SelectionStart = mvarIntOperaStart - 1
            .SelectionLength = mvarIntOperaLongi
        End With

        RefrescarModo()
        RefrescarOpera()
        RefrescarBotones()

    End Sub

    ''' <summary>
    ''' Empties the formula and resets the selection, mode and parenthesis counts, then asks for an
    ''' operand since a formula must begin with one.
    ''' </summary>
    Private Sub cmdLimpiar_Click(sender As System.Object, e As System.EventArgs) Handles cmdLimpiar.Click
        ' ---------------------------------------------------------------
        ' Objetivo: Eliminar toda la formula
        ' ---------------------------------------------------------------

        cmdValidar.Enabled = False
        cmdVerCodigo.Enabled = False

        mvarStrFormula = constStrVacio
        txtFormula.Text = mvarStrFormula
        mvarBooOperaSelec = False
        mvarStrOperaTipo = constStrNulo
        CheckedTrue()
        MantenerModo()
        RefrescarModo()
        RefrescarOpera()
        RefrescarBotones()
        ' With an empty formula all four counters end at 0.
        ContarParentesis(Len(mvarStrFormula) + 1)
        PedirOperando()

    End Sub

    ''' <summary>
    ''' Validates the formula and reports the outcome through OnError via MostrarMensaje; an empty
    ''' formula produces no message, and unbalanced parentheses in either direction produce 109
    ''' before the syntax walk runs.
    ''' </summary>
    Private Sub cmdValidar_Click(sender As System.Object, e As System.EventArgs) Handles cmdValidar.Click
        ' ---------------------------------------------------------------
        ' Objetivo: Validar que la formula sea correcta
        ' ---------------------------------------------------------------

        Dim strOperaTipo As String
        Dim intOperaLongi As Integer
        Dim intOperaStart As Integer
        Dim intReturn As Integer

        ' === Caso especial 1
        ' === La formula está vacía
        ' ===
        If mvarStrFormula = constStrVacio Then
            Exit Sub
        End If

        ' === Caso especial 2
        ' === Los paréntesis no están equilibrados
        ' ===
        If mvarIntParentesisAbiertosTotal <> mvarIntParentesisCerradosTotal Then
            mvarStrErrorValidacion = LeerRecursoCadena(109)
            mvarIntErrorValidacion = 109
            MostrarMensaje(mvarIntErrorValidacion, mvarStrErrorValidacion)
            Exit Sub
        End If

        ' Saved because ValidarSintaxis moves the selection fields while walking; they are put
        ' back only when the walk succeeds.
        intOperaStart = mvarIntOperaStart
        intOperaLongi = mvarIntOperaLongi
        strOperaTipo = mvarStrOperaTipo

        mvarStrErrorValidacion = constStrVacio
        intReturn = ValidarSintaxis(1)

        If intReturn = 0 Then
            ' Correcto
            ' Restaurar los datos
            mvarIntOperaStart = intOperaStart
            mvarIntOperaLongi = intOperaLongi
            mvarStrOperaTipo = strOperaTipo
            ' Desplegar mensaje de validación OK
            mvarStrErrorValidacion = LeerRecursoCadena(108)
            mvarIntErrorValidacion = 108
            MostrarMensaje(mvarIntErrorValidacion, mvarStrErrorValidacion)
        Else
            ' Error
            ' Seleccionar la opera en donde está el error
            mvarIntOperaStart = mvarIntOperaStartV
            mvarIntOperaLongi = mvarIntOperaLongiV
            mvarStrOperaTipo = mvarStrOperaTipoV
            With txtFormula
                .Focus()
                .SelectionStart = mvarIntOperaStart - 1
                .SelectionLength = mvarIntOperaLongi
            End With
            RefrescarModo()
            RefrescarOpera()
            RefrescarBotones()
            ' Desplegar mensaje de error
            MostrarMensaje(mvarIntErrorValidacion, mvarStrErrorValidacion)
        End If

        txtFormula.Focus()

    End Sub

    ''' <summary>
    ''' Recursive walk over the formula starting at intOperaStart, expecting an operand there; it
    ''' returns 0 when the walk succeeds and a nonzero code per failure, storing the message and
    ''' location. The ByRef start is how an inner call reports where it stopped at ')' to the
    ''' enclosing '(' level. Balance is checked by the callers beforehand, since this walk stops
    ''' with 0 at the first ')' that follows an operand at any depth.
    ''' </summary>
    Private Function ValidarSintaxis(ByRef intOperaStart As Integer) As Integer
        ' ---------------------------------------------------------------
        ' Objetivo: validacion rescriva que verifica la sintaxis de la
        '           formula que se está ingresando
        ' ---------------------------------------------------------------

        Dim intPosIni As Integer
        Dim intOperaLongi As Integer
        Dim strOperaTipo As String
        Dim blnSeleccionado As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim strTipo1 As String
        Dim intPosRel As Integer
        Dim intLongi2 As Integer
        Dim strTipo2 As String
        ' Nothing as an Integer is 0, so errors found past the end record a zero-length location.
        Const intNulo As Integer = Nothing

        ' An operand was expected but the text has ended, as after a trailing operator: "[F1 A]+"
        ' fails here with 102 at position 8.
        If intOperaStart > Len(mvarStrFormula) Then
            mvarStrErrorValidacion = LeerRecursoCadena(102)
            mvarIntErrorValidacion = 102
            GuardarOperaError(intOperaStart, intNulo, constStrNulo)
            ValidarSintaxis = 1
            Exit Function
        End If

        intPosIni = intOperaStart
        blnSeleccionado = False
        ' Sets the start, length and kind of the element at this position into the shared fields,
        ' which are copied out at once because later calls overwrite them.
        SeleccionarOpera(intPosIni, blnSeleccionado)

        intOperaLongi = mvarIntOperaLongi
        strOperaTipo = mvarStrOperaTipo

        Select Case strOperaTipo

            ' For "([F1 A]+[F2 B])*[F3 C]": the inner call starting at 2 walks the operand, the
            ' '+' and "[F2 B]", stops at the ')' at 15 and writes 15 back into intOperaStart; this
            ' level then checks that ')' and continues after it.
            Case constStrParentesisAbierto

                'buscar el siguiente
                intOperaStart = intOperaStart + 1
                ValidarSintaxis = ValidarSintaxis(intOperaStart)
                If ValidarSintaxis > 0 Then
                    Exit Function
                End If

                ' intOperaStart now holds the position where the inner expression stopped, which
                ' must be the matching ')'.
                i = intOperaStart
                blnSeleccionado = False
                SeleccionarOpera(i, blnSeleccionado)
                j = mvarIntOperaLongi
                strTipo1 = mvarStrOperaTipo

                Select Case strTipo1
                    Case constStrParentesisCerrado
                        'bien
                        intPosRel = i + 1
                        blnSeleccionado = False
                        SeleccionarOpera(intPosRel, blnSeleccionado)
                        'guardar las temporales
                        intLongi2 = mvarIntOperaLongi
                        strTipo2 = mvarStrOperaTipo

                        ' After a matched ')' the next element decides: an operator continues the
                        ' walk, another ')' hands control to the next enclosing level, and the end
                        ' of the formula matches no case and keeps the 0 from the inner call.
                        Select Case strTipo2
                            Case constStrOperador
                                intOperaStart = intPosRel + 1 'avanzar al que esta despues del operador
                                ValidarSintaxis = ValidarSintaxis(intOperaStart)
                            Case constStrParentesisCerrado
                                intOperaStart = intPosRel
                                ValidarSintaxis = 0 'no pedir operador ni nada
                                Exit Function
                            Case constStrParentesisAbierto
                                mvarStrErrorValidacion = LeerRecursoCadena(101)
                                mvarIntErrorValidacion = 101
                                GuardarOperaError(intPosRel, intLongi2, strTipo2)
                                ValidarSintaxis = 2
                                Exit Function
                            Case constStrOperando
                                mvarStrErrorValidacion = ReemplazarCadenaEnTexto(LeerRecursoCadena(103), "%", Mid(mvarStrFormula, intPosRel, intLongi2))
                                mvarIntErrorValidacion = 103
                                GuardarOperaError(intPosRel, intLongi2, strTipo2)
                                ValidarSintaxis = 3    'se omitio operador
                                Exit Function
                        End Select

                    ' Anything other than ')' where the inner expression stopped is reported as
                    ' 105 at that element.
                    Case Else
                        mvarStrErrorValidacion = LeerRecursoCadena(105)
                        mvarIntErrorValidacion = 105
                        GuardarOperaError(i, j, strTipo1)
                        ValidarSintaxis = 4
                        Exit Function

                End Select

            Case constStrOperando

                ' The element after an operand starts right after its closing bracket; past the
                ' end SeleccionarOpera reports NULO, which matches no case, so the walk ends with
                ' 0.
                i = intPosIni + intOperaLongi
                blnSeleccionado = False
                SeleccionarOpera(i, blnSeleccionado)
                j = mvarIntOperaLongi
                strTipo1 = mvarStrOperaTipo

                Select Case strTipo1

                    Case constStrOperador
                        ' Operators are one character wide, so the next operand is expected at i +
                        ' 1.
                        intOperaStart = i + 1 'avanzar al que esta despues del operando
                        ValidarSintaxis = ValidarSintaxis(intOperaStart)

                    Case constStrParentesisCerrado
                        ' Writing i back through the ByRef argument lets the enclosing '(' level
                        ' find this ')'.
                        intOperaStart = i
                        ValidarSintaxis = 0
                        Exit Function

                    ' Two operands side by side mean an operator is missing; the message embeds
                    ' the second operand's text, such as "[F2 B]".
                    Case constStrOperando

                        mvarStrErrorValidacion = ReemplazarCadenaEnTexto(LeerRecursoCadena(103), "%", Mid(mvarStrFormula, i, j))
                        mvarIntErrorValidacion = 103
                        GuardarOperaError(i, j, strTipo1)
                        ValidarSintaxis = 5    'se omitio operador
                        Exit Function

                    Case constStrParentesisAbierto
                        mvarStrErrorValidacion = LeerRecursoCadena(101)
                        mvarIntErrorValidacion = 101
                        GuardarOperaError(i, j, strTipo1)
                        ValidarSintaxis = 6
                        Exit Function

                End Select

            ' An operator where an operand was expected, as in "+[F1 A]" or "[F1 A]+*[F2 B]", is
            ' reported with the operator character.
            Case constStrOperador

                mvarStrErrorValidacion = ReemplazarCadenaEnTexto(LeerRecursoCadena(104), "%", Mid(mvarStrFormula, intPosIni, 1))
                mvarIntErrorValidacion = 104
                GuardarOperaError(intPosIni, intOperaLongi, strOperaTipo)
                ValidarSintaxis = 7 'se omitio operando
                Exit Function

            Case constStrParentesisCerrado

                'se asume que ya hubo un o varios parentesis que abrieron
                'el de cierre es esperado dentro de un porcentaje de casos solo
                'pero solo a este nivel cuando se llama a el mismo,
                ' no es normal este caso
                mvarStrErrorValidacion = LeerRecursoCadena(106)
                ' An empty pair "()" reaches this case, because the '(' branch recurses on the
                ' position of the ')'.
                mvarIntErrorValidacion = 106
                GuardarOperaError(intPosIni, intOperaLongi, strOperaTipo)
                ValidarSintaxis = 8
                Exit Function

        End Select

    End Function

    ''' <summary>
    ''' Records the failing element for callers, which copy it into the selection fields after the
    ''' walk so the text can highlight it.
    ''' </summary>
    Private Sub GuardarOperaError(ByRef intOperaStart As Integer, ByRef intOperaLongi As Integer, ByRef strOperaTipo As String)
        ' ---------------------------------------------------------------
        ' Objetivo: Guardar en forma temporal la opera en donde
        '           se encuentra el error
        ' ---------------------------------------------------------------
        mvarIntOperaStartV = intOperaStart
        mvarIntOperaLongiV = intOperaLongi
        mvarStrOperaTipoV = strOperaTipo

    End Sub

    ''' <summary>
    ''' Shows the number form of the formula, rebuilt from the name form so it matches the current
    ''' rows.
    ''' </summary>
    Private Sub cmdVerCodigo_Click(sender As System.Object, e As System.EventArgs) Handles cmdVerCodigo.Click
        ' ---------------------------------------------------------------
        ' Objetivo: Ver el código actual de la formula
        ' ---------------------------------------------------------------

        If Trim(mvarStrFormula) <> constStrVacio Then
            mvarStrFormulaNumero = Convertir(mvarStrFormula, constStrNombre, constStrNumero)
            MsgBox(mvarStrFormulaNumero)
        End If

    End Sub

    ''' <summary>
    ''' In operand mode, shows the controls the highlighted entry needs: a constant input for entry
    ''' 118, the two Sumatoria lists for 117, and nothing for '(' or row entries, which are applied
    ''' by double-click.
    ''' </summary>
    Private Sub lstOpera_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstOpera.SelectedIndexChanged
        ' ---------------------------------------------------------------
        ' Objetivo: Desplegar la forma de acuerdo al objeto
        '           seleccionado en la lista
        ' ---------------------------------------------------------------

        Select Case mvarIntPidiendo

            Case enumPidiendo.enumPidiendoOperando

                Select Case lstOpera.Items(lstOpera.ListIndex)

                    Case LeerRecursoCadena(118)

                        ' Escondiendo los botones de la sección de operando
                        cboSumatoria1.Visible = False
                        cboSumatoria2.Visible = False
                        ' The constant input is reset to 0 each time the entry is highlighted.
                        ctlConstante.Value = 0.0
                        ctlConstante.Visible = True
                        cmdAplicar.Visible = True
                        cmdAplicar.Enabled = True

                    ' Both Sumatoria lists are refilled here the same way Iniciar fills them,
                    ' undoing any narrowing of the second list from an earlier pick.
                    Case LeerRecursoCadena(117)
                        'despoblar las listas
                        PoblarSumatoria(cboSumatoria1, 0, MaximaFila())

                        If MinimaFila() < mvarIntFilaActual Then
                            PoblarSumatoria(cboSumatoria2, MinimaFila(), mvarIntFilaActual)
                        Else
                            PoblarSumatoria(cboSumatoria2, MinimaFila(), MaximaFila() + 1)
                        End If

                        ' Despliega botones de la sección de operando
                        cboSumatoria1.Visible = True
                        cboSumatoria2.Visible = True
                        ctlConstante.Visible = False
                        cmdAplicar.Visible = True
                        RefrescarAplicar()

                    Case Else
                        ' Escondiendo los botones de la sección de operando
                        cboSumatoria1.Visible = False
                        cboSumatoria2.Visible = False
                        ctlConstante.Visible = False
                        cmdAplicar.Visible = False

                End Select

            Case enumPidiendo.enumPidiendoOperador

                'no hacer nada

        End Select

    End Sub

    ''' <summary>
    ''' Apply is possible only when both Sumatoria lists have an entry, since ProcesarOpera reads
    ''' the selected item of each.
    ''' </summary>
    Private Sub RefrescarAplicar()
        ' ---------------------------------------------------------------
        ' Objetivo: Habilitar o deshabilitar el boton de aplicar una
        '           sumatoria
        ' ---------------------------------------------------------------
        If (cboSumatoria1.Items.Count = 0) Or (cboSumatoria2.Items.Count = 0) Then

            cmdAplicar.Enabled = False

        Else

            ' Habilitar
            cmdAplicar.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Applies the double-clicked entry at once, except constants and Sumatoria ranges, which need
    ''' their extra input confirmed with cmdAplicar.
    ''' </summary>
    Private Sub lstOpera_DoubleClick(sender As System.Object, e As System.EventArgs) Handles lstOpera.DoubleClick
        ' ---------------------------------------------------------------
        ' Objetivo: Aplicar el operando o operador que se eligió en la lista
        ' ---------------------------------------------------------------

        If lstOpera.Items(lstOpera.ListIndex) = LeerRecursoCadena(118) OrElse lstOpera.Items(lstOpera.ListIndex) = LeerRecursoCadena(117) Then
            Exit Sub
        End If

        cmdValidar.Enabled = True
        cmdVerCodigo.Enabled = True

        ProcesarOpera()

    End Sub

    ''' <summary>
    ''' First turns the chosen list entry into formula text and, in add mode, switches the list to
    ''' what must come next; then splices that text into the formula at the edit point according to
    ''' the mode, and finally recounts parentheses and refreshes the text box selection.
    ''' </summary>
    Private Sub ProcesarOpera()
        ' ---------------------------------------------------------------
        ' Objetivo: Agregar o modificar un operando
        ' ---------------------------------------------------------------

        Dim strTempo As String
        Dim strOpera As String
        Dim intOperaStart As Integer
        Dim blnSeleccionado As Boolean
        Dim intPosRel As Integer

        Select Case mvarIntPidiendo

            Case enumPidiendo.enumPidiendoOperando

                Select Case lstOpera.Items(lstOpera.ListIndex)

                    Case LeerRecursoCadena(116)

                        ' '(' leaves the list on operands, since an operand must follow it.
                        strOpera = constStrParentesisAbierto
                        mvarIntParentesisAbiertosTotal = mvarIntParentesisAbiertosTotal + 1
                        mvarIntParentesisAbiertos = mvarIntParentesisAbiertos + 1

                    Case LeerRecursoCadena(118)

                        ' The constant is bracketed so Convertir and EsOperando treat it as an
                        ' operand; its first character is a digit, '.' or '-', which is how
                        ' Convertir tells it from a row reference.
                        strOpera = constStrCorcheteAbierto & Trim(ctlConstante.Value) & constStrCorcheteCerrado
                        'pedir siempre el operador
                        If mvarIntOperaModo = enumModo.enumModoAdicionar Then
                            PedirOperador()
                        End If

                    Case LeerRecursoCadena(117)

                        ' Produces text such as "[Sumatoria<F2 A,F5 B>]" from the two combo
                        ' entries, in the layout Convertir slices by position.
                        strOpera = constStrCorcheteAbierto & "Sumatoria<" & Trim(cboSumatoria1.Items(cboSumatoria1.ListIndex)) & constStrComa & Trim(cboSumatoria2.Items(cboSumatoria2.ListIndex)) & constStrMayor & constStrCorcheteCerrado
                        ' Solo si se está adicionando se requiere que pida el operador
                        If mvarIntOperaModo = enumModo.enumModoAdicionar Then
                            PedirOperador()
                        End If

                    Case Else

                        ' Row entries in the list are already bracketed "[F<n> <name>]" text.
                        strOpera = lstOpera.Items(lstOpera.ListIndex)
                        ' Solo si se está adicionando se requiere que pida el operador
                        If mvarIntOperaModo = enumModo.enumModoAdicionar Then
                            PedirOperador()
                        End If

                End Select

            Case enumPidiendo.enumPidiendoOperador

                Select Case lstOpera.Items(lstOpera.ListIndex)

                    ' The counters are raised before PedirOperador, so the refilled list offers
                    ' ')' again only while more '(' than ')' remain before the edit point.
                    Case LeerRecursoCadena(119)
                        strOpera = constStrParentesisCerrado
                        mvarIntParentesisCerradosTotal = mvarIntParentesisCerradosTotal + 1
                        mvarIntParentesisCerrados = mvarIntParentesisCerrados + 1
                        ' Solo si se está adicionando se requiere que pida el operador
                        If mvarIntOperaModo = enumModo.enumModoAdicionar Then
                            PedirOperador()
                        End If

                    Case LeerRecursoCadena(112)
                        strOpera = constStrSuma
                        ' Solo si se está adicionando se requiere que pida el operando
                        If mvarIntOperaModo = enumModo.enumModoAdicionar Then
                            PedirOperando()
                        End If

                    Case LeerRecursoCadena(113)
                        strOpera = constStrResta
                        ' Solo si se está adicionando se requiere que pida el operando
                        If mvarIntOperaModo = enumModo.enumModoAdicionar Then
                            PedirOperando()
                        End If

                    Case LeerRecursoCadena(114)
                        strOpera = constStrMultiplicacion
                        ' Solo si se está adicionando se requiere que pida el operando
                        If mvarIntOperaModo = enumModo.enumModoAdicionar Then
                            PedirOperando()
                        End If

                    Case LeerRecursoCadena(115)
                        strOpera = constStrDivision
                        ' Solo si se está adicionando se requiere que pida el operando
                        If mvarIntOperaModo = enumModo.enumModoAdicionar Then
                            PedirOperando()
                        End If

                End Select

        End Select

        Select Case mvarIntOperaModo

            Case enumModo.enumModoAdicionar

                ' Insert before the selection: with "[F1 A]+[F2 B]" and "[F2 B]" selected at 8,
                ' adding '(' gives "[F1 A]+([F2 B]" and the start moves to 9, so with the
                ' unchanged length the same operand stays selected.
                If mvarBooOperaSelec Then

                    strTempo = constStrVacio
                    If mvarIntOperaStart > 1 Then
                        strTempo = strTempo + Mid(mvarStrFormula, 1, mvarIntOperaStart - 1)
                    End If
                    strTempo = strTempo + strOpera
                    intOperaStart = Len(strTempo) + 1
                    strTempo = strTempo + Mid(mvarStrFormula, mvarIntOperaStart, Len(mvarStrFormula) - mvarIntOperaStart + 1)
                    mvarStrFormula = strTempo
                    mvarIntOperaStart = intOperaStart

                Else

                    ' Without a selection the text is appended and the edit point moves past the
                    ' new end.
                    mvarStrFormula = mvarStrFormula + strOpera
                    mvarIntOperaStart = Len(mvarStrFormula) + 1

                End If

            ' Replace the selection: with "[F1 A]+[F2 B]" and "[F2 B]" selected at 8 with length
            ' 6, choosing "[F3 C]" keeps "[F1 A]+" and, as 8+6 exceeds the length 13, no tail,
            ' giving "[F1 A]+[F3 C]".
            Case enumModo.enumModoModificar

                strTempo = constStrVacio
                If mvarIntOperaStart > 1 Then
                    strTempo = strTempo + Mid(mvarStrFormula, 1, mvarIntOperaStart - 1)
                End If

                strTempo = strTempo + strOpera

                If mvarIntOperaStart + mvarIntOperaLongi <= Len(mvarStrFormula) Then
                    strTempo = strTempo + Mid(mvarStrFormula, mvarIntOperaStart + mvarIntOperaLongi, Len(mvarStrFormula) - (mvarIntOperaStart + mvarIntOperaLongi) + 1)
                End If

                mvarStrFormula = strTempo

                ' A replaced operand or '(' (both from the operand list) is selected again at the
                ' same start so its new length and kind are picked up. Operators and ')' keep length 1.
                If mvarStrOperaTipo = constStrOperando OrElse mvarStrOperaTipo = constStrParentesisAbierto Then
                    blnSeleccionado = False
                    intPosRel = mvarIntOperaStart
                    SeleccionarOpera(intPosRel, blnSeleccionado)
                    If blnSeleccionado Then
                        txtFormula.SelectionLength = mvarIntOperaLongi
                        If txtFormula.SelectionLength > 0 Then
                            mvarBooOperaSelec = True
                        Else
                            mvarBooOperaSelec = False
                        End If
                    Else
                        mvarBooOperaSelec = False
                    End If
                End If

        End Select

        ' The recount replaces the earlier increments with true figures for the new text, using
        ' the updated edit point.
        ContarParentesis(mvarIntOperaStart)

        With txtFormula
            .Text = mvarStrFormula
            .Focus()
            .SelectionStart = mvarIntOperaStart - 1
            .SelectionLength = mvarIntOperaLongi
        End With

    End Sub

    ''' <summary>
    ''' Mode radio clicks copy the new mode and refill the list unless PoblarOperadores is running.
    ''' </summary>
    Private Sub optModo_0_Click(sender As System.Object, e As System.EventArgs) Handles optModo_0.Click
        If Not prvblnPoblarOperadores Then
            MantenerModo()
            RefrescarOpera()
        End If
    End Sub

    Private Sub optModo_1_Click(sender As System.Object, e As System.EventArgs) Handles optModo_1.Click
        If Not prvblnPoblarOperadores Then
            MantenerModo()
            RefrescarOpera()
        End If
    End Sub

    ''' <summary>
    ''' Widens a caret click to the whole element under it, so one click selects an operand,
    ''' operator or parenthesis as a unit; a click past the end selects nothing and puts the edit
    ''' point at the end.
    ''' </summary>
    Private Sub txtFormula_Click(sender As System.Object, e As System.EventArgs) Handles txtFormula.Click
        ' ---------------------------------------------------------------
        ' Objetivo: Modificar (seleccionar) un operando
        '           existente
        ' ---------------------------------------------------------------

        Dim intPosRel As Integer
        Dim blnSeleccionado As Boolean

        With txtFormula

            ' SelectionStart is 0-based while the formula helpers use 1-based positions.
            intPosRel = .SelectionStart + 1
            ' PosIniOpera moves the caret to the element's start; SeleccionarOpera then repeats
            ' the same tests in the same order to fill in the kind as well.
            .SelectionStart = PosIniOpera(intPosRel)
            blnSeleccionado = False
            SeleccionarOpera(intPosRel, blnSeleccionado)

            If blnSeleccionado Then
                .SelectionLength = mvarIntOperaLongi
                If .SelectionLength > 0 Then
                    mvarBooOperaSelec = True
                Else
                    mvarBooOperaSelec = False
                End If
            Else
                mvarBooOperaSelec = False
            End If

        End With

        ContarParentesis(mvarIntOperaStart)
        RefrescarModo()
        RefrescarOpera()
        RefrescarBotones()

    End Sub

    ''' <summary>
    ''' Picks which list to show: in add mode by the element just before the edit point, so after an
    ''' operand or ')' an operator is needed and otherwise an operand; in modify mode by the kind
    ''' being replaced, so operands and '(' are replaced from the operand list and operators and ')'
    ''' from the operator list.
    ''' </summary>
    Private Sub RefrescarOpera()
        ' ---------------------------------------------------------------
        ' Objetivo: Desplegar las opciones de operando
        '           o de operador de acuerdo al contenido de
        '           la formula actualmente
        '           (propuesta automática de sección)
        ' ---------------------------------------------------------------

        Select Case mvarIntOperaModo

            Case enumModo.enumModoAdicionar

                Select Case TipoOperaAnterior()

                    Case constStrOperando, constStrParentesisCerrado
                        'pide operador 
                        PedirOperador()

                    Case constStrOperador, constStrParentesisAbierto, constStrNulo
                        'pide operando
                        PedirOperando()

                End Select

            Case enumModo.enumModoModificar

                Select Case mvarStrOperaTipo

                    Case constStrOperando, constStrNulo, constStrParentesisAbierto
                        'pide operando
                        PedirOperando()

                    Case constStrOperador, constStrParentesisCerrado
                        'pide operador 
                        PedirOperador()

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Returns the 0-based caret position of the element containing the clicked position, setting
    ''' the shared start and length as a side effect, or 0 when no element matches.
    ''' </summary>
    Private Function PosIniOpera(ByRef intClick As Integer) As Integer
        ' ---------------------------------------------------------------
        ' Objetivo: Obtener la posición del inicial de una operando
        ' ---------------------------------------------------------------

        Dim blnSeleccionado As Boolean

        blnSeleccionado = False

        If intClick > Len(mvarStrFormula) Then
            mvarIntOperaStart = Len(mvarStrFormula) + 1
            blnSeleccionado = True
        ElseIf EsOperando(intClick, (True)) Then
            blnSeleccionado = True
        ElseIf EsOperador(intClick, (True)) Then
            blnSeleccionado = True
        ElseIf EsParentesis(intClick, constStrAbrir, (True)) Then
            blnSeleccionado = True
        ElseIf EsParentesis(intClick, constStrCerrar, (True)) Then
            blnSeleccionado = True
        End If

        If blnSeleccionado Then
            PosIniOpera = mvarIntOperaStart - 1
        Else
            PosIniOpera = 0
        End If

    End Function

    ''' <summary>
    ''' Sets start, length and kind for the element at or containing the given position; it only
    ''' ever sets the flag to True, so callers start it at False, and when nothing matches, the
    ''' previous start, length and kind are left untouched.
    ''' </summary>
    Private Sub SeleccionarOpera(ByRef intClick As Integer, ByRef booSeleccionado As Boolean)
        ' ---------------------------------------------------------------
        ' Objetivo: Encontrar la primera opera que
        '           este en o después de el cursor
        ' ---------------------------------------------------------------

        Dim blnSeleccionado As Boolean

        blnSeleccionado = False

        ' Past the end there is no element, so the edit point becomes the end with length 0 and
        ' kind NULO.
        If intClick > Len(mvarStrFormula) Then
            'se selecciono MAYOR a el final de la formula
            mvarIntOperaStart = Len(mvarStrFormula) + 1
            mvarIntOperaLongi = 0
            mvarStrOperaTipo = constStrNulo
            blnSeleccionado = True
        ElseIf EsOperando(intClick, (True)) Then
            blnSeleccionado = True
            mvarStrOperaTipo = constStrOperando
        ElseIf EsOperador(intClick, (True)) Then
            blnSeleccionado = True
            mvarStrOperaTipo = constStrOperador
        ElseIf EsParentesis(intClick, constStrAbrir, (True)) Then
            blnSeleccionado = True
            mvarStrOperaTipo = constStrParentesisAbierto
        ElseIf EsParentesis(intClick, constStrCerrar, (True)) Then
            blnSeleccionado = True
            mvarStrOperaTipo = constStrParentesisCerrado
        End If

        If blnSeleccionado Then
            booSeleccionado = True
        End If

    End Sub

    ' ***
    ' *** Rutinas privadas
    ' ***

    Private Function TipoOperaAnterior() As String

        Dim intClick As Integer

        ' Classifies the element ending just before the edit point without touching the selection
        ' fields; at position 0 there is none and the result is NULO. After "[F1 A]+" with the
        ' edit point at 8, position 7 is '+', so an operand is needed next.
        intClick = mvarIntOperaStart - 1

        If intClick = 0 Then
            TipoOperaAnterior = constStrNulo
        ElseIf EsOperando(intClick, (False)) Then
            TipoOperaAnterior = constStrOperando
        ElseIf EsOperador(intClick, (False)) Then
            TipoOperaAnterior = constStrOperador
        ElseIf EsParentesis(intClick, constStrAbrir, (False)) Then
            TipoOperaAnterior = constStrParentesisAbierto
        ElseIf EsParentesis(intClick, constStrCerrar, (False)) Then
            TipoOperaAnterior = constStrParentesisCerrado
        End If

    End Function

    ''' <summary>
    ''' Scans backward from the position for a '[' and then forward from it for a ']'; when
    ''' booCalcular is True it stores the bracket span as the selection. Clicking the 'A' in "[F1
    ''' A]" at 5 finds '[' at 1 and ']' at 6, giving start 1 and length 6.
    ''' </summary>
    Private Function EsOperando(ByRef intClick As Integer, ByRef booCalcular As Boolean) As Boolean
        ' ---------------------------------------------------------------
        ' Objetivo: Determinar si la opera en donde el
        '           cursor esta es un operando
        ' ---------------------------------------------------------------

        Dim i As Integer
        Dim k As Integer
        Dim blnCorcheteCerrado As Boolean
        Dim intLongiFormula As Integer

        blnCorcheteCerrado = False
        intLongiFormula = Len(mvarStrFormula)

        ' On the first step a ']' is allowed, so a position on an operand's closing bracket still
        ' finds its opening one; from the second step on, a ']' means the position lies after an
        ' operand, and the search stops.
        For i = intClick To 1 Step -1
            If blnCorcheteCerrado Then
                If Mid(mvarStrFormula, i, 1) = constStrCorcheteCerrado Then
                    'termino la busqueda
                    Exit For
                End If
            End If
            If Mid(mvarStrFormula, i, 1) = constStrCorcheteAbierto Then
                'encontro el corchete abierto de un operando
                If booCalcular Then
                    mvarIntOperaStart = i
                End If
                For k = i To intLongiFormula
                    If Mid(mvarStrFormula, k, 1) = constStrCorcheteCerrado Then
                        'encontro el corchete cerrado de un operando
                        ' y encontro el corchete abierto tambien de un operando
                        ' entonces
                        ' el usuario dio click a un operando
                        If booCalcular Then
                            mvarIntOperaLongi = k - mvarIntOperaStart + 1
                        End If
                        EsOperando = True
                        Exit Function 'regresar verdadero
                    End If
                Next k
            End If
            ' Set after the first step, which makes any later ']' end the backward search.
            blnCorcheteCerrado = True
        Next i
        'no encontro
        EsOperando = False

    End Function

    ''' <summary>
    ''' A single-character test on the four operator signs; with booCalcular it selects that one
    ''' character.
    ''' </summary>
    Private Function EsOperador(ByRef intClick As Integer, ByRef booCalcular As Boolean) As Boolean
        ' ---------------------------------------------------------------
        ' Objetivo: Determinar si la opera en donde está el vértice
        '           es un operador
        ' ---------------------------------------------------------------

        Select Case Mid(mvarStrFormula, intClick, 1)
            Case "+", "-", "*", "/"
                If booCalcular Then
                    mvarIntOperaStart = intClick
                    mvarIntOperaLongi = 1
                End If
                EsOperador = True
                Exit Function
        End Select

        EsOperador = False

    End Function

    ''' <summary>
    ''' Tests the character for '(' or ')' as chosen by strTipo; with booCalcular it selects that
    ''' one character.
    ''' </summary>
    Private Function EsParentesis(ByRef intClick As Integer, ByRef strTipo As String, ByRef booCalcular As Boolean) As Boolean
        ' ---------------------------------------------------------------
        ' Objetivo: Determinar si la opera en donde está el vértice
        '           es un parentesis cerrado o abierto
        ' ---------------------------------------------------------------

        EsParentesis = False
        Select Case strTipo
            Case constStrAbrir
                If Mid(mvarStrFormula, intClick, 1) = "(" Then
                    If booCalcular Then
                        mvarIntOperaStart = intClick
                        mvarIntOperaLongi = 1
                    End If
                    EsParentesis = True
                End If
            Case constStrCerrar
                If Mid(mvarStrFormula, intClick, 1) = ")" Then
                    If booCalcular Then
                        mvarIntOperaStart = intClick
                        mvarIntOperaLongi = 1
                    End If
                    EsParentesis = True
                End If
        End Select

    End Function

    ''' <summary>
    ''' Counts all parentheses and, separately, those strictly before intOperaMedio: in "(([F1 A])"
    ''' with the edit point at 10, both totals and both before-counts are 2 and 1.
    ''' </summary>
    Private Sub ContarParentesis(ByRef intOperaMedio As Integer)
        ' ---------------------------------------------------------------
        ' Objetivo: Contar cuantos parentesis abiertos y
        '           cuantos cerrados hay,
        '           desde el principio de la formula hasta
        '           la posición del punto actual
        '           de modificación de la formula
        ' ---------------------------------------------------------------

        Dim i As Integer
        Dim intLongiFormula As Integer

        mvarIntParentesisAbiertos = 0
        mvarIntParentesisCerrados = 0
        mvarIntParentesisAbiertosTotal = 0
        mvarIntParentesisCerradosTotal = 0

        intLongiFormula = Len(mvarStrFormula)

        If intLongiFormula > 0 Then
            For i = 1 To intLongiFormula
                Select Case Mid(mvarStrFormula, i, 1)
                    Case "("
                        mvarIntParentesisAbiertosTotal = mvarIntParentesisAbiertosTotal + 1
                        ' Strictly less, so a parenthesis sitting at the edit point itself, such
                        ' as a selected one, is not counted as before it.
                        If i < intOperaMedio Then
                            mvarIntParentesisAbiertos = mvarIntParentesisAbiertos + 1
                        End If
                    Case ")"
                        mvarIntParentesisCerradosTotal = mvarIntParentesisCerradosTotal + 1
                        If i < intOperaMedio Then
                            mvarIntParentesisCerrados = mvarIntParentesisCerrados + 1
                        End If
                End Select
            Next i
        End If

    End Sub

    ''' <summary>
    ''' If neither radio button is checked, the stored mode keeps its previous value.
    ''' </summary>
    Private Sub MantenerModo()
        ' ---------------------------------------------------------------
        ' Objetivo: Guardar en un dato miembro el modo
        '           de la formula
        ' ---------------------------------------------------------------

        If optModo_0.Checked Then
            mvarIntOperaModo = enumModo.enumModoAdicionar
        End If

        If optModo_1.Checked Then
            mvarIntOperaModo = enumModo.enumModoModificar
        End If

    End Sub

    ''' <summary>
    ''' Modify mode makes sense only with a selection; without one, a checked modify button is
    ''' switched back to add, and PerformClick runs optModo_0_Click so the stored mode and list
    ''' follow.
    ''' </summary>
    Private Sub RefrescarModo()
        ' ---------------------------------------------------------------
        ' Objetivo: Determinar a que modo se debe cambiar
        '           o desabilitar si es el caso
        ' ---------------------------------------------------------------

        If mvarBooOperaSelec Then
            optModo_1.Enabled = True
        Else
            If optModo_1.Checked Then
                optModo_0.Checked = True
                optModo_0.PerformClick()
            End If
            optModo_1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Deleting needs a selected element, the same condition that allows modify mode.
    ''' </summary>
    Private Sub RefrescarBotones()
        ' ---------------------------------------------------------------
        ' Objetivo: Determinar si se usa el boton de eliminar operando
        ' ---------------------------------------------------------------

        If mvarBooOperaSelec Then
            cmdEliminar.Enabled = True
        Else
            cmdEliminar.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills a Sumatoria combo with "F&lt;n&gt; &lt;name&gt;" entries for eligible rows numbered
    ''' strictly between the two limits, leaving out type 0 rows and the formula's own row, then
    ''' selects the first entry if any.
    ''' </summary>
    Private Sub PoblarSumatoria(cboFilas As ComboBox, ByRef intLimiteInferior As Long, ByRef intLimiteSuperior As Long)
        ' ---------------------------------------------------------------
        ' Objetivo: Poblar el combo de sumatorias
        ' ---------------------------------------------------------------

        'poblar las listas
        cboFilas.Items.Clear()
        With mvarRstFilas
            If Not (.EOF And .BOF) Then

                Dim varBmk As Object
                varBmk = .Bookmark

                .MoveFirst()
                While Not .EOF
                    ' Both limits are exclusive: with limits 0 and 10, rows 1 to 9 qualify, so the
                    ' first list from Iniciar never includes the maximum row itself.
                    If (.Fields(mvarStrCampoNumero).Value > intLimiteInferior) And (.Fields(mvarStrCampoNumero).Value < intLimiteSuperior) And (.Fields(mvarStrCampoTipo).Value <> 0) And (mvarIntFilaActual <> .Fields(mvarStrCampoNumero).Value) Then
                        cboFilas.Items.Add("F" & Trim(Str(.Fields(mvarStrCampoNumero).Value)) & " " & Trim(.Fields(mvarStrCampoNombre).Value))
                    End If

                    .MoveNext()
                End While

                .Bookmark = varBmk

            End If
        End With

        If cboFilas.Items.Count > 0 Then
            cboFilas.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Highest number among eligible rows, skipping type 0 rows and the formula's own row; 0 when
    ''' none qualifies.
    ''' </summary>
    Private Function MaximaFila() As Long
        ' ---------------------------------------------------------------
        ' Objetivo: Retornar el número de la máxima fila numérica
        '           en el combo, ignorando la fila en donde
        '           esta actualmente la formula
        ' ---------------------------------------------------------------
        Dim lngMaxima As Long
        Dim varBmk As Object

        lngMaxima = 0
        With mvarRstFilas
            If Not (.EOF And .BOF) Then
                varBmk = .Bookmark
                .MoveFirst()
                While Not .EOF

                    If (.Fields(mvarStrCampoNumero).Value > lngMaxima) And (.Fields(mvarStrCampoTipo).Value <> 0) And (mvarIntFilaActual <> .Fields(mvarStrCampoNumero).Value) Then
                        lngMaxima = .Fields(mvarStrCampoNumero).Value
                    End If

                    .MoveNext()
                End While

                .Bookmark = varBmk

            End If
        End With

        Return lngMaxima
    End Function

    Private Function MinimaFila() As Long
        ' ---------------------------------------------------------------
        ' Objetivo: Retornar el número de la mínima fila numérica
        '           en el combo, ignorando la fila en donde
        '           esta actualmente la formula
        ' ---------------------------------------------------------------
        Dim lngMinima As Long
        Dim varBmk As Object

        ' Starting above the maximum lets any eligible row replace it; with no eligible rows the
        ' result stays at 0+1 = 1.
        lngMinima = MaximaFila() + 1
        With mvarRstFilas
            If Not (.EOF And .BOF) Then
                varBmk = .Bookmark
                .MoveFirst()
                While Not .EOF
                    If (.Fields(mvarStrCampoNumero).Value < lngMinima) And (.Fields(mvarStrCampoTipo).Value <> 0) And (mvarIntFilaActual <> .Fields(mvarStrCampoNumero).Value) Then
                        lngMinima = .Fields(mvarStrCampoNumero).Value
                    End If

                    .MoveNext()
                End While

                .Bookmark = varBmk

            End If
        End With

        Return lngMinima
    End Function

    ''' <summary>
    ''' Raises OnError with the number and text unless the text is empty, which cmdValidar_Click and
    ''' the other callers rely on to stay silent.
    ''' </summary>
    Public Function MostrarMensaje(lVNumero As Long, sVDescripcion As String) As Integer
        ' ---------------------------------------------------------------
        ' Objetivo: Mostrar el mensaje de error que se retorna en el evento
        ' ---------------------------------------------------------------

        If sVDescripcion = constStrVacio Then
            Exit Function
        Else
            RaiseEvent OnError(lVNumero, sVDescripcion)
        End If

    End Function


    ''' <summary>
    ''' Builds "Major.Minor.Build" from the application's assembly version through
    ''' My.Application.Info.
    ''' </summary>
    Public Function ObtenerVersion() As String
        Return My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
    End Function

    ''' <summary>
    ''' Forces add mode on; PerformClick runs only when the button was not already checked, so
    ''' optModo_0_Click does its work once, and only on a real change.
    ''' </summary>
    Private Sub CheckedTrue()
        ' ---------------------------------------------------------------
        ' Objetivo: Jugar con los puntos de control para que siempre
        '           salga seleccionado el punto requerido
        ' ---------------------------------------------------------------

        Dim dokTruePre As Boolean

        dokTruePre = optModo_0.Checked
        optModo_0.Checked = True
        If dokTruePre = False Then
            optModo_0.PerformClick()
        End If

    End Sub

End Class
