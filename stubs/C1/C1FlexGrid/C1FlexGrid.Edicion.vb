' Stand-in for C1.Win.C1FlexGrid.C1FlexGridBase (third-party grid, not available here): mouse and keys
' (cursor, selection, header sort, column resize and drag, outline toggle, cell button) and the cell editor.
Namespace C1.Win.C1FlexGrid

    Partial Public Class C1FlexGridBase

        Private prvTxtEditor As Control
        Private prvIntFilaEdit, prvIntColEdit As Integer
        Friend prvIntColOrden As Integer = -1
        Friend prvEnuOrden As SortFlags = SortFlags.None
        Private prvIntColAjuste As Integer = -1, prvIntXAjuste As Integer
        Private prvIntColArrastre As Integer = -1

        ' The control editing the current cell, or Nothing.
        Public ReadOnly Property Editor As Control
            Get
                Return prvTxtEditor
            End Get
        End Property

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.PageUp, Keys.PageDown, Keys.Enter
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Dim objArgs As New BeforeMouseDownEventArgs(e)
            RaiseEvent BeforeMouseDown(Me, objArgs)
            If Not objArgs.Cancel Then
                If CanFocus Then Focus()
                If prvTxtEditor IsNot Nothing Then FinishEditing(False)
                Dim objHit As HitTestInfo = HitTest(e.X, e.Y)
                If e.Button = MouseButtons.Left AndAlso objHit.Row >= 0 AndAlso objHit.Column >= 0 Then ClicIzquierdo(objHit, e)
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Private Sub ClicIzquierdo(objHit As HitTestInfo, e As MouseEventArgs)
            Dim rc As Rectangle = RectCelda(objHit.Row, objHit.Column)
            Select Case objHit.Type
                Case HitTestTypeEnum.OutlineBar
                    Dim objArgs As New RowColEventArgs(objHit.Row, objHit.Column)
                    RaiseEvent BeforeCollapse(Me, objArgs)
                    If Not objArgs.Cancel Then prvObjFilas(objHit.Row).Node.Collapsed = Not prvObjFilas(objHit.Row).IsCollapsed
                Case HitTestTypeEnum.ColumnHeader
                    If e.X >= rc.Right - 3 AndAlso (AllowResizing = AllowResizingEnum.Columns OrElse AllowResizing = AllowResizingEnum.Both) AndAlso prvObjCols(objHit.Column).AllowResizing Then
                        prvIntColAjuste = objHit.Column : prvIntXAjuste = e.X - prvObjCols(objHit.Column).WidthDisplay
                    ElseIf prvEnuModoSel = SelectionModeEnum.Column OrElse prvEnuModoSel = SelectionModeEnum.ColumnRange Then
                        Seleccionar(prvObjFilas.Fixed, objHit.Column, prvObjFilas.Count - 1, objHit.Column)
                    Else
                        prvIntColArrastre = objHit.Column
                    End If
                Case HitTestTypeEnum.Cell, HitTestTypeEnum.RowHeader
                    Dim intCol As Integer = Math.Max(objHit.Column, prvObjCols.Fixed)
                    If objHit.Row = prvIntFila AndAlso intCol = prvIntCol AndAlso prvObjCols(intCol).ComboList = "..." AndAlso RectBoton(rc).Contains(e.X, e.Y) Then
                        RaiseEvent CellButtonClick(Me, New RowColEventArgs(objHit.Row, intCol))
                    ElseIf (ModifierKeys And Keys.Shift) <> 0 AndAlso prvIntFila >= 0 AndAlso prvEnuModoSel <> SelectionModeEnum.Cell Then
                        Seleccionar(prvIntFila, prvIntCol, objHit.Row, intCol)
                    ElseIf prvEnuModoSel = SelectionModeEnum.Row OrElse prvEnuModoSel = SelectionModeEnum.ListBox OrElse objHit.Type = HitTestTypeEnum.RowHeader Then
                        Seleccionar(objHit.Row, intCol, objHit.Row, prvObjCols.Count - 1)
                    Else
                        Seleccionar(objHit.Row, intCol, objHit.Row, intCol)
                    End If
            End Select
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            Dim objHit As HitTestInfo = HitTest(e.X, e.Y)
            prvIntFilaMouse = objHit.Row : prvIntColMouse = objHit.Column
            If prvIntColAjuste >= 0 Then
                prvObjCols(prvIntColAjuste).Width = Math.Max(4, e.X - prvIntXAjuste)
            ElseIf e.Button = MouseButtons.Left AndAlso prvIntFila >= 0 AndAlso objHit.Type = HitTestTypeEnum.Cell AndAlso prvIntColArrastre < 0 AndAlso
                prvEnuModoSel <> SelectionModeEnum.Cell AndAlso DragMode = DragModeEnum.Manual Then
                Seleccionar(prvIntFila, prvIntCol, objHit.Row, If(prvEnuModoSel = SelectionModeEnum.Row OrElse prvEnuModoSel = SelectionModeEnum.ListBox, prvIntColSel, objHit.Column))
            ElseIf e.Button = MouseButtons.Left AndAlso DragMode = DragModeEnum.Automatic AndAlso prvIntColArrastre < 0 Then
                Dim objArgs As New DragEventArgs(Nothing, 0, e.X, e.Y, DragDropEffects.Copy Or DragDropEffects.Move, DragDropEffects.None)
                RaiseEvent StartDrag(Me, objArgs)
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If prvIntColAjuste >= 0 Then
                Dim intCol As Integer = prvIntColAjuste
                prvIntColAjuste = -1
                RaiseEvent AfterResizeColumn(Me, New RowColEventArgs(-1, intCol))
            ElseIf prvIntColArrastre >= 0 Then
                Dim intOrigen As Integer = prvIntColArrastre
                prvIntColArrastre = -1
                Dim objHit As HitTestInfo = HitTest(e.X, e.Y)
                If objHit.Column >= prvObjCols.Fixed AndAlso objHit.Column <> intOrigen AndAlso (AllowDragging = AllowDraggingEnum.Columns OrElse AllowDragging = AllowDraggingEnum.Both) Then
                    prvObjCols.Move(intOrigen, objHit.Column)
                    RaiseEvent AfterDragColumn(Me, New DragRowColEventArgs(intOrigen, objHit.Column))
                ElseIf objHit.Column = intOrigen AndAlso AllowSorting <> AllowSortingEnum.None Then
                    OrdenarPorEncabezado(intOrigen)
                End If
            End If
            MyBase.OnMouseUp(e)
        End Sub

        ' A click on a header sorts by that column, ascending first and then alternating.
        Private Sub OrdenarPorEncabezado(col As Integer)
            Dim objArgs As New SortColEventArgs(col, If(prvIntColOrden = col AndAlso prvEnuOrden = SortFlags.Ascending, SortFlags.Descending, SortFlags.Ascending))
            RaiseEvent BeforeSort(Me, objArgs)
            If objArgs.Cancel Then Exit Sub
            Sort(objArgs.Order, col)
            RaiseEvent AfterSort(Me, New SortColEventArgs(col, objArgs.Order))
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            Dim p As Point = PointToClient(MousePosition)
            Dim objHit As HitTestInfo = HitTest(p.X, p.Y)
            If objHit.Type = HitTestTypeEnum.Cell AndAlso objHit.Row = prvIntFila Then StartEditing()
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse prvObjFilas.Count = 0 Then Exit Sub
            Dim intFila As Integer = Math.Max(prvIntFila, prvObjFilas.Fixed - 1), intCol As Integer = Math.Max(prvIntCol, prvObjCols.Fixed)
            Dim intPagina As Integer = Math.Max(1, ClientSize.Height \ Math.Max(1, prvObjFilas.DefaultSize) - 1)
            Select Case e.KeyCode
                Case Keys.Up : intFila = SiguienteFila(intFila, -1, 1)
                Case Keys.Down : intFila = SiguienteFila(intFila, 1, 1)
                Case Keys.PageUp : intFila = SiguienteFila(intFila, -1, intPagina)
                Case Keys.PageDown : intFila = SiguienteFila(intFila, 1, intPagina)
                Case Keys.Home : intFila = SiguienteFila(prvObjFilas.Count, -1, prvObjFilas.Count)
                Case Keys.End : intFila = SiguienteFila(prvObjFilas.Fixed - 1, 1, prvObjFilas.Count)
                Case Keys.Left : intCol = SiguienteCol(intCol, -1)
                Case Keys.Right : intCol = SiguienteCol(intCol, 1)
                ' Enter opens the editor here when AllowEditing is set and does nothing else, and
                ' no KeyActionEnter setting is read; C1FlexGrid by default moves the cursor down
                ' one row on Enter.
                Case Keys.F2, Keys.Enter
                    If e.KeyCode = Keys.F2 OrElse AllowEditing Then StartEditing()
                    e.Handled = True
                    Exit Sub
                Case Else
                    Exit Sub
            End Select
            e.Handled = True
            If (e.Shift) AndAlso prvEnuModoSel <> SelectionModeEnum.Cell AndAlso prvIntFila >= 0 Then
                Seleccionar(prvIntFila, prvIntCol, intFila, intCol)
            ElseIf prvEnuModoSel = SelectionModeEnum.Row OrElse prvEnuModoSel = SelectionModeEnum.ListBox Then
                Seleccionar(intFila, intCol, intFila, prvObjCols.Count - 1)
            Else
                Seleccionar(intFila, intCol, intFila, intCol)
            End If
            MostrarCelda(intFila, intCol)
        End Sub

        Private Function SiguienteFila(intFila As Integer, intDir As Integer, intVeces As Integer) As Integer
            Dim intRes As Integer = Math.Max(prvIntFila, prvObjFilas.Fixed)
            While intVeces > 0
                intFila += intDir
                If intFila < prvObjFilas.Fixed OrElse intFila >= prvObjFilas.Count Then Exit While
                If AltoFila(intFila) > 0 Then intRes = intFila : intVeces -= 1
            End While
            Return Math.Min(intRes, prvObjFilas.Count - 1)
        End Function

        Private Function SiguienteCol(intCol As Integer, intDir As Integer) As Integer
            Dim intC As Integer = intCol + intDir
            While intC >= prvObjCols.Fixed AndAlso intC < prvObjCols.Count
                If prvObjCols(intC).Visible Then Return intC
                intC += intDir
            End While
            Return intCol
        End Function

        Private prvStrBusqueda As String = ""
        Private prvDatUltimaTecla As Date

        ' Typing a character in an editable cell starts the editor with that character; in a read-only grid
        ' with AutoSearch the typed text (kept for AutoSearchDelay seconds) moves to the first row it begins.
        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Exit Sub
            If Not AllowEditing AndAlso AutoSearch <> AutoSearchEnum.None AndAlso prvIntCol >= 0 Then
                If (Date.Now - prvDatUltimaTecla).TotalSeconds > AutoSearchDelay Then prvStrBusqueda = ""
                prvDatUltimaTecla = Date.Now
                prvStrBusqueda &= e.KeyChar
                Dim intFila As Integer = FindRow(prvStrBusqueda, If(AutoSearch = AutoSearchEnum.FromCursor, Math.Max(prvIntFila, prvObjFilas.Fixed), prvObjFilas.Fixed), prvIntCol, False, False, True)
                If intFila >= 0 Then Seleccionar(intFila, prvIntCol, intFila, prvIntColSel) : MostrarCelda(intFila, prvIntCol)
                e.Handled = True
                Exit Sub
            End If
            If Not AllowEditing Then Exit Sub
            StartEditing()
            If TypeOf prvTxtEditor Is TextBoxBase Then
                prvTxtEditor.Text = e.KeyChar
                CType(prvTxtEditor, TextBoxBase).SelectionStart = 1
                e.Handled = True
            End If
        End Sub

        ' Opens the editor on the current cell: BeforeEdit and StartEdit may cancel.
        Public Sub StartEditing()
            If prvTxtEditor IsNot Nothing OrElse prvIntFila < prvObjFilas.Fixed OrElse prvIntCol < prvObjCols.Fixed Then Exit Sub
            If Not AllowEditing OrElse Not prvObjCols(prvIntCol).AllowEditing Then Exit Sub
            Dim objArgs As New RowColEventArgs(prvIntFila, prvIntCol)
            RaiseEvent BeforeEdit(Me, objArgs)
            If objArgs.Cancel Then Exit Sub
            Dim objCol As Column = prvObjCols(prvIntCol)
            If objCol.DataType Is GetType(Boolean) Then
                ' a check cell toggles instead of opening a text box
                Dim objValidar As New ValidateEditEventArgs(prvIntFila, prvIntCol)
                RaiseEvent ValidateEdit(Me, objValidar)
                If objValidar.Cancel Then Exit Sub
                SetData(prvIntFila, prvIntCol, GetCellCheck(prvIntFila, prvIntCol) <> CheckEnum.Checked)
                RaiseEvent AfterEdit(Me, New RowColEventArgs(prvIntFila, prvIntCol))
                Exit Sub
            End If
            Dim objEditor As Control = If(objCol.Editor, New TextBox With {.BorderStyle = BorderStyle.None})
            Dim objEstilo As CellStyle = EstiloCelda(prvIntFila, prvIntCol, False)
            objEditor.Font = objEstilo.Font
            objEditor.BackColor = If(prvObjEstilos.Editor.prvDicValores.ContainsKey("BackColor"), prvObjEstilos.Editor.BackColor, objEstilo.BackColor)
            objEditor.ForeColor = If(prvObjEstilos.Editor.prvDicValores.ContainsKey("ForeColor"), prvObjEstilos.Editor.ForeColor, objEstilo.ForeColor)
            Dim objValor As Object = GetData(prvIntFila, prvIntCol)
            objEditor.Text = If(objValor Is Nothing OrElse IsDBNull(objValor), "", CStr(objValor))
            objEditor.Bounds = Rectangle.Inflate(RectCelda(prvIntFila, prvIntCol), -1, -1)
            prvIntFilaEdit = prvIntFila : prvIntColEdit = prvIntCol
            prvTxtEditor = objEditor
            AddHandler objEditor.TextChanged, AddressOf Editor_TextChanged
            AddHandler objEditor.KeyPress, AddressOf Editor_KeyPress
            AddHandler objEditor.KeyDown, AddressOf Editor_KeyDown
            AddHandler objEditor.Leave, AddressOf Editor_Leave
            Controls.Add(objEditor)
            Dim objInicio As New RowColEventArgs(prvIntFila, prvIntCol)
            RaiseEvent StartEdit(Me, objInicio)
            If objInicio.Cancel Then
                QuitarEditor()
                Exit Sub
            End If
            objEditor.Focus()
            If TypeOf objEditor Is TextBoxBase Then CType(objEditor, TextBoxBase).SelectAll()
        End Sub

        ' Closes the editor: ValidateEdit may keep it open; the text goes into the cell and AfterEdit follows.
        Public Function FinishEditing(cancel As Boolean) As Boolean
            If prvTxtEditor Is Nothing Then Return True
            If Not cancel Then
                Dim objArgs As New ValidateEditEventArgs(prvIntFilaEdit, prvIntColEdit)
                RaiseEvent ValidateEdit(Me, objArgs)
                If objArgs.Cancel Then Return False
                Dim strTexto As String = prvTxtEditor.Text
                QuitarEditor()
                SetData(prvIntFilaEdit, prvIntColEdit, strTexto)
                RaiseEvent AfterEdit(Me, New RowColEventArgs(prvIntFilaEdit, prvIntColEdit))
            Else
                QuitarEditor()
            End If
            Return True
        End Function

        Private Sub QuitarEditor()
            Dim objEditor As Control = prvTxtEditor
            prvTxtEditor = Nothing
            RemoveHandler objEditor.TextChanged, AddressOf Editor_TextChanged
            RemoveHandler objEditor.KeyPress, AddressOf Editor_KeyPress
            RemoveHandler objEditor.KeyDown, AddressOf Editor_KeyDown
            RemoveHandler objEditor.Leave, AddressOf Editor_Leave
            Controls.Remove(objEditor)
            If objEditor IsNot prvObjCols(prvIntColEdit).Editor Then objEditor.Dispose()
            If CanFocus Then Focus()
            Invalidate()
        End Sub

        Private Sub Editor_TextChanged(sender As Object, e As EventArgs)
            RaiseEvent ChangeEdit(Me, e)
        End Sub

        Private Sub Editor_KeyPress(sender As Object, e As KeyPressEventArgs)
            Dim objArgs As New KeyPressEditEventArgs(prvIntFilaEdit, prvIntColEdit, e.KeyChar)
            RaiseEvent KeyPressEdit(Me, objArgs)
            e.KeyChar = objArgs.KeyChar
            e.Handled = objArgs.Handled
        End Sub

        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then
                e.Handled = True : e.SuppressKeyPress = True
                FinishEditing(False)
            ElseIf e.KeyCode = Keys.Escape Then
                e.Handled = True : e.SuppressKeyPress = True
                FinishEditing(True)
            End If
        End Sub

        Private Sub Editor_Leave(sender As Object, e As EventArgs)
            If prvTxtEditor IsNot Nothing Then FinishEditing(False)
        End Sub

    End Class

End Namespace
