' Stand-in for C1.Win.C1TrueDBGrid.C1TrueDBGrid (third-party grid, not available here), second part:
' the filter bar (a text box under each heading that filters the shown rows), export of the visible
' cells to Excel (tab-separated text), HTML, RTF and PDF files, and saving/loading the column layout.
Namespace C1.Win.C1TrueDBGrid

    Partial Public Class C1TrueDBGrid

        Private Const prvConstAltoFiltro As Integer = 20
        Private prvFiltros As Dictionary(Of C1DataColumn, TextBox)
        Private prvStrFiltroBase As String = ""

#Region "Barra de filtro"
        ''' <summary>Shows a filter box under each column heading; the shown rows start with the typed text.</summary>
        Public Property FilterBar As Boolean
            Get
                Return prvFiltros IsNot Nothing
            End Get
            Set(ByVal value As Boolean)
                If value = FilterBar Then Exit Property
                If value Then
                    prvFiltros = New Dictionary(Of C1DataColumn, TextBox)
                    prvStrFiltroBase = If(prvVista Is Nothing, "", prvVista.RowFilter)
                    ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
                    ColumnHeadersHeight += prvConstAltoFiltro
                    ColumnHeadersDefaultCellStyle.Padding = New Padding(0, 0, 0, prvConstAltoFiltro)
                    ArmarFiltros()
                Else
                    For Each vCaja As TextBox In prvFiltros.Values
                        Controls.Remove(vCaja)
                        vCaja.Dispose()
                    Next
                    prvFiltros = Nothing
                    ColumnHeadersHeight -= prvConstAltoFiltro
                    ColumnHeadersDefaultCellStyle.Padding = Padding.Empty
                    If prvVista IsNot Nothing Then prvVista.RowFilter = prvStrFiltroBase
                    RaiseEvent FilterChange(Me, EventArgs.Empty)
                End If
            End Set
        End Property

        ''' <summary>True while a filter box has the focus.</summary>
        Public ReadOnly Property FilterActive As Boolean
            Get
                Return prvFiltros IsNot Nothing AndAlso prvFiltros.Values.Any(Function(c) c.Focused)
            End Get
        End Property

        ''' <summary>Creates the missing filter boxes and places each one under its heading.</summary>
        Private Sub ArmarFiltros()
            If prvFiltros Is Nothing Then Exit Sub
            For Each vCol As C1DataColumn In prvFiltros.Keys.Where(Function(c) Not prvColumnas.Contains(c)).ToList
                Controls.Remove(prvFiltros(vCol))
                prvFiltros.Remove(vCol)
            Next
            For Each vCol As C1DataColumn In prvColumnas
                If Not prvFiltros.ContainsKey(vCol) Then
                    Dim vCaja As New TextBox With {.BorderStyle = BorderStyle.FixedSingle}
                    AddHandler vCaja.TextChanged, AddressOf AplicarFiltro
                    Controls.Add(vCaja)
                    prvFiltros(vCol) = vCaja
                End If
                Dim vRect As Rectangle = GetColumnDisplayRectangle(vCol.prvDgv.Index, False)
                prvFiltros(vCol).Visible = vCol.prvDgv.Visible AndAlso vRect.Width > 0
                prvFiltros(vCol).SetBounds(vRect.X, ColumnHeadersHeight - prvConstAltoFiltro, vRect.Width, prvConstAltoFiltro)
            Next
        End Sub

        Private Sub AplicarFiltro(ByVal sender As Object, ByVal e As EventArgs)
            If prvVista Is Nothing OrElse prvFiltros Is Nothing Then Exit Sub
            Dim vPartes As New List(Of String)
            If prvStrFiltroBase <> "" Then vPartes.Add("(" & prvStrFiltroBase & ")")
            For Each vPar As KeyValuePair(Of C1DataColumn, TextBox) In prvFiltros
                If vPar.Value.Text <> "" AndAlso vPar.Key.prvCampo <> "" Then
                    Dim vStrTexto As String = String.Concat(vPar.Value.Text.Select(Function(c) If("[]*%".Contains(c), "[" & c & "]", If(c = "'"c, "''", CStr(c)))))
                    vPartes.Add(String.Format("CONVERT([{0}], 'System.String') LIKE '{1}*'", vPar.Key.prvCampo.Replace("]", "\]"), vStrTexto))
                End If
            Next
            prvVista.RowFilter = String.Join(" AND ", vPartes)
            RaiseEvent FilterChange(Me, EventArgs.Empty)
        End Sub
#End Region

#Region "Exportar"
        ''' <summary>Heading and shown text of every row, for the visible columns in their shown order.</summary>
        Friend Function TextosVisibles() As List(Of String())
            Dim vCols As List(Of C1DataColumn) = prvColumnas.Where(Function(c) c.prvDgv.Visible).OrderBy(Function(c) c.prvDgv.DisplayIndex).ToList
            Dim vLineas As New List(Of String()) From {vCols.Select(Function(c) c.Caption).ToArray}
            For vIntFila As Integer = 0 To RowCount - 1
                Dim vIntF As Integer = vIntFila
                vLineas.Add(vCols.Select(Function(c) TextoCelda(c, vIntF, False)).ToArray)
            Next
            Return vLineas
        End Function

        ''' <summary>Tab-separated text, one line per row, that Excel opens as a sheet.</summary>
        Public Sub ExportToExcel(ByVal fileName As String)
            IO.File.WriteAllLines(fileName, TextosVisibles.Select(Function(l) String.Join(vbTab, l.Select(Function(t) t.Replace(vbTab, " ").Replace(vbCrLf, " ")))), System.Text.Encoding.UTF8)
        End Sub

        Public Sub ExportToHTML(ByVal fileName As String)
            Dim vTexto As New System.Text.StringBuilder("<html><head><meta charset=""utf-8""></head><body><table border=""1"">")
            Dim vBlnTitulo As Boolean = True
            For Each vLinea As String() In TextosVisibles()
                Dim vStrCelda As String = If(vBlnTitulo, "th", "td")
                vTexto.Append("<tr>").Append(String.Concat(vLinea.Select(Function(t) "<" & vStrCelda & ">" & System.Net.WebUtility.HtmlEncode(t) & "</" & vStrCelda & ">"))).AppendLine("</tr>")
                vBlnTitulo = False
            Next
            IO.File.WriteAllText(fileName, vTexto.Append("</table></body></html>").ToString, System.Text.Encoding.UTF8)
        End Sub

        Public Sub ExportToRTF(ByVal fileName As String)
            Dim vTexto As New System.Text.StringBuilder("{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0\fs18" & vbCrLf)
            For Each vLinea As String() In TextosVisibles()
                For Each vStrCelda As String In vLinea
                    For Each vChr As Char In vStrCelda
                        vTexto.Append(If(vChr = "\"c OrElse vChr = "{"c OrElse vChr = "}"c, "\" & vChr, If(AscW(vChr) > 127, "\u" & AscW(vChr) & "?", CStr(vChr))))
                    Next
                    vTexto.Append("\tab ")
                Next
                vTexto.AppendLine("\par")
            Next
            IO.File.WriteAllText(fileName, vTexto.Append("}").ToString, System.Text.Encoding.ASCII)
        End Sub

        ''' <summary>A plain PDF: the visible cells in fixed-width columns, 60 lines per page.</summary>
        Public Sub ExportToPDF(ByVal fileName As String)
            Dim vLineas As List(Of String()) = TextosVisibles()
            Dim vAnchos As Integer() = Enumerable.Range(0, vLineas(0).Length).Select(Function(i) Math.Min(30, vLineas.Max(Function(l) l(i).Length)) + 2).ToArray
            Dim vPaginas As New List(Of String)
            For vIntInicio As Integer = 0 To vLineas.Count - 1 Step 60
                Dim vContenido As New System.Text.StringBuilder("BT /F1 8 Tf 30 800 Td 10 TL" & vbLf)
                For Each vLinea As String() In vLineas.Skip(vIntInicio).Take(60)
                    Dim vStrLinea As String = String.Concat(vLinea.Select(Function(t, i) Strings.Left(t, vAnchos(i) - 2).PadRight(vAnchos(i))))
                    vContenido.Append("(").Append(vStrLinea.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)")).Append(") Tj T*").Append(vbLf)
                Next
                vPaginas.Add(vContenido.Append("ET").ToString)
            Next
            Dim vObjetos As New List(Of String) From {
                "<< /Type /Catalog /Pages 2 0 R >>",
                "<< /Type /Pages /Kids [" & String.Join(" ", vPaginas.Select(Function(p, i) (4 + i * 2) & " 0 R")) & "] /Count " & vPaginas.Count & " >>",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>"}
            For vIntI As Integer = 0 To vPaginas.Count - 1
                vObjetos.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (5 + vIntI * 2) & " 0 R >>")
                vObjetos.Add("<< /Length " & System.Text.Encoding.GetEncoding(1252).GetByteCount(vPaginas(vIntI)) & " >>" & vbLf & "stream" & vbLf & vPaginas(vIntI) & vbLf & "endstream")
            Next
            Dim vCodif As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
            Using vArchivo As New IO.MemoryStream
                Dim vEscribir As Action(Of String) = Sub(s) vArchivo.Write(vCodif.GetBytes(s), 0, vCodif.GetByteCount(s))
                Dim vPosiciones As New List(Of Long)
                vEscribir("%PDF-1.4" & vbLf)
                For vIntI As Integer = 0 To vObjetos.Count - 1
                    vPosiciones.Add(vArchivo.Position)
                    vEscribir((vIntI + 1) & " 0 obj" & vbLf & vObjetos(vIntI) & vbLf & "endobj" & vbLf)
                Next
                Dim vLngXref As Long = vArchivo.Position
                vEscribir("xref" & vbLf & "0 " & (vObjetos.Count + 1) & vbLf & "0000000000 65535 f " & vbLf & String.Concat(vPosiciones.Select(Function(p) p.ToString("0000000000") & " 00000 n " & vbLf)))
                vEscribir("trailer" & vbLf & "<< /Size " & (vObjetos.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & vLngXref & vbLf & "%%EOF" & vbLf)
                IO.File.WriteAllBytes(fileName, vArchivo.ToArray)
            End Using
        End Sub
#End Region

#Region "Diseño"
        ''' <summary>Writes the columns (caption, field, format, type, width, visible, locked), one per line.</summary>
        Public Sub SaveLayout(ByVal stream As IO.Stream)
            Dim vEscritor As New IO.StreamWriter(stream)
            For Each vCol As C1DataColumn In prvColumnas
                vEscritor.WriteLine(String.Join(vbTab, vCol.Caption, vCol.DataField, vCol.NumberFormat, vCol.DataType.FullName,
                                                vCol.prvVisual.Width, vCol.prvVisual.Visible, vCol.prvVisual.Locked))
            Next
            vEscritor.Flush()
        End Sub

        ''' <summary>Replaces the columns with those written by SaveLayout.</summary>
        Public Sub LoadLayout(ByVal stream As IO.Stream)
            Dim vLector As New IO.StreamReader(stream)
            prvColumnas.Clear()
            Do While vLector.Peek >= 0
                Dim vStrPartes() As String = vLector.ReadLine.Split(CChar(vbTab))
                If vStrPartes.Length < 7 Then Continue Do
                Dim vCol As New C1DataColumn With {.Caption = vStrPartes(0), .DataField = vStrPartes(1), .NumberFormat = vStrPartes(2),
                                                   .DataType = If(Type.GetType(vStrPartes(3)), GetType(String))}
                prvColumnas.Add(vCol)
                vCol.prvVisual.Width = CInt(vStrPartes(4))
                vCol.prvVisual.Visible = CBool(vStrPartes(5))
                vCol.prvVisual.Locked = CBool(vStrPartes(6))
            Loop
        End Sub
#End Region

    End Class

End Namespace
