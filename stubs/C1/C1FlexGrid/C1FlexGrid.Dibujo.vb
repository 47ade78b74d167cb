' Stand-in for C1.Win.C1FlexGrid.C1FlexGridBase (third-party grid, not available here): layout, painting,
' hit testing, scrolling, merged cells and the grid image (CreateImage) used for printing.
Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGridBase

        Private prvBlnDisenoSucio As Boolean = True
        Private Const prvIntSangria As Integer = 12

        ' Marks the layout as changed and repaints.
        Friend Sub Refrescar()
            prvBlnDisenoSucio = True
            If prvBlnRedraw Then Invalidate()
        End Sub

        ' Places rows and columns (content coordinates), hides rows under collapsed nodes, sizes the scroll area.
        Friend Sub AsegurarDiseno()
            If Not prvBlnDisenoSucio Then Exit Sub
            prvBlnDisenoSucio = False
            Dim intNivelOculto As Integer = Integer.MaxValue
            Dim blnDebajo As Boolean = SubtotalPosition = SubtotalPositionEnum.BelowData
            Dim intInicio As Integer = If(blnDebajo, prvObjFilas.Count - 1, 0), intPaso As Integer = If(blnDebajo, -1, 1)
            Dim intFila As Integer = intInicio
            While intFila >= 0 AndAlso intFila < prvObjFilas.Count
                Dim objFila As Row = prvObjFilas(intFila)
                If objFila.prvBlnNodo AndAlso objFila.prvIntNivel <= intNivelOculto Then intNivelOculto = Integer.MaxValue
                objFila.prvBlnOculta = intNivelOculto <> Integer.MaxValue AndAlso intFila >= prvObjFilas.Fixed
                If objFila.prvBlnNodo AndAlso objFila.prvBlnColapsado AndAlso intNivelOculto = Integer.MaxValue Then intNivelOculto = objFila.prvIntNivel
                intFila += intPaso
            End While
            Dim intY As Integer = 0
            For intFila = 0 To prvObjFilas.Count - 1
                Dim objFila As Row = prvObjFilas(intFila)
                objFila.prvIntTop = intY
                If objFila.Visible AndAlso Not objFila.prvBlnOculta Then intY += objFila.HeightDisplay
            Next
            Dim intX As Integer = 0, objUltima As Column = Nothing
            For intCol As Integer = 0 To prvObjCols.Count - 1
                Dim objCol As Column = prvObjCols(intCol)
                objCol.prvIntLeft = intX
                If objCol.Visible Then intX += objCol.WidthDisplay : objUltima = objCol
            Next
            prvIntAnchoUltima = -1
            If prvBlnExtender AndAlso objUltima IsNot Nothing AndAlso intX < ClientSize.Width Then
                prvIntAnchoUltima = objUltima.WidthDisplay + ClientSize.Width - intX
                intX = ClientSize.Width
            End If
            AutoScroll = prvEnuBarras <> ScrollBars.None
            AutoScrollMinSize = New Size(If((prvEnuBarras And ScrollBars.Horizontal) <> 0, intX, 0), If((prvEnuBarras And ScrollBars.Vertical) <> 0, intY, 0))
        End Sub
        Private prvIntAnchoUltima As Integer = -1

        Friend Function AnchoCol(col As Integer) As Integer
            AsegurarDiseno()
            Dim objCol As Column = prvObjCols(col)
            If Not objCol.Visible Then Return 0
            If prvIntAnchoUltima >= 0 Then
                Dim intUltima As Integer = prvObjCols.Count - 1
                While intUltima > 0 AndAlso Not prvObjCols(intUltima).Visible
                    intUltima -= 1
                End While
                If col = intUltima Then Return prvIntAnchoUltima
            End If
            Return objCol.WidthDisplay
        End Function

        Friend Function AltoFila(row As Integer) As Integer
            AsegurarDiseno()
            Dim objFila As Row = prvObjFilas(row)
            Return If(objFila.Visible AndAlso Not objFila.prvBlnOculta, objFila.HeightDisplay, 0)
        End Function

        ' Size of the fixed (and frozen) band at the top and left, which does not scroll.
        Private Function AltoFijo() As Integer
            If prvObjFilas.Fixed = 0 OrElse prvObjFilas.Count = 0 Then Return 0
            Dim intFila As Integer = Math.Min(prvObjFilas.Fixed, prvObjFilas.Count) - 1
            Return prvObjFilas(intFila).prvIntTop + AltoFila(intFila)
        End Function

        Private Function AnchoFijo() As Integer
            Dim intCols As Integer = Math.Min(prvObjCols.Fixed + prvObjCols.Frozen, prvObjCols.Count)
            If intCols = 0 Then Return 0
            Return prvObjCols(intCols - 1).prvIntLeft + AnchoCol(intCols - 1)
        End Function

        ' Screen rectangle of a cell.
        Friend Function RectCelda(row As Integer, col As Integer) As Rectangle
            AsegurarDiseno()
            Dim intX As Integer = prvObjCols(col).prvIntLeft, intY As Integer = prvObjFilas(row).prvIntTop
            If col >= prvObjCols.Fixed + prvObjCols.Frozen Then intX += AutoScrollPosition.X
            If row >= prvObjFilas.Fixed Then intY += AutoScrollPosition.Y
            Return New Rectangle(intX, intY, AnchoCol(col), AltoFila(row))
        End Function

        Public Property TopRow As Integer
            Get
                AsegurarDiseno()
                Dim intY As Integer = -AutoScrollPosition.Y + AltoFijo()
                For intFila As Integer = prvObjFilas.Fixed To prvObjFilas.Count - 1
                    If prvObjFilas(intFila).prvIntTop + AltoFila(intFila) > intY Then Return intFila
                Next
                Return prvObjFilas.Count - 1
            End Get
            Set(value As Integer)
                If value < 0 OrElse value >= prvObjFilas.Count Then Exit Property
                AsegurarDiseno()
                ScrollPosition = New Point(AutoScrollPosition.X, -(prvObjFilas(value).prvIntTop - AltoFijo()))
            End Set
        End Property

        Private Function ColIzquierda() As Integer
            Dim intX As Integer = -AutoScrollPosition.X + AnchoFijo()
            For intCol As Integer = prvObjCols.Fixed + prvObjCols.Frozen To prvObjCols.Count - 1
                If prvObjCols(intCol).prvIntLeft + AnchoCol(intCol) > intX Then Return intCol
            Next
            Return prvObjCols.Count - 1
        End Function

        Friend Function RangoVisible() As CellRange
            Dim intTop As Integer = TopRow
            Return New CellRange(Me, intTop, ColIzquierda(), intTop, ColIzquierda())
        End Function

        Private prvObjRangoScroll As CellRange
        Friend Sub AvisarScroll(objAntes As CellRange)
            Dim objAhora As CellRange = RangoVisible()
            If objAntes.r1 <> objAhora.r1 OrElse objAntes.c1 <> objAhora.c1 Then RaiseEvent AfterScroll(Me, New RangeEventArgs(objAntes, objAhora))
            prvObjRangoScroll = objAhora
        End Sub

        Protected Overrides Sub OnScroll(se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
            AvisarScroll(If(prvObjRangoScroll, New CellRange(Me, prvObjFilas.Fixed, prvObjCols.Fixed, prvObjFilas.Fixed, prvObjCols.Fixed)))
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            Dim objAntes As CellRange = RangoVisible()
            MyBase.OnMouseWheel(e)
            Invalidate()
            AvisarScroll(objAntes)
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            Refrescar()
        End Sub

        ' Scrolls so that the cell is in view.
        Friend Sub MostrarCelda(row As Integer, col As Integer)
            If row < prvObjFilas.Fixed OrElse row >= prvObjFilas.Count Then Exit Sub
            AsegurarDiseno()
            Dim intTop As Integer = prvObjFilas(row).prvIntTop - AltoFijo(), intAlto As Integer = ClientSize.Height - AltoFijo()
            Dim intY As Integer = -AutoScrollPosition.Y
            If intTop < intY Then
                intY = intTop
            ElseIf intTop + AltoFila(row) > intY + intAlto Then
                intY = intTop + AltoFila(row) - intAlto
            Else
                Exit Sub
            End If
            ScrollPosition = New Point(AutoScrollPosition.X, -Math.Max(0, intY))
        End Sub

        Public Function HitTest(x As Integer, y As Integer) As HitTestInfo
            AsegurarDiseno()
            Dim intFila As Integer = -1, intCol As Integer = -1
            For intR As Integer = 0 To prvObjFilas.Count - 1
                If AltoFila(intR) = 0 Then Continue For
                Dim rc As Rectangle = RectCelda(intR, 0)
                If y >= rc.Top AndAlso y < rc.Bottom AndAlso (intR < prvObjFilas.Fixed OrElse y >= AltoFijo()) Then intFila = intR : Exit For
            Next
            For intC As Integer = 0 To prvObjCols.Count - 1
                If AnchoCol(intC) = 0 Then Continue For
                Dim rc As Rectangle = RectCelda(0, intC)
                If x >= rc.Left AndAlso x < rc.Right AndAlso (intC < prvObjCols.Fixed + prvObjCols.Frozen OrElse x >= AnchoFijo()) Then intCol = intC : Exit For
            Next
            ' The stub only ever returns None, ColumnHeader, RowHeader, OutlineBar or Cell.
            ' C1FlexGrid also reports resize zones near row and column edges, such as ColumnResize
            ' and RowResize.
            Dim enuTipo As HitTestTypeEnum = HitTestTypeEnum.None
            If intFila >= 0 AndAlso intCol >= 0 Then
                If intFila < prvObjFilas.Fixed Then
                    enuTipo = HitTestTypeEnum.ColumnHeader
                ElseIf intCol < prvObjCols.Fixed Then
                    enuTipo = HitTestTypeEnum.RowHeader
                ElseIf prvObjFilas(intFila).IsNode AndAlso intCol = prvObjArbol.Column AndAlso RectSimbolo(intFila).Contains(x, y) Then
                    enuTipo = HitTestTypeEnum.OutlineBar
                Else
                    enuTipo = HitTestTypeEnum.Cell
                End If
            End If
            Return New HitTestInfo(intFila, intCol, enuTipo)
        End Function

        ' The +/- box of a node row in the tree column.
        Private Function RectSimbolo(row As Integer) As Rectangle
            Dim rc As Rectangle = RectCelda(row, Math.Max(0, prvObjArbol.Column))
            Return New Rectangle(rc.Left + 2 + Math.Max(0, prvObjFilas(row).prvIntNivel) * prvIntSangria, rc.Top + (rc.Height - 9) \ 2, 9, 9)
        End Function

        ' Cells joined with this one: equal values down a merging column, or text spilling over empty
        ' cells to the right (nodes, spill, fixed rows with FixedOnly).
        Friend Function RangoCombinado(row As Integer, col As Integer) As CellRange
            Dim objRango As New CellRange(Me, row, col, row, col)
            If prvEnuCombinar = AllowMergingEnum.None Then Return objRango
            Dim blnFijaFila As Boolean = row < prvObjFilas.Fixed
            Select Case prvEnuCombinar
                Case AllowMergingEnum.Nodes, AllowMergingEnum.Spill
                    If prvEnuCombinar = AllowMergingEnum.Nodes AndAlso Not prvObjFilas(row).IsNode Then Return objRango
                    If GetDataDisplay(row, col) = "" Then Return objRango
                    While objRango.c2 + 1 < prvObjCols.Count AndAlso GetDataDisplay(row, objRango.c2 + 1) = ""
                        objRango.c2 += 1
                    End While
                Case AllowMergingEnum.FixedOnly
                    If Not blnFijaFila Then Return objRango
                    Dim strTexto As String = GetDataDisplay(row, col)
                    While objRango.c1 > 0 AndAlso GetDataDisplay(row, objRango.c1 - 1) = strTexto
                        objRango.c1 -= 1
                    End While
                    While objRango.c2 + 1 < prvObjCols.Count AndAlso GetDataDisplay(row, objRango.c2 + 1) = strTexto
                        objRango.c2 += 1
                    End While
                ' Every other merge mode (Free and the Restrict modes among them) falls here, and
                ' the stub only joins equal displayed values vertically within one scrollable
                ' column that has Column.AllowMerging set, ignoring Row.AllowMerging and never
                ' merging fixed rows. In C1FlexGrid, Free also merges horizontally along rows
                ' whose AllowMerging is set, including fixed header rows.
                Case Else
                    If blnFijaFila OrElse Not prvObjCols(col).AllowMerging Then Return objRango
                    Dim strTexto As String = GetDataDisplay(row, col)
                    While objRango.r1 - 1 >= prvObjFilas.Fixed AndAlso GetDataDisplay(objRango.r1 - 1, col) = strTexto
                        objRango.r1 -= 1
                    End While
                    While objRango.r2 + 1 < prvObjFilas.Count AndAlso GetDataDisplay(objRango.r2 + 1, col) = strTexto
                        objRango.r2 += 1
                    End While
            End Select
            Return objRango
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If Not prvBlnRedraw Then Exit Sub
            AsegurarDiseno()
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            Dim intAltoFijo As Integer = AltoFijo(), intAnchoFijo As Integer = AnchoFijo()
            Dim intCongeladas As Integer = prvObjCols.Fixed + prvObjCols.Frozen
            ' scrollable cells, then the fixed bands over them
            Dim arrZonas As Rectangle() = {
                Rectangle.FromLTRB(intAnchoFijo, intAltoFijo, ClientSize.Width, ClientSize.Height),
                Rectangle.FromLTRB(intAnchoFijo, 0, ClientSize.Width, intAltoFijo),
                Rectangle.FromLTRB(0, intAltoFijo, intAnchoFijo, ClientSize.Height),
                Rectangle.FromLTRB(0, 0, intAnchoFijo, intAltoFijo)}
            For intZona As Integer = 0 To 3
                If arrZonas(intZona).Width <= 0 OrElse arrZonas(intZona).Height <= 0 Then Continue For
                g.SetClip(arrZonas(intZona))
                Dim blnFilasFijas As Boolean = intZona = 1 OrElse intZona = 3, blnColsFijas As Boolean = intZona >= 2
                Dim objHechos As New HashSet(Of Long)
                For intFila As Integer = If(blnFilasFijas, 0, prvObjFilas.Fixed) To If(blnFilasFijas, Math.Min(prvObjFilas.Fixed, prvObjFilas.Count), prvObjFilas.Count) - 1
                    Dim rcFila As Rectangle = RectCelda(intFila, 0)
                    If rcFila.Height = 0 OrElse rcFila.Bottom < 0 Then Continue For
                    If rcFila.Top > ClientSize.Height Then Exit For
                    For intCol As Integer = If(blnColsFijas, 0, intCongeladas) To If(blnColsFijas, Math.Min(intCongeladas, prvObjCols.Count), prvObjCols.Count) - 1
                        Dim rc As Rectangle = RectCelda(intFila, intCol)
                        If rc.Width = 0 OrElse rc.Right < 0 OrElse rc.Left > ClientSize.Width Then Continue For
                        Dim objRango As CellRange = RangoCombinado(intFila, intCol)
                        If Not objHechos.Add(CLng(objRango.r1) * 100000 + objRango.c1) Then Continue For
                        If objRango.r1 <> objRango.r2 OrElse objRango.c1 <> objRango.c2 Then
                            rc = Rectangle.Union(RectCelda(objRango.r1, objRango.c1), RectCelda(objRango.r2, objRango.c2))
                        End If
                        DibujarCelda(g, objRango.r1, objRango.c1, rc, True)
                    Next
                Next
            Next
            g.ResetClip()
            MyBase.OnPaint(e)
        End Sub

        ' Paints one cell (or a merged range starting at it) in rc.
        Friend Sub DibujarCelda(g As Graphics, row As Integer, col As Integer, rc As Rectangle, blnPantalla As Boolean)
            Dim objEstilo As CellStyle = EstiloCelda(row, col, blnPantalla)
            Dim objFila As Row = prvObjFilas(row), objCol As Column = prvObjCols(col)
            Dim blnFija As Boolean = row < prvObjFilas.Fixed OrElse col < prvObjCols.Fixed
            Using br As New SolidBrush(objEstilo.BackColor)
                g.FillRectangle(br, rc)
            End Using
            If objEstilo.BackgroundImage IsNot Nothing AndAlso objEstilo.BackgroundImageLayout <> ImageAlignEnum.Hide Then
                If objEstilo.BackgroundImageLayout = ImageAlignEnum.Stretch Then
                    g.DrawImage(objEstilo.BackgroundImage, rc)
                Else
                    g.DrawImage(objEstilo.BackgroundImage, rc.Left + 1, rc.Top + 1)
                End If
            End If
            DibujarBorde(g, objEstilo, rc)
            Dim rcTexto As Rectangle = Rectangle.Inflate(rc, -2, 0)
            If objFila.IsNode AndAlso col = prvObjArbol.Column Then
                Dim rcSimbolo As Rectangle = RectSimbolo(row)
                rcSimbolo.Offset(rc.Left - RectCelda(row, col).Left, 0)
                If (prvObjArbol.Style And TreeStyleFlags.Symbols) <> 0 Then
                    g.DrawRectangle(SystemPens.ControlDark, rcSimbolo)
                    g.DrawLine(SystemPens.ControlText, rcSimbolo.Left + 2, rcSimbolo.Top + 4, rcSimbolo.Right - 2, rcSimbolo.Top + 4)
                    If objFila.IsCollapsed Then g.DrawLine(SystemPens.ControlText, rcSimbolo.Left + 4, rcSimbolo.Top + 2, rcSimbolo.Left + 4, rcSimbolo.Bottom - 2)
                End If
                rcTexto = Rectangle.FromLTRB(rcSimbolo.Right + 3, rc.Top, rc.Right - 2, rc.Bottom)
            End If
            Dim objImagen As Image = Nothing
            If objFila.prvDicImagenes.TryGetValue(objCol, objImagen) AndAlso objImagen IsNot Nothing Then
                g.DrawImage(objImagen, rcTexto.Left, rc.Top + (rc.Height - objImagen.Height) \ 2)
                rcTexto = Rectangle.FromLTRB(rcTexto.Left + objImagen.Width + 2, rc.Top, rcTexto.Right, rc.Bottom)
            End If
            If Not blnFija AndAlso objCol.DataType Is GetType(Boolean) Then
                Dim rcCheck As New Rectangle(rc.Left + (rc.Width - 13) \ 2, rc.Top + (rc.Height - 13) \ 2, 13, 13)
                ControlPaint.DrawCheckBox(g, rcCheck, If(GetCellCheck(row, col) = CheckEnum.Checked, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
            Else
                Dim strTexto As String = GetDataDisplay(row, col)
                Dim enuAlinear As TextAlignEnum = objEstilo.TextAlign
                If enuAlinear = TextAlignEnum.GeneralCenter Then
                    Dim objValor As Object = GetData(row, col)
                    enuAlinear = If(Not blnFija AndAlso objValor IsNot Nothing AndAlso Not TypeOf objValor Is String AndAlso IsNumeric(objValor), TextAlignEnum.RightCenter, TextAlignEnum.LeftCenter)
                End If
                Dim enuFlags As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis Or
                    CType(Choose(CInt(enuAlinear) \ 3 + 1, TextFormatFlags.Left, TextFormatFlags.HorizontalCenter, TextFormatFlags.Right), TextFormatFlags) Or
                    CType(Choose(CInt(enuAlinear) Mod 3 + 1, TextFormatFlags.Top, TextFormatFlags.VerticalCenter, TextFormatFlags.Bottom), TextFormatFlags)
                If objEstilo.WordWrap Then enuFlags = enuFlags Or TextFormatFlags.WordBreak
                TextRenderer.DrawText(g, strTexto, objEstilo.Font, rcTexto, objEstilo.ForeColor, enuFlags)
            End If
            If blnPantalla AndAlso row < prvObjFilas.Fixed AndAlso prvEnuPosOrden = ShowSortPositionEnum.Column AndAlso col = prvIntColOrden Then
                Dim intX As Integer = rc.Right - 10, intY As Integer = rc.Top + rc.Height \ 2
                Dim arrPuntos As Point() = If(prvEnuOrden = SortFlags.Descending, {New Point(intX - 3, intY - 2), New Point(intX + 3, intY - 2), New Point(intX, intY + 2)}, {New Point(intX - 3, intY + 2), New Point(intX + 3, intY + 2), New Point(intX, intY - 2)})
                g.FillPolygon(SystemBrushes.ControlDark, arrPuntos)
            End If
            If blnPantalla AndAlso row = prvIntFila AndAlso col = prvIntCol AndAlso objCol.ComboList = "..." Then
                ControlPaint.DrawButton(g, RectBoton(rc), ButtonState.Normal)
            End If
            If blnPantalla AndAlso row = prvIntFila AndAlso col = prvIntCol AndAlso prvEnuFoco <> FocusRectEnum.None AndAlso Focused AndAlso prvTxtEditor Is Nothing Then
                ControlPaint.DrawFocusRectangle(g, Rectangle.Inflate(rc, -1, -1))
            End If
        End Sub

        Friend Function RectBoton(rc As Rectangle) As Rectangle
            Return New Rectangle(rc.Right - 17, rc.Top + 1, 16, rc.Height - 2)
        End Function

        Private Sub DibujarBorde(g As Graphics, objEstilo As CellStyle, rc As Rectangle)
            Dim objBorde As CellBorder = objEstilo.Border
            If objBorde.Width <= 0 OrElse objBorde.Style = BorderStyleEnum.None Then Exit Sub
            If objBorde.Style = BorderStyleEnum.Raised OrElse objBorde.Style = BorderStyleEnum.Inset Then
                ControlPaint.DrawBorder3D(g, rc, If(objBorde.Style = BorderStyleEnum.Raised, Border3DStyle.RaisedInner, Border3DStyle.SunkenOuter),
                    If(objBorde.Direction = BorderDirEnum.Horizontal, Border3DSide.Bottom Or Border3DSide.Top, If(objBorde.Direction = BorderDirEnum.Vertical, Border3DSide.Left Or Border3DSide.Right, Border3DSide.All)))
                Exit Sub
            End If
            Using objLapiz As New Pen(objBorde.Color, objBorde.Width)
                If objBorde.Direction <> BorderDirEnum.Vertical Then g.DrawLine(objLapiz, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                If objBorde.Direction <> BorderDirEnum.Horizontal Then g.DrawLine(objLapiz, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
            End Using
        End Sub

        ' Picture of a block of cells as the grid shows them (without selection), for printing.
        Public Function CreateImage(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As Image
            AsegurarDiseno()
            Dim intAncho As Integer = 0, intAlto As Integer = 0
            For intC As Integer = c1 To c2 : intAncho += AnchoCol(intC) : Next
            For intR As Integer = r1 To r2 : intAlto += AltoFila(intR) : Next
            Dim objImagen As New Bitmap(Math.Max(1, intAncho), Math.Max(1, intAlto))
            Using g As Graphics = Graphics.FromImage(objImagen)
                g.Clear(BackColor)
                Dim intY As Integer = 0
                For intR As Integer = r1 To r2
                    Dim intX As Integer = 0
                    If AltoFila(intR) = 0 Then Continue For
                    For intC As Integer = c1 To c2
                        If AnchoCol(intC) = 0 Then Continue For
                        DibujarCelda(g, intR, intC, New Rectangle(intX, intY, AnchoCol(intC), AltoFila(intR)), False)
                        intX += AnchoCol(intC)
                    Next
                    intY += AltoFila(intR)
                Next
            End Using
            Return objImagen
        End Function

        ' Widens or narrows a column to its longest text.
        Public Sub AutoSizeCol(col As Integer)
            Dim intAncho As Integer = 16
            Using objBmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(objBmp)
                For intFila As Integer = 0 To prvObjFilas.Count - 1
                    If Not prvObjFilas(intFila).Visible Then Continue For
                    Dim objEstilo As CellStyle = EstiloCelda(intFila, col, False)
                    Dim intExtra As Integer = If(prvObjFilas(intFila).IsNode AndAlso col = prvObjArbol.Column, 14 + Math.Max(0, prvObjFilas(intFila).prvIntNivel) * prvIntSangria, 0)
                    intAncho = Math.Max(intAncho, TextRenderer.MeasureText(g, GetDataDisplay(intFila, col), objEstilo.Font).Width + 6 + intExtra)
                Next
            End Using
            prvObjCols(col).Width = intAncho
        End Sub

    End Class

End Namespace
