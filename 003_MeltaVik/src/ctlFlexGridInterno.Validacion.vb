' Validates each cell edit in the grid flexConsulta before the grid accepts it, picking the rules
' from the column's data type as recorded in the shared query-structure recordset. The handler
' finds the column's structure row by the name held in the column's UserData. It then applies the
' checks for that type: length and spaces for text, a date range, numeric ranges and decimal
' places, a percentage-rate range, or a checkbox rule. The limits come from property objects kept
' in one collection per type. When every check passes, it raises ValidateEdit or ValidacionCheck
' so the container can still veto, passing along the converted value. A failed check raises an
' error that the closing label catches; it restores the recordset's filter and position, cancels
' the edit and shows the message.
Imports UnoEEGeneral.clsGenerales

Partial Public Class ctlFlexGridInterno
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs when the grid asks whether the editor's text may be committed; setting e.Cancel to True
    ''' rejects the edit.
    ''' </summary>
    Private Sub flexConsulta_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles flexConsulta.ValidateEdit
        ' Every Err.Raise below jumps straight to the label at the end, so once a check fails, no
        ' later check runs and no event is raised for that input.
        On Error GoTo flexConsulta_BeforeValidateEdit_Error


        Dim strValidacion As String
        Dim strNombreColumna As String
        Dim eEnumTipoDato As ModFlexGrid.EnumTipoDato
        Dim objPropColCadenaEditable As clsPropColCadenaEditable
        Dim objPropColFechaEditable As clsPropColFechaEditable
        Dim objPropColNumeroEditable As clsPropColNumeroEditable
        Dim objPropColDineroEditable As clsPropColDineroEditable
        Dim objPropColTasaEditable As clsPropColTasaEditable
        Dim objPropColCantidadEditable As clsPropColCantidadEditable

        'Tipo Decimal
        Dim decdecValorDecimal As System.Decimal
        'Tipo Cadena
        Dim strValorCadena As String
        'Tipo Fecha
        Dim dtmValorFecha As Date
        'Tipo Money
        Dim curValorNumericoMoneda As Decimal
        ' Holds the rate as a fraction (12.5% becomes 0.125), not as the typed percentage.
        Dim sngValorTasa As Double
        Dim dblValorNumerico As Double

        Dim strFiltro As String
        Dim lngRgstroActual As Long

        ' Difference between the typed number and that number rounded to the allowed decimals; any
        ' nonzero result means too many decimal places.
        Dim dblDifDecimales As Double


        ' Validation runs only when a rowid alias column is configured, because every event below
        ' passes that column's value for the edited row; otherwise the edit goes through
        ' unchecked.
        If Not GblEsBlanco(prvStrAliasColumnaRowid) Then
            ' The filter and current position of the shared structure recordset are saved, so both
            ' exit paths can put them back after the lookup below.
            strFiltro = pubObjEstructuraConsulta.pubRecEstructura.Filter
            lngRgstroActual = pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition


            ' The column's UserData holds the name used as the key for both the structure lookup
            ' and the per-type property collections.
            strNombreColumna = flexConsulta.Cols(e.Col).UserData
            If pubObjEstructuraConsulta.BuscarEstructura(strNombreColumna) Then

                ' ind_TipoDato decides which branch of the Select below applies.
                eEnumTipoDato = pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_TipoDato").Value

                ' While prvBlnPrimerCambio is set, only checkbox columns are validated and every
                ' other type skips all checks.
                If Not prvBlnPrimerCambio Or eEnumTipoDato = EnumTipoDato.EnumTipoDatoCheckEditable Then

                    Select Case eEnumTipoDato

                        Case EnumTipoDato.EnumTipoDatoCheckEditable
                            ' ValidarCheck returns a message; any non-blank text means the change
                            ' is refused.
                            strValidacion = ValidarCheck(e.Row, e.Col)
                            If Not GblEsBlanco(strValidacion) Then
                                e.Cancel = True
                                Err.Raise(500, "CtlFlex", strValidacion)
                            End If
                            ' The cell still holds its value from before the edit, so an unchecked
                            ' value means the user is marking the box and anything else means
                            ' unmarking it.
                            RaiseEvent ValidacionCheck(e.Row, e.Col, e.Cancel, IIf(flexConsulta.GetData(e.Row, e.Col) = pubEnumEstadoCheck.pubEnumEstadoCheckDesmarcado, PubEnumTipoValidacion.PubEnumTipoValidacionMarcar, PubEnumTipoValidacion.PubEnumTipoValidacionDesmarcar))

                            'Todos los que permiten editar
                        Case EnumTipoDato.EnumTipoDatoCadenaEditable
                            ' A column name missing from the collection makes Item raise an error,
                            ' which the handler turns into a cancelled edit.
                            objPropColCadenaEditable = prvColPropColCadenaEditable.Item(strNombreColumna)
                            ' A maximum length of 0 means no limit; for example, with a maximum of
                            ' 10, a 12-character entry is rejected.
                            If Len(flexConsulta.Editor.Text) > objPropColCadenaEditable.pubLngLongitudMaxima And objPropColCadenaEditable.pubLngLongitudMaxima <> 0 Then
                                e.Cancel = True
                                Err.Raise(501, "CtlFlex", "El valor ingresado debe tener máximo " & objPropColCadenaEditable.pubLngLongitudMaxima & " caracteres")
                            End If
                            ' Any single space is enough to reject the entry when the column does
                            ' not allow spaces.
                            If InStr(flexConsulta.Editor.Text, " ") > 0 And objPropColCadenaEditable.pubBlnPermiteEspacios = False Then
                                e.Cancel = True
                                Err.Raise(501, "CtlFlex", "El valor ingresado no debe tener espacios")
                            End If

                            strValorCadena = flexConsulta.Editor.Text
                            ' Text passes its two checks unconverted; the event gets the row's
                            ' rowid, the column name, the cell position and the text.
                            RaiseEvent ValidateEdit(flexConsulta.GetData(e.Row, BuscarColIndex(prvStrAliasColumnaRowid)), strNombreColumna, e.Row, e.Col, e.Cancel, strValorCadena)

                        Case EnumTipoDato.EnumTipoDatoFechaEditable
                            ' Blank input is rejected before IsDate so that it gets its own
                            ' message.
                            If GblEsBlanco(flexConsulta.Editor.Text) Then
                                e.Cancel = True
                                Err.Raise(501, "CtlFlex", "Se debe ingresar un valor ")
                            ElseIf Not IsDate(flexConsulta.Editor.Text) Then
                                e.Cancel = True
                                Err.Raise(501, "CtlFlex", "La fecha ingresada (" & flexConsulta.Editor.Text & ") no es válida")
                            Else
                                objPropColFechaEditable = prvColPropColFechaEditable.Item(strNombreColumna)
                                ' Date.MinValue marks "no minimum". DateDiff counts days from the
                                ' entered date to the minimum, so with an entry on the 10th and a
                                ' minimum on the 12th the result is 2 and the entry is rejected.
                                If objPropColFechaEditable.pubDtmFechaMinima <> Date.MinValue Then
                                    If DateDiff("d", CDate(flexConsulta.Editor.Text), objPropColFechaEditable.pubDtmFechaMinima) > 0 Then
                                        e.Cancel = True
                                        Err.Raise(501, "CtlFlex", "La fecha ingresada (" & CDate(flexConsulta.Editor.Text) & ") debe ser mayor o igual a la fecha: " & objPropColFechaEditable.pubDtmFechaMinima)
                                    End If
                                End If
                                If objPropColFechaEditable.pubDtmFechaMaxima <> Date.MinValue Then
                                    ' A negative day count means the maximum falls before the
                                    ' entered date; an entry on the maximum day itself gives 0 and
                                    ' passes.
                                    If DateDiff("d", CDate(flexConsulta.Editor.Text), objPropColFechaEditable.pubDtmFechaMaxima) < 0 Then
                                        e.Cancel = True
                                        Err.Raise(501, "CtlFlex", "La fecha ingresada (" & CDate(flexConsulta.Editor.Text) & ") debe ser menor o igual a la fecha: " & objPropColFechaEditable.pubDtmFechaMaxima)
                                    End If
                                End If

                                ' Converted only after both range checks, so the event always
                                ' receives a date inside the configured bounds.
                                dtmValorFecha = CDate(flexConsulta.Editor.Text)
                                RaiseEvent ValidateEdit(flexConsulta.GetData(e.Row, BuscarColIndex(prvStrAliasColumnaRowid)), strNombreColumna, e.Row, e.Col, e.Cancel, dtmValorFecha)
                            End If

                        Case EnumTipoDato.EnumTipoDatoNumericoEditable
                            If GblEsBlanco(flexConsulta.Editor.Text) Then
                                e.Cancel = True
                                Err.Raise(501, "CtlFlex", "Se debe ingresar un valor ")
                            ElseIf Not IsNumeric(flexConsulta.Editor.Text) Then
                                e.Cancel = True
                                Err.Raise(501, "CtlFlex", "El valor ingresado (" & flexConsulta.Editor.Text & ") no es un número válido")
                            Else
                                objPropColNumeroEditable = prvColPropColNumeroEditable.Item(strNombreColumna)
                                ' With both bounds at 0 the range checks are skipped; otherwise
                                ' both stored bounds are applied as they are.
                                If objPropColNumeroEditable.pubDblValorMinimo <> 0 Or objPropColNumeroEditable.pubDblValorMaximo <> 0 Then
                                    If CDbl(flexConsulta.Editor.Text) < objPropColNumeroEditable.pubDblValorMinimo Then
                                        e.Cancel = True
                                        Err.Raise(501, "CtlFlex", "El valor ingresado (" & flexConsulta.Editor.Text & ") debe ser mayor o igual que " & objPropColNumeroEditable.pubDblValorMinimo)
                                    End If
                                    If CDbl(flexConsulta.Editor.Text) > objPropColNumeroEditable.pubDblValorMaximo Then
                                        e.Cancel = True
                                        Err.Raise(501, "CtlFlex", "El valor ingresado (" & flexConsulta.Editor.Text & ") debe ser menor o igual que " & objPropColNumeroEditable.pubDblValorMaximo)
                                    End If
                                End If
                                ' With 2 allowed decimals, "3.456" rounds to 3.46 and leaves a
                                ' difference of -0.004, so it is rejected, while "3.45" leaves 0
                                ' and passes.
                                dblDifDecimales = CDbl(flexConsulta.Editor.Text) - Math.Round(CDbl(flexConsulta.Editor.Text), objPropColNumeroEditable.pubIntNroDecimales)
                                If dblDifDecimales <> 0 Then
                                    e.Cancel = True
                                    ' A setting of 0 decimals gets a message saying that no
                                    ' decimals are allowed, instead of "0 decimals or fewer".
                                    If objPropColNumeroEditable.pubIntNroDecimales = 0 Then
                                        Err.Raise(501, "CtlFlex", "El valor ingresado (" & flexConsulta.Editor.Text & ") no debe tener decimales")
                                    Else
                                        Err.Raise(501, "CtlFlex", "El valor ingresado (" & flexConsulta.Editor.Text & ") debe tener " & objPropColNumeroEditable.pubIntNroDecimales & " decimales o menos")
                                    End If
                                End If

                                dblValorNumerico = CDbl(flexConsulta.Editor.Text)
                                ' Reached only when range and decimal checks have passed; the
                                ' event receives the value as a Double.
                                RaiseEvent ValidateEdit(flexConsulta.GetData(e.Row, BuscarColIndex(prvStrAliasColumnaRowid)), strNombreColumna, e.Row, e.Col, e.Cancel, dblValorNumerico)
                            End If

                        Case EnumTipoDato.EnumTipoDatoMoneyEditable
                            If GblEsBlanco(flexConsulta.Editor.Text) Then
                                e.Cancel = True
                                Err.Raise(501, "CtlFlex", "Se debe ingresar un valor ")
                            ElseIf Not IsNumeric(flexConsulta.Editor.Text) Then
                                e.Cancel = True
                                Err.Raise(501, "CtlFlex", "La cantidad de dinero ingresada (" & flexConsulta.Editor.Text & ") no es válida")
                            Else
                                objPropColDineroEditable = prvColPropColDineroEditable.Item(strNombreColumna)
                                ' The range is compared after a Double conversion, against limits
                                ' that are stored separately from the numeric column's limits.
                                If objPropColDineroEditable.pubDecValorMinimo <> 0 Or objPropColDineroEditable.pubDecValorMaximo <> 0 Then
                                    If CDbl(flexConsulta.Editor.Text) < objPropColDineroEditable.pubDecValorMinimo Then
                                        e.Cancel = True
                                        Err.Raise(501, "CtlFlex", "El valor ingresado (" & flexConsulta.Editor.Text & ") debe ser mayor o igual que " & objPropColDineroEditable.pubDecValorMinimo)
                                    End If
                                    If CDbl(flexConsulta.Editor.Text) > objPropColDineroEditable.pubDecValorMaximo Then
                                        e.Cancel = True
                                        Err.Raise(501, "CtlFlex", "El valor ingresado (" & flexConsulta.Editor.Text & ") debe ser menor o igual que " & objPropColDineroEditable.pubDecValorMaximo)
                                    End If
                                End If
                                ' For money, the decimal-place test is done in Decimal, so the
                                ' rounding difference is computed without binary floating-point
                                ' error.
                                decdecValorDecimal = CDec(flexConsulta.Editor.Text) - Math.Round(CDec(flexConsulta.Editor.Text), objPropColDineroEditable.pubIntNroDecimales)
                                If decdecValorDecimal <> 0 Then
                                    e.Cancel = True
                                    If objPropColDineroEditable.pubIntNroDecimales = 0 Then
                                        Err.Raise(501, "CtlFlex", "El valor ingresado (" & flexConsulta.Editor.Text & ") no debe tener decimales")
                                    Else
                                        Err.Raise(501, "CtlFlex", "El valor ingresado (" & flexConsulta.Editor.Text & ") debe tener " & objPropColDineroEditable.pubIntNroDecimales & " decimales o menos")
                                    End If
                                End If
                                curValorNumericoMoneda = CDec(flexConsulta.Editor.Text)
                                ' The container receives the amount as a Decimal, not as a Double.
                                RaiseEvent ValidateEdit(flexConsulta.GetData(e.Row, BuscarColIndex(prvStrAliasColumnaRowid)), strNombreColumna, e.Row, e.Col, e.Cancel, curValorNumericoMoneda)
                            End If

                        Case EnumTipoDato.EnumTipoDatoTasaEditable
                            If GblEsBlanco(flexConsulta.Editor.Text) Then
                                e.Cancel = True
                                Err.Raise(501, "CtlFlex", "Se debe ingresar un valor ")
                            Else
                                ' The last character is dropped and the rest is divided by 100, so
                                ' "12.5%" gives 0.125. There is no IsNumeric test here; text that
                                ' CDec cannot convert, including a single character that leaves an
                                ' empty string, raises an error that the handler catches.
                                sngValorTasa = CDec(Mid(flexConsulta.Editor.Text, 1, flexConsulta.Editor.Text.Length - 1)) / 100
                                objPropColTasaEditable = prvColPropColTasaEditable.Item(strNombreColumna)
                                ' Bounds are stored as fractions and multiplied by 100 only for
                                ' the messages, so a minimum of 0.05 shows as "5%".
                                If objPropColTasaEditable.pubDblValorMinimo <> 0 Or objPropColTasaEditable.pubDblValorMaximo <> 0 Then
                                    If sngValorTasa < objPropColTasaEditable.pubDblValorMinimo Then
                                        e.Cancel = True
                                        Err.Raise(501, "CtlFlex", "El valor ingresado (" & sngValorTasa * 100 & "% ) debe ser mayor o igual que " & objPropColTasaEditable.pubDblValorMinimo * 100 & "%")
                                    End If
                                    If sngValorTasa > objPropColTasaEditable.pubDblValorMaximo Then
                                        e.Cancel = True
                                        Err.Raise(501, "CtlFlex", "El valor ingresado (" & sngValorTasa * 100 & "% ) debe ser menor o igual que " & objPropColTasaEditable.pubDblValorMaximo * 100 & "%")
                                    End If
                                End If

                                ' Rates have no decimal-place check; the event receives the
                                ' fraction, not the typed percentage.
                                RaiseEvent ValidateEdit(flexConsulta.GetData(e.Row, BuscarColIndex(prvStrAliasColumnaRowid)), strNombreColumna, e.Row, e.Col, e.Cancel, sngValorTasa)
                            End If

                        Case EnumTipoDato.EnumTipoDatoCantidadEditable
                            If GblEsBlanco(flexConsulta.Editor.Text) Then
                                e.Cancel = True
                                Err.Raise(501, "CtlFlex", "Se debe ingresar un valor ")
                            ElseIf Not IsNumeric(flexConsulta.Editor.Text) Then
                                e.Cancel = True
                                Err.Raise(501, "CtlFlex", "La cantidad ingresada (" & flexConsulta.Editor.Text & ") no es válida")
                            Else
                                objPropColCantidadEditable = prvColPropColCantidadEditable.Item(strNombreColumna)
                                ' Quantities follow the same rules as plain numbers: range checks
                                ' run only when a bound is nonzero.
                                If objPropColCantidadEditable.pubDblValorMinimo <> 0 Or objPropColCantidadEditable.pubDblValorMaximo <> 0 Then
                                    If CDbl(flexConsulta.Editor.Text) < objPropColCantidadEditable.pubDblValorMinimo Then
                                        e.Cancel = True
                                        Err.Raise(501, "CtlFlex", "El valor ingresado (" & flexConsulta.Editor.Text & ") debe ser mayor o igual que " & objPropColCantidadEditable.pubDblValorMinimo)
                                    End If
                                    If CDbl(flexConsulta.Editor.Text) > objPropColCantidadEditable.pubDblValorMaximo Then
                                        e.Cancel = True
                                        Err.Raise(501, "CtlFlex", "El valor ingresado (" & flexConsulta.Editor.Text & ") debe ser menor o igual que " & objPropColCantidadEditable.pubDblValorMaximo)
                                    End If
                                End If
                                ' Same rounding test as for numbers, using the decimal count set
                                ' for this quantity column.
                                dblDifDecimales = CDbl(flexConsulta.Editor.Text) - Math.Round(CDbl(flexConsulta.Editor.Text), objPropColCantidadEditable.pubIntNroDecimales)
                                If dblDifDecimales <> 0 Then
                                    e.Cancel = True
                                    If objPropColCantidadEditable.pubIntNroDecimales = 0 Then
                                        Err.Raise(501, "CtlFlex", "El valor ingresado (" & flexConsulta.Editor.Text & ") no debe tener decimales")
                                    Else
                                        Err.Raise(501, "CtlFlex", "El valor ingresado (" & flexConsulta.Editor.Text & ") debe tener " & objPropColCantidadEditable.pubIntNroDecimales & " decimales o menos")
                                    End If
                                End If

                                dblValorNumerico = CDbl(flexConsulta.Editor.Text)
                                ' The quantity reaches the container as a Double once every check
                                ' has passed.
                                RaiseEvent ValidateEdit(flexConsulta.GetData(e.Row, BuscarColIndex(prvStrAliasColumnaRowid)), strNombreColumna, e.Row, e.Col, e.Cancel, dblValorNumerico)
                            End If

                    End Select

                End If

            End If

            ' Puts the recordset's filter and position back on the normal path, so code that
            ' shares pubRecEstructura finds it where it was.
            pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltro
            pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition = lngRgstroActual

        End If

        ' References to the property objects are released before leaving.
        objPropColCadenaEditable = Nothing
        objPropColFechaEditable = Nothing
        objPropColNumeroEditable = Nothing
        objPropColDineroEditable = Nothing
        objPropColTasaEditable = Nothing
        objPropColCantidadEditable = Nothing
        ' Keeps the success path from falling into the error block.
        Exit Sub

flexConsulta_BeforeValidateEdit_Error:
        ' The error path restores the recordset as well, because a raise can happen after the
        ' lookup has already run.
        pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltro
        pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition = lngRgstroActual
        ' Every failure cancels the edit, whether it comes from a validation rule or from a
        ' conversion or lookup error.
        e.Cancel = True
        ' Shows the raised message, or the runtime error's own text, in a critical message box.
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

End Class
