' Shows the rows of a caller-supplied recordset in a grid so the user can pick one, and reports
' through pubBlnAceptarCancelar whether the dialog ended with acceptance. Load binds the data,
' hides the first column, sorts by the second and sizes the window to fit. Keystrokes build an
' incremental search string that BuscarFila matches against the current search column. The timer
' empties that string after a pause, so later keys start a new search.
Option Strict Off
Option Explicit On

Imports MeltaVik.ctlEntidad
Imports MeltaVik.clsGeneral
Imports System.Timers
Imports UnoEEDatos
Imports DevExpress.XtraEditors.Popup
Imports DevExpress.XtraEditors
Imports DevExpress.Utils


Public Class frmEntidadPDV

    ''' <summary>
    ''' Must be assigned before the form loads; when it is Nothing, Load returns without binding
    ''' anything.
    ''' </summary>
    Public pubAdoRecordset As clsRecordset
    ''' <summary>
    ''' Set to True by the Accept button, by Enter and by a double-click on a row; Cancel sets it to
    ''' False. It stays readable on the form object after closing.
    ''' </summary>
    Public pubBlnAceptarCancelar As Boolean
    Public pubIntNumParametroId As Short

    Public pubShtOrdenInicial As EnumOrdenInicial

    ''' <summary>
    ''' Characters typed since the timer last elapsed.
    ''' </summary>
    Private prvStrBusca As String
    ''' <summary>
    ''' Absolute index of the grid column that the type-ahead search compares against.
    ''' </summary>
    Private prvIntColumDef As Integer
    ''' <summary>
    ''' When this timer elapses it clears prvStrBusca.
    ''' </summary>
    Private WithEvents prvTmrTiempoBusq As Timers.Timer

#Region "Eventos de Controles"

    Private Sub frmEntidad_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error Resume Next

        If pubAdoRecordset Is Nothing Then Exit Sub

        ' If the first field of the current record holds 0, the grid is bound using the second
        ' field's name instead of the first field's name.
        If pubAdoRecordset.GetField(0, pubAdoRecordset.Fields(0, False).Name) = 0 Then

            TDBGrid.SetDatasource(pubAdoRecordset.Fields(1, False).Name, pubAdoRecordset, True)

        Else

            TDBGrid.SetDatasource(pubAdoRecordset.Fields(0, False).Name, pubAdoRecordset, True)

        End If

        GDVGrid.Columns(0).Visible = False

        ' The EndSort below raises EndSorting, which replaces this value with the focused column.
        ' RecalcularTamanoForma sets it back to column 1.
        prvIntColumDef = GDVGrid.Columns(1).AbsoluteIndex

        GDVGrid.BeginSort()
        GDVGrid.ClearSorting()
        GDVGrid.Columns(1).SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
        GDVGrid.EndSort()

        RecalcularTamanoForma()

    End Sub

    Private Sub cmdAceptar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAceptar.Click

        Me.Close()
        pubBlnAceptarCancelar = True

    End Sub

    Private Sub cmdCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelar.Click

        pubBlnAceptarCancelar = False
        Me.Close()

    End Sub

    Private Sub frmConsulta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As System.Windows.Forms.Keys = e.KeyCode
        Dim pvStrValue As String
        Dim pvSngColType As System.Type
        Dim pvIntBuscar As Integer = 0
        On Error GoTo errHandler
        If (KeyCode >= System.Windows.Forms.Keys.A And KeyCode <= System.Windows.Forms.Keys.Z) Or (KeyCode >= System.Windows.Forms.Keys.D0 And KeyCode <= System.Windows.Forms.Keys.D9) Or (KeyCode >= System.Windows.Forms.Keys.NumPad0 And KeyCode <= System.Windows.Forms.Keys.NumPad9) Or (KeyCode = System.Windows.Forms.Keys.Space) Then
            If KeyCode >= System.Windows.Forms.Keys.NumPad0 And KeyCode <= System.Windows.Forms.Keys.NumPad9 Then
                ' NumPad0–NumPad9 are key codes 96–105. Subtracting 48 maps them onto D0–D9
                ' (48–57), so Chr yields the digit characters '0'–'9'.
                KeyCode = KeyCode - 48
            End If

            ' Turning the timer off and on again restarts its countdown, so the buffer is cleared
            ' only after the user stops typing.
            prvTmrTiempoBusq.Enabled = False

            prvTmrTiempoBusq.Enabled = True

            'Añadimos el carcater que ha sido tecleado hasta ahora para hacer una búsqueda incremental
            prvStrBusca = prvStrBusca & Chr(KeyCode)

            'Comprobamos el tipo de dato de la columna que se está tratando
            pvSngColType = GDVGrid.Columns(prvIntColumDef).ColumnType

            'Buscamos la primera fila que coincida con lo tecleado
            If pvSngColType Is Type.GetType("System.Int16") Or pvSngColType Is Type.GetType("System.Int32") Or pvSngColType Is Type.GetType("System.Int64") Or pvSngColType Is Type.GetType("System.Double") Or pvSngColType Is Type.GetType("System.Decimal") Or pvSngColType Is Type.GetType("System.Single") Then
                ' For a numeric column, CInt in BuscarFila raises an error on a letter or space,
                ' which jumps to errHandler without moving the focus.
                pvStrValue = prvStrBusca
                pvIntBuscar = BuscarFila(1, pvStrValue)
                If pvIntBuscar > 0 Then
                    ' BuscarFila returns the first row greater than the typed number, so stepping
                    ' back one selects the row before it. Example: for values 5, 10, 15 and typed
                    ' "12", it returns index 2, and the focus goes to index 1 (value 10).
                    pvIntBuscar = pvIntBuscar - 1
                End If
            Else
                pvStrValue = prvStrBusca
                ' For text columns, the first row whose value starts with the typed text, ignoring
                ' case, is chosen.
                pvIntBuscar = BuscarFila(2, pvStrValue)
            End If

            'Si la encontramos, seleccionamos la fila
            If pvIntBuscar >= 0 Then
                GDVGrid.FocusedRowHandle = pvIntBuscar
                GDVGrid.MakeRowVisible(pvIntBuscar)
            End If
        ElseIf KeyCode = Keys.Enter Then
            ' Enter behaves like the Accept button.
            cmdAceptar.PerformClick()
        End If
errHandler:
    End Sub
    Private Sub frmEntidad_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        On Error Resume Next

        If pubAdoRecordset Is Nothing Then Exit Sub

        ' Unbinding the grid before dropping the recordset reference keeps the grid from reading a
        ' released source.
        TDBGrid.DataSource = Nothing
        pubAdoRecordset = Nothing

    End Sub

    Private Sub gdvConsulta_DoubleClick(sender As Object, e As EventArgs) Handles GDVGrid.DoubleClick
        Try
            Dim view As DevExpress.XtraGrid.Views.Grid.GridView = DirectCast(sender, DevExpress.XtraGrid.Views.Grid.GridView)

            Dim info As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo = view.CalcHitInfo(DirectCast(e, DevExpress.Utils.DXMouseEventArgs).Location)

            ' Only a double-click on a row or cell accepts; clicks on headers or empty space are
            ' ignored.
            If info.InRow OrElse info.InRowCell Then

                Me.Close()
                pubBlnAceptarCancelar = True
            End If
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Metodos privados"
    Private Sub RecalcularTamanoForma()

        '-------------------------------------------------------------------
        'Recalcula el tamaño y la posición de la ventana
        '-------------------------------------------------------------------
        Dim pvIntAncho As Integer = 0
        Dim pvIntAlto As Integer = 0
        Dim pvIntX As Integer
        Dim pvIntY As Integer

        Dim pvIntIndice As Integer

        ' Also restores column 1 as the search column after the EndSorting raised during Load.
        GDVGrid.FocusedRowHandle = 0
        prvIntColumDef = GDVGrid.Columns(1).AbsoluteIndex

        GDVGrid.Columns(0).Visible = False

        ' Starts at 1 to skip the hidden first column; each column adds its best-fit width plus 2
        ' pixels.
        For pvIntIndice = 1 To GDVGrid.Columns.Count - 1
            GDVGrid.Columns(pvIntIndice).BestFit()
            pvIntAncho += GDVGrid.Columns(pvIntIndice).Width + 2
        Next

        ' The grid's left offset is counted twice to give a margin on both sides, and room is left
        ' for a vertical scrollbar.
        pvIntAncho += TDBGrid.Location.X * 2 + SystemInformation.VerticalScrollBarWidth

        If pvIntAncho < Screen.PrimaryScreen.Bounds.Width Then
            Me.Width = pvIntAncho
        Else
            Me.Width = Screen.PrimaryScreen.Bounds.Width - 10
        End If

        ' Height allows 20 pixels per row on top of fixed space. Example: grid top 12, button
        ' height 30, 10 rows gives 110 + 36 - 5 + 30 + 200 = 371.
        pvIntAlto += 110 + TDBGrid.Location.Y * 3 - 5
        pvIntAlto += cmdAceptar.Height
        pvIntAlto += GDVGrid.RowCount * 20

        If pvIntAlto < Screen.PrimaryScreen.Bounds.Height Then
            Me.Height = pvIntAlto
        Else
            Me.Height = Screen.PrimaryScreen.Bounds.Height - 10
        End If

        pvIntX = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
        ' A window as large as the screen would give a negative offset, so it is placed 10 pixels
        ' from the edge instead.
        If pvIntX < 0 Then pvIntX = 10

        pvIntY = (Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2
        If pvIntY < 0 Then pvIntY = 10

        Me.Location = New Point(pvIntX, pvIntY)

        ' The last column stretches to fill any width left over.
        GDVGrid.AutoFillColumn = GDVGrid.Columns(GDVGrid.Columns.Count - 1)

    End Sub

    Private Sub GDVGrid_EndSorting(ByVal sender As Object, ByVal e As EventArgs) Handles GDVGrid.EndSorting

        ' After any sort finishes, searching switches to whichever column has the focus.
        prvIntColumDef = GDVGrid.FocusedColumn.AbsoluteIndex

    End Sub

    ''' <summary>
    ''' Returns a data row index, or -1 when nothing matches. Type 1 finds the first row whose value
    ''' is greater than the number; type 2 finds the first case-insensitive prefix match.
    ''' </summary>
    Private Function BuscarFila(ByVal pvShtTipoBusqueda As Short, ByVal pvStrCriterio As String) As Integer
        Dim i As Integer
        Dim pvStrValor As String
        Dim pvIntLargo As Integer
        Dim pvRetorno As Integer = -1

        'Aqui se decidirá cual es el tipo de busqueda, segun el tipo de dato
        Select Case pvShtTipoBusqueda
            Case 1
                'Tipos númericos
                Dim pvIntCriterio As Integer

                pvIntCriterio = CInt(pvStrCriterio)
                For i = 0 To GDVGrid.DataRowCount - 1
                    'Si se encuentra un id superior salimos del bucle y reposicionamos
                    'el recordset
                    If GDVGrid.GetRowCellValue(i, GDVGrid.Columns(prvIntColumDef)) > pvIntCriterio Then
                        pvRetorno = i
                        Exit For
                    End If
                Next i

            Case 2
                'Tipos cadena o identificador

                ' Almacenamos la longitud
                pvIntLargo = Len(pvStrCriterio)

                'Recorremos la columna activa comparando cada string  
                For i = 0 To GDVGrid.DataRowCount - 1
                    'En primer lugar, extraemos de la celda el valor a comparar
                    pvStrValor = If(IsDBNull(GDVGrid.GetRowCellValue(i, GDVGrid.Columns(prvIntColumDef))), String.Empty, GDVGrid.GetRowCellValue(i, GDVGrid.Columns(prvIntColumDef)))

                    'En segundo lugar, comparamos el giud con el criterio de búsqueda solo
                    'el número de caracteres tecleados
                    pvStrValor = Mid(pvStrValor, 1, pvIntLargo)

                    'Si son iguales, hemos econtrado la string, ahora buscamos el Id correspondiente
                    If LCase(pvStrValor) = LCase(pvStrCriterio) Then
                        pvRetorno = i
                        Exit For
                    End If
                Next i

        End Select

        BuscarFila = pvRetorno

    End Function

    Private Sub prvTimer_Elapsed(sender As System.Object, e As System.Timers.ElapsedEventArgs) Handles prvTmrTiempoBusq.Elapsed
        ' Disabling the timer makes it fire once per pause; the next keystroke turns it back on.
        prvTmrTiempoBusq.Enabled = False
        prvStrBusca = String.Empty
    End Sub

#End Region

End Class
