' Shows a recordset in a grid as a picker, lets the user jump to a row by typing, and reports
' whether the choice was accepted. Load binds the recordset, hides the first column, makes the
' second column the search column, applies the initial sort, then sizes and centres the form.
' Keystrokes build up a search string that a 2000 ms timer clears. BuscarFila turns that string
' into a row index, which KeyDown selects and scrolls to. FormClosing sets pubBlnAceptarCancelar
' to True and releases the recordset, and the accept paths set the flag back to False only after
' Close has returned.
Option Explicit On
Imports UnoEEGeneral.clsGenerales
Public Class frmEntidadEstandar
    Public pubAdoRecordset As UnoEEDatos.clsRecordset
    ''' <summary>
    ''' FormClosing sets this to True on every close, and cmdAceptar and a cell double-click then
    ''' set it to False, so it ends False on accept and True on cancel or any other close.
    ''' </summary>
    Public pubBlnAceptarCancelar As Boolean 'Aceptar = True
    ''' <summary>
    ''' Index of the column that Activated auto-sizes to fit all its cells.
    ''' </summary>
    Public pubIntNumParametroId As Short
    ''' <summary>
    ''' Initial sort passed to OrdenaColumna on load; the default value follows the recordset's own
    ''' sort.
    ''' </summary>
    Public pubShtOrdenInicial As ctlEntidad.EnumOrdenInicial
    ''' <summary>
    ''' Column that searches and sorts use: column 1's Name on load, later the clicked header's
    ''' text. The lookups in KeyDown and BuscarFila only find a column whose Name matches this
    ''' value.
    ''' </summary>
    Private prvStrColumnaDef As String
    ''' <summary>
    ''' Type-ahead text that KeyDown appends to and the timer empties.
    ''' </summary>
    Private prvStrBusca As String
    Private WithEvents prvTimer As System.Timers.Timer

    Private Sub frmEntidadEstandar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Without a recordset the grid stays unbound and the form is not resized.
        If pubAdoRecordset Is Nothing Then
            Exit Sub
        End If
        TDBGrid.DataSourceExt = pubAdoRecordset
        TDBGrid.Columns(0).Visible = False
        TDBGrid.MultiSelect = False
        ' Column 0 is hidden, so column 1 is the first visible one and becomes the search column.
        prvStrColumnaDef = TDBGrid.Columns(1).Name
        Call OrdenaColumna(1, pubShtOrdenInicial)
        Call RecalcularTamanoForma()
    End Sub

    Private Sub cmdAceptar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAceptar.Click
        Me.Close()
        ' Close raises FormClosing, which sets the flag to True, so assigning False after Close
        ' returns is what leaves it False for an accept.
        Me.pubBlnAceptarCancelar = False
    End Sub


    Private Sub cmdCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelar.Click
        cmdCancelar.Focus()
        ' Cancel keeps the True that FormClosing sets, and Dispose after Close means this instance
        ' cannot be shown again.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub frmEntidadEstandar_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        On Error Resume Next
        With TDBGrid
            ' Any error here, such as a data source without a Table, is skipped by On Error Resume
            ' Next.
            If GblEsValidoDataTable(.DataSource.Table) = True Then
                .Columns(pubIntNumParametroId).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            End If
        End With
    End Sub

    Private Sub TDBGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles TDBGrid.KeyDown
        Dim intCod As Integer : intCod = e.KeyCode

        On Error GoTo err

        prvTimer.Enabled = True

        ' Accepted keys are A–Z (65–90), top-row digits (48–57), numeric-keypad digits (96–105,
        ' written as Asc("0")+48 to +57) and space.
        If (Asc("A") <= intCod And intCod <= Asc("Z")) Or (Asc("0") <= intCod And intCod <= Asc("9")) _
            Or (Asc("0") + 48 <= intCod And intCod <= Asc("0") + 57) Or intCod = vbKeySpace Then

            ' Keypad codes are shifted down by 48, so NumPad7 (103) becomes 55, the character '7'.
            If Asc("0") + 48 <= intCod And intCod <= Asc("0") + 57 Then
                intCod = intCod - 48
            End If

            prvTimer.Enabled = True

            ' Each keystroke appends to the text, so typing 'a' then 'b' before the timer clears
            ' it searches for 'ab'.
            prvStrBusca = prvStrBusca & Chr(intCod)

            Dim intFila As Integer
            Dim strCriterio As String

            ' Numeric column types use the numeric search, and every other type is matched as a
            ' text prefix.
            Select Case TDBGrid.Columns(CStr(prvStrColumnaDef)).ValueType
                Case System.Type.GetType("System.Int16"), System.Type.GetType("System.Int32"), System.Type.GetType("System.Int64"), System.Type.GetType("System.Double"), System.Type.GetType("System.Decimal"), System.Type.GetType("System.Single")

                    strCriterio = prvStrBusca
                    ' A non-numeric criterion, such as a typed space, makes CInt throw inside
                    ' BuscarFila, and the error ends this handler through err.
                    intFila = BuscarFila(1, strCriterio)

                    ' BuscarFila returns the first row greater than the number, so in an ascending
                    ' column stepping back one lands on the last row not greater. For example,
                    ' values 5, 10, 15 and '12' give row 2, then row 1 (10). Row 0 stays as it is,
                    ' and -1 moves nothing.
                    If intFila > 0 Then
                        intFila = intFila - 1
                    End If

                Case Else

                    strCriterio = prvStrBusca
                    intFila = BuscarFila(2, strCriterio)

            End Select

            If Not intFila < 0 Then
                ' The current row is what the recordset follows and what Aceptar returns.
                TDBGrid.CurrentCell = TDBGrid.Rows(intFila).Cells(prvStrColumnaDef)
                TDBGrid.Rows(intFila).Selected = True
                ' Scrolling puts the found row at the top of the visible area.
                TDBGrid.FirstDisplayedScrollingRowIndex = intFila
            End If
        ElseIf intCod = Keys.Enter Then
            ' Marking Enter as handled stops the grid from moving to the next row before the
            ' accept runs.
            e.Handled = True
            cmdAceptar.PerformClick()
        ElseIf intCod = Keys.Escape Then
            ' Stopping the timer before cancel leaves no pending clear of the search text.
            prvTimer.Enabled = False
            cmdCancelar.PerformClick()
        End If
        Exit Sub
' An error during the search is swallowed, and the keystroke has no effect.
err:
    End Sub


    Private Sub frmEntidadEstandar_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next

        pubBlnAceptarCancelar = True

        If pubAdoRecordset Is Nothing Then
            Exit Sub
        End If

        ' The grid is unbound before the reference is dropped, and pubAdoRecordset is Nothing once
        ' the form has closed.
        TDBGrid.DataSource = Nothing
        pubAdoRecordset = Nothing
    End Sub

    Private Sub TDBGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles TDBGrid.CellDoubleClick
        On Error GoTo err

' The err label follows at once, so a double-click always closes the form and leaves the flag
' False, the same as Aceptar.
err:
        Call Me.Close()
        pubBlnAceptarCancelar = False

    End Sub

    ''' <summary>
    ''' This handler is also bound to Elapsed, so it runs alongside prvTimer_Elapsed; it clears
    ''' pubStrBusca, not prvStrBusca.
    ''' </summary>
    Private Sub prvTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles prvTimer.Elapsed
        pubStrBusca = ""
        prvTimer.Enabled = False
    End Sub

    ''' <summary>
    ''' The glyph is set opposite to the sort direction, as in cambiarIconoOrden. The EnumOrdenSp
    ''' values only set the glyph and keep the row order as delivered, while the EnumOrdenRecordset
    ''' values sort the grid by the search column. Any error exits silently through err.
    ''' </summary>
    Private Sub OrdenaColumna(ByVal ColIndex As Short, Optional ByRef intVOrdenInicial As ctlEntidad.EnumOrdenInicial = ctlEntidad.EnumOrdenInicial.EnumOrdenDefault)
        On Error GoTo err
        If intVOrdenInicial <> ctlEntidad.EnumOrdenInicial.EnumOrdenDefault Then
            If intVOrdenInicial = ctlEntidad.EnumOrdenInicial.EnumOrdenSpAsc Then
                TDBGrid.Columns(ColIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
            ElseIf intVOrdenInicial = ctlEntidad.EnumOrdenInicial.EnumOrdenSpDesc Then
                TDBGrid.Columns(ColIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
            ElseIf intVOrdenInicial = ctlEntidad.EnumOrdenInicial.EnumOrdenRecordsetAsc Then
                TDBGrid.Sort(TDBGrid.Columns(prvStrColumnaDef), System.ComponentModel.ListSortDirection.Ascending)
                TDBGrid.Columns(ColIndex).HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Descending
            ElseIf intVOrdenInicial = ctlEntidad.EnumOrdenInicial.EnumOrdenRecordsetDesc Then
                TDBGrid.Sort(TDBGrid.Columns(prvStrColumnaDef), System.ComponentModel.ListSortDirection.Descending)
                TDBGrid.Columns(ColIndex).HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Ascending
                TDBGrid.Sort(TDBGrid.Columns(CStr("DESC")), System.ComponentModel.ListSortDirection.Descending)
            End If
        Else
            ' With the default order, a recordset whose Sort(False) matches the search column is
            ' sorted descending in the grid; otherwise the grid is sorted ascending.
            If GblCadenasIguales(pubAdoRecordset.Sort(False), prvStrColumnaDef) = True Then
                TDBGrid.Sort(TDBGrid.Columns(prvStrColumnaDef), System.ComponentModel.ListSortDirection.Descending)
                TDBGrid.Columns(ColIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                TDBGrid.Sort(TDBGrid.Columns(CStr("DESC")), System.ComponentModel.ListSortDirection.Descending)
            Else
                TDBGrid.Sort(TDBGrid.Columns(prvStrColumnaDef), System.ComponentModel.ListSortDirection.Ascending)
                TDBGrid.Columns(ColIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending
            End If
        End If
        Exit Sub
err:
    End Sub


    Private Sub RecalcularTamanoForma()
        Dim intWidth As Integer : intWidth = 0
        Dim intHeight As Integer : intHeight = 0
        Dim intMargenIzquierdo As Integer
        Dim intMargenSuperior As Integer

        ' Starts at 1 to skip the hidden column and adds 2 px per column, so widths 100, 80 and
        ' 120 give 306.
        For i As Integer = 1 To TDBGrid.Columns.Count - 1
            intWidth = intWidth + (TDBGrid.Columns(i).Width + 2)
        Next

        ' When the columns don't fill the grid, the last column stretches to take the remaining
        ' width.
        If intWidth < TDBGrid.Width Then
            TDBGrid.Columns(TDBGrid.Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End If

        ' Adds the grid's left offset on both sides plus room for a vertical scrollbar: with X =
        ' 12 and a 17 px scrollbar, 306 becomes 347.
        intWidth = intWidth + (TDBGrid.Location.X * 2 + SystemInformation.VerticalScrollBarWidth)

        ' The form is never wider than the primary screen; a list too wide is made 10 px narrower
        ' than the screen.
        If Screen.PrimaryScreen.Bounds.Width > intWidth Then
            Me.Width = intWidth
        Else
            Me.Width = Screen.PrimaryScreen.Bounds.Width - 10
        End If

        ' The height covers the header, every row plus two spare rows, the button, and three times
        ' the grid's top offset plus 15.
        intHeight = (TDBGrid.ColumnHeadersHeight) + (TDBGrid.RowTemplate.Height * (TDBGrid.Rows.Count + 2) _
          + cmdAceptar.Height) + ((TDBGrid.Location.Y * 3) + 15)
        'sumo a intHeight el tamaño de la barra de Titulo cambiar por i de ser necesario

        If Screen.PrimaryScreen.Bounds.Height > intHeight Then
            Me.Height = intHeight
        Else
            ' A list too tall for the screen is capped 150 px short of the screen height.
            Me.Height = (Screen.PrimaryScreen.Bounds.Height - 150)
        End If

        ' Centres the form on the primary screen, with 10 px as the fallback if a margin comes out
        ' negative.
        intMargenIzquierdo = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
        If intMargenIzquierdo < 0 Then
            intMargenIzquierdo = 10
        End If
        intMargenSuperior = (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2
        If intMargenSuperior < 0 Then
            intMargenSuperior = 10
        End If

        Me.Location = New System.Drawing.Point(intMargenIzquierdo, intMargenSuperior)

    End Sub

    ''' <summary>
    ''' Rebinds the grid to a new BindingSource over pubObjDtTabla and moves to the first row whose
    ''' column equals texto. It returns that index, or -1 when nothing is found, the table is
    ''' Nothing or an exception occurs; an exception is also shown in a message box.
    ''' </summary>
    Private Function Buscar(ByVal Columna As String, ByVal texto As String) As Integer
        Dim mBS As New BindingSource

        Try

            TDBGrid.DataSource = mBS
            mBS.DataSource = Me.pubAdoRecordset.pubObjDtTabla

            If mBS.DataSource Is Nothing Then
                Return -1
            End If

            Dim i As Integer
            i = mBS.Find(Columna.Trim, texto)
            mBS.Position = i
            Return i

        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical)
        End Try

        Return -1

    End Function


    ''' <summary>
    ''' Returns -1 when no row matches. Type 1 looks for the first row whose value is greater than
    ''' the number, and type 2 for the first row whose text starts with the criterion, ignoring
    ''' case.
    ''' </summary>
    Private Function BuscarFila(ByVal pvShtTipoBusqueda As Short, ByVal pvStrCriterio As String) As Integer
        Dim blnSalir As Boolean
        Dim strCadena As String
        Dim intLong As Integer
        Dim intContador As Integer

        BuscarFila = -1

        Select Case pvShtTipoBusqueda
            Case 1
                'Se buscara un criterio numerico
                Dim MyInt As Integer

                ' A non-numeric criterion makes CInt throw, and the error goes back to the caller.
                MyInt = CInt(pvStrCriterio)

                For intContador = 0 To TDBGrid.Rows.Count - 1
                    ' The test is strictly greater, so an exact match returns the row after it.
                    If TDBGrid.Rows(intContador).Cells(prvStrColumnaDef).Value > MyInt Then
                        BuscarFila = intContador
                        Exit For
                    End If
                Next intContador

            Case 2
                'Se buscara un criterio textual
                intLong = Len(pvStrCriterio)

                For intContador = 0 To TDBGrid.Rows.Count - 1
                    ' A DBNull cell is read as an empty string.
                    strCadena = If(IsDBNull(TDBGrid.Rows(intContador).Cells(prvStrColumnaDef).Value), String.Empty, CStr(TDBGrid.Rows(intContador).Cells(prvStrColumnaDef).Value))
                    ' Cutting the cell text to the criterion's length makes this a prefix test:
                    ' 'ab' matches 'Abcd' but not 'a'.
                    If strCadena.Length > intLong Then
                        strCadena = strCadena.Substring(0, intLong)
                    End If
                    If LCase(strCadena) = LCase(pvStrCriterio) Then
                        BuscarFila = intContador
                        Exit For
                    End If
                Next intContador

        End Select
    End Function

    ''' <summary>
    ''' Shows the reverse of the grid's SortOrder as the glyph, matching OrdenaColumna; nothing
    ''' changes when no column is sorted.
    ''' </summary>
    Private Sub cambiarIconoOrden()
        Dim ControlColumna As DataGridViewColumn

        ' Cargo la columna del control
        ControlColumna = TDBGrid.SortedColumn

        If Not ControlColumna Is Nothing Then
            If TDBGrid.SortOrder = System.Windows.Forms.SortOrder.Ascending Then
                ControlColumna.HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Descending
            Else
                ControlColumna.HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Ascending
            End If
        End If
    End Sub

    ''' <summary>
    ''' SynchronizingObject is the form, so this runs on the UI thread. Disabling the timer makes the
    ''' 2000 ms window fire once per enable.
    ''' </summary>
    Private Sub prvTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles prvTimer.Elapsed
        prvTimer.Enabled = False
        prvStrBusca = String.Empty
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The timer starts disabled, and KeyDown enables it on the first keystroke.
        prvTimer = New Timers.Timer(2000)
        prvTimer.SynchronizingObject = Me
    End Sub

    Private Sub TDBGrid_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles TDBGrid.ColumnHeaderMouseClick
        ' Takes the header text, not the column Name that Load uses, as the new search column.
        prvStrColumnaDef = CStr(TDBGrid.Columns(e.ColumnIndex).HeaderCell.Value)

        cambiarIconoOrden()
    End Sub

    Private Sub btnNegative_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub frmEntidadEstandar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

    End Sub

    Private Sub TDBGrid_Sorted(sender As Object, e As EventArgs) Handles TDBGrid.Sorted

    End Sub

    Private Sub TDBGrid_Click(sender As Object, e As EventArgs) Handles TDBGrid.Click
        ' Every click on the grid refreshes the glyph of the sorted column.
        cambiarIconoOrden()
    End Sub
End Class
