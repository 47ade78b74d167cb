' Lookup dialog that shows the rows of a UnoEEDatos.clsRecordset in a DevExpress grid and returns
' the chosen row to the caller through public fields. The caller sets AdoRecordset and calls
' LoadForm, which binds the grid, hides the first column and makes the second the default search
' column; FormatearColumnasCurrency and OrdenaColumna rely on that binding and so come after it.
' Typing letters, digits or space builds a search string that jumps to the first matching row, and
' a timer empties that string once no key has been pressed for lngInterval milliseconds. Enter,
' Command1 or a double-click on a data row copies the first two or three cells into strTag,
' strCodigo and strDescripcion, moves the recordset to that row and closes the form; Command2
' clears those fields instead.
Option Explicit On
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Resources.ResXFileRef
Imports System.Timers
Imports System.Drawing.Image
Imports Microsoft.Office.Interop
Imports System.Type
Imports C1.C1Report
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel

Public Class frmConsulta
    ''' <summary>
    ''' Source of the grid rows; the grid binds to its DataSource, and on an accepted choice its
    ''' AbsolutePosition is moved to the chosen row.
    ''' </summary>
    Public AdoRecordset As UnoEEDatos.clsRecordset

    Private strBusca As String
    Private strColumnaDef As String
    ''' <summary>
    ''' Results read by the caller after the form closes: cells 0, 1 and 2 of the chosen row; an
    ''' empty strTag and strCodigo after Command2 means the dialog was cancelled.
    ''' </summary>
    Public strTag As String
    Public strCodigo As String
    Public strDescripcion As String
    ''' <summary>
    ''' Milliseconds a typed search string survives after the last key; it is copied into the timer
    ''' interval on every accepted key, replacing the 3000 set in the constructor.
    ''' </summary>
    Public lngInterval As Long

    Private controles(3, 1) As Long
    Private cargaInic As Boolean
    Private intColumnaOrden As Integer

    Private Enum prvEnumTipoBusqueda
        Numerica
        Texto
    End Enum

#Region "Componentes de Busqueda "
    Private prvTmrTiempoBusq As System.Timers.Timer
    ''' <summary>
    ''' Characters typed so far for the incremental search; they are cleared only by
    ''' controladorTimer.
    ''' </summary>
    Private prvstrBusca As String
    ''' <summary>
    ''' Field name of the column the incremental search looks in; LoadForm sets it to column 1 and a
    ''' mouse click on a column changes it.
    ''' </summary>
    Private prvstrColumnaDef As String
    ''' <summary>
    ''' Column that last received a sort arrow image, kept so StartSorting can remove that arrow
    ''' later.
    ''' </summary>
    Private prvObjColumn As Object = Nothing
#End Region

    ''' <summary>
    ''' Format string for Decimal columns; when it is blank or only spaces,
    ''' FormatearColumnasCurrency uses "{0:n}".
    ''' </summary>
    Public pubstrFormatoMoneda As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        strTag = String.Empty
        strCodigo = String.Empty
        strDescripcion = String.Empty

        ' System.Timers.Timer raises Elapsed on a thread-pool thread unless a SynchronizingObject
        ' is set. The form is set as that object, so controladorTimer runs on the UI thread. It
        ' only clears the search buffer and beeps. It fires once per start, so it also stops
        ' when the form is gone before it fires.
        prvTmrTiempoBusq = New System.Timers.Timer(3000)
        prvTmrTiempoBusq.SynchronizingObject = Me
        prvTmrTiempoBusq.AutoReset = False
        AddHandler prvTmrTiempoBusq.Elapsed, AddressOf controladorTimer

        Me.GridView1.OptionsBehavior.KeepFocusedRowOnUpdate = False
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        cerrarOkConsulta()
    End Sub
    Private Sub Command2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command2.Click
        ' Clearing all three results before closing lets the caller tell a cancel from an accepted
        ' row.
        strTag = ""
        strCodigo = ""
        strDescripcion = ""
        Me.Close()
    End Sub

    Public Sub LoadForm()
        On Error Resume Next
        ' Errors in the binding and grid setup below are skipped rather than raised, so a failed
        ' step leaves the remaining options applied.
        cargaInic = True

        If AdoRecordset Is Nothing Then
            Exit Sub
        End If

        Me.grdConsulta1.DataSource = AdoRecordset.DataSource

        ' Column 0 is kept in the data only for strTag and is hidden from the user.
        Me.GridView1.Columns(0).Visible = False

        Me.GridView1.OptionsCustomization.AllowFilter = False
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.OptionsView.ShowFooter = False
        Me.GridView1.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.GridView1.OptionsBehavior.Editable = False
        Me.GridView1.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView1.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.CellFocus
        Me.GridView1.OptionsSelection.EnableAppearanceFocusedRow = True

        Me.prvstrColumnaDef = GridView1.Columns(1).FieldName

    End Sub
    Private Sub frmConsulta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub
    Private Sub frmConsulta_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
    End Sub
    Private Sub frmConsulta_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next

        If AdoRecordset Is Nothing Then
            Exit Sub
        End If

        ' Unbinding the grid and dropping the recordset reference runs only after cerrarOkConsulta
        ' has already set AbsolutePosition, so the caller's recordset keeps that position.
        Me.grdConsulta1.DataSource = Nothing
        Me.AdoRecordset = Nothing

    End Sub

    Public Sub OrdenaColumna(ByVal ColIndex As Integer, Optional ByVal intVOrdenInicial As Integer = 0)

        ' Any error here, such as a missing "DESC" column in mode 4, jumps to errHandler and
        ' leaves whatever sort state was set so far.
        On Error GoTo errHandler

        'Columna Orden Inicial    
        '0 = Automática por codigo de usuario
        '1 = Ascendente
        '2 = Descendente
        '3 = Marca ascendente a la primer columna 
        '4 = La primer columna ascendente y la columna adicional (grdConsulta(2)) descendente e habilitada solo en este formularlo

        If intVOrdenInicial = 1 Then
            ' Modes 1 and 2 only place an arrow image on the column header, aligned to the far
            ' side; they do not change SortOrder.
            AsignarSortColumn(ColIndex, My.Resources.Darrow)
            Me.GridView1.Columns(ColIndex).ImageOptions.Alignment = StringAlignment.Far
        ElseIf intVOrdenInicial = 2 Then
            AsignarSortColumn(ColIndex, My.Resources.Uarrow)
            Me.GridView1.Columns(ColIndex).ImageOptions.Alignment = StringAlignment.Far
        ElseIf intVOrdenInicial <> 0 Then
            If intVOrdenInicial = 1 Then
                Me.GridView1.Columns(ColIndex).SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
            ElseIf intVOrdenInicial = 2 Then
                Me.GridView1.Columns(ColIndex).SortOrder = DevExpress.Data.ColumnSortOrder.Descending
            ElseIf intVOrdenInicial = 3 Then
                ' Mode 3 removes the sort on the default search column and then sorts ColIndex
                ' ascending; if both are the same column, it ends up ascending.
                Me.GridView1.Columns(prvstrColumnaDef).SortOrder = DevExpress.Data.ColumnSortOrder.None
                Me.GridView1.Columns(ColIndex).SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
            ElseIf intVOrdenInicial = 4 Then
                Me.GridView1.Columns(prvstrColumnaDef).SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
                Me.GridView1.Columns(ColIndex).SortOrder = DevExpress.Data.ColumnSortOrder.Descending
                Me.GridView1.Columns("DESC").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
            End If
        Else
            ' Mode 0 sorts the default column and ColIndex descending when the recordset's current
            ' sort, as Sort(False) returns it, matches the default column by GblCadenasIguales,
            ' and ascending otherwise.
            If UnoEEGeneral.clsGenerales.GblCadenasIguales(AdoRecordset.Sort(False), prvstrColumnaDef) Then
                Me.GridView1.Columns(prvstrColumnaDef).SortOrder = DevExpress.Data.ColumnSortOrder.Descending
                Me.GridView1.Columns(ColIndex).SortOrder = DevExpress.Data.ColumnSortOrder.Descending
            Else
                Me.GridView1.Columns(prvstrColumnaDef).SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
                Me.GridView1.Columns(ColIndex).SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
            End If
        End If

        Exit Sub

errHandler:

    End Sub

    Public Sub FormatearColumnasCurrency()

        Dim i As Integer
        ' Starts at 1 because field 0 is the hidden key column, and assumes grid column i shows
        ' recordset field i.
        For i = 1 To AdoRecordset.Fields.Count - 1
            If AdoRecordset.Fields(i).Type = System.Data.DbType.Decimal Then
                If String.IsNullOrEmpty(Trim(pubstrFormatoMoneda)) Then
                    Me.GridView1.Columns(i).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Custom
                    Me.GridView1.Columns(i).DisplayFormat.FormatString = "{0:n}"

                Else
                    Me.GridView1.Columns(i).DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
                    Me.GridView1.Columns(i).DisplayFormat.FormatString = pubstrFormatoMoneda

                End If
            End If
        Next

    End Sub

    Public Sub guardaCoordenadas()
    End Sub

    Private Sub grdConsulta1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdConsulta1.KeyDown
        ' Only A to Z, 0 to 9, the numeric keypad and Space extend the search; Enter accepts the
        ' focused row and any other key is ignored.
        Dim intNumeroTecla As Integer
        'Definir Código clave de la tecla
        intNumeroTecla = e.KeyCode
        'Control de errores del bloque (On Error)
        On Error GoTo salir

        'validacion de rango de busqueda
        If (intNumeroTecla >= Asc("A") And intNumeroTecla <= Asc("Z")) _
        Or (intNumeroTecla >= Asc("0") And intNumeroTecla <= Asc("9")) _
        Or (intNumeroTecla >= Keys.NumPad0 And intNumeroTecla <= Keys.NumPad9) _
        Or intNumeroTecla = Keys.Space _
        Then
            ' Keypad codes sit 48 above the digit codes, so NumPad7 (103) becomes 55, the code of
            ' "7"; letters arrive as uppercase key codes.
            If intNumeroTecla >= Keys.NumPad0 And intNumeroTecla <= Keys.NumPad9 Then intNumeroTecla = intNumeroTecla - 48
            prvTmrTiempoBusq.Interval = Me.lngInterval
            ' Turning the timer off and on restarts the countdown, so the buffer is cleared
            ' lngInterval milliseconds after the last key, not the first.
            prvTmrTiempoBusq.Enabled = False
            prvTmrTiempoBusq.Enabled = True
            prvstrBusca = prvstrBusca & CStr(Chr(intNumeroTecla))
            Dim varFilaEncontrada As Integer
            Dim rsType As System.Type = Me.GridView1.Columns(Me.prvstrColumnaDef).ColumnType
            Dim strABuscar As String
            varFilaEncontrada = 0

            ' On a numeric column the buffer is converted with CInt, so a letter typed there
            ' raises an error that jumps to salir and selects nothing.
            If rsType Is System.Type.GetType("System.Int16") _
            Or rsType Is System.Type.GetType("System.Int32") _
            Or rsType Is System.Type.GetType("System.Int64") _
            Or rsType Is System.Type.GetType("System.Double") _
            Or rsType Is System.Type.GetType("System.Decimal") _
            Or rsType Is System.Type.GetType("System.Single") Then
                strABuscar = prvstrBusca
                varFilaEncontrada = BuscarFila(prvEnumTipoBusqueda.Numerica, strABuscar)
            Else
                strABuscar = prvstrBusca
                varFilaEncontrada = BuscarFila(prvEnumTipoBusqueda.Texto, strABuscar)
            End If

            If varFilaEncontrada >= 0 Then
                ' Clearing the selection before selecting leaves only the found row highlighted
                ' and focused; with no match (-1) the selection stays as it was.
                Me.GridView1.OptionsSelection.MultiSelect = True
                Me.GridView1.ClearSelection()
                Me.GridView1.FocusedRowHandle = varFilaEncontrada
                Me.GridView1.SelectRow(varFilaEncontrada)
            End If

        ElseIf intNumeroTecla = Keys.Enter Then
            cerrarOkConsulta()
        End If
salir:
    End Sub

    Private Sub cerrarOkConsulta()
        Try

            ' GetFocusedDataRow returns the underlying DataRow, so its items are read by data
            ' column index, not by visible grid column.
            Me.strTag = CStr(GridView1.GetFocusedDataRow(0))
            Me.strCodigo = CStr(GridView1.GetFocusedDataRow(1))
            If Me.GridView1.Columns.Count > 2 Then
                Me.strDescripcion = CStr(GridView1.GetFocusedDataRow(2))
            End If
            ' AbsolutePosition counts from 1, so data-source row 0 becomes position 1.
            Me.AdoRecordset.AbsolutePosition = Me.GridView1.GetFocusedDataSourceRowIndex + 1

        Catch ex As Exception
        Finally
            ' The form closes even when reading the row fails; fields assigned before the error
            ' keep their new values and the rest keep their old ones.
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Scans rows in view order and returns the first match, or -1 when none matches: numeric mode
    ''' needs the cell to equal the whole number, and text mode compares the first characters
    ''' case-insensitively, so "AB" matches "abcd".
    ''' </summary>
    Private Function BuscarFila(ByVal pvShtTipoBusqueda As prvEnumTipoBusqueda, ByVal pvStrCriterio As String) As Integer

        Dim intIndice As Integer = -1
        Dim strCriterio As String
        Dim strTextoCelda As String
        Dim lgnCriterio As Integer

        Select Case pvShtTipoBusqueda
            Case prvEnumTipoBusqueda.Numerica
                Dim Valor As Integer = CInt(pvStrCriterio)
                For i As Integer = 0 To Me.GridView1.RowCount - 1
                    If Me.GridView1.GetRowCellValue(i, Me.prvstrColumnaDef) = Valor Then
                        intIndice = i
                        Exit For
                    End If
                Next
            Case prvEnumTipoBusqueda.Texto
                lgnCriterio = Len(pvStrCriterio)
                For i As Integer = 0 To Me.GridView1.RowCount - 1
                    strTextoCelda = Convert.ToString(Me.GridView1.GetRowCellValue(i, Me.prvstrColumnaDef))
                    ' Left never returns more characters than the cell holds, so a cell shorter
                    ' than the criterion cannot match it.
                    strTextoCelda = Microsoft.VisualBasic.Left(strTextoCelda, lgnCriterio)
                    If String.Equals(LCase(strTextoCelda), LCase(pvStrCriterio)) Then
                        intIndice = i
                        Exit For
                    End If
                Next

        End Select

        Return intIndice

    End Function
    ''' <summary>
    ''' Runs on the UI thread through the timer's SynchronizingObject; emptying the buffer makes the
    ''' next key start a new search.
    ''' </summary>
    Private Sub controladorTimer()
        prvTmrTiempoBusq.Enabled = False
        prvstrBusca = String.Empty
        Beep()
    End Sub

#Region "Metodos"

    Private Sub GridView1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GridView1.MouseDown
        Dim hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = GridView1.CalcHitInfo(e.Location)
        If Not hi.Column Is Nothing Then
            ' Clicking any cell or header of a column makes it the incremental search column; the
            ' buffer is not reset by this.
            Me.prvstrColumnaDef = hi.Column.FieldName
        End If
    End Sub

    Private Sub GridView1_DoubleClick(sender As Object, e As EventArgs) Handles GridView1.DoubleClick
        Dim _MouseEventArgs As System.Windows.Forms.MouseEventArgs = TryCast(e, System.Windows.Forms.MouseEventArgs)

        Dim view As DevExpress.XtraGrid.Views.Grid.GridView = TryCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        Dim _hi As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = view.CalcHitInfo(_MouseEventArgs.Location)

        ' Requiring both a non-negative focused row handle and a hit inside a data row keeps
        ' double-clicks on headers or blank space from closing the form.
        If sender.FocusedRowHandle >= 0 And _hi.InDataRow Then
            cerrarOkConsulta()
        End If

    End Sub

    Private Sub AsignarSortColumn(ByVal pvColIndex As Integer, ByVal pvImage As Object)

        prvObjColumn = Me.GridView1.Columns(pvColIndex)
        ' The column object is late bound, so ImageOptions is resolved at run time.
        prvObjColumn.ImageOptions().Image = Nothing

        prvObjColumn.ImageOptions().Image = pvImage

    End Sub

    Private Sub GridView1_StartSorting(sender As Object, e As EventArgs) Handles GridView1.StartSorting

        ' When the user starts a grid sort, the arrow placed by AsignarSortColumn is removed from
        ' that header.
        If Not IsNothing(prvObjColumn) Then
            If Not IsNothing(prvObjColumn.ImageOptions().Image()) Then
                prvObjColumn.ImageOptions().Image = Nothing
            End If
        End If

    End Sub

#End Region

End Class
