' These routines belong to a grid user control. They write filter text and group levels back into
' a per-column structure recordset. They also toggle column sorting and the tree display, keep the
' filter grid's column widths in line with the main grid, and evaluate formula expressions against
' a grid row or a data record. Finally, they export the visible grid contents to a tab-delimited
' or CSV text file. Columns are matched throughout by the alias held in each column's UserData,
' through BuscarColIndex and BuscarEstructura. BuscarEstructura must position pubRecEstructura on
' the column's row before its fields are written.
Imports UnoEEDatos.clsConstantes.Modulos
Imports UnoEEDatos.clsConstantes.TipoDatos

Imports UnoEEGeneral.clsGenerales
Imports UnoEEDatos.clsRecordset

Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid
Imports C1.Win.FlexViewer

Imports DevExpress.Spreadsheet
Imports DevExpress.XtraPrinting.PrintingSystem
Imports DevExpress.Export
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraPivotGrid.Data
Imports DevExpress.Utils

Partial Public Class ctlFlexGridInterno
    Inherits System.Windows.Forms.UserControl

#Region "Declaraciones"

#End Region

    '==========================================
    Private Sub ActualizarEstructura_Filtro(ByVal IntColIndex As Integer)

        ' The filter is stored only when the column's alias is found in the structure; otherwise
        ' the recordset is left untouched apart from the filter reset below.
        If pubObjEstructuraConsulta.BuscarEstructura(flexConsulta.Cols.Item(IntColIndex).UserData) Then

            If IsDBNull(flexFiltro.GetData(0, IntColIndex)) Then
                pubObjEstructuraConsulta.pubRecEstructura.Fields("filtro").Value = ""
            Else
                ' A DBNull filter cell is stored as an empty string. Any other value is trimmed
                ' and cut to its first 2000 characters.
                pubObjEstructuraConsulta.pubRecEstructura.Fields("filtro").Value = Strings.Left(Trim(flexFiltro.GetData(0, IntColIndex)), 2000)
            End If
        End If

        ' Clearing Filter afterward, whether or not a match was found, leaves the whole structure
        ' recordset visible to later lookups.
        pubObjEstructuraConsulta.pubRecEstructura.Filter = ""

    End Sub

    Private Sub ActualizarEstructura_Nivel_Grupo(ByVal IntColIndex As Integer)


        If pubObjEstructuraConsulta.BuscarEstructura(flexConsulta.Cols.Item(IntColIndex).UserData) Then
            ' The column's group level becomes the current total group count, so with two groups
            ' active the newly grouped column records level 2.
            pubObjEstructuraConsulta.pubRecEstructura.Fields("grupo_nivel").Value = pubObjEstructuraConsulta.pubIntTotalGrupos
        End If

        pubObjEstructuraConsulta.pubRecEstructura.Filter = ""


    End Sub

    '==========================================
    Private Sub SortClick(ByRef IntColIndex As Integer, Optional ByRef intSort As Integer = -1)

        With flexConsulta

            ' -1 means toggle: Ascending becomes Descending, and any other state, including no
            ' sort, becomes Ascending. Any other intSort value is assigned as a SortFlags value
            ' unchanged.
            If intSort = -1 Then
                If .Cols.Item(IntColIndex).Sort = SortFlags.Ascending Then
                    flexConsulta.Cols.Item(IntColIndex).Sort = SortFlags.Descending
                Else
                    flexConsulta.Cols.Item(IntColIndex).Sort = SortFlags.Ascending
                End If
            Else
                flexConsulta.Cols.Item(IntColIndex).Sort = intSort
            End If

        End With

    End Sub
    '==========================================
    Private Sub SincronizarGrillaFiltro(Optional ByRef lngColIndex As Integer = -1)
        ' With -1, every column's width and visibility are copied. With a single index, only that
        ' column's width is copied. flexFiltro must have at least as many columns as flexConsulta.
        If (lngColIndex = -1) Then
            For lngColIndex = 0 To flexConsulta.Cols.Count - 1
                '/* Cambiar el ancho de la columna FiltroTotales por el mismo de la consulta
                flexFiltro.Cols.Item(lngColIndex).WidthDisplay = flexConsulta.Cols.Item(lngColIndex).WidthDisplay
                '/* Cambiar la visibilidad de la columna de la consulta
                flexFiltro.Cols.Item(lngColIndex).Visible = flexConsulta.Cols.Item(lngColIndex).Visible
            Next
        Else
            '/* Cambiar el ancho de la columna FiltroTotales por el mismo de la consulta
            flexFiltro.Cols.Item(lngColIndex).WidthDisplay = flexConsulta.Cols.Item(lngColIndex).WidthDisplay
        End If

        '/* Sincronizar la posición horizontal
        flexFiltro.ScrollPosition = flexConsulta.ScrollPosition
    End Sub
    ''' <summary>
    ''' Moves group titles from the title column into the first visible non-Boolean column on each
    ''' node row and applies row format 2. It also labels the grand total row when one exists. The
    ''' alias of the column written to is saved in prvStrAliasTituloGrupo, so the next call reads
    ''' titles from where this call put them.
    ''' </summary>
    Private Sub MoverTitulosGrupos(Optional ByRef blnLimpiarTituloGrupo As Boolean = False)
        Dim strValor As String
        Dim lngRow As Integer
        Dim lngColIndexPadre As Integer
        Dim lngColIndexTitulo As Integer

        lngColIndexPadre = BuscarColumnaVisible()
        lngColIndexTitulo = BuscarColIndex(prvStrAliasTituloGrupo)

        If (lngColIndexPadre <> -1) Then
            If pubObjEstructuraConsulta.pubInt_Ind_Gran_Total <> 0 Then
                ' The grand total row is row 1 when PosicionTotal is 0 and the last row otherwise.
                ' Its title cell is blanked and "Gran total" is placed in the first visible
                ' column.
                flexConsulta.SetData(IIf(pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = 0, 1, flexConsulta.Rows.Count - 1), lngColIndexTitulo, "")
                flexConsulta.SetData(IIf(pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = 0, 1, flexConsulta.Rows.Count - 1), BuscarColumnaVisible(), "Gran total")
                FormatoFilaFlexGrid(2, IIf(pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = 0, 1, flexConsulta.Rows.Count - 1), False, False, False)
            End If

            ' With a grand total at the top, row 1 is taken as the total row and the scan starts at row 2.
            For lngRow = IIf(pubObjEstructuraConsulta.pubInt_Ind_Gran_Total <> 0 And pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = 0, 2, 1) To flexConsulta.Rows.Count - 1
                With flexConsulta.Rows.Item(lngRow)

                    ' Only group node rows carry titles; detail rows are skipped.
                    If Not (.IsNode) Then Continue For


                    strValor = Trim(flexConsulta.GetData(lngRow, lngColIndexTitulo))

                    ' The title is read before the cell is cleared, so clearing does not stop the
                    ' move.
                    If (blnLimpiarTituloGrupo) Then flexConsulta.SetData(lngRow, lngColIndexTitulo, "")
                    ' Empty titles are not copied. A non-empty title gets one trailing space, so
                    ' "Norte" becomes "Norte ".
                    If Not GblCadenasIguales(strValor, "") Then flexConsulta.SetData(lngRow, lngColIndexPadre, strValor & " ")
                    FormatoFilaFlexGrid(2, lngRow, False, False, False)
                End With
            Next
        End If

        ' This saved alias is what BuscarColIndex resolves at the start of the next call.
        If (lngColIndexPadre <> -1) Then prvStrAliasTituloGrupo = flexConsulta.Cols.Item(lngColIndexPadre).UserData

    End Sub

    ''' <summary>
    ''' Parses strExpr once, then binds each parser variable by name to the grid column with that
    ''' alias and reads that column's value on Row. The parser's result is returned. A failed parse
    ''' or any raised error returns 0.
    ''' </summary>
    Private Function CalcularFormula(ByRef strExpr As String, ByRef Row As Integer) As Double

        'Solo sale con error si hay errores de sintaxis
        'Los otros errores se calculan y se devuelven en Eval
        On Error GoTo Fin

        If prvObjParser.StoreExpression(strExpr) Then
            For i As Integer = 1 To prvObjParser.VarTop
                prvObjParser.VarValue(i) = flexConsulta.GetData(Row, BuscarColIndex(prvObjParser.VarName(i)))
            Next
            Return prvObjParser.Eval
        Else
            Return 0
        End If

Fin:
        Return 0
    End Function

    ''' <summary>
    ''' Same evaluation as CalcularFormula, but variables are read from the current record of
    ''' RecDatos instead of a grid row.
    ''' </summary>
    Private Function CalcularFormulaLinea(ByVal strExpr As String, ByVal RecDatos As UnoEEDatos.clsRecordset) As Double

        'Solo sale con error si hay errores de sintaxis
        'Los otros errores se calculan y se devuelven en Eval
        On Error GoTo Fin

        Dim Col As Integer

        If prvObjParser.StoreExpression(strExpr) Then
            For i As Integer = 1 To prvObjParser.VarTop
                ' Col is used as a field index into RecDatos for the variable's name.
                Col = BuscarColIndexDatos(prvObjParser.VarName(i))
                ' Date values are handed to the parser as OLE Automation serial day numbers, so
                ' the parser can do arithmetic on them.
                If IsDate(RecDatos.Fields(Col).Value) Then
                    prvObjParser.VarValue(i) = Convert.ToDateTime(CStr(RecDatos.Fields(Col).Value)).ToOADate
                Else
                    prvObjParser.VarValue(i) = RecDatos.Fields(Col).Value
                End If
            Next
            Return prvObjParser.Eval
        Else
            Return 0
        End If

Fin:
        Return 0
    End Function



    ''' <summary>
    ''' Scanning starts at column 1, skipping column 0, and returns the first column that is visible
    ''' and not Boolean-typed. Example: column 1 hidden, column 2 a visible Boolean, column 3
    ''' visible gives 3. The result is -1 when none qualifies, and 0 only when the grid has a single
    ''' column, since then the loop never runs.
    ''' </summary>
    Private Function BuscarColumnaVisible() As Integer
        Dim lngColIndex As Integer

        BuscarColumnaVisible = 0

        For lngColIndex = 1 To flexConsulta.Cols.Count - 1
            '/* Buscar la primera colummna visible después de la columna de selección
            '/* No cuenta las columnas de Check
            If flexConsulta.Cols.Item(lngColIndex).Visible And Not flexConsulta.Cols.Item(lngColIndex).DataType Is GetType(Boolean) Then
                BuscarColumnaVisible = lngColIndex
                Exit For
            Else
                BuscarColumnaVisible = -1
            End If
        Next

    End Function

    ''' <summary>
    ''' Builds a formatting object and stores it in pubColFormatoFlex under the key CStr(intTipo),
    ''' with colors converted to OLE color integers. Calling twice with the same intTipo leaves only
    ''' the latest object under that key.
    ''' </summary>
    Public Function Adicionar_Obj_Col(ByVal intTipo As Integer, ByVal FontName As String, ByVal FontBold As Boolean _
                                      , ByVal FontItalic As Boolean, ByVal FontSize As Integer, ByVal FontStrikethru As Boolean _
                                      , ByVal FontUnderline As Boolean, ByVal ForeColor As System.Drawing.Color _
                                      , ByVal Color As System.Drawing.Color, ByVal Linea As Integer) As Boolean

        '//////////////////////////////////////////////
        'NombreFuncion: creada 13-09-2006
        Adicionar_Obj_Col = Nothing
        ' Collection.Remove raises when the key is absent. Resume Next lets the first insertion
        ' for a key proceed, so the Remove/Add pair acts as add-or-replace.
        On Error Resume Next
        '//////////////////////////////////////////////

        Dim objFormato As New clsPropiedadesFormato
        With objFormato
            .FontName = FontName
            .FontBold = FontBold
            .FontItalic = FontItalic
            .FontSize = FontSize
            .FontStrikethru = FontStrikethru
            .FontUnderline = FontUnderline
            .ForeColor = System.Drawing.ColorTranslator.ToOle(ForeColor)
            .Color = System.Drawing.ColorTranslator.ToOle(Color)
            .Linea = Linea
        End With

        If pubObjEstructuraConsulta.pubColFormatoFlex Is Nothing Then
            pubObjEstructuraConsulta.pubColFormatoFlex = New Microsoft.VisualBasic.Collection
        End If
        pubObjEstructuraConsulta.pubColFormatoFlex.Remove(CStr(intTipo))
        pubObjEstructuraConsulta.pubColFormatoFlex.Add(objFormato, CStr(intTipo))

        objFormato = Nothing
    End Function

    ''' <summary>
    ''' Returns the first column whose UserData alias matches strCol by GblCadenasIguales, or -1
    ''' when none matches.
    ''' </summary>
    Public Function BuscarColIndex(ByVal strCol As String) As Integer
        '//////////////////////////////////////////////
        'Creada: 17-07-2006
        '//////////////////////////////////////////////

        Dim lngColIndex As Integer
        For lngColIndex = 0 To flexConsulta.Cols.Count - 1
            If GblCadenasIguales(flexConsulta.Cols.Item(lngColIndex).UserData, strCol) Then
                BuscarColIndex = lngColIndex
                Exit Function
            End If
        Next
        BuscarColIndex = -1

    End Function
    ''' <summary>
    ''' Switches the tree between CompleteLeaf and Leaf styles. Any error exits with the default
    ''' False.
    ''' </summary>
    Public Function TreeViewOcultar() As Boolean
        '*******************************************
        'fecha 09-08-2007
        '       Ocultar los TreeView
        '*******************************************
        On Error GoTo Err
        '*******************************************

        With flexConsulta
            ' In tree-view mode, switching to Leaf returns True and writes into cell (0,0) the
            ' text before the first "|" of the f_treeview_nivel cell in row 0. Switching back
            ' returns False.
            If pubBlnTreeView Then
                If .Tree.Style = TreeStyleFlags.CompleteLeaf Then
                    .Tree.Style = TreeStyleFlags.Leaf
                    flexConsulta.Item(0, 0) = Split(flexConsulta.Item(0, BuscarColIndex("f_treeview_nivel")), "|")(0)
                    TreeViewOcultar = True
                Else
                    .Tree.Style = TreeStyleFlags.CompleteLeaf
                    TreeViewOcultar = False
                End If
            Else
                ' Without groups, column 0 is simply hidden. With groups, the style still toggles,
                ' but True is returned when switching to CompleteLeaf.
                If pubObjEstructuraConsulta.pubIntTotalGrupos <= 0 Then
                    flexConsulta.Cols.Item(0).Visible = False
                Else
                    If .Tree.Style = TreeStyleFlags.CompleteLeaf Then
                        .Tree.Style = TreeStyleFlags.Leaf
                        TreeViewOcultar = False
                    Else
                        .Tree.Style = TreeStyleFlags.CompleteLeaf
                        TreeViewOcultar = True
                    End If
                End If
            End If
        End With

        Exit Function
Err:
    End Function

    ''' <summary>
    ''' Writes every non-collapsed row of visible columns, starting at column 1, as display text. A
    ''' name ending in ".csv" produces a CSV file using the list separator; any other name produces
    ''' a tab-delimited file. Returns True on success and False on any error or when the user
    ''' declines to continue.
    ''' </summary>
    Public Function Crear_Archivo_Exportar(ByRef strNombreArchivo As String) As Boolean

        '**********************************************************************************
        '17/07/2007
        'Objetivo: Escribe un archivo delimitado por tabuladores con todos los datos cargados
        '**********************************************************************************
        On Error GoTo Err
        '**********************************************************************************

        Dim lngColIndex As Integer
        Dim intRow As Integer
        Dim lngUltimaColVisible As Integer
        Dim strLinea As String
        Dim strValor As String

        Dim strSeparadorDecimales As String
        Dim strSeparadorListas As String

        Dim Archi As Integer

        Dim blnExisteConfiguracionRegional As Boolean

        Archi = FreeFile()

        blnExisteConfiguracionRegional = Not GblCadenasIguales(pubStrSeparadorDecimalesRegional, ".")


        ' Index 0 gives the list separator used between CSV fields; index 1 gives the decimal
        ' separator checked against it.
        strSeparadorListas = SeparadorLista(0)
        strSeparadorDecimales = SeparadorLista(1)

        ' The extension test compares the last four characters exactly, so "datos.csv" (length 9)
        ' yields Mid from position 6, which is ".csv". "DATOS.CSV" does not match and is written
        ' tab-delimited.
        If Mid(strNombreArchivo, Len(strNombreArchivo) - 3, Len(strNombreArchivo)) = ".csv" Then
            If (strSeparadorListas = strSeparadorDecimales) Then
                ' Answering No exits before the file is opened and returns False.
                If MsgBox("El separador de listas y el separador de decimales son el mismo en la configuración regional, puede que el archivo generado no se visualice bien en Excel. ¿Desea continuar?", vbYesNo) = vbNo Then Exit Function
            End If
        End If

        FileOpen(Archi, strNombreArchivo, OpenMode.Output, OpenAccess.Write)

        Dim colTextoCelda As New Collection

        ' This pass records the last visible column, which gets no trailing separator in CSV. It
        ' also collects visible string-typed columns, whose data cells are quoted in CSV.
        For lngColIndex = 1 To flexConsulta.Cols.Count - 1
            If flexConsulta.Cols(lngColIndex).Visible Then
                lngUltimaColVisible = lngColIndex
                If pubObjEstructuraConsulta.BuscarEstructura(flexConsulta.Cols.Item(lngColIndex).UserData) Then
                    If pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_tipodato").Value = EnumTipoDato.EnumTipoDatoCadena Or pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_tipodato").Value = EnumTipoDato.EnumTipoDatoCadenaEditable Then
                        colTextoCelda.Add(pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_tipodato").Value, CStr(lngColIndex))
                    End If
                End If
            End If
        Next

        For intRow = 0 To flexConsulta.Rows.Count - 1
            ' Row 0 is the header row and is written like the others.
            If Not flexConsulta.Rows.Item(intRow).IsCollapsed Then

                strLinea = ""
                '/* Recorrer las columnas 
                For lngColIndex = 1 To flexConsulta.Cols.Count - 1
                    '/* Verificar si la columna es visible
                    If flexConsulta.Cols.Item(lngColIndex).Visible Then
                        ' Values are taken as displayed, so formatting and regional decimal
                        ' separators appear in the file as the user sees them.
                        strValor = flexConsulta.GetDataDisplay(intRow, lngColIndex)

                        If Not GblEsBlanco(flexConsulta.Cols.Item(lngColIndex).Format) And intRow > 0 Then
                            Select Case flexConsulta.Cols.Item(lngColIndex).Format
                                Case "Short Date"

                                Case "General Date"

                            End Select
                        End If

                        If Not (Mid(strNombreArchivo, Len(strNombreArchivo) - 3, Len(strNombreArchivo)) = ".csv") Then
                            ' In tab-delimited output every value, including the last, is followed
                            ' by a tab.
                            strLinea = strLinea & strValor & vbTab
                            '/* Para la creación del archivo CSV
                        Else
                            If intRow = 0 Then
                                ' Every CSV header is quoted with inner quotes doubled, so Say
                                ' "Hi" becomes "Say ""Hi""".
                                strValor = """" & Replace(strValor, """", """""") & """"
                            End If

                            ' The list separator is left off only after the grid's last visible column.
                            If Not lngColIndex = lngUltimaColVisible Then
                                If Not ExisteObjetoEnColeccion(colTextoCelda, CStr(lngColIndex)) Then
                                    strLinea = strLinea & strValor & strSeparadorListas
                                Else
                                    ' Only data rows of string columns are quoted here. The header
                                    ' row takes the unquoted branch because it was already quoted
                                    ' above.
                                    If intRow Then
                                        strLinea = strLinea & """" & Replace(strValor, """", """""") & """" & strSeparadorListas
                                    Else
                                        strLinea = strLinea & strValor & strSeparadorListas
                                    End If
                                End If
                            Else
                                If Not ExisteObjetoEnColeccion(colTextoCelda, CStr(lngColIndex)) Then
                                    strLinea = strLinea & strValor
                                Else
                                    If intRow Then
                                        strLinea = strLinea & """" & Replace(strValor, """", """""") & """"
                                    Else
                                        strLinea = strLinea & strValor
                                    End If

                                End If
                            End If
                        End If
                    End If

                Next

                ' PrintLine writes the assembled line followed by a line terminator.
                PrintLine(Archi, strLinea.ToString)
            End If
        Next

        FileClose(Archi)

        Return True
' Any runtime error, including Mid failing on a name shorter than four characters, ends here and
' returns False.
Err:
        Return False
    End Function

End Class
