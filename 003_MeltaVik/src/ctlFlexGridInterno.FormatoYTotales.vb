' Formats and totals the C1FlexGrid flexConsulta from the shared query structure
' pubObjEstructuraConsulta. FormatoFilaFlexGrid turns one stored format entry into a font and
' colours for the whole grid, for one subtotal row or for a span of rows. FormatoBordeFlexGrid
' maps stored line codes onto the header and body borders. GranTotal reads column definitions from
' a copy of the structure recordset, adds aggregate totals and then formula totals, and styles
' that row through FormatoFilaFlexGrid. Hacer_Spill and PosicionTotales flip or re-apply two
' structure flags, and PosicionTotales sets the subtotal position before rebuilding totals because
' GranTotal picks its row from the same flag.
Imports UnoEEDatos
Imports UnoEEDatos.clsRecordset
Imports UnoEEGeneral.clsGenerales
Imports MeltaVik.ModFlexGrid
Imports C1.Win.C1FlexGrid
Imports System.Math

Partial Public Class ctlFlexGridInterno
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Index selects which entry of pubColFormatoFlex to apply, following the table below. A value
    ''' of 3 styles the whole grid and 2 styles the single row lngIndexRow. Any other value styles
    ''' only lngIndexRow or, with blnTodo, every row from 1 to the last. Because of On Error Resume
    ''' Next, a failing step such as an out-of-range row is skipped and the remaining steps still
    ''' run.
    ''' </summary>
    Public Sub FormatoFilaFlexGrid(ByRef Index As Integer, ByRef lngIndexRow As Integer, Optional ByRef blnTodo As Boolean = False, Optional ByVal pvBlnEsPredeterminada As Boolean = False, Optional ByVal pvBlnHayCamposEditables As Boolean = False)
        'Encabezado
        'Fila             ; Index = 0
        'Columna          ; Index = 1
        'Totales          ; Index = 2
        'Detalle          ; Index = 3
        'Par              ; Index = 4
        'Impar            ; Index = 5
        'Borde Fila       ; Index = 6
        'Borde Columna    ; Index = 7
        'Borde Total      ; Index = 8
        'Borde Detalle    ; Index = 9
        'Borde Par        ; Index = 10
        'Borde Impar      ; Index = 11

        'Cambiar el formato del grid.

        On Error Resume Next

        ' With blnTodo the span starts at 1 and leaves row 0 untouched, so a grid of 11 rows gets
        ' rows 1 to 10. Only the last branch uses these bounds.
        Dim lngInicio As Integer = IIf(blnTodo, 1, lngIndexRow)
        Dim lngFin As Integer = IIf(blnTodo, flexConsulta.Rows.Count - 1, lngIndexRow)
        ' The subtotal range includes column 0 only in tree view and otherwise starts at column 1.
        Dim intColInicio As Integer = IIf(pubBlnTreeView, 0, 1)
        Dim intColumnCount As Integer = flexConsulta.Cols.Count - 1
        Dim Range As CellRange


        With flexConsulta

            Dim strFont As Font
            ' Each style flag adds its FontStyle bit or Regular, which is zero, so a cleared flag
            ' changes nothing in the Or. With Bold and Underline set, the result is Bold Or
            ' Underline.
            With pubObjEstructuraConsulta.pubColFormatoFlex(Index)
                strFont = New Font(.FontName.ToString, .FontSize, CType(CInt(IIf(.FontBold, Drawing.FontStyle.Bold, Drawing.FontStyle.Regular)) Or CInt(IIf(.FontItalic, Drawing.FontStyle.Italic, Drawing.FontStyle.Regular)) Or CInt(IIf(.FontStrikethru, Drawing.FontStyle.Strikeout, Drawing.FontStyle.Regular)) Or CInt(IIf(.FontUnderline, Drawing.FontStyle.Underline, Drawing.FontStyle.Regular)), Drawing.FontStyle))
            End With

            If Index = 3 Then
                'Detalle
                .Font = strFont
                .ForeColor = ColorTranslator.FromOle(pubObjEstructuraConsulta.pubColFormatoFlex(Index).ForeColor)
                ' For a default query with editable fields, the stored detail colour is itself
                ' replaced by ButtonFace. The change stays in the shared structure, and both the
                ' next line and later calls read it.
                If pvBlnEsPredeterminada And pvBlnHayCamposEditables Then
                    pubObjEstructuraConsulta.pubColFormatoFlex(Index).Color = ColorTranslator.ToOle(SystemColors.ButtonFace)
                End If
                .BackColor = ColorTranslator.FromOle(pubObjEstructuraConsulta.pubColFormatoFlex(Index).Color)
                ' Editable columns get their own background pass after the grid colour is set, and
                ' it runs only when the collection is valid and not empty.
                If GblEsValidaColeccion(prvColColumnasEditables) Then
                    If prvColColumnasEditables.Count <> 0 Then
                        ConfigurarColorBackgroundColumnas(prvColColumnasEditables, Drawing.Color.Empty)
                    End If
                End If
            ElseIf Index = 2 Then
                'Subtotales
                If prvBlnHayColumnasEditables Or prvBlnHayColumnasCheck Or prvBlnHayColumnasBoton Then
                    'Opción 1
                    prvCellStyleFilaSubtotal.Font = strFont
                    prvCellStyleFilaSubtotal.ForeColor = ColorTranslator.FromOle(pubObjEstructuraConsulta.pubColFormatoFlex(Index).ForeColor)
                    prvCellStyleFilaSubtotal.BackColor = ColorTranslator.FromOle(pubObjEstructuraConsulta.pubColFormatoFlex(Index).Color)
                    ' When there are button columns, the shared subtotal style has its background
                    ' image removed and hidden, so subtotal cells draw no image.
                    If prvBlnHayColumnasBoton Then
                        prvCellStyleFilaSubtotal.BackgroundImage = Nothing
                        prvCellStyleFilaSubtotal.BackgroundImageLayout = ImageAlignEnum.Hide
                    End If
                    ' The single field prvCellStyleFilaSubtotal is assigned to the range across
                    ' the whole row, from intColInicio to the last column, with the font and
                    ' colours it was just given.
                    Range = flexConsulta.GetCellRange(lngIndexRow, intColInicio, lngIndexRow, intColumnCount)
                    Range.Style = prvCellStyleFilaSubtotal
                Else
                    'Opción 2
                    .Rows(lngIndexRow).StyleDisplay.Font = strFont
                    .Rows(lngIndexRow).StyleDisplay.ForeColor = ColorTranslator.FromOle(pubObjEstructuraConsulta.pubColFormatoFlex(Index).ForeColor)
                    .Rows(lngIndexRow).StyleDisplay.BackColor = ColorTranslator.FromOle(pubObjEstructuraConsulta.pubColFormatoFlex(Index).Color)
                End If
            Else
                'para Par e Impar
                For lngFila As Integer = lngInicio To lngFin
                    ' Each row in the span gets the same font and colours through its display
                    ' style.
                    .Rows(lngFila).StyleDisplay.Font = strFont
                    .Rows(lngFila).StyleDisplay.ForeColor = ColorTranslator.FromOle(pubObjEstructuraConsulta.pubColFormatoFlex(Index).ForeColor)
                    .Rows(lngFila).StyleDisplay.BackColor = ColorTranslator.FromOle(pubObjEstructuraConsulta.pubColFormatoFlex(Index).Color)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Row 0 and the normal style first get a horizontal border of width 1 as a default. The Linea
    ''' codes of format entries 1 and 2 then adjust them.
    ''' </summary>
    Public Sub FormatoBordeFlexGrid()
        'Cambiar el formato del grid.
        On Error Resume Next
        With flexConsulta
            Dim intColumnCount As Integer = .Cols.Count - 1
            .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Width = 1
            .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Direction = BorderDirEnum.Horizontal
            .Styles.Normal.Border.Width = 1
            .Styles.Normal.Border.Direction = BorderDirEnum.Horizontal

            ' The Linea codes work as follows: 0 hides the border, 1 gives flat lines in the
            ' control colour, 2 inset and 3 raised. Codes 4 to 6 give the same three styles as
            ' vertical lines, and 8 to 10 give them in both directions. Code 7 or any other value
            ' matches no case and keeps the horizontal width-1 default.
            Select Case pubObjEstructuraConsulta.pubColFormatoFlex(1).Linea
                Case 0
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Width = 0
                Case 1
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Color = SystemColors.Control
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Style = BorderStyleEnum.Flat
                Case 2
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Style = BorderStyleEnum.Inset
                Case 3
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Style = BorderStyleEnum.Raised
                Case 4
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Direction = BorderDirEnum.Vertical
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Style = BorderStyleEnum.Flat
                Case 5
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Direction = BorderDirEnum.Vertical
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Style = BorderStyleEnum.Inset
                Case 6
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Direction = BorderDirEnum.Vertical
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Style = BorderStyleEnum.Raised
                Case 8
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Direction = BorderDirEnum.Both
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Style = BorderStyleEnum.Flat
                Case 9
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Direction = BorderDirEnum.Both
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Style = BorderStyleEnum.Inset
                Case 10
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Direction = BorderDirEnum.Both
                    .GetCellRange(0, 0, 0, intColumnCount).StyleDisplay.Border.Style = BorderStyleEnum.Raised
            End Select
            'linea Columna
            Select Case pubObjEstructuraConsulta.pubColFormatoFlex(2).Linea
                ' The same code table applies to the normal style used by the body cells. For
                ' example, Linea 5 gives width 1 (set above), vertical direction and an inset
                ' style.
                Case 0
                    .Styles.Normal.Border.Width = 0
                Case 1
                    .Styles.Normal.Border.Color = SystemColors.Control
                    .Styles.Normal.Border.Style = BorderStyleEnum.Flat
                Case 2
                    .Styles.Normal.Border.Style = BorderStyleEnum.Inset
                Case 3
                    .Styles.Normal.Border.Style = BorderStyleEnum.Raised
                Case 4
                    .Styles.Normal.Border.Direction = BorderDirEnum.Vertical
                    .Styles.Normal.Border.Style = BorderStyleEnum.Flat
                Case 5
                    .Styles.Normal.Border.Direction = BorderDirEnum.Vertical
                    .Styles.Normal.Border.Style = BorderStyleEnum.Inset
                Case 6
                    .Styles.Normal.Border.Direction = BorderDirEnum.Vertical
                    .Styles.Normal.Border.Style = BorderStyleEnum.Raised
                Case 8
                    .Styles.Normal.Border.Direction = BorderDirEnum.Both
                    .Styles.Normal.Border.Style = BorderStyleEnum.Flat
                Case 9
                    .Styles.Normal.Border.Direction = BorderDirEnum.Both
                    .Styles.Normal.Border.Style = BorderStyleEnum.Inset
                Case 10
                    .Styles.Normal.Border.Direction = BorderDirEnum.Both
                    .Styles.Normal.Border.Style = BorderStyleEnum.Raised
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Returns True only when at least one aggregate total was added, and formula totals are
    ''' written without changing the result. A blank alias processes every totalizable column, and
    ''' any other alias processes only that column.
    ''' </summary>
    Public Function GranTotal(Optional ByVal pvStrAliasColumna As String = "") As Boolean
        Dim blnTotal As Boolean = False
        ' The filters are set on a copy from Clonar and cleared before it is released.
        ' pubStrFiltroEstructura is prepended as it is, so it must be empty or end where another
        ' condition can follow.
        Dim recEstructura As clsRecordset = Clonar(pubObjEstructuraConsulta.pubRecEstructura)
        If GblEsBlanco(pvStrAliasColumna) Then
            ' An ind_total_oper above zero is passed on as the aggregate type, and -1 marks a
            ' formula column that the second pass handles.
            recEstructura.Filter = pubStrFiltroEstructura & "ind_totalizable > 0 and ind_total_oper > 0"
        Else
            ' The alias is trimmed and placed inside quotes in the filter text.
            recEstructura.Filter = pubStrFiltroEstructura & "ind_totalizable > 0 and ind_total_oper > 0 and alias = '" & Microsoft.VisualBasic.Trim(pvStrAliasColumna) & "'"
        End If

        If GblEsValidoRecordSet(recEstructura) Then
            recEstructura.MoveFirst()
            Do While Not recEstructura.EOF
                ' Group -1 makes a grand total over all rows rather than one per group, on the
                ' column found by alias. Its blank caption is replaced further below.
                flexConsulta.Subtotal(CType(recEstructura.Fields("ind_total_oper").Value, AggregateEnum), -1, -1, BuscarColIndex(recEstructura.Fields("alias").Value), " ")
                blnTotal = True
                recEstructura.MoveNext()
            Loop
        End If
        recEstructura.Filter = ""
        ' A fresh copy is taken for the formula pass.
        recEstructura = Clonar(pubObjEstructuraConsulta.pubRecEstructura)
        If GblEsBlanco(pvStrAliasColumna) Then
            recEstructura.Filter = pubStrFiltroEstructura & "ind_totalizable > 0 and ind_total_oper = -1"
        Else
            recEstructura.Filter = pubStrFiltroEstructura & "ind_totalizable > 0 and ind_total_oper = -1 and alias = '" & Microsoft.VisualBasic.Trim(pvStrAliasColumna) & "'"
        End If
        ' Sorting by formula_total_orden sets the order in which formula totals are computed and
        ' written into the total row.
        recEstructura.Sort = "formula_total_orden"
        If GblEsValidoRecordSet(recEstructura) Then
            recEstructura.MoveFirst()
            Do While Not recEstructura.EOF
                ' The total row is row 1 when totals sit above the data and the last row
                ' otherwise, which matches the SubtotalPosition set by PosicionTotales. For
                ' example, with 20 rows and position 1 the formula goes to row 19.
                Dim intFilaTotal As Integer = IIf(pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = 0, 1, flexConsulta.Rows.Count - 1)
                flexConsulta.SetData(intFilaTotal, BuscarColIndex(recEstructura.Fields("alias").Value), CalcularFormula(recEstructura.Fields("formula_total").Value, intFilaTotal))
                recEstructura.MoveNext()
            Loop
        End If
        recEstructura.Filter = ""
        ' The "Gran total" caption and the total style (entry 2) are applied only when an
        ' aggregate created the row and the grid has more than its header row.
        If blnTotal Then
            If flexConsulta.Rows.Count > 1 Then
                flexConsulta.SetData(IIf(pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = 0, 1, flexConsulta.Rows.Count - 1), BuscarColumnaVisible, "Gran total")
                FormatoFilaFlexGrid(2, IIf(pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = 0, 1, flexConsulta.Rows.Count - 1))
            End If
        End If
        recEstructura = Nothing
        Return blnTotal
    End Function

    ''' <summary>
    ''' With blnActualizarPropiedad the merge flag is flipped and the new state returned: 0 becomes
    ''' 1 with node merging and the result True, and anything else becomes 0 with no merging and the
    ''' result False. Otherwise the stored flag is only applied, 0 as no merging and any other value
    ''' as node merging, and the function returns its default False.
    ''' </summary>
    Public Function Hacer_Spill(Optional ByRef blnActualizarPropiedad As Boolean = False) As Boolean
        If blnActualizarPropiedad Then
            If pubObjEstructuraConsulta.pubInt_Ind_Desbordar = 0 Then
                flexConsulta.AllowMerging = AllowMergingEnum.Nodes
                pubObjEstructuraConsulta.pubInt_Ind_Desbordar = 1
                Return True
            Else
                flexConsulta.AllowMerging = AllowMergingEnum.None
                pubObjEstructuraConsulta.pubInt_Ind_Desbordar = 0
                Return False
            End If
        Else
            If pubObjEstructuraConsulta.pubInt_Ind_Desbordar = 0 Then
                flexConsulta.AllowMerging = AllowMergingEnum.None
            Else
                flexConsulta.AllowMerging = AllowMergingEnum.Nodes
            End If
        End If
    End Function

    ''' <summary>
    ''' The total position uses the same toggle-or-apply pattern: flag 0 means AboveData and any
    ''' other value BelowData, and toggling returns True when totals move below. The toggle branch
    ''' returns before the totals section, so totals are cleared and rebuilt only on the apply path
    ''' with blnColocarTotales.
    ''' </summary>
    Public Function PosicionTotales(Optional ByRef blnActualizarPropiedad As Boolean = False, Optional ByRef blnColocarTotales As Boolean = True) As Boolean
        PosicionTotales = False

        If blnActualizarPropiedad Then
            If pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = 0 Then
                flexConsulta.SubtotalPosition = SubtotalPositionEnum.BelowData
                pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = 1
                Return True
            Else
                flexConsulta.SubtotalPosition = SubtotalPositionEnum.AboveData
                pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = 0
                Return False
            End If
        Else
            If pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = 0 Then
                flexConsulta.SubtotalPosition = SubtotalPositionEnum.AboveData
            Else
                flexConsulta.SubtotalPosition = SubtotalPositionEnum.BelowData
            End If
        End If

        ' Existing subtotals are cleared first, so the grand total (when the structure asks for
        ' one) and then the group subtotals are rebuilt once, at the position just set.
        If blnColocarTotales Then
            'Totales
            flexConsulta.Subtotal(AggregateEnum.Clear)
            'Gran Total
            If pubObjEstructuraConsulta.pubInt_Ind_Gran_Total = 1 Then GranTotal()
            SubTotales("")
        End If
    End Function
End Class
