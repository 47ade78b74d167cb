Imports MeltaVik
Imports UnoEEDatos

' Jobs 25-33: the query grid ctlFlexConsulta, its export, print, editable cells and dialogs.
Public Class ConsultaTests

    ''' <summary>Structure recordset as the host gives it: one row per column of the data.</summary>
    Private Shared Function Estructura(ParamArray columnas As Object()()) As clsRecordset
        Dim rs As New clsRecordset
        For Each strCampo As String In {"nombre", "alias", "caption", "filtro", "formula_total", "formula_linea", "f_caption_usuario"}
            rs.Fields.Append(strCampo, DbType.String)
        Next
        For Each strCampo As String In {"colindex", "plan_tipo", "plan_columna", "ind_visible", "ind_alinear", "ind_tipodato", "ind_totalizable",
                                        "ind_total_oper", "ind_agrupable", "grupo_nivel", "nro_decimal", "nro_consecutivo", "ancho_col",
                                        "formula_total_orden", "ind_tipo_origen", "ind_usuario", "formula_linea_orden"}
            rs.Fields.Append(strCampo, DbType.Int32)
        Next
        rs.Open()
        Dim i As Integer = 0
        For Each col In columnas
            i += 1
            ' alias, caption, tipo de dato, operación de total (2 = suma)
            rs.AddNew({"nombre", "alias", "caption", "filtro", "formula_total", "formula_linea", "f_caption_usuario",
                       "colindex", "plan_tipo", "plan_columna", "ind_visible", "ind_alinear", "ind_tipodato", "ind_totalizable",
                       "ind_total_oper", "ind_agrupable", "grupo_nivel", "nro_decimal", "nro_consecutivo", "ancho_col",
                       "formula_total_orden", "ind_tipo_origen", "ind_usuario", "formula_linea_orden"},
                      {"<Predeterminado>", col(0), col(1), "", "", "", "",
                       i, 0, 0, 1, 0, col(2), If(CInt(col(3)) > 0, 1, 0),
                       col(3), 1, -1, If(CInt(col(2)) = 4, 2, 0), 0, 0, 0, 0, 0, 0})
        Next
        rs.MoveFirst()
        Return rs
    End Function

    Private Shared Function Datos() As clsRecordset
        Dim rs As New clsRecordset
        rs.Fields.Append("codigo", DbType.String, 10)
        rs.Fields.Append("nombre", DbType.String, 40)
        rs.Fields.Append("valor", DbType.Decimal)
        rs.Open()
        rs.AddNew({"codigo", "nombre", "valor"}, {"A1", "Café", 1500D})
        rs.AddNew({"codigo", "nombre", "valor"}, {"B2", "Pan", 250.5D})
        rs.MoveFirst()
        Return rs
    End Function

    ' Data with a row id, a quantity, a check mark (0/1) and a balance, for the editable and check columns.
    Private Shared Function DatosEditables() As clsRecordset
        Dim rs As New clsRecordset
        For Each strCampo In {"rowid", "marca", "saldo"}
            rs.Fields.Append(strCampo, DbType.Int32)
        Next
        rs.Fields.Append("codigo", DbType.String, 10)
        rs.Fields.Append("cant", DbType.Double)
        rs.Open()
        rs.AddNew({"rowid", "codigo", "cant", "marca", "saldo"}, {1, "A1", 5.0, 0, 30})
        rs.AddNew({"rowid", "codigo", "cant", "marca", "saldo"}, {2, "B2", 7.0, 0, 0})
        rs.MoveFirst()
        Return rs
    End Function

    Private Shared Function Fila(ctl As ctlFlexConsulta, strCodigo As String) As Integer
        Dim flex = ctl.pubVSFlexConsulta
        Return Enumerable.Range(1, flex.Rows.Count - 1).Single(Function(r) CStr(flex.GetData(r, ctl.BuscarColIndex("codigo"))) = strCodigo)
    End Function

    Private Shared Function Consulta(Optional antes As Action(Of ctlFlexConsulta) = Nothing, Optional rsEstructura As clsRecordset = Nothing, Optional rsDatos As clsRecordset = Nothing, Optional ctl As ctlFlexConsulta = Nothing) As ctlFlexConsulta
        If ctl Is Nothing Then ctl = New ctlFlexConsulta
        ctl.Width = 600 : ctl.Height = 400
        Mostrar(ctl)
        ' The host keeps the report's settings string that Salvar hands it and gives it back on LeerYLlenarForma.
        Dim strParametros As String = ""
        AddHandler ctl.Salvar, Sub() strParametros = ctl.ctlInfo.Parametro
        AddHandler ctl.LeerYLlenarForma, Sub() ctl.PubParametros = strParametros
        ctl.PubTipoConsulta = 7
        ctl.InicializarInterno()
        ctl.PubRecEstructuraConsulta = If(rsEstructura, Estructura({"codigo", "Código", 1, 0}, {"nombre", "Nombre", 1, 0}, {"valor", "Valor", 4, 2}))
        ctl.pubBlnMostrarTotalPred = True
        If antes IsNot Nothing Then antes(ctl)
        ctl.PubRecConsulta = If(rsDatos, Datos())
        System.Windows.Forms.Application.DoEvents()
        Return ctl
    End Function

    ' A click on a toolbar button of the query grid, which a user can give only to an enabled button.
    Private Shared Sub Boton(ctl As ctlFlexConsulta, strNombre As String)
        Dim objBoton = Controles(ctl).OfType(Of ToolStrip)().First(Function(t) t.Items.ContainsKey(strNombre)).Items(strNombre)
        Assert.True(objBoton.Enabled, strNombre)
        objBoton.PerformClick()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ' Answers Mono's save dialog (its inner form) as a user: picks the file type, types the name, clicks Save.
    Private Shared Function GuardarComo(strRuta As String, intTipo As Integer) As Timer
        Return AlAbrirDialogoArchivo(Sub(frm)
                                    Dim lst = Controles(frm)
                                    Dim cbos = lst.OfType(Of ComboBox)().Where(Function(c) c.GetType().Name = "ComboBox").ToList()
                                    Dim cboTipo = cbos.First(Function(c) c.Items.Count > 0 AndAlso c.Items(0).ToString().Contains("(*.txt)"))
                                    cboTipo.SelectedIndex = intTipo - 1
                                    cbos.First(Function(c) c IsNot cboTipo).Text = strRuta
                                    lst.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                                End Sub)
    End Function

    Private Shared Function Exportar(ctl As ctlFlexConsulta, strExt As String, intTipo As Integer) As String
        Dim strArchivo = IO.Path.Combine(IO.Path.GetTempPath(), "ventas" & Guid.NewGuid().ToString("N").Substring(0, 6) & strExt)
        Dim tmr = GuardarComo(strArchivo, intTipo)
        Boton(ctl, "bExportar")
        tmr.Stop()
        Return strArchivo
    End Function

    ' Job 25 (issue 7): captions of the visible columns, the data and a grand total row; job 26: the .txt export holds them.
    <Fact>
    Public Sub Consulta_MuestraColumnasVisiblesYTotales()
        Dim ctl = Consulta()
        Dim flex = ctl.pubVSFlexConsulta
        Assert.False(flex.Cols(0).Visible)
        Assert.Equal({"Código", "Nombre", "Valor"}, {1, 2, 3}.Select(Function(c) CStr(flex.GetDataDisplay(0, c))))
        Dim intTotal = Enumerable.Range(1, flex.Rows.Count - 1).Single(Function(r) CStr(flex.GetDataDisplay(r, 1)) = "Gran total")
        Assert.EndsWith("1,750.50", CStr(flex.GetDataDisplay(intTotal, 3)))
        Assert.Equal(4, flex.Rows.Count)

        Dim strArchivo = Exportar(ctl, ".txt", 1)
        Dim strLineas = IO.File.ReadAllLines(strArchivo)
        Assert.Equal("Código" & vbTab & "Nombre" & vbTab & "Valor" & vbTab, strLineas(0))
        Assert.Contains(strLineas, Function(l) l.StartsWith("B2" & vbTab & "Pan" & vbTab) AndAlso l.Contains("250.50"))
        Assert.Equal(4, strLineas.Length)
        ' A second export cancelled in the save dialog writes no file.
        Dim tmr = AlAbrirDialogoArchivo(Sub(d) d.Close())
        Boton(ctl, "bExportar")
        tmr.Stop()
        Assert.False(IO.File.Exists(IO.Path.ChangeExtension(strArchivo, Nothing)))
    End Sub

    ' Job 25 (issues 19, 27): a right press on the Ciudad header, a drag to the group bar and a release group the rows
    ' by city with subtotals and the grand total; "Desagrupar", enabled then, removes the group, and so does the
    ' group's label dragged back onto the rows. Valor is not groupable: its header dragged there groups nothing.
    <Fact>
    Public Sub Agrupar_ArrastrandoTituloConBotonDerecho()
        Dim rsDatos As New clsRecordset
        For Each strCampo In {"codigo", "producto", "ciudad"}
            rsDatos.Fields.Append(strCampo, DbType.String, 20)
        Next
        rsDatos.Fields.Append("valor", DbType.Decimal)
        rsDatos.Open()
        For Each objFila As Object() In {({"A1", "Café", "Bogotá", 1500D}), ({"B2", "Pan", "Cali", 250.5D}), ({"C3", "Té", "Bogotá", 4200D}), ({"D4", "Sal", "Cali", 100D})}
            rsDatos.AddNew({"codigo", "producto", "ciudad", "valor"}, objFila)
        Next
        rsDatos.MoveFirst()
        Dim rsEstructura = Estructura({"codigo", "Código", 1, 0}, {"producto", "Producto", 1, 0}, {"ciudad", "Ciudad", 1, 0}, {"valor", "Valor", 4, 2})
        rsEstructura.MoveLast()
        rsEstructura.Fields("ind_agrupable").Value = 0
        rsEstructura.MoveFirst()
        Dim ctl = Consulta(Nothing, rsEstructura, rsDatos)
        Dim flex = ctl.pubVSFlexConsulta
        ' The total rows: the group's (or grand total's) label and its "valor" cell.
        Dim Totales = Function() Enumerable.Range(1, flex.Rows.Count - 1).Where(Function(r) flex.Rows(r).IsNode).Select(Function(r) String.Join("", {1, 2}.Select(Function(c) CStr(flex.GetDataDisplay(r, c)))).Trim() & " " & CStr(flex.GetDataDisplay(r, 4))).ToList()
        Dim strAgrupado = {"Bogotá " & 5700D.ToString("C"), "Cali " & 350.5D.ToString("C"), "Gran total " & 6050.5D.ToString("C")}
        ' A right drag from (x, y) of a control by (dx, dy), in steps as a hand moves.
        Dim Arrastrar = Sub(ctlDesde As Control, x As Integer, y As Integer, dx As Integer, dy As Integer)
                            RatonReal(ctlDesde, x, y, True)
                            For intPaso = 1 To 4
                                RatonReal(ctlDesde, x + dx * intPaso \ 4, y + dy * intPaso \ 4)
                            Next
                            RatonReal(ctlDesde, x + dx, y + dy, False)
                        End Sub
        Arrastrar(flex, flex.Cols(ctl.BuscarColIndex("valor")).Left + 10, 5, -40, -40)
        Assert.Equal({"Gran total " & 6050.5D.ToString("C")}, Totales())
        Assert.DoesNotContain(Controles(ctl), Function(c) c.Name.StartsWith("picGrupo"))
        Arrastrar(flex, flex.Cols(ctl.BuscarColIndex("ciudad")).Left + 10, 5, -40, -40)
        Assert.Equal(strAgrupado, Totales())
        Boton(ctl, "bDesagrupar")
        Assert.Equal({"Gran total " & 6050.5D.ToString("C")}, Totales())
        Assert.Equal(6, flex.Rows.Count)
        Assert.DoesNotContain(Controles(ctl), Function(c) c.Name.StartsWith("picGrupo"))
        Arrastrar(flex, flex.Cols(ctl.BuscarColIndex("ciudad")).Left + 10, 5, -40, -40)
        Assert.Equal(strAgrupado, Totales())
        Dim ptGrupo = flex.PointToClient(Controles(ctl).Single(Function(c) c.Name.StartsWith("picGrupo")).PointToScreen(New Point(10, 5)))
        Arrastrar(flex, ptGrupo.X, ptGrupo.Y, 0, 50 - ptGrupo.Y)
        Assert.Equal({"Gran total " & 6050.5D.ToString("C")}, Totales())
        Assert.DoesNotContain(Controles(ctl), Function(c) c.Name.StartsWith("picGrupo"))
    End Sub

    ' Job 26 (issues 7, 10, 12): csv, xls and pdf files hold the visible cells; opening Excel throws nothing out of the export.
    <Fact>
    Public Sub Exportar_CsvXlsPdfEscribenLasCeldasVisibles()
        Dim ctl = Consulta()
        Dim msgs As New List(Of String)
        Dim tmrMsg = CerrarMensaje(msgs)
        Dim strCsv = IO.File.ReadAllText(Exportar(ctl, ".csv", 2))
        Assert.Contains("""Código"",""Nombre"",""Valor""", strCsv)
        Assert.Contains("""B2"",""Pan"",", strCsv)
        ' With the last column hidden, no line ends in a separator.
        ctl.pubVSFlexConsulta.Cols(3).Visible = False
        Assert.Contains("""B2"",""Pan""", IO.File.ReadAllLines(Exportar(ctl, ".csv", 2)))
        Dim strXls = Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(Exportar(ctl, ".xls", 3)))
        Assert.Contains("Gran total", strXls)
        Assert.Contains("Pan", strXls)
        Dim strPdf = Exportar(ctl, ".pdf", 4)
        Assert.StartsWith("%PDF", IO.File.ReadAllText(strPdf))
        Assert.Contains("/Type/Page/", IO.File.ReadAllText(strPdf))
        tmrMsg.Stop()
        Assert.Empty(msgs)
    End Sub

    ' Job 30: the host colours the "valor" cells by their value; cells it leaves alone keep the detail colour.
    <Fact>
    Public Sub Consulta_ColorDeColumnaSegunValor()
        Dim lstValores As New List(Of Decimal)
        ' A row without a value is coloured as 0, with no message.
        Dim rsDatos = Datos()
        rsDatos.AddNew({"codigo", "nombre"}, {"C3", "Sal"})
        Dim msgs As New List(Of String)
        Dim tmrMsg = CerrarMensaje(msgs)
        Dim ctl = Consulta(Sub(c)
                               c.PubStrColumnasCambioColor = "valor"
                               AddHandler c.CambiarColorColumna, Sub(strCol As String, intTipo As clsColumnaCambioColor.PubEnumTipoDatoColumna, decValor As Decimal, strTexto As String, ByRef objColor As Color)
                                                                     lstValores.Add(decValor)
                                                                     If decValor > 1000 Then objColor = Color.Green
                                                                 End Sub
                           End Sub, rsDatos:=rsDatos)
        tmrMsg.Stop()
        Assert.Empty(msgs)
        Dim flex = ctl.pubVSFlexConsulta
        Dim intFilaA1 = Enumerable.Range(1, flex.Rows.Count - 1).Single(Function(r) CStr(flex.GetData(r, 1)) = "A1")
        Dim intFilaB2 = Enumerable.Range(1, flex.Rows.Count - 1).Single(Function(r) CStr(flex.GetData(r, 1)) = "B2")
        Assert.Contains(1500D, lstValores)
        Assert.Contains(0D, lstValores)
        Assert.Equal(Color.Green.ToArgb(), flex.GetCellStyle(intFilaA1, 3).ForeColor.ToArgb())
        Assert.NotEqual(Color.Green.ToArgb(), flex.GetCellStyle(intFilaB2, 3).ForeColor.ToArgb())
        Assert.NotEqual(Color.Red.ToArgb(), flex.GetCellStyle(intFilaB2, 3).ForeColor.ToArgb())
        ' The VB6 layer: the OLE colour that a CambiarColorColumna_vb6 handler sets reaches the cell.
        flex = Consulta(Sub(c)
                            c.PubStrColumnasCambioColor = "valor"
                            AddHandler DirectCast(c, ctlFlexConsultaVb6).CambiarColorColumna_vb6, Sub(strCol As String, intTipo As clsColumnaCambioColor.PubEnumTipoDatoColumna, dblValor As Double, strTexto As String, ByRef lngColor As Long)
                                                                                                     If dblValor > 1000 Then lngColor = ColorTranslator.ToOle(Color.Green)
                                                                                                 End Sub
                        End Sub, ctl:=New ctlFlexConsultaVb6).pubVSFlexConsulta
        intFilaA1 = Enumerable.Range(1, flex.Rows.Count - 1).Single(Function(r) CStr(flex.GetData(r, 1)) = "A1")
        intFilaB2 = Enumerable.Range(1, flex.Rows.Count - 1).Single(Function(r) CStr(flex.GetData(r, 1)) = "B2")
        Assert.Equal(Color.Green.ToArgb(), flex.GetCellStyle(intFilaA1, 3).ForeColor.ToArgb())
        Assert.NotEqual(Color.Green.ToArgb(), flex.GetCellStyle(intFilaB2, 3).ForeColor.ToArgb())
    End Sub

    ' Issue 13: the inner grid taking the focus raises ObtuvoFoco to the host. The Down key moves a row, which
    ' the VB6 layer reports as RowColChange_vb6 and not as a resize.
    <Fact>
    Public Sub Consulta_FocoEnLaGrillaDisparaObtuvoFoco()
        Dim ctl = Consulta()
        Dim intVeces As Integer = 0
        AddHandler ctl.ObtuvoFoco, Sub() intVeces += 1
        ctl.pubVSFlexConsulta.Focus()
        System.Windows.Forms.Application.DoEvents()
        Assert.Equal(1, intVeces)
        Dim ctlVb6 As New ctlFlexConsultaVb6, lstEventos As New List(Of String)
        AddHandler ctlVb6.RowColChange_vb6, Sub() lstEventos.Add("RowColChange")
        AddHandler ctlVb6.AfterUserResize_vb6, Sub(r, c) lstEventos.Add("Resize")
        Dim flex = Consulta(ctl:=ctlVb6).pubVSFlexConsulta
        flex.Focus()
        System.Windows.Forms.Application.DoEvents()
        Dim intFila = flex.Row
        lstEventos.Clear()
        SendKeys.SendWait("{DOWN}")
        System.Windows.Forms.Application.DoEvents()
        Assert.Equal(intFila + 1, flex.Row)
        Assert.Equal({"RowColChange"}, lstEventos)
    End Sub

    ' Job 27: the preview shows the grid's print document with the host's extra header lines and a top margin
    ' grown for them; closing it brings the grid back; with a page limit the PDF viewer is used instead.
    <Fact>
    Public Sub VistaPrevia_MuestraDocumentoYCierra()
        Dim ctl = Consulta()
        ctl.pubStrCia = "Mi Empresa"
        ctl.EncabezadoAdicional(New String() {"Bodega 1", "", "Marzo"})
        Boton(ctl, "bVistaPrevia")
        Dim prev = Controles(ctl).OfType(Of C1.Win.C1Preview.C1PrintPreviewControl)().Single()
        Assert.True(prev.Visible)
        Assert.False(ctl.pubVSFlexConsulta.Visible)
        Dim doc = DirectCast(prev.Document, Drawing.Printing.PrintDocument)
        Assert.Equal(190, doc.DefaultPageSettings.Margins.Top)
        Dim strEncabezado = ctl.pubVSFlexConsulta.PrintParameters.Header
        Assert.Contains("Mi Empresa", strEncabezado)
        Assert.Contains("Bodega 1" & vbCrLf & "Marzo", strEncabezado)
        Assert.Equal("Página 1 de 1", Controles(prev).OfType(Of StatusStrip)().Single().Items(0).Text)
        prev.ToolBars.File.ToolStrip.Items("btnCerrar").PerformClick()
        Assert.False(prev.Visible)
        Assert.True(ctl.pubVSFlexConsulta.Visible)

        ' Print sends the same document to the printer (here to a preview controller, not to paper).
        Dim objImpresora As New Drawing.Printing.PreviewPrintController
        doc.PrintController = objImpresora
        DirectCast(Controles(ctl).OfType(Of ToolStrip)().First(Function(t) t.Items.ContainsKey("bImprimir")).Items("bImprimir"), ToolStripSplitButton).PerformButtonClick()
        Assert.Single(objImpresora.GetPreviewPageInfo())

        ' The host may fill the PDF viewer itself (the preview uses it beyond a page limit).
        ctl.LLenarVsViewFlexViewer()
        Dim visor = Controles(ctl).OfType(Of C1.Win.FlexViewer.C1FlexViewer)().Single()
        Assert.IsType(Of C1.Win.C1Document.C1PdfDocumentSource)(visor.DocumentSource)
    End Sub

    Private Class DocumentoPrueba
        Inherits FlexPrintDocument
        Public Sub New(flex As C1.Win.C1FlexGrid.C1FlexGrid)
            MyBase.New(flex)
        End Sub
        ' Prints the document as a printer would, on pages with the given margins; returns each page's picture.
        Public Function Imprimir(rcMargen As Rectangle) As List(Of Bitmap)
            Dim lst As New List(Of Bitmap)
            OnBeginPrint(New Drawing.Printing.PrintEventArgs())
            Dim e As Drawing.Printing.PrintPageEventArgs
            Do
                Dim bmp As New Bitmap(rcMargen.Right + 50, rcMargen.Bottom + 50)
                Using g = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    e = New Drawing.Printing.PrintPageEventArgs(g, rcMargen, New Rectangle(0, 0, bmp.Width, bmp.Height), New Drawing.Printing.PageSettings())
                    OnPrintPage(e)
                End Using
                lst.Add(bmp)
            Loop While e.HasMorePages
            Return lst
        End Function
    End Class

    ' Job 27: FlexPrintDocument makes one page per marked row block, shrinks the widest picture to the margins
    ' (650 wide for a 1300-pixel grid: zoom 0.5) and starts again at page 1 when printed again.
    <Fact>
    Public Sub FlexPrintDocument_PaginaYAjustaAlMargen()
        Dim flex = Consulta().pubVSFlexConsulta
        For c = 1 To 3
            flex.Cols(c).Width = If(c = 1, 400, 450)
        Next
        flex.Rows(2).UserData = "*"
        Dim doc As New DocumentoPrueba(flex)
        Dim rcMargen As New Rectangle(50, 50, 650, 900)
        Dim lstPaginas = doc.Imprimir(rcMargen)
        Assert.Equal(2, lstPaginas.Count)
        Dim intDerecha = Enumerable.Range(0, lstPaginas(0).Width).Last(Function(x) Enumerable.Range(0, 120).Any(Function(y) lstPaginas(0).GetPixel(x, y).ToArgb() <> Color.White.ToArgb()))
        Assert.InRange(intDerecha, 690, 700)
        Assert.Equal(2, doc.Imprimir(rcMargen).Count)
    End Sub

    Private Shared Function EstructuraEditable() As clsRecordset
        Return Estructura({"rowid", "Id", 3, 0}, {"codigo", "Código", 1, 0}, {"cant", "Cantidad", 14, 0}, {"marca", "Marca", 9, 0}, {"saldo", "Saldo", 3, 0})
    End Function

    ' What a user does on a cell: select it, press Enter to edit (or toggle a check), type and press Enter.
    ' Returns whether the edit closed, and the messages shown on the way.
    Private Shared Function Editar(ctl As ctlFlexConsulta, strCodigo As String, strAlias As String, Optional strTexto As String = Nothing) As List(Of String)
        Dim flex = ctl.pubVSFlexConsulta
        Dim msgs As New List(Of String)
        Dim tmr = CerrarMensaje(msgs)
        flex.Select(Fila(ctl, strCodigo), ctl.BuscarColIndex(strAlias))
        flex.StartEditing()
        If strTexto IsNot Nothing Then
            flex.Editor.Text = strTexto
            flex.FinishEditing(False)
        End If
        System.Windows.Forms.Application.DoEvents()
        tmr.Stop()
        Return msgs
    End Function

    Private Shared Function ValorEnDatos(rs As clsRecordset, intRowid As Integer, strCampo As String) As Object
        rs.MoveFirst()
        While CInt(rs.Fields("rowid").Value) <> intRowid
            rs.MoveNext()
        End While
        Return rs.Fields(strCampo).Value
    End Function

    ' Job 28: a number column edited in the grid: 150 is outside 0..100 and 1.234 has too many decimals, both are
    ' refused with a message and the editor stays open; 12.5 goes to the cell, the host's recordset and AfterEdit.
    <Fact>
    Public Sub CeldaEditable_ValidaRangoYActualizaDatos()
        Dim lstValores As New List(Of Object)
        Dim rsDatos = DatosEditables()
        Dim ctl = Consulta(Sub(c)
                               c.PubStrAliasColumnaRowid = "rowid"
                               c.InicializarColumnaNumeroEditable("cant", 0, 100, 2)
                               AddHandler c.AfterEdit, Sub(lngRowid As Long, strAlias As String, lngFila As Long, lngCol As Long, objValor As Object) lstValores.Add({lngRowid, strAlias, objValor})
                           End Sub, EstructuraEditable(), rsDatos)
        Dim flex = ctl.pubVSFlexConsulta
        Assert.Contains("menor o igual que 100", Editar(ctl, "B2", "cant", "150").Single())
        Assert.NotNull(flex.Editor)
        flex.Editor.Text = "1.234"
        Dim msgs As New List(Of String)
        Dim tmr = CerrarMensaje(msgs)
        Assert.False(flex.FinishEditing(False))
        tmr.Stop()
        Assert.Contains("2 decimales o menos", msgs.Single())
        flex.Editor.Text = "12.5"
        Assert.True(flex.FinishEditing(False))
        Assert.Equal(12.5, CDbl(flex.GetData(Fila(ctl, "B2"), ctl.BuscarColIndex("cant"))))
        Assert.Equal(12.5, CDbl(ValorEnDatos(rsDatos, 2, "cant")))
        Assert.Equal(5.0, CDbl(ValorEnDatos(rsDatos, 1, "cant")))
        Assert.Equal({New Object() {2L, "cant", 12.5}}, lstValores)
        ' A rate column refuses text that is not a number, and the editor stays open.
        ctl = Consulta(Sub(c)
                           c.PubStrAliasColumnaRowid = "rowid"
                           c.InicializarColumnaTasaEditable("cant")
                       End Sub, Estructura({"rowid", "Id", 3, 0}, {"codigo", "Código", 1, 0}, {"cant", "Tasa", 16, 0}), DatosEditables())
        Assert.Single(Editar(ctl, "B2", "cant", "abc"))
        Assert.NotNull(ctl.pubVSFlexConsulta.Editor)
    End Sub

    ' Job 28: CambiarDatoRow writes a cell and, when asked, the recordset row of that grid row.
    <Fact>
    Public Sub CambiarDatoRow_EscribeCeldaYRecordset()
        Dim rsDatos = DatosEditables()
        Dim ctl = Consulta(Sub(c) c.PubStrAliasColumnaRowid = "rowid", EstructuraEditable(), rsDatos)
        Assert.True(ctl.CambiarDatoRow(9.5, "cant", Fila(ctl, "A1"), True))
        Assert.Equal(9.5, CDbl(ctl.LeerDatoRow(ctlFlexConsulta.EnumCellPropertySettings.flexcpValue, Fila(ctl, "A1"), "cant")))
        Assert.Equal(9.5, CDbl(ValorEnDatos(rsDatos, 1, "cant")))
        Assert.Equal(7.0, CDbl(ValorEnDatos(rsDatos, 2, "cant")))
    End Sub

    ' Job 29: a row marks only when its balance is above 0, else the configured message shows and it stays
    ' unmarked; the host hears each try (ValidacionCheck) and may refuse; a mark reaches the recordset.
    <Fact>
    Public Sub Check_ReglasDeMarcado()
        Dim rsDatos = DatosEditables()
        Dim lstAcciones As New List(Of Integer)
        Dim blnNegar As Boolean = False
        Dim ctl = Consulta(Sub(c)
                               AddHandler c.ValidacionCheck, Sub(intFila As Integer, intColumna As Integer, ByRef blnCancel As Boolean, intAccion As ctlFlexConsulta.PubEnumIndAccionCheck)
                                                                 lstAcciones.Add(intAccion)
                                                                 blnCancel = blnNegar
                                                             End Sub
                           End Sub, EstructuraEditable(), rsDatos)
        ctl.InicializarCheck("marca", "rowid", "saldo,>,0", , , "Sin saldo no se marca", "saldo,<,10", "Con saldo no se desmarca")
        Dim flex = ctl.pubVSFlexConsulta
        Dim intCol = ctl.BuscarColIndex("marca")
        Assert.Contains("Sin saldo no se marca", Editar(ctl, "B2", "marca").Single())
        Assert.False(CBool(flex.GetData(Fila(ctl, "B2"), intCol)))
        blnNegar = True
        Assert.Empty(Editar(ctl, "A1", "marca"))
        Assert.False(CBool(flex.GetData(Fila(ctl, "A1"), intCol)))
        blnNegar = False
        Assert.Empty(Editar(ctl, "A1", "marca"))
        Assert.True(CBool(flex.GetData(Fila(ctl, "A1"), intCol)))
        Assert.Equal(1, CInt(ValorEnDatos(rsDatos, 1, "marca")))
        Assert.Equal({0, 0}, lstAcciones)
        Assert.Contains("Con saldo no se desmarca", Editar(ctl, "A1", "marca").Single())
        Assert.True(CBool(flex.GetData(Fila(ctl, "A1"), intCol)))
    End Sub

    ' A left click at (x, y) of a grid, as the mouse gives it.
    Private Shared Sub Clic(ctl As Control, x As Integer, y As Integer)
        Entrada(ctl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
        Entrada(ctl, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ' Job 32: the filter row's button on "valor" opens frmFiltro; a letter where a number goes is refused; two
    ' conditions joined by AND become the column's filter and the grid keeps only the rows that meet it;
    ' Cerrar leaves the filter as it was; the toolbar button hides the filter row again.
    <Fact>
    Public Sub Filtro_DialogoArmaCondicionYFiltraDatos()
        Dim ctl = Consulta()
        Boton(ctl, "bFiltro")
        Dim flex = ctl.pubVSFlexConsulta
        Dim flexFiltro = Controles(ctl).OfType(Of C1.Win.C1FlexGrid.C1FlexGrid)().Single(Function(f) f IsNot flex AndAlso f.Visible)
        Dim intCol = ctl.BuscarColIndex("valor")
        flexFiltro.Select(0, intCol)
        Dim x = Enumerable.Range(0, flexFiltro.Width).Last(Function(i) flexFiltro.HitTest(i, 3).Column = intCol) - 4
        Dim msgs As New List(Of String)
        Dim tmr = AlAbrir(Of frmFiltro)(Sub(frm)
                                           Dim grd = DirectCast(frm.Controls.Find("grdOperador", True)(0), DataGridView)
                                           frm.pubDt.Rows.Add(">", "100")
                                           frm.pubDt.Rows.Add("<", "")
                                           grd.CurrentCell = grd.Rows(1).Cells(1)
                                           grd.BeginEdit(True)
                                           grd.EditingControl.Text = "abc"
                                           Dim tmrMsg = CerrarMensaje(msgs)
                                           grd.EndEdit()
                                           tmrMsg.Stop()
                                           grd.CurrentCell = grd.Rows(1).Cells(1)
                                           grd.BeginEdit(True)
                                           grd.EditingControl.Text = "500"
                                           grd.EndEdit()
                                           DirectCast(frm.Controls.Find("cmdAceptar", True)(0), Button).PerformClick()
                                       End Sub)
        Clic(flexFiltro, x, 3)
        tmr.Stop()
        Assert.True(ctl.FindForm().Enabled)
        Assert.Contains("numerico", msgs.Single())
        Assert.Equal("[@alias] > 100 AND [@alias] < 500", CStr(flexFiltro.GetData(0, intCol)).Trim())
        Assert.Equal("([valor] > 100 AND [valor] < 500)", ctl.PubRecConsulta.Filter.Trim())
        Dim lstCodigos = Enumerable.Range(1, flex.Rows.Count - 1).Select(Function(r) CStr(flex.GetData(r, 1))).ToList()
        Assert.Contains("B2", lstCodigos)
        Assert.DoesNotContain("A1", lstCodigos)

        tmr = AlAbrir(Of frmFiltro)(Sub(frm) DirectCast(frm.Controls.Find("cmdCerrar", True)(0), Button).PerformClick())
        Clic(flexFiltro, x, 3)
        tmr.Stop()
        Assert.True(ctl.FindForm().Enabled)
        Assert.Equal("[@alias] > 100 AND [@alias] < 500", CStr(flexFiltro.GetData(0, intCol)).Trim())
        ' A value of two words is loaded back whole, so accepting it again unchanged keeps the filter.
        intCol = ctl.BuscarColIndex("nombre")
        x = Enumerable.Range(0, flexFiltro.Width).Last(Function(i) flexFiltro.HitTest(i, 3).Column = intCol) - 4
        For Each blnNueva In {True, False}
            flexFiltro.Select(0, intCol)
            tmr = AlAbrir(Of frmFiltro)(Sub(frm)
                                           If blnNueva Then frm.pubDt.Rows.Add("<>", "Pan de yuca")
                                           DirectCast(frm.Controls.Find("cmdAceptar", True)(0), Button).PerformClick()
                                       End Sub)
            Clic(flexFiltro, x, 3)
            tmr.Stop()
        Next
        Assert.Equal("[@alias] <> 'Pan de yuca'", CStr(flexFiltro.GetData(0, intCol)).Trim())
        Boton(ctl, "bFiltro")
        Assert.False(flexFiltro.Visible)
    End Sub

    ' Raises a protected input handler (OnMouseDown, OnKeyDown, OnClick...) of a control, as the user's mouse or key does.
    Private Shared Sub Entrada(ctl As Control, strMetodo As String, objArgs As EventArgs)
        GetType(Control).GetMethod(strMetodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {objArgs})
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ' Job 31: in the field selector a hidden field goes to the detail with a right click; "Salvar como"
    ' (frmSalvarComo, Aceptar disabled while the name is blank) saves it: the host's Salvar runs and the grid
    ' shows the new column.
    <Fact>
    Public Sub SelectorCampos_AgregaColumnaYSalvaComo()
        Dim rsEstructura = Estructura({"codigo", "Código", 1, 0}, {"nombre", "Nombre", 1, 0}, {"valor", "Valor", 4, 2})
        rsEstructura.MoveFirst()
        rsEstructura.MoveNext()
        rsEstructura.Fields("ind_visible").Value = 0
        rsEstructura.Update()
        rsEstructura.MoveFirst()
        Dim ctl = Consulta(Nothing, rsEstructura)
        Dim flex = ctl.pubVSFlexConsulta
        Assert.DoesNotContain("Nombre", Enumerable.Range(1, flex.Cols.Count - 1).Where(Function(c) flex.Cols(c).Visible).Select(Function(c) CStr(flex.GetData(0, c))))
        Dim intSalvados = 0
        AddHandler ctl.Salvar, Sub() intSalvados += 1
        Dim lstAceptar As New List(Of Boolean)
        Dim tmr = AlAbrir(Of frmSelectorCampos)(
            Sub(frm)
                Dim fgCampos = Hallar(Of C1.Win.C1FlexGrid.C1FlexGrid)(frm, "fgCampos")
                fgCampos.Select(Enumerable.Range(1, fgCampos.Rows.Count - 1).Single(Function(r) fgCampos.Rows(r).Visible AndAlso CStr(fgCampos.GetData(r, 0)) = "nombre"), 4)
                Entrada(fgCampos, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                AlAbrir(Of frmSalvarComo)(Sub(f)
                                               lstAceptar.Add(Hallar(Of Button)(f, "cmdAceptar").Enabled)
                                               Hallar(Of TextBox)(f, "txtNombreConsulta").Text = "Ventas mes"
                                               lstAceptar.Add(Hallar(Of Button)(f, "cmdAceptar").Enabled)
                                               Hallar(Of Button)(f, "cmdAceptar").PerformClick()
                                           End Sub)
                Hallar(Of Button)(frm, "cmdSalvarComo").PerformClick()
            End Sub)
        Boton(ctl, "bSelectorCampo")
        tmr.Stop()
        Assert.Equal({False, True}, lstAceptar)
        Assert.True(intSalvados > 0)
        Assert.Contains("Nombre", Enumerable.Range(1, flex.Cols.Count - 1).Where(Function(c) flex.Cols(c).Visible).Select(Function(c) CStr(flex.GetData(0, c))))
    End Sub

    ' Job 33: the row format dialog: yellow back colour for the detail and raised title lines; Apply formats the
    ' grid and greys out; a line style picked and then closed without Apply is still kept.
    <Fact>
    Public Sub FormatoFilas_AplicaColorYLineas()
        Dim ctl = Consulta()
        Dim flex = ctl.pubVSFlexConsulta
        Dim lstAplicar As New List(Of Boolean)
        Dim tmr = AlAbrir(Of frmFormatoFilas)(
            Sub(frm)
                Dim cmdAplicar = Hallar(Of Button)(frm, "cmdAplicar")
                lstAplicar.Add(cmdAplicar.Enabled)
                Dim dlgColor = DirectCast(frm.GetType().GetProperty("colorDlg", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), ColorDialog)
                dlgColor.Color = Color.Yellow
                AlAbrirDialogoArchivo(Sub(d) Controles(d).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick())
                Hallar(Of TabControl)(frm, "TabGeneral").SelectedTab = Hallar(Of TabPage)(frm, "TabPage3")
                Hallar(Of Button)(frm, "cmdBackColor3").PerformClick()
                Dim cboLinea1 = Hallar(Of ComboBox)(frm, "cboLinea1")
                cboLinea1.SelectedIndex = 3
                Entrada(cboLinea1, "OnClick", EventArgs.Empty)
                lstAplicar.Add(cmdAplicar.Enabled)
                cmdAplicar.PerformClick()
                lstAplicar.Add(cmdAplicar.Enabled)
                cboLinea1.SelectedIndex = 5
                Entrada(cboLinea1, "OnClick", EventArgs.Empty)
                Hallar(Of Button)(frm, "cmdCerrar").PerformClick()
            End Sub)
        Boton(ctl, "bPropiedades")
        tmr.Stop()
        Assert.True(ctl.FindForm().Enabled)
        Assert.Equal({False, True, False}, lstAplicar)
        Assert.Equal(Color.Yellow.ToArgb(), flex.BackColor.ToArgb())
        Assert.Equal(C1.Win.C1FlexGrid.BorderStyleEnum.Raised, flex.GetCellRange(0, 1).StyleDisplay.Border.Style)
        Dim intLinea As Integer = -1
        tmr = AlAbrir(Of frmFormatoFilas)(Sub(frm)
                                             intLinea = Hallar(Of ComboBox)(frm, "cboLinea1").SelectedIndex
                                             Hallar(Of Button)(frm, "cmdCerrar").PerformClick()
                                         End Sub)
        Boton(ctl, "bPropiedades")
        tmr.Stop()
        Assert.True(ctl.FindForm().Enabled)
        Assert.Equal(5, intLinea)
    End Sub
End Class
