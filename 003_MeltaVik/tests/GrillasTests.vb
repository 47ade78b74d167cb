Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Tile
Imports MeltaVik
Imports UnoEEDatos

' Jobs 46-54 (grids and trees) and 92 (ctlInforme smart tag).
Public Class GrillasTests

    ''' <summary>An open recordset of text fields with the given rows, on its first record.</summary>
    Private Shared Function Datos(campos As String(), ParamArray filas As String()()) As clsRecordset
        ' Every field is declared as DbType.String, so values such as "1234.5" stay text. The
        ' typed-value test builds its own recordset with a Decimal field instead.
        Dim rs As New clsRecordset
        For Each strCampo As String In campos
            rs.Fields.Append(strCampo, DbType.String)
        Next
        rs.Open()
        For Each fila As String() In filas
            ' Each row's values are matched to campos by position. With no rows the recordset
            ' stays empty, which the dropdown test relies on for its DBNull bookmark.
            rs.AddNew(campos, fila)
        Next
        ' Tests start on the first record. The TrueDbGrid test expects bookmark 1 right after
        ' binding.
        rs.MoveFirst()
        Return rs
    End Function

    Private Shared Function Tres() As clsRecordset
        ' Three records coded 01, 02 and 03, so moving to grid row 1 or 2 shows up as "02" or "03"
        ' in the recordset.
        Return Datos({"codigo", "nombre"}, {"01", "Norte"}, {"02", "Sur"}, {"03", "Este"})
    End Function

    ' Job 46
    <Fact>
    Public Sub FlexGridVb6_ArregloLlenaDesdeLaFila1()
        ' Three rows: row 0 keeps the header set before binding, and rows 1 and 2 take the array's
        ' two data rows.
        Dim g As New UnoEEFlexGridVb6
        g.Cols = 3
        g.RowsVb6 = 3
        g.TextMatrix(0, 0) = "Cab"
        ' The first array index is the column and the second the data row, so arr(0, 0) lands in
        ' TextMatrix(1, 0) and arr(2, 1) in TextMatrix(2, 2).
        Dim arr(2, 1) As Object
        arr(0, 0) = "A" : arr(1, 0) = "15" : arr(2, 0) = "x"
        arr(0, 1) = "B" : arr(1, 1) = "abc" : arr(2, 1) = "y"
        g.BindToArray(arr)
        Assert.Equal("Cab", g.TextMatrix(0, 0))
        Assert.Equal("A", g.TextMatrix(1, 0))
        Assert.Equal("y", g.TextMatrix(2, 2))
        ' ValueMatrix converts the cell text: "15" reads as 15.0, and the non-numeric "abc" reads
        ' as 0.0.
        Assert.Equal(15.0, g.ValueMatrix(1, 1))
        Assert.Equal(0.0, g.ValueMatrix(2, 1))
        g.Cell(ctlFlexConsulta.EnumCellPropertySettings.flexcpBackColor, 1, 1) = Color.Red
        ' Colours are kept per cell, so painting row 2 blue leaves row 1 red.
        g.Cell(ctlFlexConsulta.EnumCellPropertySettings.flexcpBackColor, 2, 1) = Color.Blue
        Assert.Equal(Color.Red, g.Cell(ctlFlexConsulta.EnumCellPropertySettings.flexcpBackColor, 1, 1))
        ' A Long row one past Integer.MaxValue must raise OverflowException.
        Assert.Throws(Of OverflowException)(Function() g.IsCollapsed(CLng(Integer.MaxValue) + 1))
    End Sub

    ' Job 47
    <Fact>
    Public Sub TrueDbGridVb6_RecordsetMarcadorYFormato()
        Dim g As New UnoEETrueDbGridVb6
        ' The grid lives on the form Mostrar returns, and the Finally closes it so no window
        ' outlives the test.
        Dim frm As Form = Mostrar(g)
        Try
            Dim rs As clsRecordset = Datos({"codigo", "valor"}, {"01", "1234.5"}, {"02", "7"}, {"03", "8"})
            g.DataSource = rs
            Assert.Equal(3, g.RowCount)
            ' The bookmark is 1-based and points at the recordset's current record.
            Assert.Equal(1, CInt(g.Bookmark))
            g.ColumnVb6("valor").NumberFormat = "#,##0.00"
            ' The expected text comes from Format, so the separators follow the current culture.
            ' The stored value is the text "1234.5".
            Assert.Equal(Format(1234.5D, "#,##0.00"), g.ColumnVb6("valor").CellText(1))
            ' Setting the bookmark moves the recordset: bookmark 3 makes "03" current.
            g.Bookmark = 3
            Assert.Equal("03", rs.Fields("codigo").Value)
            ' Index 7 names no split, so the call leaves the single split in place and does not
            ' throw.
            g.RemoveHorizontalSplit(7)
            Assert.Equal(1, g.Splits.Count)
        Finally
            frm.Close()
        End Try
    End Sub

    ' Job 47 (issue 20): a typed value commits once, through AfterColUpdate's refresh, into the recordset
    <Fact>
    Public Sub TrueDbGridVb6_ValorTecleadoSeGuardaEnElRecordset()
        Dim g As New UnoEETrueDbGridVb6
        Dim frm As Form = Mostrar(g)
        Try
            Dim rs As New clsRecordset
            rs.Fields.Append("codigo", DbType.String)
            ' A Decimal field, so the typed "99" is stored as the number 99 and "abc" fails to
            ' convert.
            rs.Fields.Append("valor", DbType.Decimal)
            rs.Open()
            rs.AddNew({"codigo", "valor"}, {"01", 1234.5D})
            rs.AddNew({"codigo", "valor"}, {"02", 7D})
            rs.AddNew({"codigo", "valor"}, {"03", 8.25D})
            g.DataSource = rs
            System.Windows.Forms.Application.DoEvents()
            Dim intErrores As Integer
            AddHandler g.Error_Vb6, Sub() intErrores += 1
            g.Focus()
            g.Row = 1
            g.Col = 1
            ' SendWait types into the focused grid cell and returns once the keys are processed.
            ' Update then commits the edit.
            SendKeys.SendWait("99")
            g.Update()
            Assert.Equal(99D, rs.Fields("valor").Value)
            ' "abc" does not parse: one message and one Error_Vb6 for one Update (each message box is closed and counted).
            Dim lstMensajes As New List(Of Form)
            g.Row = 1
            g.Col = 1
            SendKeys.SendWait("abc")
            ' Declared before the lambda so the callback can restart the very timer that runs it.
            Dim tmr As Timer = Nothing
            ' Each matching message box is recorded and closed, and the timer restarts so a second
            ' box would also be caught. The filter skips boxes already counted.
            tmr = AlAbrir(Of Form)(Sub(f)
                                       lstMensajes.Add(f)
                                       f.Close()
                                       tmr.Start()
                                   End Sub, Function(f) f.GetType().Name.Contains("MessageBox") AndAlso Not lstMensajes.Contains(f))
            g.Update()
            tmr.Stop()
            Assert.Equal(1, lstMensajes.Count)
            Assert.Equal(1, intErrores)
            ' Once the modal message box is gone, the host form must be enabled again.
            Assert.True(frm.Enabled)
        Finally
            frm.Close()
        End Try
    End Sub

    ' Job 48
    <Fact>
    Public Sub TrueDBDropdownVb6_MarcadorEsFilaDeLaTabla()
        Dim dd As New UnoEETrueDBDropdownVb6
        Dim rs As clsRecordset = Datos({"codigo"}, {"01"}, {"02"}, {"03"}, {"04"}, {"05"})
        ' Sorting the view descending shows 05, 04, 03, 02, 01, while the table keeps 01 to 05.
        rs.pubOjbDtView.Sort = "codigo DESC"
        dd.DataSource = rs
        ' The bookmark is the table row number, not the view position. Bookmark 5 ("05") is the
        ' first row shown, so the selected index is 0 and the bookmark reads back as 5.
        dd.Bookmark = 5
        Assert.Equal(0, dd.GetCurrentSelIndex())
        Assert.Equal(5, CInt(dd.Bookmark))
        ' Column 0 at bookmark 2 is the table's second row, "02", even though the sorted view
        ' shows it fourth.
        Assert.Equal("02", dd.CellValueVb6(0, 2))
        Dim vacio As New UnoEETrueDBDropdownVb6
        vacio.DataSource = Datos({"codigo"})
        Assert.True(IsDBNull(vacio.Bookmark))
    End Sub

    ' Job 49
    <Fact>
    Public Sub TDBComboVb6_ListaElRecordsetYDevuelveElCodigo()
        Dim cbo As New UnoEETDBComboVb6
        Dim frm As Form = Mostrar(cbo)
        Try
            Dim intCambios As Integer
            AddHandler cbo.ItemChange_Vb6, Sub() intCambios += 1
            cbo.RowSource = Datos({"codigo", "zona"}, {"01", "Norte"}, {"02", "Sur"})
            Assert.Equal(2, cbo.Items.Count)
            ' Selecting the second item makes BoundText the second record's code, "02". Setting
            ' BoundText later works the other way.
            cbo.SelectedIndex = 1
            Assert.Equal("02", cbo.BoundText)
            Assert.True(intCambios > 0)
            cbo.BoundText = "01"
            Assert.Equal(0, cbo.SelectedIndex)
            ' LeftVb6 is in twips. A value half a twip larger must leave the pixel Left unchanged.
            cbo.LeftVb6 = 1440
            Dim intIzq As Integer = cbo.Left
            cbo.LeftVb6 = 1440.5
            Assert.Equal(intIzq, cbo.Left)
        Finally
            frm.Close()
        End Try
    End Sub

    Private Class GrillaPrueba
        Inherits RenvoZaTrueDBGrid
        Public Sub ClicDerecho()
            ' Sends WM_CONTEXTMENU (&H7B) through the protected WndProc. wParam is the grid's own
            ' handle, and lParam packs the screen point x 20, y 20 with y in the high word.
            WndProc(Message.Create(Handle, &H7B, Handle, New IntPtr((20 << 16) Or 20)))
        End Sub
    End Class

    ' Job 50 (issue 13)
    <Fact>
    Public Sub RenvoZaTrueDBGrid_ClicDerechoMuestraExportar()
        Dim g As New GrillaPrueba
        Dim frm As Form = Mostrar(g)
        Try
            Dim rs As clsRecordset = Tres()
            g.DataSourceExt = rs
            ' Grid row 2 is the third record, so the recordset follows to "03".
            g.Row = 2
            Assert.Equal("03", rs.Fields("codigo").Value)
            g.ClicDerecho()
            System.Windows.Forms.Application.DoEvents()
            Dim menu As ContextMenuStrip = g.ContextMenuStrip
            Assert.True(menu.Visible)
            Dim item As ToolStripItem = menu.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Exportar a excel ...")
            Dim strTitulo As String = Nothing
            ' Catches the export dialog, meaning any form other than the host whose caption starts
            ' with "Exportar". It stores the caption and closes the dialog so PerformClick can
            ' return.
            Dim tmr As Timer = AlAbrir(Of Form)(Sub(f)
                                                    strTitulo = f.Text
                                                    f.Close()
                                                End Sub, Function(f) f IsNot frm AndAlso f.Text.StartsWith("Exportar"))
            item.PerformClick()
            tmr.Stop()
            Assert.Equal("Exportar a excel", strTitulo)
        Finally
            frm.Close()
        End Try
    End Sub

    ' Job 50 (issues 20, 29): "Imprimir ..." prints every row of the grid, over several pages, on the default printer
    ' (.ci/run's cups-pdf printer)
    <Fact>
    Public Sub RenvoZaTrueDBGrid_ImprimirEnviaLasFilasALaImpresora()
        Dim g As New GrillaPrueba
        Dim frm As Form = Mostrar(g)
        Try
            ' Codes 001 to 150, enough rows to span several printed pages.
            Dim strCodigos As String() = Enumerable.Range(1, 150).Select(Function(i) i.ToString("000")).ToArray()
            g.DataSourceExt = Datos({"codigo", "nombre"}, strCodigos.Select(Function(c) {c, "Fila"}).ToArray())
            ' Only PDFs written after this moment count, so files from earlier runs are ignored.
            Dim dtmInicio As Date = Now
            g.ClicDerecho()
            System.Windows.Forms.Application.DoEvents()
            g.ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Imprimir ...").PerformClick()
            Assert.True(frm.Enabled)
            ' cups-pdf writes the job a moment later, into the user's ~/PDF or its ANONYMOUS folder; it is whole once the last page is.
            Dim strCarpetas = {IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF"), "/var/spool/cups-pdf/ANONYMOUS"}
            Dim strTexto As String = Nothing
            ' Polls every 500 ms for up to 60 tries, about 30 seconds, for a PDF holding "Fila"
            ' and the last code "150". If none appears, strTexto stays Nothing and the Regex call
            ' below throws.
            For intIntento As Integer = 1 To 60
                Threading.Thread.Sleep(500)
                strTexto = strCarpetas.Where(AddressOf IO.Directory.Exists).SelectMany(Function(d) IO.Directory.GetFiles(d, "*.pdf")) _
                    .Where(Function(f) IO.File.GetLastWriteTime(f) >= dtmInicio).Select(AddressOf TextoPdf).FirstOrDefault(Function(t) t.Contains("Fila") AndAlso t.Contains("150"))
                If strTexto IsNot Nothing Then Exit For
            Next
            ' All three-digit numbers in the text, in order, must be exactly 001 to 150. So each
            ' row is printed once and in order, and no other three-digit number may appear in the
            ' pages.
            Assert.Equal(strCodigos, Text.RegularExpressions.Regex.Matches(strTexto, "\b\d{3}\b").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Value))
        Finally
            frm.Close()
        End Try
    End Sub

    Private Shared Function TextoPdf(strPdf As String) As String
        ' "-" as the output file sends pdftotext's text to standard output, and -layout keeps each
        ' printed row on one line. Redirecting the output needs UseShellExecute False.
        Dim psi As New ProcessStartInfo("pdftotext", "-layout """ & strPdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using prc As Process = Process.Start(psi)
            ' The output is read to the end before WaitForExit, so the child process cannot block
            ' on a full pipe while the test waits for it.
            Dim strTexto As String = prc.StandardOutput.ReadToEnd()
            prc.WaitForExit()
            Return strTexto
        End Using
    End Function

    ' Job 51 (issue 20: the bars take the column's ProgressColor)
    <Fact>
    Public Sub DataGridView_BarraDeProgresoYPosicion()
        ' Row headers are hidden and the only column is added by hand, so column 0 starts at the
        ' grid's left edge.
        Dim g As New UnoeeDataGridView With {.AutoGenerateColumns = False, .RowHeadersVisible = False}
        g.Columns.Add(New UnoeeDataGridViewProgressColumn With {.DataPropertyName = "avance", .Width = 100, .ProgressColor = Color.Blue})
        Dim frm As Form = Mostrar(g)
        Try
            Dim rs As clsRecordset = Datos({"avance"}, {"45"}, {"0"}, {"80"})
            g.DataSourceExt = rs
            g.CurrentCell = g.Rows(2).Cells(0)
            ' AbsolutePosition is 1-based, so selecting grid row 2 reads 3.
            Assert.Equal(3, rs.AbsolutePosition)
            Using bmp As New Bitmap(g.Width, g.Height)
                g.DrawToBitmap(bmp, New Rectangle(0, 0, g.Width, g.Height))
                ' Counts the pixels that are exactly Color.Blue along one line, 2 pixels below the
                ' top of the row's cell.
                Dim azules = Function(fila As Integer)
                                 Dim r As Rectangle = g.GetCellDisplayRectangle(0, fila, False)
                                 Return Enumerable.Range(r.Left, r.Width).Count(Function(x) bmp.GetPixel(x, r.Top + 2).ToArgb() = Color.Blue.ToArgb())
                             End Function
                ' In the 100-pixel cell, the row with 45 must show 40 to 42 blue pixels and the
                ' row with 0 none.
                Assert.InRange(azules(0), 40, 42)
                Assert.Equal(0, azules(1))
            End Using
            ' The PDV style keeps the grid's own name and place.
            g.Name = "grdAvance" : g.Location = New Point(20, 30)
            g.Estilo = clsGeneral.pubEnumEstilo.PDV
            Assert.Equal({"grdAvance", "{X=20,Y=30}"}, {g.Name, g.Location.ToString()})
        Finally
            frm.Close()
        End Try
    End Sub

    ' Job 52 (issue 10)
    <Fact>
    Public Sub TileMatriz_TresMosaicosYClicEnElSegundo()
        Dim ctl As New ctlTileMatriz With {.pubStrColumnaLlave = "codigo"}
        Dim frm As Form = Mostrar(ctl, 900, 500)
        Try
            Dim rs As clsRecordset = Tres()
            Dim intFila As Integer = -1
            AddHandler ctl.VistaTile.ItemClick, Sub(s, e) intFila = e.Item.RowHandle
            ' The list gives each tile element's field by position, with codigo listed twice.
            ' Element 1 must therefore be bound to the "nombre" column.
            ctl.DataSourceExt(New List(Of String) From {"codigo", "nombre", "codigo"}) = rs
            System.Windows.Forms.Application.DoEvents()
            ' The tiles are the child controls of the grid's first child control, one per record.
            Dim mosaicos As Control.ControlCollection = ctl.GrillaDatos.Controls(0).Controls
            Assert.Equal(3, mosaicos.Count)
            Assert.Same(ctl.VistaTile.Columns("nombre"), DirectCast(ctl.ComponentesTile(1), TileViewItemElement).Column)
            ' Clicking the second tile must report row handle 1 and make "02" the current record.
            DirectCast(mosaicos(1), Button).PerformClick()
            Assert.Equal(1, intFila)
            Assert.Equal("02", rs.Fields("codigo").Value)
        Finally
            frm.Close()
        End Try
    End Sub

    ' Job 52
    <Fact>
    Public Sub GridControl_FilaEnfocadaMueveElRecordset()
        Dim dev As New devGridControl
        Dim vista As New TileView
        vista.TileTemplate.Add(New TileViewItemElement)
        vista.TileTemplate.Add(New TileViewItemElement)
        dev.MainView = vista
        Dim grid As New ctlGridView
        Dim gv As New GridView
        grid.MainView = gv
        Dim pnl As New Panel With {.Dock = DockStyle.Fill}
        pnl.Controls.Add(dev)
        pnl.Controls.Add(grid)
        Dim frm As Form = Mostrar(pnl)
        Try
            Dim rs As clsRecordset = Tres()
            ' The field list is applied to the template elements in order, so element 0 shows
            ' "nombre".
            dev.SetDatasource(New List(Of String) From {"nombre", "codigo"}, rs)
            Assert.Equal("nombre", DirectCast(vista.TileTemplate(0), TileViewItemElement).Column.FieldName)
            vista.FocusedRowHandle = 1
            Assert.Equal("02", rs.Fields("codigo").Value)
            ' Rebinding to a one-row table keeps element 0 on "nombre", and the view shows that
            ' single row.
            dev.SetDatasource(New List(Of String) From {"nombre"}, Datos({"codigo", "nombre"}, {"09", "Oeste"}))
            Assert.Equal(1, vista.RowCount)
            Assert.Equal("nombre", DirectCast(vista.TileTemplate(0), TileViewItemElement).Column.FieldName)
            ' Bound by key column, the tile view keeps the new table's columns.
            dev.SetDatasource("codigo", Tres())
            Assert.NotNull(vista.Columns("nombre"))

            Dim rs2 As clsRecordset = Tres()
            Dim intFinal As Integer = -1
            ' The handler reads the position when CurrentRowFinalize fires. Reading 3 shows the
            ' recordset has already moved by then.
            AddHandler grid.CurrentRowFinalize, Sub(s, e) intFinal = rs2.AbsolutePosition
            grid.SetDatasource(New List(Of String), rs2)
            gv.FocusedRowHandle = 2
            Assert.Equal(3, intFinal)
            Assert.Equal("03", rs2.Fields("codigo").Value)
            ' Bound again with another key column to a table without the old one.
            grid.SetDatasource("codigo", Tres())
            ' The new table has "id" but no "codigo". The rebind must not fail, and its only row
            ' becomes current.
            grid.SetDatasource("id", Datos({"id", "nombre"}, {"07", "Oeste"}))
            Assert.Equal("Oeste", grid.DataSourceExt.Fields("nombre").Value)
            Dim mosaico As New ctlGridView With {.MainView = New TileView}
            pnl.Controls.Add(mosaico)
            mosaico.SetDatasource("codigo", Tres())
            Assert.NotNull(DirectCast(mosaico.MainView, TileView).Columns("nombre"))
        Finally
            frm.Close()
        End Try
    End Sub

    Private Class Item
        Public Id As Integer
        Public Padre As Integer?
    End Class

    ' Job 53
    <Fact>
    Public Sub RenvoZaTreeView_Descendientes()
        Dim arbol As New RenvoZaTreeView
        ' Item 3 comes before its parent 2, so the tree must not depend on list order.
        Dim items As New List(Of Item) From {New Item With {.Id = 3, .Padre = 2}, New Item With {.Id = 1}, New Item With {.Id = 2, .Padre = 1}}
        arbol.LoadItems(items, Function(i) i.Id, Function(i) i.Padre, Function(i) "N" & i.Id, Function(i) 0)
        ' The second argument limits depth: one level under item 1 gives only 2, and no limit
        ' gives 2 then 3.
        Assert.Equal({2}, arbol.GetDescendants(Of Item)(1, 1).Select(Function(i) i.Id))
        Assert.Equal({2, 3}, arbol.GetDescendants(Of Item)(1).Select(Function(i) i.Id))
        Assert.Equal(2, arbol.GetParent(Of Item)(3).Id)
        Assert.Throws(Of KeyNotFoundException)(Function() arbol.GetNode(9))
        items.Add(New Item With {.Id = 1})
        ' A second item with Id 1 makes the load throw ArgumentException.
        Assert.Throws(Of ArgumentException)(Sub() arbol.LoadItems(items, Function(i) i.Id, Function(i) i.Padre, Function(i) "", Function(i) 0))
        ' An empty list empties the tree.
        arbol.LoadItems(New List(Of Item), Function(i) i.Id, Function(i) i.Padre, Function(i) "", Function(i) 0)
        Assert.Empty(arbol.Nodes)
    End Sub

    Private Class ArbolPrueba
        Inherits UnoEETreeViewVb6
        Public Sub Clic(nodo As TreeNode)
            ' The point sits 3 pixels inside the node's bounds so the hit lands on it. Mouse
            ' lParam packs client y in the high word and x in the low word.
            Dim p As Point = nodo.Bounds.Location + New Size(3, 3)
            Dim lp As New IntPtr((p.Y << 16) Or p.X)
            ' WM_LBUTTONDOWN (&H201) with wParam 1 (left button held), then WM_LBUTTONUP (&H202)
            ' with nothing held.
            WndProc(Message.Create(Handle, &H201, New IntPtr(1), lp))
            WndProc(Message.Create(Handle, &H202, IntPtr.Zero, lp))
        End Sub
    End Class

    ' Job 54
    <Fact>
    Public Sub TreeViewVb6_NodosYClic()
        Dim arbol As New ArbolPrueba
        Dim frm As Form = Mostrar(arbol)
        Try
            arbol.NodesVb6.Add(, , "R", "Raiz")
            arbol.NodesVb6.Add("R", 4, "R1", "Hijo")
            Assert.Equal(2, arbol.NodesVb6.Count)
            Assert.Equal("Hijo", arbol.NodesVb6("R1").Text)
            ' IndexVb6 is 1-based, so the second node added has index 2.
            Assert.Equal(2, arbol.NodesVb6(2).IndexVb6)
            Dim strClic As String = Nothing
            AddHandler arbol.NodeClick_vb6, Sub(n) strClic = n.Key
            ' R1 hangs under R, so R is expanded and messages processed before the click can hit
            ' R1.
            arbol.NodesVb6("R").Expand()
            System.Windows.Forms.Application.DoEvents()
            arbol.Clic(arbol.NodesVb6("R1"))
            Assert.Equal("R1", strClic)
            ' A second node with the existing key "R1" throws IndexOutOfRangeException.
            Assert.Throws(Of IndexOutOfRangeException)(Function() arbol.NodesVb6.Add(, , "R1", "Otro"))
            ' A relative that matches no node is an error, not a node left out in silence.
            Assert.Throws(Of IndexOutOfRangeException)(Function() arbol.NodesVb6.Add("X", 4, "X1", "Huérfano"))
            Dim blnHallado As Boolean
            ' The flag is passed ByRef and comes back False when nothing under the first root
            ' matches 9.
            arbol.ExisteNodo(arbol.Nodes(0), 9, blnHallado, Nothing)
            Assert.False(blnHallado)
            ' Added with relationship 2 to "R", node S gets the 0-based IndexVbnet 1.
            Assert.NotNull(arbol.NodesVb6.Add("R", 2, "S", "Siguiente"))
            Assert.Equal(1, arbol.NodesVb6("S").IndexVbnet)
        Finally
            frm.Close()
        End Try
    End Sub

    ' Job 92
    <Fact>
    Public Sub Informe_EtiquetaInteligenteEditaLasCategorias()
        Dim ctl As New ctlInforme
        Dim cont As New Container
        ' Adding the control to a Container gives it a site, as a design surface would.
        cont.Add(ctl)
        ' As a design surface does: the designer named by the control's attribute, then its action list.
        Dim dis As IDesigner = TypeDescriptor.CreateDesigner(ctl, GetType(IDesigner))
        dis.Initialize(ctl)
        ' Reached late-bound through CObj, so ActionLists and the list's members are resolved at
        ' run time.
        Dim lista As Object = CObj(dis).ActionLists(0)
        Dim items As IEnumerable(Of Object) = CType(lista.GetSortedActionItems(), IEnumerable).Cast(Of Object)()
        Assert.Equal({"Combo", "Usuario", "Todos los usuarios", "Salvar", "Eliminar"}, items.Where(Function(i) i.GetType().Name = "DesignerActionHeaderItem").Select(Function(h) CStr(h.DisplayName)))
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(lista)
        ' Eleven property items must each be backed by a property of the action list with the same
        ' name.
        Assert.Equal(11, items.Count(Function(i) i.GetType().Name = "DesignerActionPropertyItem" AndAlso props(CStr(i.MemberName)) IsNot Nothing))
        ' Writing through the list's property descriptors sets the control's own properties, as
        ' the next asserts check.
        props("Salvar_ToolTipText").SetValue(lista, "Guardar informe")
        props("Eliminar_HelpContextId").SetValue(lista, 42L)
        Assert.Equal("Guardar informe", ctl.ToolTipTextCmdSalvar)
        Assert.Equal(42L, ctl.HelpContexIdCmdEliminar)
    End Sub
End Class
