' Holds the recordsets and settings behind a configurable grid view, and answers questions about
' its columns. The column layout in pubRecEstructura is looked up by alias through
' BuscarEstructura, which leaves that recordset filtered to the match so the caller reads the
' current row. BuscarEstructuraAux does the same by tipo for the table whose columns hold captions
' per plan type. VisibleColumna and CaptionDisplay combine both lookups to decide whether a column
' shows and what header it gets. Sincronizacion_Estructura reconciles the saved layout with the
' default layout, while FiltrarConsulta turns each column's filtro text into one filter on the
' data and VisibleTotales reports whether any total applies.
Imports DevExpress.XtraTreeList.Columns
Imports UnoEEDatos
Imports UnoEEGeneral
Public Class clsPropiedades

    ''' <summary>
    ''' Data rows shown in the view; FiltrarConsulta replaces its Filter with the expression built
    ''' from the layout's filtro values.
    ''' </summary>
    Public PubRecDatos As clsRecordset
    ''' <summary>
    ''' Column layout, one row per alias, holding visibility, caption, order (ColIndex), type,
    ''' totals, grouping and filter text. BuscarEstructura and Sincronizacion_Estructura change its
    ''' Filter, so the current row depends on the last lookup.
    ''' </summary>
    Public pubRecEstructura As clsRecordset
    ''' <summary>
    ''' Caption table keyed by the tipo field; a layout row with plan_tipo T and plan_columna C
    ''' takes its caption from field index C of the row whose tipo is T.
    ''' </summary>
    Public pubRecEstructuraAux As clsRecordset
    ''' <summary>
    ''' Default layout that Sincronizacion_Estructura treats as the reference for which aliases
    ''' exist and for their descriptive fields.
    ''' </summary>
    Public pubRecPredeterminado As clsRecordset
    Public pubIntTotalGrupos As Integer
    Public pubStrParametros As String
    ''' <summary>
    ''' Lookup of f_caption by f_alias, used by CaptionDisplay only for columns whose plan_tipo is
    ''' the criteria type.
    ''' </summary>
    Public pubRecPlanes As clsRecordset
    Public pubRecFunciones As clsRecordset
    Public pubInt_Ind_Filtro As Integer
    Public pubInt_Ind_Gran_Total As Integer
    Public pubInt_Ind_Ocultar_Grupos As Integer
    Public pubInt_Ind_Agrupado As Integer
    Public pubInt_Ind_Desbordar As Integer
    Public pubInt_Ind_PosicionTotal As Integer
    Public pubInt_Ind_PaperSize As Integer
    Public pubInt_Ind_Orientation As Integer
    Public pubDbl_Margin_Left As Double
    Public pubDbl_Margin_Right As Double
    Public pubStrNotas As String
    Public pubColFormatoFlex As Collection
    Public pubBlnInicializarInterno As Boolean
    Public pubStrTituloView As String

    ''' <summary>
    ''' Returns False when the alias is not found, and also when ind_visible holds any value other
    ''' than the Si or No members (for example the internal value). On success pubRecEstructura is
    ''' left filtered to this alias.
    ''' </summary>
    Public Function VisibleColumna(strAlias As String) As Boolean
        Dim strValor As Object
        If BuscarEstructura(strAlias) Then
            strValor = pubRecEstructura.Fields("ind_visible", False).Value
            If strValor = EnumVisible.EnumVisibleSi OrElse strValor = EnumVisible.EnumVisibleNo Then
                ' Plan-based columns (plan_tipo other than 0, criteria or calculated facts) are
                ' shown only if their caption table row has a non-blank value in the plan_columna
                ' field; the other kinds depend on ind_visible alone.
                If pubRecEstructura.Fields("plan_tipo", False).Value <> 0 And pubRecEstructura.Fields("plan_tipo", False).Value <> ModGenerales.PubEnumPlanTipo.pubEnumPlanTipoCriterios And
                 pubRecEstructura.Fields("plan_tipo", False).Value <> ModGenerales.PubEnumPlanTipo.pubEnumPlanTipoHechoCalculados Then
                    ' Clears any tipo filter left by an earlier lookup, so the validity check
                    ' below looks at the whole caption table rather than at a previous selection.
                    If pubRecEstructuraAux IsNot Nothing Then pubRecEstructuraAux.Filter(False) = ""
                    If clsGenerales.GblEsValidoRecordSet(pubRecEstructuraAux) Then
                        If (BuscarEstructuraAux(pubRecEstructura.Fields("plan_tipo", False).Value)) Then
                            ' plan_columna is used as a field index, not a name; e.g. plan_columna
                            ' 3 reads the fourth field of the matching tipo row, and a blank value
                            ' there hides the column regardless of ind_visible.
                            If Not clsGenerales.GblEsBlanco(pubRecEstructuraAux.Fields(CInt(pubRecEstructura.Fields("plan_columna", False).Value), False).Value) Then
                                VisibleColumna = IIf(pubRecEstructura.Fields("ind_visible", False).Value = 1, True, False)
                            Else
                                VisibleColumna = False
                            End If
                        Else
                            VisibleColumna = False
                        End If
                    Else
                        VisibleColumna = False
                    End If
                Else
                    VisibleColumna = IIf(pubRecEstructura.Fields("ind_visible", False).Value = 1, True, False)
                End If
            Else
                VisibleColumna = False
            End If
        End If
    End Function


    ''' <summary>
    ''' Header text for the layout row the caller is positioned on. Plan-based rows read the caption
    ''' table, plain and calculated rows prefer the user's caption, and criteria rows go to
    ''' pubRecPlanes. Any runtime error yields an empty string.
    ''' </summary>
    Public Function CaptionDisplay(rstEstructura As clsRecordset) As String
        On Error GoTo L0
        If rstEstructura.Fields("plan_tipo", False).Value <> ModGenerales.PubEnumPlanTipo.pubEnumPlanTipoCriterios Then
            If (rstEstructura.Fields("plan_tipo", False).Value <> 0 And rstEstructura.Fields("plan_tipo", False).Value <> ModGenerales.PubEnumPlanTipo.pubEnumPlanTipoHechoCalculados) Then
                ' Leaves pubRecEstructuraAux filtered to this tipo after returning.
                If BuscarEstructuraAux(rstEstructura.Fields("plan_tipo", False).Value) Then
                    Return pubRecEstructuraAux.Fields(CInt(rstEstructura.Fields("plan_columna", False).Value), False).Value
                Else
                    Return ""
                End If
            Else
                ' A non-blank f_caption_usuario overrides the default caption field for plan types
                ' 0 and calculated facts.
                If Not clsGenerales.GblEsBlanco(rstEstructura.Fields("f_caption_usuario", False).Value) Then
                    Return rstEstructura.Fields("f_caption_usuario", False).Value
                Else
                    Return rstEstructura.Fields("caption", False).Value
                End If
            End If
        End If

        ' Reached only for criteria rows. The caption comes from the first pubRecPlanes row whose
        ' f_alias equals this alias, and the filter is cleared afterwards so later callers see
        ' every plan.
        If clsGenerales.GblEsValidoRecordSet(pubRecPlanes) Then
            pubRecPlanes.Filter(False) = "f_alias = '" & rstEstructura.Fields("alias", False).Value.ToString() & "'"
            If clsGenerales.GblEsValidoRecordSet(pubRecPlanes) Then
                CaptionDisplay = CType(pubRecPlanes.Fields("f_caption", False).Value, String)
            Else
                CaptionDisplay = ""
            End If
            pubRecPlanes.Filter(False) = ""
        Else
            Return ""
        End If
        Exit Function
L0:
        Return ""
    End Function
    ''' <summary>
    ''' Clears the previous filter before applying the new one, so lookups never stack. Surrounding
    ''' spaces in the alias are trimmed. A blank alias returns False and leaves the current filter
    ''' in place.
    ''' </summary>
    Public Function BuscarEstructura(strAlias As String) As Boolean
        If Not clsGenerales.GblEsBlanco(strAlias) Then
            With pubRecEstructura
                .Filter(False) = ""
                .Filter(False) = "alias = '" & Trim(strAlias) & "'"
            End With
            Return clsGenerales.GblEsValidoRecordSet(pubRecEstructura)
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' tipo 0 marks a column with no plan, so it returns False without filtering. Otherwise the
    ''' caption table stays filtered to that tipo for the caller to read.
    ''' </summary>
    Public Function BuscarEstructuraAux(intTipo As Integer) As Boolean
        If (intTipo <> 0) Then
            With pubRecEstructuraAux
                .Filter(False) = ""
                .Filter(False) = "tipo = " & CType(intTipo, String)
            End With
            Return clsGenerales.GblEsValidoRecordSet(pubRecEstructuraAux)
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns True when any row was added, deleted or changed, so the caller knows the saved
    ''' layout differs. Runs four passes in a fixed order: add aliases missing from the layout,
    ''' delete aliases no longer in the defaults, renumber ColIndex, then copy default properties.
    ''' Does nothing and returns False unless both recordsets are valid.
    ''' </summary>
    Public Function Sincronizacion_Estructura() As Boolean
        Sincronizacion_Estructura = False
        If Not (clsGenerales.GblEsValidoRecordSet(pubRecPredeterminado) And clsGenerales.GblEsValidoRecordSet(pubRecEstructura)) Then Exit Function

        pubRecPredeterminado.MoveFirst(False, True)
        While Not pubRecPredeterminado.EOF(False)
            ' The filter is cleared before AdicionarPersonalizado so the new row goes into the
            ' unfiltered layout. pubRecPredeterminado is still positioned on the alias to copy.
            pubRecEstructura.Filter(False) = "alias = '" & pubRecPredeterminado.Fields("alias", False).Value & "'"
            If Not clsGenerales.GblEsValidoRecordSet(pubRecEstructura) Then
                pubRecEstructura.Filter(False) = ""
                AdicionarPersonalizado()
                Sincronizacion_Estructura = True
            Else
                pubRecEstructura.Filter(False) = ""
            End If
            pubRecPredeterminado.MoveNext(False)
        End While

        pubRecEstructura.Filter(False) = ""

        pubRecEstructura.MoveFirst(False, True)

        ' Criteria and calculated-fact columns are kept even with no default row, because those
        ' types can exist only in the saved layout. Every other orphan alias is deleted.
        While Not pubRecEstructura.EOF(False)
            pubRecPredeterminado.Filter(False) = "alias = '" & pubRecEstructura.Fields("alias", False).Value & "'"
            If Not clsGenerales.GblEsValidoRecordSet(pubRecPredeterminado) Then
                If pubRecEstructura.Fields("plan_tipo", False).Value <> ModGenerales.PubEnumPlanTipo.pubEnumPlanTipoCriterios And pubRecEstructura.Fields("plan_tipo", False).Value <> ModGenerales.PubEnumPlanTipo.pubEnumPlanTipoHechoCalculados Then
                    pubRecEstructura.Delete(False)
                    Sincronizacion_Estructura = True
                End If
            End If
            pubRecEstructura.MoveNext(False)
        End While

        pubRecPredeterminado.Filter(False) = ""

        ' After additions and deletions ColIndex can have gaps or repeats, for example 0, 2, 5 and
        ' a new row at the count. Sorting on it and writing each row's AbsolutePosition makes the
        ' order consecutive while keeping the relative order.
        pubRecEstructura.Sort(False) = "ColIndex"
        pubRecEstructura.MoveFirst(False, True)
        While Not pubRecEstructura.EOF(False)
            pubRecEstructura.Fields("ColIndex", False).Value = pubRecEstructura.AbsolutePosition
            pubRecEstructura.MoveNext(False)
        End While


        pubRecPredeterminado.MoveFirst(False, True)
        While Not pubRecPredeterminado.EOF(False)
            If BuscarEstructura(pubRecPredeterminado.Fields("alias", False).Value) Then
                ' Visibility sync keeps the user's Si/No choice. Only the internal value is
                ' forced: a default marked internal is pushed onto the layout, and a layout row
                ' still internal takes the default's new value once the default stops being
                ' internal.
                If pubRecPredeterminado.Fields("ind_visible", False).Value = EnumVisible.EnumVisibleInterno Then
                    If pubRecEstructura.Fields("ind_visible", False).Value <> pubRecPredeterminado.Fields("ind_visible", False).Value Then
                        pubRecEstructura.Fields("ind_visible", False).Value = pubRecPredeterminado.Fields("ind_visible", False).Value
                        Sincronizacion_Estructura = True
                    End If
                Else
                    If pubRecEstructura.Fields("ind_visible", False).Value = EnumVisible.EnumVisibleInterno Then
                        If pubRecEstructura.Fields("ind_visible", False).Value <> pubRecPredeterminado.Fields("ind_visible", False).Value Then
                            pubRecEstructura.Fields("ind_visible", False).Value = pubRecPredeterminado.Fields("ind_visible", False).Value
                            Sincronizacion_Estructura = True
                        End If
                    End If
                End If
                ' If any one of these nine descriptive fields differs, all nine are copied
                ' together, so the layout row matches the default's definition while keeping
                ' width, filter and user caption.
                If pubRecPredeterminado.Fields("caption", False).Value <> pubRecEstructura.Fields("caption", False).Value Or pubRecPredeterminado.Fields("ind_alinear", False).Value <> pubRecEstructura.Fields("ind_alinear", False).Value Or
                    pubRecPredeterminado.Fields("ind_TipoDato", False).Value <> pubRecEstructura.Fields("ind_TipoDato", False).Value Or pubRecPredeterminado.Fields("ind_totalizable", False).Value <> pubRecEstructura.Fields("ind_totalizable", False).Value Or
                    pubRecPredeterminado.Fields("ind_total_oper", False).Value <> pubRecEstructura.Fields("ind_total_oper", False).Value Or pubRecPredeterminado.Fields("ind_agrupable", False).Value <> pubRecEstructura.Fields("ind_agrupable", False).Value Or
                    pubRecPredeterminado.Fields("nro_consecutivo", False).Value <> pubRecEstructura.Fields("nro_consecutivo", False).Value Or pubRecPredeterminado.Fields("plan_tipo", False).Value <> pubRecEstructura.Fields("plan_tipo", False).Value Or
                    pubRecPredeterminado.Fields("plan_columna", False).Value <> pubRecEstructura.Fields("plan_columna", False).Value Then
                    pubRecEstructura.Fields("caption", False).Value = pubRecPredeterminado.Fields("caption", False).Value
                    pubRecEstructura.Fields("ind_alinear", False).Value = pubRecPredeterminado.Fields("ind_alinear", False).Value
                    pubRecEstructura.Fields("ind_TipoDato", False).Value = pubRecPredeterminado.Fields("ind_TipoDato", False).Value
                    pubRecEstructura.Fields("ind_totalizable", False).Value = pubRecPredeterminado.Fields("ind_totalizable", False).Value
                    pubRecEstructura.Fields("ind_total_oper", False).Value = pubRecPredeterminado.Fields("ind_total_oper", False).Value
                    pubRecEstructura.Fields("ind_agrupable", False).Value = pubRecPredeterminado.Fields("ind_agrupable", False).Value
                    pubRecEstructura.Fields("nro_consecutivo", False).Value = pubRecPredeterminado.Fields("nro_consecutivo", False).Value
                    pubRecEstructura.Fields("plan_tipo", False).Value = pubRecPredeterminado.Fields("plan_tipo", False).Value
                    pubRecEstructura.Fields("plan_columna", False).Value = pubRecPredeterminado.Fields("plan_columna", False).Value
                    Sincronizacion_Estructura = True
                End If
                ' For these three fields a DBNull in the layout is replaced by 0 or an empty
                ' string rather than by the default's value, and counts as a change. A non-null
                ' value is then brought in line with the default on a later sync.
                If Not IsDBNull(pubRecEstructura.Fields("formula_total_orden", False).Value) Then
                    If pubRecPredeterminado.Fields("formula_total_orden", False).Value <> pubRecEstructura.Fields("formula_total_orden", False).Value Then
                        pubRecEstructura.Fields("formula_total_orden", False).Value = pubRecPredeterminado.Fields("formula_total_orden", False).Value
                        Sincronizacion_Estructura = True
                    End If
                Else
                    pubRecEstructura.Fields("formula_total_orden", False).Value = 0
                    Sincronizacion_Estructura = True
                End If

                If Not IsDBNull(pubRecEstructura.Fields("formula_total", False).Value) Then
                    If pubRecPredeterminado.Fields("formula_total", False).Value <> pubRecEstructura.Fields("formula_total", False).Value Then
                        pubRecEstructura.Fields("formula_total", False).Value = pubRecPredeterminado.Fields("formula_total", False).Value
                        Sincronizacion_Estructura = True
                    End If
                Else
                    pubRecEstructura.Fields("formula_total", False).Value = ""
                    Sincronizacion_Estructura = True
                End If

                If Not IsDBNull(pubRecEstructura.Fields("ind_tipo_origen", False).Value) Then
                    If pubRecPredeterminado.Fields("ind_tipo_origen", False).Value <> pubRecEstructura.Fields("ind_tipo_origen", False).Value Then
                        pubRecEstructura.Fields("ind_tipo_origen", False).Value = pubRecPredeterminado.Fields("ind_tipo_origen", False).Value
                        Sincronizacion_Estructura = True
                    End If
                Else
                    pubRecEstructura.Fields("ind_tipo_origen", False).Value = 0
                    Sincronizacion_Estructura = True
                End If
                ' A column that cannot be grouped must not keep a group level, so grupo_nivel is
                ' reset to -1.
                If pubRecEstructura.Fields("ind_agrupable", False).Value = 0 And pubRecEstructura.Fields("grupo_nivel", False).Value <> -1 Then
                    pubRecEstructura.Fields("grupo_nivel", False).Value = -1
                    Sincronizacion_Estructura = True
                End If

                ' Data types 1, 2 and 7 must carry no decimals; any other nro_decimal is forced to
                ' 0.
                If (pubRecEstructura.Fields("ind_TipoDato", False).Value = 1 Or pubRecEstructura.Fields("ind_TipoDato", False).Value = 2 Or pubRecEstructura.Fields("ind_TipoDato", False).Value = 7) And pubRecEstructura.Fields("nro_decimal", False).Value <> 0 Then
                    pubRecEstructura.Fields("nro_decimal", False).Value = 0
                    Sincronizacion_Estructura = True
                End If
            End If
            pubRecPredeterminado.MoveNext(False)
        End While
        ' Clears the alias filter left by the last BuscarEstructura, so the caller gets the whole
        ' layout back.
        pubRecEstructura.Filter(False) = ""
    End Function

    ''' <summary>
    ''' Appends one layout row built from the default row the cursor is on. Width is fixed at 3000,
    ''' and ColIndex starts at the record count, placing the row at the end until the renumbering
    ''' pass. Nothing assigns the Boolean result, so it stays False.
    ''' </summary>
    Private Function AdicionarPersonalizado() As Boolean
        With Me.pubRecEstructura
            .AddNew()
            .Fields("nombre", False).Value = pubRecPredeterminado.Fields("nombre", False).Value
            .Fields("alias", False).Value = pubRecPredeterminado.Fields("alias", False).Value
            .Fields("caption", False).Value = pubRecPredeterminado.Fields("caption", False).Value
            .Fields("colindex", False).Value = pubRecEstructura.RecordCount(False)
            .Fields("plan_tipo", False).Value = pubRecPredeterminado.Fields("plan_tipo", False).Value
            .Fields("plan_columna", False).Value = pubRecPredeterminado.Fields("plan_columna", False).Value
            .Fields("ind_visible", False).Value = pubRecPredeterminado.Fields("ind_visible", False).Value
            .Fields("ind_alinear", False).Value = pubRecPredeterminado.Fields("ind_alinear", False).Value
            .Fields("ind_TipoDato", False).Value = pubRecPredeterminado.Fields("ind_TipoDato", False).Value
            .Fields("ind_totalizable", False).Value = pubRecPredeterminado.Fields("ind_totalizable", False).Value
            .Fields("ind_total_oper", False).Value = pubRecPredeterminado.Fields("ind_total_oper", False).Value
            .Fields("ind_agrupable", False).Value = pubRecPredeterminado.Fields("ind_agrupable", False).Value
            .Fields("grupo_nivel", False).Value = pubRecPredeterminado.Fields("grupo_nivel", False).Value
            .Fields("nro_decimal", False).Value = pubRecPredeterminado.Fields("nro_decimal", False).Value
            .Fields("nro_consecutivo", False).Value = pubRecPredeterminado.Fields("nro_consecutivo", False).Value
            .Fields("ancho_col", False).Value = 3000
            .Fields("filtro", False).Value = pubRecPredeterminado.Fields("filtro", False).Value
            .Fields("formula_total_orden", False).Value = pubRecPredeterminado.Fields("formula_total_orden", False).Value
            .Fields("formula_total", False).Value = pubRecPredeterminado.Fields("formula_total", False).Value
            .Fields("ind_tipo_origen", False).Value = pubRecPredeterminado.Fields("ind_tipo_origen", False).Value
            .Fields("ind_usuario", False).Value = pubRecPredeterminado.Fields("ind_usuario", False).Value
            .Fields("formula_linea_orden", False).Value = pubRecPredeterminado.Fields("formula_linea_orden", False).Value
            .Fields("formula_linea", False).Value = pubRecPredeterminado.Fields("formula_linea", False).Value
            .Fields("f_caption_usuario", False).Value = pubRecPredeterminado.Fields("f_caption_usuario", False).Value
            .Update()

        End With
    End Function

    ''' <summary>
    ''' Builds one filter for PubRecDatos by joining, with "and", a condition for every layout row
    ''' whose filtro is non-blank. It works on the recordset returned by ModFlexGrid.Clonar, so
    ''' pubRecEstructura's own filter and position are not touched. Returns True only when the new
    ''' expression differs from the current one, and False on no change or on any exception.
    ''' </summary>
    Public Function FiltrarConsulta() As Boolean
        Dim rstAux As clsRecordset
        Dim strFiltro As String = ""
        Dim strAlias As String
        Dim strValorFiltro As String
        Dim lngLongitud As Long
        Try
            rstAux = ModFlexGrid.Clonar(pubRecEstructura)
            ' With no valid layout copy the function ends with False and the data filter is left
            ' as it is.
            If Not clsGenerales.GblEsValidoRecordSet(rstAux) Then Exit Function
            rstAux.Filter(False) = "filtro <> ''"

            If clsGenerales.GblEsValidoRecordSet(rstAux) Then

                rstAux.MoveFirst(False, True)

                While Not rstAux.EOF(False)
                    If Not clsGenerales.GblEsBlanco(rstAux.Fields("filtro", False).Value) Then
                        strAlias = rstAux.Fields("alias", False).Value
                        strValorFiltro = rstAux.Fields("filtro", False).Value
                        lngLongitud = rstAux.Fields("nro_consecutivo", False).Value
                        ' A filtro containing [@alias] is a full expression written by the user.
                        ' The placeholder is replaced by the bracketed column name and the result
                        ' is wrapped in parentheses; e.g. "[@alias] > 5" on alias total becomes
                        ' "([total] > 5)".
                        If InStr(strValorFiltro, "[@alias]") = 0 Then
                            Select Case rstAux.Fields("ind_tipodato", False).Value
                                Case EnumTipoDato.EnumTipoDatoMoney, EnumTipoDato.EnumTipoDatoNumerico, EnumTipoDato.EnumTipoDatoTasa, EnumTipoDato.EnumTipoDatoFecha, EnumTipoDato.EnumTipoDatoCantidad,
                                    EnumTipoDato.EnumTipoDatoMoneyEditable, EnumTipoDato.EnumTipoDatoNumericoEditable, EnumTipoDato.EnumTipoDatoTasaEditable, EnumTipoDato.EnumTipoDatoFechaEditable,
                                    EnumTipoDato.EnumTipoDatoCantidadEditable
                                    ' Numeric, money, rate, date and quantity types, editable or
                                    ' not, compare for equality with the value in quotes.
                                    strFiltro = strFiltro & "[" & strAlias & "] = '" & strValorFiltro & "' and "
                                Case EnumTipoDato.EnumTipoDatoNro_Consecutivo
                                    Dim intValor As Integer
                                    If Int32.TryParse(strValorFiltro, intValor) Then
                                        ' Consecutive numbers are zero-padded to nro_consecutivo
                                        ' digits and left unquoted; e.g. filtro "42" with
                                        ' nro_consecutivo 6 gives "[alias] = 000042". Text that is
                                        ' not an integer is formatted with the same pattern.
                                        strFiltro = strFiltro & "[" & strAlias & "] = " & Format(intValor, New String("0"c, CInt(lngLongitud))) & " and "
                                    Else
                                        strFiltro = strFiltro & "[" & strAlias & "] = " & Format(strValorFiltro, New String("0"c, CInt(lngLongitud))) & " and "
                                    End If
                                Case Else
                                    ' Every other type matches by prefix; e.g. filtro "AB" on
                                    ' alias cliente gives "[cliente] like 'AB%'".
                                    strFiltro = strFiltro & "[" & strAlias & "] like '" & strValorFiltro & "%' and "
                            End Select
                        Else
                            strValorFiltro = Replace(strValorFiltro, "[@alias]", "[" & strAlias & "]")
                            strFiltro = strFiltro & "(" & strValorFiltro & ") and "
                        End If
                    End If
                    rstAux.MoveNext(False)
                End While
                If Not clsGenerales.GblEsBlanco(strFiltro) Then
                    ' Each condition ends in " and ", and cutting the last four characters drops
                    ' the final "and " while keeping a trailing space.
                    strFiltro = Left(strFiltro, Len(strFiltro) - 4)
                End If
            End If
            ' When no row has a filter, strFiltro stays empty, so a previously filtered data set
            ' is cleared and True is returned. An unchanged expression is not reapplied.
            If Not clsGenerales.GblCadenasIguales(strFiltro, PubRecDatos.Filter(False)) Then
                PubRecDatos.Filter(False) = strFiltro
                FiltrarConsulta = True
            Else
                FiltrarConsulta = False
            End If
        Catch ex As Exception
            FiltrarConsulta = False
        Finally
            rstAux = Nothing
        End Try
    End Function

    ''' <summary>
    ''' True when at least one layout row is visible (ind_visible = 1), totalizable and has a total
    ''' operation above zero, that is, when some column has a total to display. Any error, including
    ''' an invalid layout, gives False.
    ''' </summary>
    Public Function VisibleTotales() As Boolean
        Dim rstAux As clsRecordset
        Try
            rstAux = ModFlexGrid.Clonar(pubRecEstructura)
            rstAux.Filter(False) = "ind_visible = 1 and ind_totalizable > 0 and ind_total_oper > 0"

            Return clsGenerales.GblEsValidoRecordSet(rstAux)
        Catch ex As Exception
            Return False
        Finally
            rstAux = Nothing
        End Try
    End Function

End Class
