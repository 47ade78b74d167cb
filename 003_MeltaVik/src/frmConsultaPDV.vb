' Shows a lookup dialog over a grid bound to a clsRecordset and returns the chosen row's first
' three cells in strTag, strCodigo and strDescripcion, or empty strings on cancel. Setting
' AdoRecordset binds the grid and runs AjustarForma, which sizes the form, hides column 1 and
' records its header as the search column. Typed letters, digits and spaces build a buffer that
' the timer empties after lngInterval milliseconds without typing, and each keystroke searches the
' search column and moves the current row. Clicking a header switches the search column, and
' Enter, double click or the OK button close with the current row.
Option Explicit On
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports UnoEEDatos

Public Class frmConsultaPDV
    Public Enum PubEnumResultFormaConsulta As Short
        Aceptar = 0
        Cancelar = 1
    End Enum
#Region "Propiedades publicas"
    ''' <summary>
    ''' Results read by the caller after the form closes; cerrarOkConsulta fills them from cells 0,
    ''' 1 and 2 of the current row, and the cancel and failure paths reset them to empty strings.
    ''' </summary>
    Public strTag As String
    Public strCodigo As String
    Public strDescripcion As String
    ''' <summary>
    ''' Milliseconds of typing pause before the buffer is cleared; it is copied into the timer on
    ''' every keystroke, so it replaces the 2000 set in New and must be set by the caller before
    ''' typing starts.
    ''' </summary>
    Public lngInterval As Long
#End Region
#Region "Propiedades privadas"
    Private prvTmrTiempoBusq As Timers.Timer
    ''' <summary>
    ''' Keys typed since the last timeout; it starts as Nothing, which concatenation treats as an
    ''' empty string.
    ''' </summary>
    Private prvstrBusca As String
    ''' <summary>
    ''' Header text of the column that typed keys search; set by AjustarForma and by header clicks.
    ''' </summary>
    Private prvstrColumnaDef As String
#End Region
    Private Enum prvEnumTipoBusqueda
        Numerica
        Texto
    End Enum
    Public Sub New()

        ' Llamada requerida por el diseñador.
        InitializeComponent()
        strTag = String.Empty
        strCodigo = String.Empty
        strDescripcion = String.Empty
        ' SynchronizingObject is the form, so Elapsed is raised on the UI thread, in turn with
        ' the key handler. It fires once per start, so it also stops when the form is gone
        ' before it fires.
        prvTmrTiempoBusq = New Timers.Timer(2000) '2 segundos
        prvTmrTiempoBusq.SynchronizingObject = Me
        prvTmrTiempoBusq.AutoReset = False
        AddHandler prvTmrTiempoBusq.Elapsed, AddressOf controladorTimer

    End Sub
    ''' <summary>
    ''' Runs once lngInterval milliseconds pass with no keystroke, so the next key starts a new
    ''' search; the beep signals the reset.
    ''' </summary>
    Private Sub controladorTimer()
        prvTmrTiempoBusq.Enabled = False
        prvstrBusca = String.Empty
        Beep()
    End Sub
    Public Property AdoRecordset() As clsRecordset
        Get
            Return grdConsulta.DataSourceExt
        End Get
        Set(ByVal pValue As clsRecordset)

            ' Set before binding so the column widths that AjustarForma sums already fit their
            ' contents.
            grdConsulta.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            grdConsulta.DataSourceExt = pValue
            AjustarForma()

        End Set
    End Property
    ''' <summary>
    ''' Needs at least one row and two columns, since it selects row 0 and reads column 1.
    ''' </summary>
    Private Sub AjustarForma()
        Dim intAncho As Integer = 0
        Dim intAlto As Integer = 0
        Dim intInd As Integer
        grdConsulta.Rows(0).Selected = True
        grdConsulta.FirstDisplayedScrollingRowIndex = 0
        prvstrColumnaDef = CStr(grdConsulta.Columns.Item(1).HeaderCell.Value)
        ' Column 1 stays the default search column while hidden, and its value still goes to
        ' strCodigo.
        grdConsulta.Columns.Item(1).Visible = False

        ' Width is each shown column plus 2 pixels, plus the grid's left offset on both sides;
        ' three shown columns of 100 with the grid at X=10 give 306 + 20 = 326.
        For intInd = 0 To grdConsulta.Columns.Count - 1
            If intInd <> 1 Then
                intAncho = intAncho + (grdConsulta.Columns.Item(intInd).Width + 2)
            End If
        Next

        intAncho = intAncho + (grdConsulta.Location.X * 2)
        ' A width beyond the primary screen is capped at the screen width minus 20.
        If intAncho > System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width Then
            Me.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - 20
        Else
            Me.Width = intAncho
        End If
        ' Height adds the OK button, three times the grid's top offset, each row's height plus 1
        ' and the header height, capped at the screen height minus 50.
        intAlto = btnPositive.Height + (grdConsulta.Location.Y * 3)
        intAlto = intAlto + (grdConsulta.Rows.Count * (grdConsulta.RowTemplate.Height + 1)) + CInt(grdConsulta.ColumnHeadersHeight)
        If System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height < intAlto Then
            Me.Height = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - 50
        Else
            Me.Height = intAlto
        End If

    End Sub
    Private Sub btnPositive_Click(sender As Object, e As EventArgs) Handles btnPositive.Click

        cerrarOkConsulta()

    End Sub
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdConsulta.CellDoubleClick

        ' A negative row index is a double click on the header, which chooses nothing.
        If e.RowIndex < 0 Then Exit Sub
        cerrarOkConsulta()

    End Sub
    ''' <summary>
    ''' CurrentRow is Nothing when the grid has no rows, so reading it throws and the catch returns
    ''' empty values; Close in Finally runs on both paths.
    ''' </summary>
    Private Sub cerrarOkConsulta()
        Try

            'asigno los valores al formulario principal. Luego tomara el control la unidad de negocio
            strTag = CStr(grdConsulta.CurrentRow.Cells(0).Value)
            strCodigo = CStr(grdConsulta.CurrentRow.Cells(1).Value)
            strDescripcion = CStr(grdConsulta.CurrentRow.Cells(2).Value)

        Catch ex As Exception
            'caso especial, sin portadores, que se intente seleccionar el portador
            strTag = String.Empty
            strCodigo = String.Empty
            strDescripcion = String.Empty

        Finally
            Me.Close()
        End Try
    End Sub

    Private Sub btnNegative_Click(sender As Object, e As EventArgs) Handles btnNegative.Click
        strTag = String.Empty
        strCodigo = String.Empty
        strDescripcion = String.Empty
        Me.Close()

    End Sub
    Private Sub frmConsulta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As System.Windows.Forms.Keys = e.KeyCode
        Dim lngPos As Long
        Dim strBuscar As String

        ' Any error, such as a letter typed while a numeric column is searched making CInt fail,
        ' jumps to L0 and leaves the current row as it was.
        On Error GoTo L0

        'verifica que es carac alfanumerico
        If (KeyCode >= System.Windows.Forms.Keys.A And KeyCode <= System.Windows.Forms.Keys.Z) Or (KeyCode >= System.Windows.Forms.Keys.D0 And KeyCode <= System.Windows.Forms.Keys.D9) Or (KeyCode >= System.Windows.Forms.Keys.NumPad0 And KeyCode <= System.Windows.Forms.Keys.NumPad9) Or KeyCode = System.Windows.Forms.Keys.Space Then
            'transforma NumPad a numero normal
            If KeyCode >= System.Windows.Forms.Keys.NumPad0 And KeyCode <= System.Windows.Forms.Keys.NumPad9 Then
                ' NumPad0 to NumPad9 are codes 96 to 105; minus 48 gives 48 to 57, the D0 to D9
                ' codes, so Chr yields "0" to "9", while letters yield "A" to "Z".
                KeyCode = KeyCode - 48
            End If
            'VB inicia el time en False initial, de manera que su valor siempre es cero en
            'tiempo de ejecucion. Alternar con la propiedad Enabled para resetearloj

            prvTmrTiempoBusq.Interval = CInt(lngInterval)
            ' Disabling then enabling restarts the countdown, so the buffer grows only while keys
            ' come faster than lngInterval.
            prvTmrTiempoBusq.Enabled = False
            prvTmrTiempoBusq.Enabled = True

            prvstrBusca = prvstrBusca & Chr(CInt(KeyCode))
            ' The column is looked up by the stored header text.
            Select Case grdConsulta.Columns.Item(prvstrColumnaDef).ValueType

                Case Type.GetType("System.Int16"), Type.GetType("System.Int32"), Type.GetType("System.Int64"), Type.GetType("System.Double"), Type.GetType("System.Decimal"), Type.GetType("System.Single")
                    strBuscar = prvstrBusca
                    lngPos = BuscarFila(prvEnumTipoBusqueda.Numerica, strBuscar)
                    ' BuscarFila returns the first row greater than the typed number, and stepping
                    ' back one lands on the row before it; typing 12 over 10, 11, 15 finds index 2
                    ' and moves to index 1, value 11.
                    If lngPos > 0 Then lngPos = (lngPos - 1)

                Case Else
                    strBuscar = prvstrBusca
                    lngPos = BuscarFila(prvEnumTipoBusqueda.Texto, strBuscar)

            End Select
            ' -1 means no row matched, so the current row stays.
            If lngPos < 0 Then GoTo L0
            ' The current row, not only the selected one, is what Enter returns.
            grdConsulta.CurrentCell = grdConsulta.Rows(lngPos).Cells(0)
            grdConsulta.FirstDisplayedScrollingRowIndex = lngPos
        Else
            If KeyCode = Keys.Enter Then
                cerrarOkConsulta()
            End If
        End If

L0:
    End Sub
    ''' <summary>
    ''' Returns the index of the first matching row in the search column, or -1 when none matches.
    ''' </summary>
    Private Function BuscarFila(pvShtTipoBusqueda As prvEnumTipoBusqueda, pvStrCriterio As String) As Integer
        Dim intIndFila As Integer = -1
        Dim pvIntNum As Integer
        Dim pvStrCadena As String
        Dim pvIntLongitud As Integer

        Select Case pvShtTipoBusqueda
            Case prvEnumTipoBusqueda.Numerica
                pvIntNum = CInt(pvStrCriterio)
                For intIndFila = 0 To grdConsulta.Rows.Count - 1
                    ' Late-bound comparison of the cell with the number; it is strictly greater,
                    ' so a row equal to the typed value is never the one returned.
                    If grdConsulta.Rows(intIndFila).Cells(prvstrColumnaDef).Value > pvIntNum Then
                        Return intIndFila
                    End If
                Next
            Case prvEnumTipoBusqueda.Texto
                pvIntLongitud = Len(pvStrCriterio)
                For intIndFila = 0 To grdConsulta.Rows.Count - 1
                    pvStrCadena = Convert.ToString(grdConsulta.Rows(intIndFila).Cells(prvstrColumnaDef).Value)
                    ' Values at least as long as the criterion are cut to its length, and shorter
                    ' ones can never match; with criterion "ab", "Abc" becomes "Ab" and matches
                    ' once both are lowercased.
                    If Len(pvStrCadena) >= pvIntLongitud Then
                        pvStrCadena = pvStrCadena.Substring(0, pvIntLongitud)
                    End If
                    If String.Equals(LCase(pvStrCadena), LCase(pvStrCriterio)) Then
                        Return intIndFila
                    End If
                Next
        End Select

        Return -1

    End Function

    Private Sub grdConsulta_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdConsulta.ColumnHeaderMouseClick


        ' The clicked header becomes the search column, and the buffer keeps what was already
        ' typed.
        prvstrColumnaDef = CStr(grdConsulta.Columns.Item(e.ColumnIndex).HeaderCell.Value)

    End Sub

End Class
