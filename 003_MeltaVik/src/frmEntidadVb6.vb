' Shows a clsRecordset in a grid so the user can pick a row, and reports through
' pubBlnAceptarCancelar whether the pick was accepted. The caller sets pubAdoRecordset, and
' optionally pubIntNumParametroId, before the form loads. Load binds the recordset, hides column 0
' and takes column 1 as the search column; OrdenaColumna later replaces it with the sorted column.
' Keys typed in the grid go to SeleccionarDato together with that column and the shared
' ModEntidad.pubStrBusca buffer, and Timer clears the buffer. guardaCoordenadas fills Controles
' with sizes and positions worked out from the column widths and the row count.
Imports UnoEEDatos
Imports UnoEEGeneral
Imports MeltaVik.ctlEntidad
Public Class frmEntidadVb6

    ''' <summary>
    ''' Column used both for sorting and for the typed search: the Name of column 1 after Load, then
    ''' the DataPropertyName of whatever column OrdenaColumna sorted.
    ''' </summary>
    Dim prvStrColumnaDef As String
    ''' <summary>
    ''' Layout table of (x or width, y or height) pairs. Row 0 holds the grid size, row 1 the Accept
    ''' button position, row 2 the Cancel button position and row 3 the form size.
    ''' </summary>
    Dim Controles(3, 1) As Integer
    Dim prvBlnCargaInic As Boolean

    Dim prvIntColumnaOrden As Int16

    Public pubAdoRecordset As clsRecordset
    ''' <summary>
    ''' False after an accepted pick (Accept, double-click, Enter). True after any other close,
    ''' because FormClosing stores True and only the accept paths overwrite it afterwards.
    ''' </summary>
    Public pubBlnAceptarCancelar As Boolean
    ''' <summary>
    ''' Index of the grid column that Activated sizes to fit all its cells.
    ''' </summary>
    Public pubIntNumParametroId As Int16

    ''' <summary>
    ''' Works out a layout from the column widths and the row count. If any step raises an error,
    ''' execution jumps to L0 and the remaining Controles entries keep their old values.
    ''' </summary>
    Public Sub guardaCoordenadas()

        On Error GoTo L0

        Dim intAncho As Int16
        Dim intIndex As Int16

        intAncho = 0

        ' Starts at 1 because Load hides column 0. For example, widths of 1000 and 2000 give 3000,
        ' so the grid width becomes 3650 and the form width 4000 when the screen is wider than
        ' 3650.
        For intIndex = 1 To TDBGrid.Columns.Count() - 1
            intAncho = intAncho + TDBGrid.Columns(intIndex).Width
        Next

        Controles(0, 0) = intAncho + 650

        If Screen.PrimaryScreen.Bounds.Width > Controles(0, 0) Then
            Controles(3, 0) = Controles(0, 0) + 350
        Else
            Controles(3, 0) = Screen.PrimaryScreen.Bounds.Width - 350
        End If

        ' Uses the header height as the row height and adds two extra rows. For example, a header
        ' height of 20 and 8 records give a grid height of 200, and the form height becomes 1220
        ' if 3260 fits on the screen.
        Controles(0, 1) = TDBGrid.ColumnHeadersHeight * (pubAdoRecordset.RecordCount(False) + 2)

        If (Controles(0, 1) + 3060) < Screen.PrimaryScreen.Bounds.Height Then
            Controles(3, 1) = Controles(0, 1) + 1020
        Else
            Controles(0, 1) = Screen.PrimaryScreen.Bounds.Height - 3060
            Controles(3, 1) = Controles(0, 1) + 1020
        End If

        ' Caps the height at 1.1 times the grid width. With a 3650 width the cap is 4015.
        If Controles(0, 1) > Controles(0, 0) * 1.1 Then
            Controles(0, 1) = Controles(0, 0) * 1.1
            Controles(3, 1) = Controles(0, 1) + 1020
        End If

        ' Derives the grid width back from the form width, so a form limited by the screen width
        ' also narrows the grid.
        Controles(0, 0) = Controles(3, 0) - 350
        Controles(0, 1) = Controles(0, 1)
        Controles(3, 0) = Controles(0, 0) + 350
        Controles(3, 1) = Controles(0, 1) + 1020
        ' Cancel sits 220 in from the right edge and 450 up from the bottom; Accept sits 120 to
        ' its left.
        Controles(2, 0) = (Controles(3, 0) - cmdCancelar.Width() - 220)
        Controles(2, 1) = (Controles(3, 1) - cmdCancelar.Height() - 450)
        Controles(1, 0) = Controles(2, 0) - cmdAceptar.Width() - 120
        Controles(1, 1) = Controles(2, 1)

L0:

    End Sub

    Private Sub cmdAceptar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAceptar.Click
        On Error GoTo L0
        ' Close raises FormClosing, which sets the flag True. Setting it False afterwards marks
        ' the pick as accepted.
        Me.Close()
        pubBlnAceptarCancelar = False
        Exit Sub

L0:
        Me.Close()

    End Sub

    Private Sub cmdCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelar.Click

        cmdCancelar.Focus()
        Me.Close()

    End Sub

    Private Sub frmEntidad_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        On Error Resume Next

        With TDBGrid
            ' On Error Resume Next also hides a failed cast when the grid is bound to something
            ' other than a clsRecordset.
            If clsGenerales.GblEsValidoRecordSet(DirectCast(.DataSource, clsRecordset)) Then
                .Columns(pubIntNumParametroId).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            End If
        End With

    End Sub

    Private Sub frmEntidad_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub frmEntidad_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error Resume Next

        prvBlnCargaInic = True

        If pubAdoRecordset Is Nothing Then
            Exit Sub
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Binds only when nothing is bound yet, so a binding made earlier through CargarTDBGrid is
        ' kept.
        If TDBGrid.DataSourceExt Is Nothing Then
            TDBGrid.DataSourceExt = pubAdoRecordset
        End If

        TDBGrid.Columns(0).Visible = False

        prvStrColumnaDef = TDBGrid.Columns(1).Name
        ' With no horizontal scrollbar, the last visible column fills the spare width. While only
        ' column 0 is hidden, the visible count equals the last column's index; for example, with
        ' 4 columns, 3 are visible and column 3 fills.
        If Not TDBGrid.Controls.OfType(Of HScrollBar)().First().Visible Then
            TDBGrid.Columns(TDBGrid.Columns.GetColumnCount(DataGridViewElementStates.Visible)).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End If

        ' Starts each showing with an empty typed-search buffer.
        ModEntidad.pubStrBusca = ""

    End Sub

    Public Sub CargarTDBGrid()
        If clsGenerales.GblEsValidoRecordSet(pubAdoRecordset) Then
            TDBGrid.DataSourceExt = pubAdoRecordset
        End If

    End Sub

    Private Sub frmEntidadEstandar_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        On Error Resume Next

        pubBlnAceptarCancelar = True

        If pubAdoRecordset Is Nothing Then
            Exit Sub
        End If
        ' Unbinds and drops the recordset, so after the form closes the caller reads Nothing from
        ' pubAdoRecordset.
        TDBGrid.DataSource = Nothing
        pubAdoRecordset = Nothing

    End Sub

    Private Sub TDBGrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles TDBGrid.CellDoubleClick

        ' L0 follows straight on, so this handler behaves like Accept whether or not an error
        ' occurs.
        On Error GoTo L0
L0:
        Me.Close()
        pubBlnAceptarCancelar = False

    End Sub

    Private Sub Timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer.Tick
        ' Clears the typed-search buffer once the timer fires after the grid's key handler enabled
        ' it, then stops the timer until the next key.
        ModEntidad.pubStrBusca = ""
        Timer.Enabled = False
    End Sub

    Public Sub OrdenaColumna(ByVal ColIndex As System.Int16, Optional ByRef intVOrdenInicial As EnumOrdenInicial = EnumOrdenInicial.EnumOrdenDefault)

        On Error GoTo L0

        ' The chosen column also becomes the typed-search column.
        prvStrColumnaDef = TDBGrid.Columns(ColIndex).DataPropertyName

        If intVOrdenInicial <> EnumOrdenInicial.EnumOrdenDefault Then

            ' In every branch the header glyph is set opposite to the sort direction, for example
            ' Descending after an ascending sort. The two Sp modes only set the glyph and leave
            ' the row order as it is.
            If intVOrdenInicial = EnumOrdenInicial.EnumOrdenSpAsc Then
                TDBGrid.Columns(ColIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending

            ElseIf intVOrdenInicial = EnumOrdenInicial.EnumOrdenSpDesc Then
                TDBGrid.Columns(ColIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending

            ElseIf intVOrdenInicial = EnumOrdenInicial.EnumOrdenRecordsetAsc Then
                TDBGrid.Sort(TDBGrid.Columns(prvStrColumnaDef), System.ComponentModel.ListSortDirection.Ascending)
                TDBGrid.Columns(ColIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending

            ElseIf intVOrdenInicial = EnumOrdenInicial.EnumOrdenRecordsetDesc Then
                TDBGrid.Sort(TDBGrid.Columns(prvStrColumnaDef), System.ComponentModel.ListSortDirection.Descending)
                TDBGrid.Columns(ColIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending

                TDBGrid.Sort(TDBGrid.Columns("DESC"), System.ComponentModel.ListSortDirection.Descending)
            End If
        Else

            ' In the default mode the sort toggles: if the recordset is already sorted on this
            ' column it becomes descending, otherwise ascending.
            If clsGenerales.GblCadenasIguales(pubAdoRecordset.Sort(False), prvStrColumnaDef) Then
                TDBGrid.Sort(TDBGrid.Columns(prvStrColumnaDef), System.ComponentModel.ListSortDirection.Descending)
                TDBGrid.Columns(ColIndex).HeaderCell.SortGlyphDirection = SortOrder.Ascending

                TDBGrid.Sort(TDBGrid.Columns("DESC"), System.ComponentModel.ListSortDirection.Descending)
            Else
                TDBGrid.Sort(TDBGrid.Columns(prvStrColumnaDef), System.ComponentModel.ListSortDirection.Ascending)
                TDBGrid.Columns(ColIndex).HeaderCell.SortGlyphDirection = SortOrder.Descending

            End If
        End If
        Exit Sub

L0:

    End Sub

    Private Sub OnDataGridViewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles TDBGrid.KeyDown
        Try
            If e.KeyValue = System.Windows.Forms.Keys.Return Then
                e.Handled = True
                Me.Close()
                pubBlnAceptarCancelar = False
                Exit Sub

            End If

            Dim intKeyAscii As Integer

            Dim intKeyCode As Int16 = CInt(e.KeyCode) 'Se usa KeyCode en lugar de KeyAscii para obtener las teclas de flecha y borrado.

            Timer.Enabled = True

            ' The result is used as a 1-based row number. A negative result leaves the selection
            ' and scroll position unchanged.
            intKeyAscii = SeleccionarDato(intKeyCode, prvStrColumnaDef, pubStrBusca, pubAdoRecordset)

            If intKeyAscii >= 0 Then
                TDBGrid.Rows(intKeyAscii - 1).Selected = True
                TDBGrid.FirstDisplayedScrollingRowIndex = intKeyAscii - 1
            End If
        Catch ex As Exception
            Me.Close()
        End Try
    End Sub
End Class
