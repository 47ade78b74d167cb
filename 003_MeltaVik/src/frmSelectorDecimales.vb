' Lets the user choose how many decimal places each numeric column of a host grid shows, then
' writes that choice back into the host's column structure and display format. The caller must
' assign pubCtlFlexInterno and call LLenarFilasFlexGrid, which copies the caption, current decimal
' count and alias of each qualifying host column into fgSelectorDecimal. Cell edits pass through
' ValidateEdit and AfterEdit, and AfterEdit enables cmdAplicar. Apply and Accept then call
' ActualizarFlexGridConsulta, which finds each row's structure record by its alias and reformats
' the matching host column.
Imports UnoEEGeneral

Public Class frmSelectorDecimales
    ''' <summary>
    ''' Host control whose structure recordset and grid are read and updated; every method
    ''' dereferences it, so it must be set before the form is used.
    ''' </summary>
    Public pubCtlFlexInterno As ctlFlexGridInterno
    ''' <summary>
    ''' Column positions in fgSelectorDecimal: the caption shown to the user, the editable decimal
    ''' count, and the alias used to look the column up again.
    ''' </summary>
    Private Enum EnumCol
        EnumColColumnas = 0
        EnumColDecimales = 1
        EnumColAlias = 2
    End Enum
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        ' cmdAplicar is enabled only while there are edits that have not been applied, so Accept
        ' writes back only when needed.
        If cmdAplicar.Enabled Then
            ActualizarFlexGridConsulta()
        End If
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub cmdAplicar_Click(sender As Object, e As EventArgs) Handles cmdAplicar.Click
        ' The button turns off after a successful write and stays on after a failure, so the user
        ' can retry.
        cmdAplicar.Enabled = Not (ActualizarFlexGridConsulta())
    End Sub

    ''' <summary>
    ''' Closes without writing back, so any edits not yet applied are dropped.
    ''' </summary>
    Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
        On Error GoTo L0
        Me.Close()
        Me.Dispose()
        Exit Sub
L0:
        MsgBox(Err.Description, vbCritical)
    End Sub

    Private Sub fgSelectorDecimal_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgSelectorDecimal.BeforeEdit
        ' Lets an edit start in any cell, the caption and alias columns included.
        e.Cancel = False
    End Sub

    ''' <summary>
    ''' Refuses a decimal count that is not numeric or is above the column object's
    ''' pubIntNroDecimales. This check runs only for the four editable data types.
    ''' </summary>
    Private Sub fgSelectorDecimal_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles fgSelectorDecimal.ValidateEdit
        Dim strAliasEstructura As String
        On Error GoTo L0
        With fgSelectorDecimal
            ' The alias comes from the row being edited, not from its caption, because the
            ' structure is searched by alias.
            strAliasEstructura = .GetData(e.Row, EnumCol.EnumColAlias)
            'Buscamos estructura en rs
            If Me.pubCtlFlexInterno.pubObjEstructuraConsulta.BuscarEstructura(strAliasEstructura) Then
                Dim objColNumeroEditable As clsPropColNumeroEditable
                Dim objColTasaEditable As clsPropColTasaEditable
                Dim objColCantidadEditable As clsPropColCantidadEditable
                Dim objColDineroEditable As clsPropColDineroEditable
                'La columna es numérica
                Select Case Me.pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_tipodato").Value
                    ' Each case fetches its own typed column object only to read its decimal
                    ' limit. Non-editable numeric types fall through and are bounded later by
                    ' AfterEdit alone.
                    Case ModFlexGrid.EnumTipoDato.EnumTipoDatoNumericoEditable
                        objColNumeroEditable = Me.pubCtlFlexInterno.ObtenerObjetoColummnaEditable(strAliasEstructura)
                        'Validamos que es numérico
                        If Not IsNumeric(.Editor.Text) Then
                            e.Cancel = True
                            ' Err.Raise jumps straight to L0, which shows the message while the
                            ' edit stays cancelled.
                            Err.Raise(501, "CtlFlex", "El valor ingresado (" & .Editor.Text & ") no es un número válido")
                            Exit Sub
                        End If
                        ' The value is compared without rounding. With a limit of 2, both "2.4"
                        ' and "2.6" are refused.
                        If CDbl(.Editor.Text) > objColNumeroEditable.pubIntNroDecimales Then
                            e.Cancel = True
                            Err.Raise(502, "CtlFlex", "La cantidad de decimales para la columna " & .GetData(e.Row, 0) & " no debe ser mayor que " & CStr(objColNumeroEditable.pubIntNroDecimales))
                            Exit Sub
                        End If
                    Case ModFlexGrid.EnumTipoDato.EnumTipoDatoTasaEditable
                        objColTasaEditable = Me.pubCtlFlexInterno.ObtenerObjetoColummnaEditable(strAliasEstructura)
                        'Validamos que es numérico
                        If Not IsNumeric(.Editor.Text) Then
                            e.Cancel = True
                            Err.Raise(501, "CtlFlex", "El valor ingresado (" & .Editor.Text & ") no es un número válido")
                            Exit Sub
                        End If
                        If CDbl(.Editor.Text) > objColTasaEditable.pubIntNroDecimales Then
                            e.Cancel = True
                            Err.Raise(502, "CtlFlex", "La cantidad de decimales para la columna " & .GetData(e.Row, 0) & " no debe ser mayor que " & CStr(objColTasaEditable.pubIntNroDecimales))
                            Exit Sub
                        End If
                    Case ModFlexGrid.EnumTipoDato.EnumTipoDatoCantidadEditable
                        objColCantidadEditable = Me.pubCtlFlexInterno.ObtenerObjetoColummnaEditable(strAliasEstructura)
                        'Validamos que es numérico
                        If Not IsNumeric(.Editor.Text) Then
                            e.Cancel = True
                            Err.Raise(501, "CtlFlex", "El valor ingresado (" & .Editor.Text & ") no es un número válido")
                            Exit Sub
                        End If
                        If CDbl(.Editor.Text) > objColCantidadEditable.pubIntNroDecimales Then
                            e.Cancel = True
                            Err.Raise(502, "CtlFlex", "La cantidad de decimales para la columna " & .GetData(e.Row, 0) & " no debe ser mayor que " & CStr(objColCantidadEditable.pubIntNroDecimales))
                            Exit Sub
                        End If
                    Case ModFlexGrid.EnumTipoDato.EnumTipoDatoMoneyEditable
                        objColDineroEditable = Me.pubCtlFlexInterno.ObtenerObjetoColummnaEditable(strAliasEstructura)
                        'Validamos que es numérico
                        If Not IsNumeric(.Editor.Text) Then
                            e.Cancel = True
                            Err.Raise(501, "CtlFlex", "El valor ingresado (" & .Editor.Text & ") no es un número válido")
                            Exit Sub
                        End If
                        If CDbl(.Editor.Text) > objColDineroEditable.pubIntNroDecimales Then
                            e.Cancel = True
                            Err.Raise(502, "CtlFlex", "La cantidad de decimales para la columna " & .GetData(e.Row, 0) & " no debe ser mayor que " & CStr(objColDineroEditable.pubIntNroDecimales))
                            Exit Sub
                        End If
                End Select
            End If
        End With
        Exit Sub
L0:
        ' e.Cancel is saved before the message box and written back after it, so the refusal set
        ' before the raise still holds once the user dismisses the message.
        Dim blnCancel As Boolean
        blnCancel = e.Cancel
        MsgBox(Err.Description, vbCritical)
        e.Cancel = blnCancel
    End Sub

    Private Sub fgSelectorDecimal_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgSelectorDecimal.AfterEdit
        ' Clamps the stored value to 0..4 after any accepted edit. For example, 7 on a plain
        ' numeric column becomes 4, and -1 becomes 0.
        If Val(fgSelectorDecimal.GetData(e.Row, EnumCol.EnumColDecimales)) > 4 Then
            fgSelectorDecimal.SetData(e.Row, EnumCol.EnumColDecimales, 4)
        End If
        If Val(fgSelectorDecimal.GetData(e.Row, EnumCol.EnumColDecimales)) < 0 Then
            fgSelectorDecimal.SetData(e.Row, EnumCol.EnumColDecimales, 0)
        End If
        ' Marks the grid as changed for both Apply and Accept.
        cmdAplicar.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns True when every row was written back. It returns False after showing the error,
    ''' which leaves cmdAplicar enabled.
    ''' </summary>
    Private Function ActualizarFlexGridConsulta() As Boolean
        On Error GoTo L0
        Dim intIndColumna As Integer
        Dim strAliasEstructura As String
        With fgSelectorDecimal
            ' Starts at 1 to skip the header row. Rows whose alias no longer matches a structure
            ' record are skipped.
            For intIndColumna = 1 To .Rows.Count - 1
                strAliasEstructura = .GetData(intIndColumna, EnumCol.EnumColAlias)
                If Me.pubCtlFlexInterno.pubObjEstructuraConsulta.BuscarEstructura(strAliasEstructura) Then
                    ' The new count is stored in the structure first, because FormatoColumna below
                    ' builds the format from that same record.
                    Me.pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura.Fields("nro_decimal").Value = Val(.GetData(intIndColumna, EnumCol.EnumColDecimales))
                    ' colindex in the structure record gives the host grid column to reformat.
                    Me.pubCtlFlexInterno.FlexGrid.Cols(Me.pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura.Fields("colindex").Value).Format = FormatoColumna(Me.pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura, strAliasEstructura, Me.pubCtlFlexInterno.ObtenerCollectionColumnaEditable(0, strAliasEstructura), False)
                End If
            Next
        End With
        ' Returning here keeps the error handler below from running on success.
        Return True
L0:
        MsgBox(Err.Description, vbCritical)
        Return False
    End Function

    ''' <summary>
    ''' Appends one row per host column that is found in the structure, is visible, has a numeric,
    ''' rate, quantity or money type, and is allowed by PermiteCambioDecimales.
    ''' </summary>
    Public Sub LLenarFilasFlexGrid()
        On Error GoTo L0
        Dim lngIndColumna As Integer

        'Cambiando la forma que llenaba las filas en el flex grid.
        With Me.pubCtlFlexInterno.FlexGrid
            ' Column 0 of the host grid is skipped. Each column's UserData holds the alias used
            ' for the structure lookup.
            For lngIndColumna = 1 To .Cols.Count - 1
                'Buscamos la estructura para ver si el campo está en la estructura
                If Me.pubCtlFlexInterno.pubObjEstructuraConsulta.BuscarEstructura(.Cols(lngIndColumna).UserData) Then
                    'Vemos si el campo es visible
                    If Me.pubCtlFlexInterno.pubObjEstructuraConsulta.VisibleColumna(.Cols(lngIndColumna).UserData) Then
                        Select Case Me.pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_tipodato").Value
                            Case ModFlexGrid.EnumTipoDato.EnumTipoDatoNumerico, _
                                 ModFlexGrid.EnumTipoDato.EnumTipoDatoTasa, _
                                 ModFlexGrid.EnumTipoDato.EnumTipoDatoCantidad, _
                                 ModFlexGrid.EnumTipoDato.EnumTipoDatoNumericoEditable, _
                                 ModFlexGrid.EnumTipoDato.EnumTipoDatoTasaEditable, _
                                 ModFlexGrid.EnumTipoDato.EnumTipoDatoCantidadEditable, _
                                 ModFlexGrid.EnumTipoDato.EnumTipoDatoMoneyEditable
                                ' The alias and type are read from the record the lookup left
                                ' current, with an empty string as the fallback alias.
                                If Me.pubCtlFlexInterno.PermiteCambioDecimales(clsGenerales.GblLeerDatoADO(Me.pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura, "alias", "", Nothing), Me.pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_tipodato").Value) Then
                                    Dim Row As Integer
                                    With fgSelectorDecimal
                                        ' Rows.Count is taken before AddItem, so Row is the index
                                        ' of the row about to be appended.
                                        Row = .Rows.Count
                                        ' The text passed to AddItem goes into the first cell and
                                        ' is overwritten at once by the caption.
                                        .AddItem(fgSelectorDecimal.Rows.Count)
                                        .SetData(Row, EnumCol.EnumColColumnas, Me.pubCtlFlexInterno.pubObjEstructuraConsulta.CaptionDisplay(Me.pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura))
                                        ' nro_decimal is read with 0 as the fallback, so a column
                                        ' with no stored value starts at zero decimals.
                                        .SetData(Row, EnumCol.EnumColDecimales, clsGenerales.GblLeerDatoADO(Me.pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura, "nro_decimal", 0, Nothing))
                                        .SetData(Row, EnumCol.EnumColAlias, clsGenerales.GblLeerDatoADO(Me.pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura, "alias", "", Nothing))
                                    End With
                                End If
                        End Select
                    End If
                End If
            Next
        End With
        Exit Sub
L0:
        MsgBox(Err.Description, vbCritical)
    End Sub
End Class
