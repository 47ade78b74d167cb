' Shows a lookup dialog over a clsRecordset that the caller assigns to AdoRecordset, followed by
' LoadForm, which takes the name of field 1 as the search column. Typed letters, digits and spaces
' build a buffer that Timer1 clears after lngInterval milliseconds, and each key turns the buffer
' into a filter on that column for the recordset's Find, starting from the first record. Command1
' copies fields 0 to 2 of the current record into strTag, strCodigo and strDescripcion before
' closing, Command2 empties them, and closing drops the recordset reference.
Option Explicit On
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports UnoEEDatos
Imports System.Data


Public Class frmConsultaUnoee
    ''' <summary>
    ''' Assigned by the caller before the form is used; LoadForm must be called after it.
    ''' </summary>
    Public AdoRecordset As clsRecordset
    Dim strBusca As String
    Dim strColumnaDef As String
    Public strTag As String
    Public strCodigo As String
    Public strDescripcion As String
    Public lngInterval As Long

    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        ' If reading a field fails, the form still closes and the result fields keep their earlier
        ' values, which are Nothing if never set.
        On Error GoTo hayerror

        strTag = CStr(AdoRecordset(0).Value)
        strCodigo = CStr(AdoRecordset(1).Value)
        strDescripcion = CStr(AdoRecordset(2).Value)
        Me.Close()
        Exit Sub

hayerror:
        Me.Close()

    End Sub

    Private Sub Command2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command2.Click

        strTag = ""
        strCodigo = ""
        strDescripcion = ""
        Me.Close()

    End Sub


    Private Sub frmConsulta_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error Resume Next
        If AdoRecordset Is Nothing Then Exit Sub
        'UPGRADE_NOTE: Object AdoRecordset may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        AdoRecordset = Nothing
    End Sub

    Private Sub frmConsulta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As System.Windows.Forms.Keys = e.KeyCode
        Dim lngPos As Long
        Dim strBuscar As String

        On Error GoTo L0

        'verifica que es carac alfanumerico

        If (KeyCode >= System.Windows.Forms.Keys.A And KeyCode <= System.Windows.Forms.Keys.Z) Or (KeyCode >= System.Windows.Forms.Keys.D0 And KeyCode <= System.Windows.Forms.Keys.D9) Or (KeyCode >= System.Windows.Forms.Keys.NumPad0 And KeyCode <= System.Windows.Forms.Keys.NumPad9) Or KeyCode = System.Windows.Forms.Keys.Space Then

            'transforma NumPad a numero normal
            If KeyCode >= System.Windows.Forms.Keys.NumPad0 And KeyCode <= System.Windows.Forms.Keys.NumPad9 Then
                KeyCode = KeyCode - 48
            End If

            'VB inicia el time en False initial, de manera que su valor siempre es cero en
            'tiempo de ejecucion. Alternar con la propiedad Enabled para resetearloj

            Timer1.Interval = CInt(lngInterval)
            Timer1.Enabled = False
            Timer1.Enabled = True

            strBusca = strBusca & Chr(KeyCode)

            AdoRecordset.MoveFirst(False, True)

            Select Case AdoRecordset(strColumnaDef, False).Type
                Case DbType.VarNumeric, DbType.VarNumeric, DbType.Int16, DbType.Int32, DbType.Int64, DbType.Decimal, DbType.Double

                    ' Numeric columns are filtered with a comparison; typing 1 then 2 on a column
                    ' named codigo builds "codigo >= 12".
                    strBuscar = strColumnaDef & " >= " & strBusca & ""
                    lngPos = AdoRecordset.Find(strBuscar, 0, clsRecordset.SearchDirectionEnum.adSearchForward, clsRecordset.pubEnumStart.adBookmarkFirst)
                    ' A found position above zero steps back by one.
                    If lngPos > 0 Then lngPos = (lngPos - 1)

                Case Else
                    ' Text columns use a prefix pattern; typing "ab" on a column named nombre
                    ' builds "nombre like 'ab*'".
                    strBuscar = strColumnaDef & " like '" & strBusca & "*'"
                    lngPos = AdoRecordset.Find(strBuscar, 0, clsRecordset.SearchDirectionEnum.adSearchForward, clsRecordset.pubEnumStart.adBookmarkFirst)
            End Select

            If lngPos < 0 Then GoTo L0


        End If

L0:
    End Sub

    ''' <summary>
    ''' Without this call strColumnaDef stays Nothing.
    ''' </summary>
    Public Sub LoadForm()
        On Error Resume Next

        If AdoRecordset Is Nothing Then Exit Sub
        ' Column 1 (the code) is the column typed keys search.
        strColumnaDef = AdoRecordset.Fields(1, False).Name

    End Sub

    Private Sub frmConsulta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If AdoRecordset Is Nothing Then Exit Sub

    End Sub

    ''' <summary>
    ''' Fires after lngInterval milliseconds without typing, so the next key starts a new search;
    ''' the beep signals the reset.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        strBusca = ""
        Timer1.Enabled = False
        Beep()
    End Sub

End Class
