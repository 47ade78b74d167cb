' Provides a button that lets the user pick one row from a clsRecordset and stores the chosen
' code, description and key on the control. A click raises Click and then runs DisplayGrid, which
' handles zero or one record without a dialog and otherwise opens the lookup form matching Estilo.
' After the dialog closes, its strCodigo, strDescripcion and strTag are copied into Codigo,
' Descripcion and Tag, and PostSet is raised. For the VB6 style, RecalcularTamanoForma sizes the
' open frmConsulta from its grid columns and row count, using the primary screen as the limit.
Imports UnoEEDatos
Imports Microsoft.VisualBasic.Information
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic.Interaction
Imports DevExpress.Utils
Imports System.Windows.Forms
Imports DevExpress.XtraGrid
Imports DevExpress.LookAndFeel

Public Class cmdConsulta

    Enum EnumOrdenInicial
        EnumOrdenDefault = 0
        EnumOrdenSpAsc = 1
        EnumOrdenSpDesc = 2
        EnumOrdenRecordsetAsc = 3
        EnumOrdenRecordsetDesc = 4
    End Enum

    Public Event PostSet()
    Public Event Click()
    Public Event LostFocus()
    Public Sub Refresh()
        Me.command1.Refresh()
    End Sub
    Const m_def_OrdenInicial = 0
    Const m_def_Titulo = "Consulta"
    Const m_def_ForeColor = 0
    Const m_def_BackStyle = 0
    Const m_def_BorderStyle = 0

    ''' <summary>
    ''' Codigo, Descripcion and Tag hold the result of the last lookup, so callers read them after
    ''' PostSet.
    ''' </summary>
    Public Codigo As String = ""
    Public Descripcion As String = ""
    Public AdoRecordset As clsRecordset
    Public m_OrdenInicial As Integer
    Public m_Titulo As String = ""
    ''' <summary>
    ''' Passed to each lookup form as lngInterval; the default is 2000.
    ''' </summary>
    Public m_KeyInterval As Long = 2000
    Public PubfrmConsultaPDV As frmConsultaPDV
    Public PubfrmConsultaUnoee As frmConsultaUnoee
    Public PubfrmConsulta As frmConsulta
    Private prvEnumEstilo As clsGeneral.pubEnumEstilo
    Private prvStrFormatoMoneda As String = ""


    Public Property Titulo() As String
        Get
            Titulo = m_Titulo
        End Get
        Set(ByVal newValue As String)
            ' A Nothing value becomes "Consulta", which DisplayGrid treats as the signal to build
            ' the title from the button caption.
            If IsNothing(newValue) Then
                newValue = m_def_Titulo
            End If
            m_Titulo = newValue
        End Set
    End Property

    Public Property KeyInterval() As Long
        Get
            KeyInterval = m_KeyInterval
        End Get
        Set(ByVal newValue As Long)
            m_KeyInterval = newValue
        End Set
    End Property

    Public Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Return prvEnumEstilo
        End Get
        Set(ByVal newValue As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = newValue
            ' The new style is applied to the control as soon as it is set, not only when the next
            ' dialog opens.
            EstiloControl(Me, newValue)
        End Set
    End Property

    Public Property OrdenInicial() As Integer
        Get
            OrdenInicial = m_OrdenInicial
        End Get
        Set(ByVal newValue As Integer)
            m_OrdenInicial = newValue
        End Set
    End Property

    Public Property pubstrFormatoMoneda() As String
        Get
            Return prvStrFormatoMoneda
        End Get
        Set(ByVal newValue As String)
            prvStrFormatoMoneda = newValue
        End Set
    End Property

    Public Property ToolTipText() As String
        Get
            Return Me.ToolTipCmdConsulta.GetToolTip(Me.command1)
        End Get
        Set(ByVal value As String)
            Me.ToolTipCmdConsulta.SetToolTip(Me.command1, value)
        End Set
    End Property

    Private Sub command1_Click(sender As Object, e As EventArgs) Handles command1.Click
        ' Click is raised before DisplayGrid, so its handlers finish first and can still set
        ' AdoRecordset, Titulo or Estilo for this lookup.
        RaiseEvent Click()
        DisplayGrid()
    End Sub

    Private Sub command1_LostFocus(sender As Object, e As EventArgs) Handles command1.LostFocus
        RaiseEvent LostFocus()
    End Sub

    Sub DisplayGrid()

        ' Any error resumes at the next statement, so a failing step is skipped and the rest of
        ' the method still runs.
        On Error GoTo L0

        ' With no records the method exits here, leaving Codigo, Descripcion and Tag unchanged and
        ' raising no PostSet.
        If AdoRecordset.RecordCount(False) < 1 Then Exit Sub

        ' A single record is taken directly: field 1 becomes Codigo, field 2 Descripcion and field
        ' 0 Tag, with no dialog and no PostSet.
        If AdoRecordset.RecordCount(False) = 1 Then
            AdoRecordset.MoveFirst(False, True)
            Codigo = AdoRecordset.Fields(1, False).Value
            Descripcion = AdoRecordset.Fields(2, False).Value
            Me.Tag = AdoRecordset.Fields(0, False).Value.ToString
            Exit Sub
        End If

        ' The default title is replaced by text derived from the button caption, and this also
        ' overwrites m_Titulo for later lookups.
        If m_Titulo = m_def_Titulo Then
            m_Titulo = TituloForma()
        End If

        Select Case prvEnumEstilo

            Case clsGeneral.pubEnumEstilo.Ninguno, clsGeneral.pubEnumEstilo.UnoEE
                PubfrmConsultaUnoee = New frmConsultaUnoee
                PubfrmConsultaUnoee.AdoRecordset = AdoRecordset
                PubfrmConsultaUnoee.Text = Me.m_Titulo
                PubfrmConsultaUnoee.lngInterval = Me.m_KeyInterval
                PubfrmConsultaUnoee.LoadForm()
                CentrarForma(PubfrmConsultaUnoee)
                RecalcularTamanoForma()
                PubfrmConsultaUnoee.ShowDialog()
                Me.Tag = PubfrmConsultaUnoee.strTag
                Codigo = PubfrmConsultaUnoee.strCodigo
                Descripcion = PubfrmConsultaUnoee.strDescripcion
                PubfrmConsultaUnoee.Close()
                PubfrmConsultaUnoee.Dispose()
                ' Each dialog field is set back to Nothing once its values are copied, so it
                ' refers to a form only while that form is open.
                PubfrmConsultaUnoee = Nothing

            Case clsGeneral.pubEnumEstilo.PDV
                PubfrmConsultaPDV = New frmConsultaPDV
                PubfrmConsultaPDV.Text = Me.m_Titulo
                PubfrmConsultaPDV.lngInterval = Me.m_KeyInterval
                CentrarForma(PubfrmConsultaPDV)
                PubfrmConsultaPDV.AdoRecordset = AdoRecordset
                PubfrmConsultaPDV.ShowDialog()
                Me.Tag = PubfrmConsultaPDV.strTag
                Codigo = PubfrmConsultaPDV.strCodigo
                Descripcion = PubfrmConsultaPDV.strDescripcion
                PubfrmConsultaPDV.Close()
                PubfrmConsultaPDV.Dispose()
                PubfrmConsultaPDV = Nothing

            ' The WINRT and Teclado styles open no form but still reach PostSet.
            Case clsGeneral.pubEnumEstilo.WINRT

            Case clsGeneral.pubEnumEstilo.Teclado

            Case clsGeneral.pubEnumEstilo.VB6
                PubfrmConsulta = New frmConsulta
                PubfrmConsulta.AdoRecordset = AdoRecordset
                PubfrmConsulta.Text = m_Titulo
                PubfrmConsulta.lngInterval = m_KeyInterval
                PubfrmConsulta.LoadForm()
                ' Sorts column 1 according to OrdenInicial before the form is shown.
                PubfrmConsulta.OrdenaColumna(1, OrdenInicial)
                PubfrmConsulta.pubstrFormatoMoneda = Me.pubstrFormatoMoneda
                PubfrmConsulta.FormatearColumnasCurrency()
                CentrarForma(PubfrmConsulta)
                RecalcularTamanoForma()
                PubfrmConsulta.ShowDialog(Me.Parent)
                Me.Tag = PubfrmConsulta.strTag
                Codigo = PubfrmConsulta.strCodigo
                Descripcion = PubfrmConsulta.strDescripcion
                PubfrmConsulta.Close()
                PubfrmConsulta.Dispose()
                PubfrmConsulta = Nothing

        End Select

        RaiseEvent PostSet()
        Exit Sub

L0:
        Resume Next

    End Sub
    Private Sub RecalcularTamanoForma()

        Dim c = Me.PubfrmConsulta
        Dim j As Integer
        Dim r As Long = 0
        Dim rx As Integer
        Dim imax As Double = Len(DateValue("12/12/1999")) + 10
        ' Column 0 is skipped. Each remaining column is fitted to its content, its width is added
        ' to r, and its field-name length times 8 is added to rx.
        For j = 1 To c.GridView1.Columns.Count - 1
            ' The column's data type is looked up in the recordset by the grid column's FieldName.
            Dim y = AdoRecordset.Fields(c.GridView1.Columns(j).FieldName, False).Type

            Select Case y
                Case DbType.Date, DbType.DateTime, DbType.Time
                    c.GridView1.Columns(j).Width = imax
                Case Else

            End Select

            c.GridView1.Columns(j).BestFit()

            r = r + c.GridView1.Columns(j).Width
            rx = rx + Len(c.GridView1.Columns(j).FieldName) * 8
            ' Setting MinWidth to the fitted width stops the user from narrowing the column below
            ' it.
            c.GridView1.Columns(j).MinWidth = c.GridView1.Columns(j).Width
        Next

        ' The form gets r + 68 pixels of width, or the screen width minus 10 when the columns do
        ' not fit on the screen.
        If Screen.PrimaryScreen.Bounds.Width > r Then
            c.Width = r + 68
        Else
            c.Width = Screen.PrimaryScreen.Bounds.Width - 10
        End If

        Dim ry As Integer = 0
        ' Row height is taken as 15.3 pixels for the rows plus a header, capped at 21. For
        ' example, 5 records give 15.3 * 6 = 91.8, stored as 92, so the form height is 228 when
        ' 292 is below the screen height.
        If c.AdoRecordset.RecordCount(False) >= 21 Then
            ry = 15.3 * 21
        Else
            ry = 15.3 * (c.AdoRecordset.RecordCount(False) + 1)
        End If
        If ry + 200 < Screen.PrimaryScreen.Bounds.Height Then
            c.Height = ry + 136
        Else
            ry = Screen.PrimaryScreen.Bounds.Height - 200
            c.Height = ry + 80
        End If

        ' Caps the grid height at 1.1 times the total column width, which keeps a dialog with few
        ' columns from growing very tall.
        If ry > r * 1.1 Then
            ry = r * 1.1
            c.Height = ry + 68
        End If

        ' The minimum width is at least wide enough for the two buttons plus 40, even when the
        ' column names are short.
        Dim rLargoMinimoForma As Integer = c.Command2.Width + c.Command1.Width + 40

        If rLargoMinimoForma > rx Then
            rx = rLargoMinimoForma
        End If
        c.MinimumSize = New Drawing.Size(rx, c.Height)


    End Sub

    Function TituloForma() As String
        Dim a As String
        Dim p As Integer
        Dim s As String
        ' Builds the title from the button caption. For example, "&buscar cliente..." loses its
        ' first "&" and then the trailing "...", giving "Buscar cliente".
        TituloForma = Trim(Me.command1.Text)
        p = InStr(TituloForma, "&")
        If p Then
            TituloForma = Mid(TituloForma, 1, p - 1) + Mid(Trim(Me.command1.Text), p + 1)
        End If
        s = Strings.Right(TituloForma, 3)
        ' The last three characters are trimmed before the comparison, so the ellipsis is removed
        ' only when it ends the text.
        Select Case StrComp(Trim(s), "...")
            Case 0
                TituloForma = Trim(Mid(TituloForma, 1, Len(TituloForma) - 3))
        End Select
        ' An empty caption returns an empty title, because the capitalising step needs at least
        ' one character.
        If Len(TituloForma) > 0 Then
            a = UCase(Strings.Left(TituloForma, 1))
            TituloForma = a + Strings.Right(TituloForma, Len(TituloForma) - 1)
        End If
    End Function

    Function ObtenerVersion() As String
        ObtenerVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
    End Function

End Class
