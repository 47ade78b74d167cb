' Turns the query grid held in ctlFlexGridInternoConsulta into exported files, PDF documents and
' on-screen previews, and switches grid views from the toolbar. ShowExportarExcel asks for a
' target file and picks the route from the chosen filter: text through the grid control's own
' export, Excel through SaveExcel, and PDF through ShowExportarPdf. ShowExportarPdf and
' LLenarVsViewFlexViewer share one path. The grid is saved to a temporary .xls and loaded into a
' DevExpress Workbook, which takes its page, header and footer settings from the default printer
' and is exported as PDF to a file or to a memory stream for the viewer. LLenarVsView prints
' through the grid's own PrintParameters instead, with header text from headerView, and
' InicializarInterno creates the pubObjEstructuraConsulta whose title and notes these methods
' read.
Imports System.IO
Imports System.Drawing.Printing
Imports DevExpress.Spreadsheet
Imports System.Drawing
Imports UnoEEDatos
Imports UnoEEGeneral

Partial Public Class ctlFlexConsulta
    Inherits System.Windows.Forms.UserControl

    ' ==========================================================================================================================

    '   Función: ctlFlexConsulta
    '   Objetivo: Esta forma es genérica e implementa el ctlFlexGridInterno en combinación con ctlInforme,
    '   su objetivo es que el usuario de desenvuelva en un entorno de Consultas que puedan contener 
    '   opciones de filtrar, agrupar, subagrupar, calcular, organizar orden básico y definir sus vistas (pdf,excel, etc...)

    ' ==========================================================================================================================
    Private Sub ShowExportarExcel()
        ' Every runtime error from here to the end, including an exception thrown by
        ' ShowExportarPdf, jumps to exportarManual.
        On Error GoTo exportarManual
        Dim odoExcelFile As Object
        Dim strFile As String
        With SaveFileDialog
            .Filter = "Exportar (*.txt)|*.txt|Exportar (*.csv)|*.csv|Exportar (*.xls)|*.xls|Exportar (*.pdf)|*.pdf|Todos (*.*)|*.*"
            .FilterIndex = 1
            If .FileName <> "" Then
                ' Takes the last four characters of the previous name, so "datos.csv" (length 9)
                ' gives Mid from position 6, ".csv", and the name is cut back to "datos". The
                ' dialog can then add the extension of whichever filter the user picks.
                Dim strExtFile As String = Mid(.FileName, Len(.FileName) - 3, Len(.FileName))
                If strExtFile = ".csv" Or strExtFile = ".txt" Or strExtFile = ".xls" Or strExtFile = ".pdf" Then
                    .FileName = Mid(.FileName, 1, Len(.FileName) - 4)
                End If
            End If
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            strFile = .FileName
        End With

        Select Case SaveFileDialog.FilterIndex

            ' The .txt and .csv filters both go through Crear_Archivo_Exportar, and Excel is
            ' launched only when that call returns True.
            Case 1, 2         ' Formato txt
                If ctlFlexGridInternoConsulta.Crear_Archivo_Exportar(strFile) Then
                    ' The Excel automation object is created only to read its install Path.
                    ' excel.exe is then started with the file name wrapped in Chr(34) quotes so
                    ' paths with spaces survive, and the automation instance is quit.
                    odoExcelFile = CreateObject("Excel.Application")
                    Shell(odoExcelFile.Path & "\excel.exe " & Chr(34) & strFile & Chr(34), vbMaximizedFocus)
                    odoExcelFile.Quit()
                    odoExcelFile = Nothing
                End If

            Case 3        ' Formato excel

                With ctlFlexGridInternoConsulta.FlexGrid
                    ' Highlighting is off while the file is saved. Afterwards it is set to Always
                    ' whatever it was before.
                    .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
                    ' The header cells, only the visible rows and columns, and the merged ranges
                    ' are written to the .xls.
                    .SaveExcel(strFile, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.VisibleOnly Or C1.Win.C1FlexGrid.FileFlags.IncludeMergedRanges)
                    .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
                End With

                odoExcelFile = CreateObject("Excel.Application")
                Shell(odoExcelFile.Path & "\excel.exe " & Chr(34) & strFile & Chr(34), vbMaximizedFocus)
                odoExcelFile.Quit()
                odoExcelFile = Nothing

            Case 4        ' Formato pdf
                ShowExportarPdf(strFile)

        End Select
        Exit Sub

' If odoExcelFile is set, the failure came after Excel was created, for example in Shell.
' Otherwise it came earlier, from the dialog, the grid export or the PDF route, and only the
' message is shown.
exportarManual:
        ' The description is read first because an On Error statement resets the Err object. On
        ' Error GoTo 0 then lets errors in this fallback reach the caller.
        Dim strMensajeError As String = Err.Description
        On Error GoTo 0

        If Not odoExcelFile Is Nothing Then
            ' Fallback: a new Excel instance is made visible and opens the file itself, leaving
            ' the workbook to the user.
            odoExcelFile = CreateObject("Excel.Application")

            odoExcelFile.Visible = True
            With odoExcelFile.Workbooks
                If Not .Open(strFile) Is Nothing Then

                End If
            End With

            odoExcelFile = Nothing

        Else
            MsgBox(strMensajeError)
        End If

        odoExcelFile = Nothing
    End Sub

    ''' <summary>
    ''' Writes the grid to strFile as a PDF laid out for the default printer's paper and
    ''' orientation, while the preparing indicator is shown.
    ''' </summary>
    Sub ShowExportarPdf(ByVal strFile As String)

        Dim strTituloView As String = ""

        'Se construye la cabecera del reporte.

        Call MostrarPreparando("", "print.gif", 0, 0, "", "")
        ' The title stored in the query structure wins, and the report title is used only when
        ' that title is blank.
        If clsGenerales.GblEsBlanco(ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubStrTituloView) Then
            strTituloView = prvTituloReporte
        Else
            strTituloView = ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubStrTituloView
        End If

        ' A new PrinterSettings describes the default printer, and its page settings drive the
        ' orientation and paper below.
        Dim p As New Printing.PrinterSettings

        'Creamos un stream para traer los bytes del archivo
        Dim objStream As Stream = New MemoryStream()

        'Cargamos archivo desde un libro de Excel
        Dim objWorkbook As Workbook
        Dim strfile02 As String

        'Creando un nombre de archivo temporal para que se vea la página a imprimir
        If Not System.IO.Directory.Exists(System.IO.Path.GetTempPath) Then
            System.IO.Directory.CreateDirectory(System.IO.Path.GetTempPath)
        End If
        ' Rnd() lies in [0,1), so Ceiling(Rnd()*500) runs from 0 to 500 and the name from "1.xls"
        ' to "501.xls". GetTempPath ends in a separator, so plain concatenation forms the path.
        strfile02 = System.IO.Path.GetTempPath + CStr(CInt(Math.Ceiling(Rnd() * 500)) + 1) & ".xls"

        Try
        With ctlFlexGridInternoConsulta.FlexGrid
            ' When header row 0 and row 1 share the system "Control" back colour, row 0 is made
            ' LightGray so the header stands out in print. The change stays on the grid
            ' afterwards, and the grid needs at least two rows here.
            If .Rows(0).StyleFixedDisplay.BackColor = .Rows(1).StyleFixedDisplay.BackColor And .Rows(0).StyleFixedDisplay.BackColor.Name = "Control" Then
                .Rows(0).StyleFixedDisplay.BackColor = Color.LightGray
            End If
            ' Unlike the Excel export, merged ranges are not included in this temporary copy.
            .SaveExcel(strfile02, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.VisibleOnly)
        End With

        objWorkbook = New Workbook()
        objWorkbook.LoadDocument(strfile02)

        'Ajustamos las características básicas de la hoja
        Dim objWorksheet As Worksheet = objWorkbook.Worksheets(0)
        ' The worksheet follows the default printer's landscape setting and paper kind, not the
        ' grid's print settings.
        If p.DefaultPageSettings.Landscape Then
            objWorksheet.ActiveView.Orientation = PageOrientation.Landscape
        Else
            objWorksheet.ActiveView.Orientation = PageOrientation.Portrait
        End If
        ' The top margin is a fixed 300 rather than a value taken from the printer's margins.
        objWorksheet.ActiveView.Margins.Top = 300F
        objWorksheet.ActiveView.PaperKind = p.DefaultPageSettings.PaperSize.Kind
        ' Thin top, left and inner borders are applied to every cell so the grid lines appear in
        ' the PDF.
        objWorksheet.Cells.Borders.TopBorder.LineStyle = BorderLineStyle.Thin
        objWorksheet.Cells.Borders.LeftBorder.LineStyle = BorderLineStyle.Thin
        objWorksheet.Cells.Borders.InsideHorizontalBorders.LineStyle = BorderLineStyle.Thin
        objWorksheet.Cells.Borders.InsideVerticalBorders.LineStyle = BorderLineStyle.Thin
        ' A table wider than one page prints its column overflow across before moving down to the
        ' next rows.
        objWorksheet.PrintOptions.PageOrder = PageOrder.OverThenDown

        ' Row 0, the grid's header row, repeats at the top of every printed page.
        objWorksheet.PrintOptions.PrintTitles.SetRows(0, 0)

        objWorksheet.PrintOptions.AutoPageBreaks = True

        objWorksheet.Cells.Style.Alignment.Horizontal = SpreadsheetHorizontalAlignment.Center
        ' The left header block shows the company on one line and the NIT on the next.
        objWorksheet.HeaderFooterOptions.OddHeader.Left = prvStrCia & vbCrLf & prvStrNit
        ' &B is the header code for bold. The title is passed as a format argument, so any
        ' braces in it are printed as written.
        objWorksheet.HeaderFooterOptions.OddHeader.Center = String.Format("{0}{1}", "&B", strTituloView)
        ' &D and &T are the header codes for the current date and time, stacked on two lines.
        objWorksheet.HeaderFooterOptions.OddHeader.Right = "&D" & vbCrLf & "&T"

        ' The footer's left part is the version, a tab, the trimmed notes of the query and a
        ' trailing tab.
        objWorksheet.HeaderFooterOptions.OddFooter.Left = PubStrVersion & Chr(9) & Trim(ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubStrNotas) & Chr(9)
        ' The footer becomes "Pág. &P / &N", which prints as page number over page count.
        objWorksheet.HeaderFooterOptions.OddFooter.Right = String.Format("Pág. {0} / {1}", "&P", "&N")
        objWorksheet = Nothing

        'Se genera el documento PDF
        objWorkbook.ExportToPdf(strFile)

        Finally
        ' The temporary copy is deleted once the PDF is written or when an earlier step fails, and
        ' the preparing indicator is hidden in both cases.
        File.Delete(strfile02)

        Call OcultarPreparando()
        End Try

        strTituloView = Nothing
        strfile02 = Nothing
        objStream = Nothing
        objWorkbook = Nothing

    End Sub

    ''' <summary>
    ''' The Boolean returned by Hacer_Spill(True) is passed as the fourth argument of ToolHabilitar
    ''' for the bSpill button.
    ''' </summary>
    Private Sub ShowSpill()
        Dim blnMarcarBoton As Boolean
        With ctlFlexGridInternoConsulta
            blnMarcarBoton = .Hacer_Spill(True)
        End With
        ToolHabilitar("bSpill", True, True, blnMarcarBoton, "")
    End Sub

    ''' <summary>
    ''' Toggles the tree view and keeps pubInt_Ind_Ocultar_Grupos in step with the result: 1 when
    ''' TreeViewOcultar returns True, otherwise 0.
    ''' </summary>
    Private Sub ShowOcultarGrupo()
        Dim blnMarcarBoton As Boolean

        With ctlFlexGridInternoConsulta
            blnMarcarBoton = ctlFlexGridInternoConsulta.TreeViewOcultar()
            ToolHabilitar("bOcultarTreeView", True, True, blnMarcarBoton, "")
            If blnMarcarBoton Then
                .pubObjEstructuraConsulta.pubInt_Ind_Ocultar_Grupos = 1
            Else
                .pubObjEstructuraConsulta.pubInt_Ind_Ocultar_Grupos = 0
            End If
        End With

    End Sub

    ''' <summary>
    ''' The result of MostrarFiltro becomes the fourth argument of ToolHabilitar for bFiltro.
    ''' </summary>
    Public Sub ShowFiltro()
        With ctlFlexGridInternoConsulta
            ToolHabilitar("bFiltro", True, True, .MostrarFiltro(), "")
        End With
    End Sub

    Private Sub ShowFrmSelectorDecimales()
        ' The selector gets a reference to the live grid control, so changes made in the modal
        ' dialog act on that grid.
        Dim frmSelectorDec As New frmSelectorDecimales
        With frmSelectorDec
            .pubCtlFlexInterno = ctlFlexGridInternoConsulta
            .LLenarFilasFlexGrid()
            .ShowDialog()
        End With
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        frmSelectorDec.Dispose()
        frmSelectorDec = Nothing
    End Sub

    ''' <summary>
    ''' Here the Desagrupar result is passed as ToolHabilitar's second argument, with False as the
    ''' fourth, and it also sets pubInt_Ind_Agrupado to 1 or 0.
    ''' </summary>
    Private Sub ShowDesagrupar()
        Dim blnBotonMarcar As Boolean

        With ctlFlexGridInternoConsulta
            blnBotonMarcar = .Desagrupar(True)
            ToolHabilitar("bDesagrupar", blnBotonMarcar, True, False, "")

            If blnBotonMarcar Then
                .pubObjEstructuraConsulta.pubInt_Ind_Agrupado = 1
            Else
                .pubObjEstructuraConsulta.pubInt_Ind_Agrupado = 0
            End If
        End With
    End Sub

    Public Sub InicializarInterno() ' Hace el llenado inicial de la id de los combos. 

        ' The three permission flags start as True and are turned off below only by a stored 0.
        prvBlnPermitirExportar = True
        prvBlnPermitirSelectorCampo = True
        prvBlnPermitirVisuConsUsuario = True
        prvIntIndPaperSize = 1
        prvIntIndOrientation = 1
        prvDblMargin_Left = 1440
        prvDblMargin_Right = 1440
        Call LeerInfoRegional()
        With ctlFlexGridInternoConsulta
            .pubBlnTreeView = prvBlnTipoTreeView
            .pubStrSeparadorConcatenacion = " - "
            ' A fresh clsPropiedades replaces any earlier query structure.
            ' pubBlnInicializarInterno stays True until the end of this method.
            .pubObjEstructuraConsulta = New clsPropiedades
            .pubObjEstructuraConsulta.pubBlnInicializarInterno = True
            ctlFlexGridGenericoEventos = .FlexGrid

        End With
        ctlInfo = Me.ctlInforme

        Me.ctlInforme.TipoReporte = PubTipoConsulta
        Me.ctlInforme.TituloLbl = "No. " & Me.ctlInforme.TipoReporte
        Me.ctlInforme.pubBlnEditarCombo = False
        Me.ctlInforme.PubBlnTipoGenerador = prvBlnTipoGenerador
        ' The report combo of ctlInforme is filled for the query type set just above.
        Me.ctlInforme.LlenarComboReportes(0, True)

        RaiseEvent LeerPlanesCriterios()

        If clsGenerales.GblEsValidoRecordSet(PubRecEstructuraConsulta) Then
            Dim rec As clsRecordset
            ' MoveFirst is applied to the clone returned by Clonar rather than to
            ' PubRecEstructuraConsulta itself.
            rec = Clonar(PubRecEstructuraConsulta)
            If clsGenerales.GblEsValidoRecordSet(rec) Then
                rec.MoveFirst(False, True)
                ' Each permission is read from the first record, and a value of 0 turns the
                ' feature off.
                prvBlnPermitirExportar = IIf(LeerDatoADOExt(rec, "f_seg_permitir_exportar", 1) = 0, False, True)
                prvBlnPermitirSelectorCampo = IIf(LeerDatoADOExt(rec, "f_seg_permitir_selector", 1) = 0, False, True)
                prvBlnPermitirVisuConsUsuario = IIf(LeerDatoADOExt(rec, "f_seg_permitir_vis_usuarios", 1) = 0, False, True)
            End If
            rec = Nothing
        End If

        ' The toolbar is configured after the permission flags are set, so it sees the values read
        ' from the recordset.
        ConfigurarToolBar(True)

        ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubBlnInicializarInterno = False
        pubVSFlexConsulta = Me.ctlFlexGridGenericoEventos
        prvBlnPrimeraCargaPred = True
    End Sub


    ''' <summary>
    ''' Builds the same PDF as ShowExportarPdf but in memory and shows it in c1FlexViewer, with
    ''' layout suspended while the viewer is loaded.
    ''' </summary>
    Public Sub LLenarVsViewFlexViewer()
        Dim strTituloView As String = ""

        'Se construye la cabecera del reporte.
        Dim p As New Printing.PrinterSettings

        'sobrecarga del documento viewer
        CrearC1FlexViewer()
        Call MostrarPreparando("", "print.gif", 0, 0, "", "")

        Me.SuspendLayout()

        If clsGenerales.GblEsBlanco(ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubStrTituloView) Then
            strTituloView = prvTituloReporte
        Else
            strTituloView = ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubStrTituloView
        End If

        'Se crea Stream que contendrá los bytes del archivo
        Dim objStream As Stream = New MemoryStream()

        'Cargamos archivo desde un libro de Excel
        Dim objWorkbook As Workbook
        Dim strfile02 As String

        'Creando un nombre de archivo temporal para que se vea la página a imprimir
        If Not System.IO.Directory.Exists(System.IO.Path.GetTempPath) Then
            System.IO.Directory.CreateDirectory(System.IO.Path.GetTempPath)
        End If
        strfile02 = System.IO.Path.GetTempPath + CStr(CInt(Math.Ceiling(Rnd() * 500)) + 1) & ".xls"

        Try
        With ctlFlexGridInternoConsulta.FlexGrid
            If .Rows(0).StyleFixedDisplay.BackColor = .Rows(1).StyleFixedDisplay.BackColor And .Rows(0).StyleFixedDisplay.BackColor.Name = "Control" Then
                .Rows(0).StyleFixedDisplay.BackColor = Color.LightGray
            End If
            .SaveExcel(strfile02, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.VisibleOnly)
        End With

        objWorkbook = New Workbook()
        objWorkbook.LoadDocument(strfile02)

        'Ajustamos las características básicas de la hoja
        Dim objWorksheet As Worksheet = objWorkbook.Worksheets(0)
        If p.DefaultPageSettings.Landscape Then
            objWorksheet.ActiveView.Orientation = PageOrientation.Landscape
        Else
            objWorksheet.ActiveView.Orientation = PageOrientation.Portrait
        End If
        objWorksheet.ActiveView.Margins.Top = 300F
        objWorksheet.ActiveView.PaperKind = p.DefaultPageSettings.PaperSize.Kind
        objWorksheet.Cells.Borders.TopBorder.LineStyle = BorderLineStyle.Thin
        objWorksheet.Cells.Borders.LeftBorder.LineStyle = BorderLineStyle.Thin
        objWorksheet.Cells.Borders.InsideHorizontalBorders.LineStyle = BorderLineStyle.Thin
        objWorksheet.Cells.Borders.InsideVerticalBorders.LineStyle = BorderLineStyle.Thin
        objWorksheet.PrintOptions.PageOrder = PageOrder.OverThenDown

        objWorksheet.PrintOptions.PrintTitles.SetRows(0, 0)

        objWorksheet.PrintOptions.AutoPageBreaks = True

        objWorksheet.Cells.Style.Alignment.Horizontal = SpreadsheetHorizontalAlignment.Center
        objWorksheet.HeaderFooterOptions.OddHeader.Left = prvStrCia & vbCrLf & prvStrNit
        objWorksheet.HeaderFooterOptions.OddHeader.Center = String.Format("{0}{1}", "&B", strTituloView)
        objWorksheet.HeaderFooterOptions.OddHeader.Right = "&D" & vbCrLf & "&T"

        objWorksheet.HeaderFooterOptions.OddFooter.Left = PubStrVersion & Chr(9) & Trim(ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubStrNotas) & Chr(9)
        objWorksheet.HeaderFooterOptions.OddFooter.Right = String.Format("Pág. {0} / {1}", "&P", "&N")
        objWorksheet = Nothing

        'Se genera el documento PDF
        objWorkbook.ExportToPdf(objStream)
        ' ExportToPdf leaves the stream position at its end. It is rewound so LoadFromStream reads
        ' the PDF from the first byte.
        objStream.Position = 0

        Dim source As New C1.Win.C1Document.C1PdfDocumentSource()
        source.LoadFromStream(objStream)
        ' Set the document source of the viewer with the C1PdfDocumentSource
        With Me.c1FlexViewer
            .DocumentSource = source
        End With
        source = Nothing

        Finally
        ' The temporary copy is deleted, the preparing indicator hidden and the layout resumed also
        ' when an earlier step fails.
        OcultarPreparando()
        File.Delete(strfile02)

        Me.ResumeLayout()
        End Try

        strTituloView = Nothing
        strfile02 = Nothing
        objStream = Nothing
        objWorkbook = Nothing
        p = Nothing

    End Sub

    'Nueva función para calcular el número de páginas
    Private Function CalcularPaginas() As Integer

        ' Estimates the printed page count: page strips across, from column widths, times page
        ' strips down, from rows per page.
        Dim intNumDocumento As Integer
        Dim intNumPaginas As Integer = 1
        Dim intNumRow As Integer
        Dim intAcumularX As Integer = 0
        Dim intAcumularW As Integer = 0
        Dim intWidth As Integer = 0
        Dim p As New Printing.PrinterSettings

        With p.DefaultPageSettings
            ' In landscape, PrintableArea.Height serves as the usable width, because the printable
            ' area is given in portrait terms.
            If .Landscape Then

                Select Case p.DefaultPageSettings.PaperSize.Kind

                    Case Printing.PaperKind.Letter
                        ' Letter, Legal and A4 add a width adjustment read from the client
                        ' settings under "Interfaz", and each uses a fixed row count per page.
                        intWidth = (.PrintableArea.Height - .Margins.Right - .Margins.Left) + Val(clsRegistry.QueryValueXMLClient("Interfaz", "LetterLS"))
                        intNumRow = 33
                    Case Printing.PaperKind.Legal
                        intWidth = (.PrintableArea.Height - .Margins.Right - .Margins.Left) + Val(clsRegistry.QueryValueXMLClient("Interfaz", "LegalLS"))
                        intNumRow = 33
                    Case Printing.PaperKind.A4
                        intWidth = (.PrintableArea.Height - .Margins.Right - .Margins.Left) + Val(clsRegistry.QueryValueXMLClient("Interfaz", "A4LS"))
                        intNumRow = 32
                    Case Else
                        intWidth = (.PrintableArea.Height - .Margins.Right - .Margins.Left) + (32 - 10)
                        ' For other paper kinds, rows per page come from the printable length left
                        ' after margins and one header row, divided by the height of row 1.
                        intNumRow = CInt((.PrintableArea.Width - .Margins.Bottom - .Margins.Top - ctlFlexGridInternoConsulta.FlexGrid.Rows(1).HeightDisplay) / ctlFlexGridInternoConsulta.FlexGrid.Rows(1).HeightDisplay)

                End Select
            Else

                Select Case p.DefaultPageSettings.PaperSize.Kind

                    Case Printing.PaperKind.Letter
                        intWidth = (.PrintableArea.Width - .Margins.Left - .Margins.Right) + Val(clsRegistry.QueryValueXMLClient("Interfaz", "LetterPT"))
                        intNumRow = 46
                    Case Printing.PaperKind.Legal
                        intWidth = (.PrintableArea.Width - .Margins.Left - .Margins.Right) + Val(clsRegistry.QueryValueXMLClient("Interfaz", "LegalPT"))
                        intNumRow = 61
                    Case Printing.PaperKind.A4
                        intWidth = (.PrintableArea.Width - .Margins.Left - .Margins.Right) + Val(clsRegistry.QueryValueXMLClient("Interfaz", "A4PT"))
                        intNumRow = 49
                    Case Else
                        intWidth = (.PrintableArea.Width - .Margins.Left - .Margins.Right) + 32
                        intNumRow = CInt((.PrintableArea.Height - .Margins.Bottom - .Margins.Top - ctlFlexGridInternoConsulta.FlexGrid.Rows(1).HeightDisplay - 14) / ctlFlexGridInternoConsulta.FlexGrid.Rows(1).HeightDisplay)

                End Select
            End If
        End With

        ' Widths of the visible columns are accumulated. When the running total reaches intWidth,
        ' a new page strip starts with the current column's width. For example, with intWidth 700
        ' and widths 300, 300 and 200, the total reaches 800, resets to 200, and gives 2 strips.
        For intCol As Integer = 0 To ctlFlexGridInternoConsulta.FlexGrid.Cols.Count - 1
            If ctlFlexGridInternoConsulta.FlexGrid.Cols(intCol).Visible Then
                intAcumularX += ctlFlexGridInternoConsulta.FlexGrid.Cols(intCol).Width
                intAcumularW += ctlFlexGridInternoConsulta.FlexGrid.Cols(intCol).Width
                If intAcumularX >= intWidth Then
                    intAcumularX = ctlFlexGridInternoConsulta.FlexGrid.Cols(intCol).Width
                    intNumPaginas += 1
                End If
            End If
        Next intCol

        If p.DefaultPageSettings.Landscape Then
            ' Row pages times column strips, so 100 rows at 46 per page give Ceiling(2.17) = 3,
            ' and 3 × 2 strips = 6 pages.
            intNumDocumento = Math.Ceiling(ctlFlexGridInternoConsulta.FlexGrid.Rows.Count / intNumRow) * intNumPaginas
        Else
            intNumDocumento = Math.Ceiling(ctlFlexGridInternoConsulta.FlexGrid.Rows.Count / intNumRow) * intNumPaginas
        End If

        p = Nothing

        intNumPaginas = 0
        intNumRow = 0
        intAcumularX = 0
        intAcumularW = 0
        intWidth = 0
        Return intNumDocumento
    End Function

    ''' <summary>
    ''' Prints through the grid's PrintParameters into c1PreviewControl. The top margin grows with
    ''' the header's height.
    ''' </summary>
    Public Sub LLenarVsView()
        Dim intLoop As Integer
        Dim intheader As Integer = 160
        CrearC1PrintPreviewControl()

        With Me.c1PreviewControl
            With ctlFlexGridInternoConsulta.FlexGrid
                ' The page placeholders {0} and {1} are left unformatted here for the grid's
                ' printing to fill.
                .PrintParameters.Footer = PubStrVersion & Chr(9) & Trim(Me.ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubStrNotas) & Chr(9) & "Pág. {0} / {1}"
                .PrintParameters.Header = headerView(.PrintParameters.PrintDocument.DefaultPageSettings.PaperSize.Width, .PrintParameters.PrintDocument.DefaultPageSettings.Margins.Left, .PrintParameters.PrintDocument.DefaultPageSettings.Margins.Right)
                ' The top margin starts at 160 and adds 15 for each non-empty extra parameter, so
                ' two parameters give 190, matching the extra lines headerView adds.
                If Not pubArrParametrosAdic Is Nothing Then
                    intLoop = UBound(pubArrParametrosAdic)
                    For p As Integer = 0 To intLoop
                        If pubArrParametrosAdic(p) <> "" Then intheader += 15
                    Next p
                End If
                .PrintParameters.PrintDocument.DefaultPageSettings.Margins.Top = intheader
                Dim font1 As New Font("Arial", 10, FontStyle.Regular)
                .PrintParameters.HeaderFont = font1
                MostrarPreparando("", "print.gif", 0, 0, "", "")
                Me.c1PreviewControl.Document = .PrintParameters.PrintDocument
                OcultarPreparando()
            End With

        End With
    End Sub

    ''' <summary>
    ''' Builds a three-part header joined by tabs: company, NIT and the extra parameters; then the
    ''' title; then the date and time.
    ''' </summary>
    Function headerView(ByVal pvW As Integer, ByVal pvLeft As Integer, ByVal pvRight As Integer) As String
        Dim strHeaderView As String = String.Empty

        strHeaderView = ""

        Dim strheader As String
        Dim intLoop As Integer
        strheader = ""
        strheader = strheader & prvStrCia & vbCrLf
        strheader = strheader & prvStrNit & vbCrLf


        'your text header here
        If Not pubArrParametrosAdic Is Nothing Then
            intLoop = UBound(pubArrParametrosAdic)
            For p As Integer = 0 To intLoop
                If pubArrParametrosAdic(p) <> "" Then
                    strheader = strheader & vbCrLf & Trim(pubArrParametrosAdic(p))
                End If
            Next p
        End If
        ' The tab ends the left block and starts the title block.
        strheader = strheader & Chr(9)


        If clsGenerales.GblEsBlanco(ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubStrTituloView) Then
            ' Six line breaks follow the title, plus one per non-empty parameter below, so the
            ' middle block grows with the left block.
            strheader = strheader & prvTituloReporte & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf
        Else
            strheader = strheader & ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubStrTituloView & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf
        End If

        If Not pubArrParametrosAdic Is Nothing Then
            intLoop = UBound(pubArrParametrosAdic)
            For p As Integer = 0 To intLoop
                If pubArrParametrosAdic(p) <> "" Then
                    strheader = strheader & vbCrLf
                End If
            Next p
        End If
        strheader = strheader & Chr(9)
        ' Date and time form the right block, padded with one line per non-empty parameter like
        ' the other blocks.
        strheader = strheader & Format(Now, "short date") & vbCrLf
        strheader = strheader & TimeString() & vbCrLf

        If Not pubArrParametrosAdic Is Nothing Then
            intLoop = UBound(pubArrParametrosAdic)
            For p As Integer = 0 To intLoop
                If pubArrParametrosAdic(p) <> "" Then
                    strheader = strheader & vbCrLf
                End If
            Next p
        End If

        strHeaderView = strHeaderView & strheader & vbCrLf
        Return strHeaderView
    End Function

    ''' <summary>
    ''' Company and NIT on their own lines, with a line break before and after.
    ''' </summary>
    Function headerLeft() As String
        Dim strHeaderLeft As String = String.Empty

        strHeaderLeft = vbCrLf & prvStrCia & vbCrLf & prvStrNit & vbCrLf
        Return strHeaderLeft
    End Function

    ''' <summary>
    ''' Short date and current time on their own lines, with a line break before and after.
    ''' </summary>
    Function headerRight() As String
        Dim strHeaderRight As String = String.Empty

        strHeaderRight = vbCrLf & Format(Now, "short date") & vbCrLf & TimeString() & vbCrLf
        Return strHeaderRight
    End Function

    Private Sub ctlFlexConsulta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
