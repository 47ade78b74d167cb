' Stand-in for DevExpress.Spreadsheet (third-party spreadsheet document, not available here): a Workbook that
' loads an .xls/.xlsx (read with NPOI) into worksheets of cell texts, takes the page, border, alignment,
' print-title and header/footer settings the code applies, and ExportToPdf writes those cells as a paged text
' table (written with PDFsharp).
Imports System.IO
Imports NPOI.SS.UserModel
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace DevExpress.Spreadsheet

    Public Enum PageOrientation
        [Default] = 0
        Portrait = 1
        Landscape = 2
    End Enum

    Public Enum BorderLineStyle
        None = 0
        Thin = 1
    End Enum

    Public Enum PageOrder
        DownThenOver = 0
        OverThenDown = 1
    End Enum

    Public Enum SpreadsheetHorizontalAlignment
        General = 0
        Left = 1
        Center = 2
        Right = 3
    End Enum

    Public Class Workbook
        Public ReadOnly Property Worksheets As New WorksheetCollection

        ''' <summary>Reads every sheet of the file: each cell as the text Excel would show.</summary>
        Public Sub LoadDocument(fileName As String)
            ' In this stub only the text each cell shows is kept, read through NPOI's
            ' DataFormatter with formulas evaluated. The file's fonts, fills, merged cells and
            ' column widths are dropped, unlike DevExpress, which loads them with the document.
            Worksheets.Clear()
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                Dim wb As IWorkbook = WorkbookFactory.Create(fs)
                Dim fmt As New DataFormatter()
                Dim eval As IFormulaEvaluator = wb.GetCreationHelper().CreateFormulaEvaluator()
                For intHoja As Integer = 0 To wb.NumberOfSheets - 1
                    Dim sh As ISheet = wb.GetSheetAt(intHoja)
                    Dim ws As New Worksheet With {.Name = sh.SheetName}
                    For intFila As Integer = 0 To sh.LastRowNum
                        Dim row As IRow = sh.GetRow(intFila)
                        Dim lst As New List(Of String)
                        If row IsNot Nothing Then
                            For intCol As Integer = 0 To row.LastCellNum - 1
                                Dim cel As ICell = row.GetCell(intCol)
                                lst.Add(If(cel Is Nothing, "", fmt.FormatCellValue(cel, eval)))
                            Next
                        End If
                        ws.Filas.Add(lst.ToArray())
                    Next
                    Worksheets.Add(ws)
                Next
            End Using
        End Sub

        Public Sub ExportToPdf(fileName As String)
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                ExportToPdf(fs)
            End Using
        End Sub

        ''' <summary>Writes every worksheet's cells as PDF pages to the stream (left open, positioned at 0).</summary>
        Public Sub ExportToPdf(stream As Stream)
            ' This stub draws each sheet as a plain text table in one 8-point font, with column
            ' widths taken from the longest text. DevExpress instead prints the sheet with its own
            ' cell formats, fonts and column widths.
            ResolutorFuentes.Instalar()
            Using doc As New PdfDocument()
                For Each ws As Worksheet In Worksheets
                    ws.Imprimir(doc)
                Next
                If doc.PageCount = 0 Then doc.AddPage()
                doc.Save(stream, False)
            End Using
            If stream.CanSeek Then stream.Position = 0
        End Sub
    End Class

    Public Class WorksheetCollection
        Inherits System.Collections.ObjectModel.Collection(Of Worksheet)
    End Class

    Public Class Margins
        ''' <summary>Margins in document units of 1/300 inch.</summary>
        Public Property Top As Single = 225
        Public Property Bottom As Single = 225
        Public Property Left As Single = 210
        Public Property Right As Single = 210
    End Class

    Public Class WorksheetView
        Public Property Orientation As PageOrientation
        Public ReadOnly Property Margins As New Margins
        Public Property PaperKind As System.Drawing.Printing.PaperKind = System.Drawing.Printing.PaperKind.Letter
    End Class

    Public Class Border
        Public Property LineStyle As BorderLineStyle
    End Class

    Public Class RangeBorders
        Public ReadOnly Property TopBorder As New Border
        Public ReadOnly Property LeftBorder As New Border
        Public ReadOnly Property InsideHorizontalBorders As New Border
        Public ReadOnly Property InsideVerticalBorders As New Border
    End Class

    Public Class Alignment
        Public Property Horizontal As SpreadsheetHorizontalAlignment
    End Class

    Public Class Style
        Public ReadOnly Property Alignment As New Alignment
    End Class

    ''' <summary>The sheet's cells as one range: the borders and style set here apply to every cell.</summary>
    Public Class CellRange
        Public ReadOnly Property Borders As New RangeBorders
        Public ReadOnly Property Style As New Style
    End Class

    Public Class PrintTitleOptions
        Friend FilaDesde As Integer = -1
        Friend FilaHasta As Integer = -1

        ''' <summary>Rows first..last (0-based) repeat at the top of every printed page.</summary>
        Public Sub SetRows(first As Integer, last As Integer)
            FilaDesde = first
            FilaHasta = last
        End Sub
    End Class

    Public Class WorksheetPrintOptions
        Public Property PageOrder As PageOrder
        Public Property AutoPageBreaks As Boolean = True
        Public ReadOnly Property PrintTitles As New PrintTitleOptions
    End Class

    ''' <summary>Header or footer text: &amp;B bold, &amp;D date, &amp;T time, &amp;P page, &amp;N page count.</summary>
    Public Class HeaderFooterSection
        Public Property Left As String = ""
        Public Property Center As String = ""
        Public Property Right As String = ""
    End Class

    Public Class HeaderFooterOptions
        Public ReadOnly Property OddHeader As New HeaderFooterSection
        Public ReadOnly Property OddFooter As New HeaderFooterSection
    End Class

    Public Class Worksheet
        Private Const TAMANO_FUENTE As Double = 8

        Friend ReadOnly Filas As New List(Of String())

        Public Property Name As String = ""
        Public ReadOnly Property ActiveView As New WorksheetView
        Public ReadOnly Property Cells As New CellRange
        Public ReadOnly Property PrintOptions As New WorksheetPrintOptions
        Public ReadOnly Property HeaderFooterOptions As New HeaderFooterOptions

        ''' <summary>Adds this sheet's pages: rows and columns split to fit the page, title rows repeated.</summary>
        Friend Sub Imprimir(doc As PdfDocument)
            Dim intCols As Integer = If(Filas.Count = 0, 0, Filas.Max(Function(f) f.Length))
            If intCols = 0 Then Return
            Dim fnt As New XFont(ResolutorFuentes.FAMILIA, TAMANO_FUENTE)
            Dim tam As SizeF = TamanoPagina()
            Dim m As Margins = ActiveView.Margins
            Dim dblIzq As Double = m.Left * 72 / 300, dblArriba As Double = m.Top * 72 / 300
            Dim dblAncho As Double = tam.Width - dblIzq - m.Right * 72 / 300
            Dim dblAlto As Double = tam.Height - dblArriba - m.Bottom * 72 / 300
            Dim dblFila As Double = TAMANO_FUENTE * 1.6

            ' Column widths from the widest text, each at most the printable width.
            Dim anchos(intCols - 1) As Double
            Using pdfMedida As New PdfDocument()
                Dim gfx As XGraphics = XGraphics.FromPdfPage(pdfMedida.AddPage())
                For Each f As String() In Filas
                    For c As Integer = 0 To f.Length - 1
                        anchos(c) = Math.Min(dblAncho, Math.Max(anchos(c), gfx.MeasureString(f(c), fnt).Width + 6))
                    Next
                Next
            End Using

            ' Column blocks that fit across a page.
            Dim bloquesCol As New List(Of Integer())
            Dim intDesde As Integer = 0
            Dim dblSuma As Double = 0
            For c As Integer = 0 To intCols - 1
                If c > intDesde AndAlso dblSuma + anchos(c) > dblAncho Then
                    bloquesCol.Add({intDesde, c - 1}) : intDesde = c : dblSuma = 0
                End If
                dblSuma += anchos(c)
            Next
            bloquesCol.Add({intDesde, intCols - 1})

            ' Row blocks that fit down a page, below the repeated title rows.
            Dim titulos As New List(Of Integer)
            For r As Integer = Math.Max(PrintOptions.PrintTitles.FilaDesde, 0) To Math.Min(PrintOptions.PrintTitles.FilaHasta, Filas.Count - 1)
                titulos.Add(r)
            Next
            Dim cuerpo As List(Of Integer) = Enumerable.Range(0, Filas.Count).Where(Function(r) Not titulos.Contains(r)).ToList()
            Dim intPorPagina As Integer = Math.Max(1, CInt(Math.Floor(dblAlto / dblFila)) - titulos.Count)
            If Not PrintOptions.AutoPageBreaks Then intPorPagina = Math.Max(1, cuerpo.Count)
            Dim bloquesFila As New List(Of List(Of Integer))
            For i As Integer = 0 To Math.Max(cuerpo.Count - 1, 0) Step intPorPagina
                bloquesFila.Add(titulos.Concat(cuerpo.Skip(i).Take(intPorPagina)).ToList())
            Next

            Dim paginas As New List(Of Tuple(Of List(Of Integer), Integer()))
            If PrintOptions.PageOrder = PageOrder.OverThenDown Then
                For Each bf In bloquesFila : For Each bc In bloquesCol : paginas.Add(Tuple.Create(bf, bc)) : Next : Next
            Else
                For Each bc In bloquesCol : For Each bf In bloquesFila : paginas.Add(Tuple.Create(bf, bc)) : Next : Next
            End If

            Dim fecha As DateTime = DateTime.Now
            For intPag As Integer = 0 To paginas.Count - 1
                Dim pag As PdfPage = doc.AddPage()
                pag.Width = XUnit.FromPoint(tam.Width)
                pag.Height = XUnit.FromPoint(tam.Height)
                Using gfx As XGraphics = XGraphics.FromPdfPage(pag)
                    Dim filasPag As List(Of Integer) = paginas(intPag).Item1
                    Dim bc As Integer() = paginas(intPag).Item2
                    Dim x0 As Double = dblIzq, y As Double = dblArriba
                    Dim xFin As Double = x0 + Enumerable.Range(bc(0), bc(1) - bc(0) + 1).Sum(Function(c) anchos(c))
                    Dim yFin As Double = y + filasPag.Count * dblFila
                    For k As Integer = 0 To filasPag.Count - 1
                        Dim f As String() = Filas(filasPag(k))
                        Dim x As Double = x0
                        For c As Integer = bc(0) To bc(1)
                            Dim strTexto As String = If(c < f.Length, f(c), "")
                            gfx.DrawString(strTexto, fnt, XBrushes.Black, New XRect(x + 3, y, anchos(c) - 6, dblFila), FormatoCelda(strTexto))
                            If c > bc(0) AndAlso Cells.Borders.InsideVerticalBorders.LineStyle <> BorderLineStyle.None Then gfx.DrawLine(XPens.Black, x, y, x, y + dblFila)
                            x += anchos(c)
                        Next
                        If k > 0 AndAlso Cells.Borders.InsideHorizontalBorders.LineStyle <> BorderLineStyle.None Then gfx.DrawLine(XPens.Black, x0, y, xFin, y)
                        y += dblFila
                    Next
                    If Cells.Borders.TopBorder.LineStyle <> BorderLineStyle.None Then gfx.DrawLine(XPens.Black, x0, dblArriba, xFin, dblArriba)
                    If Cells.Borders.LeftBorder.LineStyle <> BorderLineStyle.None Then gfx.DrawLine(XPens.Black, x0, dblArriba, x0, yFin)
                    Dim dblMargenArriba As Double = dblArriba
                    Encabezado(gfx, HeaderFooterOptions.OddHeader, New XRect(dblIzq, 12, dblAncho, dblMargenArriba - 16), XLineAlignment.Near, intPag + 1, paginas.Count, fecha)
                    Encabezado(gfx, HeaderFooterOptions.OddFooter, New XRect(dblIzq, tam.Height - m.Bottom * 72 / 300 + 4, dblAncho, m.Bottom * 72 / 300 - 16), XLineAlignment.Far, intPag + 1, paginas.Count, fecha)
                End Using
            Next
        End Sub

        Private Function FormatoCelda(strTexto As String) As XStringFormat
            Dim sf As New XStringFormat With {.LineAlignment = XLineAlignment.Center}
            Select Case Cells.Style.Alignment.Horizontal
                Case SpreadsheetHorizontalAlignment.Center : sf.Alignment = XStringAlignment.Center
                Case SpreadsheetHorizontalAlignment.Right : sf.Alignment = XStringAlignment.Far
                Case SpreadsheetHorizontalAlignment.Left : sf.Alignment = XStringAlignment.Near
                Case Else : sf.Alignment = If(IsNumeric(strTexto), XStringAlignment.Far, XStringAlignment.Near)
            End Select
            Return sf
        End Function

        ''' <summary>Paper size in points, turned for landscape.</summary>
        Private Function TamanoPagina() As SizeF
            Dim tam As SizeF
            ' In this stub every paper kind other than A4 and Legal prints at Letter size, unlike
            ' DevExpress, which sizes the page for the paper kind that was set.
            Select Case ActiveView.PaperKind
                Case System.Drawing.Printing.PaperKind.A4 : tam = New SizeF(595, 842)
                Case System.Drawing.Printing.PaperKind.Legal : tam = New SizeF(612, 1008)
                Case Else : tam = New SizeF(612, 792)
            End Select
            If ActiveView.Orientation = PageOrientation.Landscape Then tam = New SizeF(tam.Height, tam.Width)
            Return tam
        End Function

        Private Shared Sub Encabezado(gfx As XGraphics, sec As HeaderFooterSection, rc As XRect, al As XLineAlignment, intPag As Integer, intTotal As Integer, fecha As DateTime)
            Dim partes = {Tuple.Create(sec.Left, XStringAlignment.Near), Tuple.Create(sec.Center, XStringAlignment.Center), Tuple.Create(sec.Right, XStringAlignment.Far)}
            For Each p In partes
                If String.IsNullOrEmpty(p.Item1) Then Continue For
                Dim blnNegrita As Boolean = p.Item1.Contains("&B")
                ' This stub handles only the &B, &D, &T, &P and &N codes, and &B makes the whole
                ' section bold rather than switching bold on at that point. Any other code, such
                ' as &F or &A, stays as literal text, whereas DevExpress replaces those codes.
                Dim strTexto As String = p.Item1.Replace("&B", "").Replace("&D", fecha.ToShortDateString()).Replace("&T", fecha.ToShortTimeString()) _
                    .Replace("&P", CStr(intPag)).Replace("&N", CStr(intTotal)).Replace(vbTab, "    ")
                Dim fnt As New XFont(ResolutorFuentes.FAMILIA, TAMANO_FUENTE, If(blnNegrita, XFontStyleEx.Bold, XFontStyleEx.Regular))
                Dim lineas As String() = strTexto.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
                Dim dblAltoLinea As Double = TAMANO_FUENTE * 1.3
                Dim y As Double = If(al = XLineAlignment.Near, rc.Top, rc.Bottom - lineas.Length * dblAltoLinea)
                For Each strLinea As String In lineas
                    gfx.DrawString(strLinea, fnt, XBrushes.Black, New XRect(rc.Left, y, rc.Width, dblAltoLinea), New XStringFormat With {.Alignment = p.Item2, .LineAlignment = XLineAlignment.Near})
                    y += dblAltoLinea
                Next
            Next
        End Sub
    End Class

    ''' <summary>Gives PDFsharp a TrueType font from the machine (Windows Arial, else DejaVu Sans, else any .ttf).</summary>
    Friend Class ResolutorFuentes
        Implements IFontResolver

        Friend Const FAMILIA As String = "Hoja"

        Shared Sub Instalar()
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New ResolutorFuentes()
        End Sub

        Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Return New FontResolverInfo(If(bold, "negrita", "normal"))
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            Dim blnNegrita As Boolean = faceName = "negrita"
            Dim candidatos As New List(Of String) From {
                Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Fonts), If(blnNegrita, "arialbd.ttf", "arial.ttf")),
                If(blnNegrita, "/usr/share/fonts/truetype/dejavu/DejaVuSans-Bold.ttf", "/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf")}
            If Directory.Exists("/usr/share/fonts") Then candidatos.AddRange(Directory.GetFiles("/usr/share/fonts", "*.ttf", SearchOption.AllDirectories))
            Return File.ReadAllBytes(candidatos.First(Function(f) File.Exists(f)))
        End Function
    End Class

End Namespace
