' Helpers for a lookup-style entry control: they build and place a drop-down list grid bound to a
' recordset, move focus on when a text box fills, run a type-ahead search over a recordset, filter
' keystrokes to digits, tidy captions, set up quantity controls and read fields or resource
' strings with fallbacks. A list is shown by calling CrearYConfigurarGrilla, which adds the grid
' to the parent, configures it and then calls LLenarGrillaLista to bind data and call
' PosicionControlGrilla. pubStrBusca holds the type-ahead text and is cleared each time a grid is
' created. SeleccionarDato extends a caller-held search string on each key.
Option Strict Off
Option Explicit On

Imports UnoEEDatos.clsRecordset
Imports UnoEEGeneral.clsGenerales
Imports UnoEEGeneral
Imports UnoEEDatos
Imports System
Imports System.Windows.Forms
Module ModEntidad

Public Const ConstNombreGrdListaDinamica = "TempDataList_xx1"

    ''' <summary>
    ''' Win32 coordinate conversion; lpPoint is passed by reference, so the point's x and Y are
    ''' rewritten in place.
    ''' </summary>
    Public Declare Function ClientToScreen Lib "user32" (ByVal hWnd As Integer, ByRef lpPoint As POINTAPI) As Integer

    Public Declare Function ScreenToClient Lib "user32" (ByVal hWnd As Integer, ByRef lpPoint As POINTAPI) As Integer

    Public Enum EnumTipoDeConsulta As Integer
        EnumLeerTodos = 0
        EnumLeerPorLike = 1
        EnumLeerCorto = 2
    End Enum

    ''' <summary>
    ''' Field order and 32-bit sizes match the Win32 POINT layout these calls expect.
    ''' </summary>
    Public Structure POINTAPI
        Dim x As Integer
        Dim Y As Integer
    End Structure

    ''' <summary>
    ''' Everything grid creation and positioning need: Parent must expose Controls, and the list is
    ''' placed from ctlId, TopUserControl and LeftUserControl.
    ''' </summary>
    Public Structure PROPIEDADESGRILLA
        Dim Alinear As ctlEntidad.EnumAlinearGrilla
        Dim DataSource As UnoEEDatos.clsRecordset
        Dim EstadoVisible As Boolean
        Dim Parent As Object
        Dim Width As Integer
        Dim ToolTipText As String
        Dim ctlCmd As System.Windows.Forms.Control
        Dim ctlId As System.Windows.Forms.Control
        Dim LeftUserControl As Integer
        Dim WidthUserControl As Integer
        Dim usercontrol As Object
        Dim TopUserControl As Integer
        Dim DosNIveles As Boolean
        Dim TabIndex As Short
        Dim Font As System.Drawing.Font
    End Structure

    Public pubStrBusca As String

    Public Sub SeleccionarTexto(ByRef ctl As System.Windows.Forms.Control)
        On Error GoTo ErrSeleccionar

        Exit Sub
ErrSeleccionar:

        Exit Sub

    End Sub


    ''' <summary>
    ''' Moves focus on by sending TAB once a UnoEETextBox or MaskedTextBox reaches MaxLength. Key
    ''' codes up to 47 (control and navigation keys, space), NumLock and 112 to 127 (function keys)
    ''' are ignored, so only character keys trigger it. For example, with MaxLength 3, typing the
    ''' third character sends TAB. A MaxLength of 0 never tabs.
    ''' </summary>
    Public Sub NuestroKeyUp(ByRef ctlControl As Object,
    ByRef KeyCode As Short,
    ByRef Shift As Short)

        If Not (ctlControl Is Nothing) Then
            If KeyCode <> System.Windows.Forms.Keys.ShiftKey Then
                If (TypeOf ctlControl Is UnoEETextBox Or TypeOf ctlControl Is System.Windows.Forms.MaskedTextBox) Then

                    Select Case KeyCode
                        Case Is <= 47,
                                System.Windows.Forms.Keys.NumLock,
                                112 To 127

                        Case Else
                            If ctlControl.MaxLength > 0 And Len(ctlControl.Text) >= ctlControl.MaxLength Then
                                System.Windows.Forms.SendKeys.Send("{TAB}")
                            End If
                    End Select
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' On any error, control jumps to the Return, giving back a grid that may be only partly
    ''' configured.
    ''' </summary>
    Public Function CrearYConfigurarGrilla(
    ByRef Propiedades As PROPIEDADESGRILLA) As UnoeeDataGridView

        On Error GoTo ErrCrearYConfigurarGrilla

        pubStrBusca = ""

        Dim grd As UnoeeDataGridView

        grd = New UnoeeDataGridView
        ' The grid is added to the parent first, so it exists there before positioning. TabStop is
        ' off and TabIndex follows the owner, so focus stays on the input.
        Propiedades.Parent.Controls.Add(grd)
        With grd
            .TabStop = False
            .TabIndex = Propiedades.TabIndex + 1
            .BringToFront()
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = True
            .AllowUserToResizeRows = False
            .MultiSelect = False
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .RowHeadersVisible = False
            .CellBorderStyle = DataGridViewCellBorderStyle.None
            .ColumnHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .Font = Propiedades.Font
            ' Data is bound and the grid positioned before it is made visible.
            LLenarGrillaLista(grd, Propiedades)
            .Visible = True
        End With

ErrCrearYConfigurarGrilla:
        Return grd
    End Function

    ''' <summary>
    ''' Binds the recordset, places the grid, then hides the first bound column. The column must
    ''' exist by then, so an empty schema would throw here.
    ''' </summary>
    Public Sub LLenarGrillaLista(ByRef grd As UnoeeDataGridView, ByRef Propiedades As PROPIEDADESGRILLA)


        With grd
            .DataSourceExt = Propiedades.DataSource
            PosicionControlGrilla(grd, Propiedades)

            .Columns(0).Visible = False

        End With
    End Sub

    ''' <summary>
    ''' Left is LeftUserControl when aligned to the button, otherwise shifted by the id box: 100 +
    ''' 20 = 120. For a single level, Top is TopUserControl plus the id box height (50 + 21 = 71),
    ''' which puts the list just below that box. With DosNIveles, Top is left unchanged. Errors are
    ''' swallowed, keeping any settings already applied.
    ''' </summary>
    Private Sub PosicionControlGrilla(ByRef grd As UnoeeDataGridView,
    ByRef Propiedades As PROPIEDADESGRILLA)
        On Error GoTo ErrPosicionControlGrilla

        With grd
            If Propiedades.Alinear = ctlEntidad.EnumAlinearGrilla.EnumAlinearAlBoton Then
                .Left = Propiedades.LeftUserControl
            Else
                .Left = Propiedades.LeftUserControl + Propiedades.ctlId.Left
            End If

            If Propiedades.DosNIveles = True Then
            Else
                .Top = Propiedades.TopUserControl + Propiedades.ctlId.Height
            End If

        End With

        Exit Sub
ErrPosicionControlGrilla:

        Exit Sub

    End Sub

    '--------------------------
    ' Retira el & y los ... del
    ' caption
    Public Function TituloForma(StrCaption As String) As String

        ' Example: "&Guardar ..." becomes "Guardar". Only the first & is removed.
        Dim StrTitulo As String
        Dim strSufLeft As String
        Dim i As Integer

        'Obtener el texto del Title
        StrTitulo = Trim(StrCaption)

        'Eliminar el &
        i = InStr(StrTitulo, "&")
        If (i <> 0) Then
            StrTitulo = Mid(StrTitulo, 1, i - 1)
            ' The tail comes from the trimmed original caption, which has the same offsets as
            ' StrTitulo.
            StrTitulo = StrTitulo & Mid(Trim(StrCaption), i + 1)
        End If

        'Eliminar los "..." al final del titulo.
        strSufLeft = Right(StrTitulo, 3)
        ' The suffix is compared after trimming, and the result is trimmed again, so any space
        ' before the dots goes too.
        If StrComp(Trim(strSufLeft), "...") = 0 Then
            StrTitulo = Trim(Mid(StrTitulo, 1, Len(StrTitulo) - 3))
        End If

        'Return con el titulo
        Return StrTitulo

    End Function

    ''' <summary>
    ''' Sums column widths starting at index 1, skipping the column that LLenarGrillaLista hides,
    ''' then adds the vertical scroll bar width. Widths 40, 80 and 120 give 200 plus the scroll bar.
    ''' </summary>
    Private Function CalcularTamanoGrilla(ByRef TDBGrid As UnoeeDataGridView) As Integer

        Dim Tamaño As Integer, i As Short
        With TDBGrid

            For i = 1 To .Columns.Count - 1
                Tamaño = Tamaño + .Columns.Item(i).Width
            Next i
        End With

        Return Tamaño + SystemInformation.VerticalScrollBarWidth

    End Function

    ''' <summary>
    ''' Backspace passes through. Any other non-numeric character triggers a beep and comes back as
    ''' ChrW(0), so the caller can drop the keystroke.
    ''' </summary>
    Public Function EsNumero(KeyAscii As Char) As Char
        On Error GoTo ErrEsNumero

        Select Case KeyAscii
            Case ChrW(System.Windows.Forms.Keys.Back)
                'Retorno backspace.
            Case Else
                If Not IsNumeric(KeyAscii) Then
                    Beep()
                    KeyAscii = ChrW(0)
                End If
        End Select

        Return KeyAscii

ErrEsNumero:
    End Function

    ''' <summary>
    ''' Rounds by formatting the value to the given number of decimals and parsing the text back,
    ''' e.g. 3.14159 with 2 gives 3.14.
    ''' </summary>
    Public Function RoundUnoEE(Valor As Double, Optional Decimales As Integer = 0) As Double
        RoundUnoEE = CDbl(FormatNumber(Valor, Decimales))
    End Function

    ''' <summary>
    ''' The control is late-bound, so any object with these properties works. With no display
    ''' format, the edit format plus ";;" is used for display.
    ''' </summary>
    Public Sub FormatearCtlCantidad(ByRef ctlRCantidad As Object, strVFormato As String, intVDecimales As Short, Optional ByRef dblVDefault As Double = 0, Optional ByRef strVDisplayFormat As String = "")
        With ctlRCantidad
            If GblEsBlanco(strVDisplayFormat) Then
                .DisplayFormat = strVFormato & ";;" & ""
            Else
                .DisplayFormat = strVDisplayFormat
            End If
            .Format = strVFormato
            .NumeroDecimales = intVDecimales
            .Value = dblVDefault
        End With
    End Sub

    ''' <summary>
    ''' Any error while reading, for example a missing field, yields vntDefault instead of throwing.
    ''' </summary>
    Public Function LeerDatoADOExt(rec As UnoEEDatos.clsRecordset,
    strName As String,
    Optional vntDefault As Object = Nothing) As Object

        On Error GoTo ErrLeer


        Return GblLeerDatoADO(rec, strName, vntDefault, Nothing)

ErrLeer:

        Return vntDefault

    End Function



    ''' <summary>
    ''' Errors are suppressed throughout. If the framework SendKeys fails, the same keys are sent
    ''' through the WScript.Shell COM object.
    ''' </summary>
    Public Sub NuestroSendKeys(ByRef pvstrTecla As String, Optional ByRef pvblnWait As Boolean = False)
        On Error Resume Next
        My.Computer.Keyboard.SendKeys(pvstrTecla, pvblnWait)
        If Err.Number <> 0 Then
            Err.Clear()
            Dim objShell As Object
            objShell = CreateObject("wscript.shell")
            objShell.SendKeys(pvstrTecla, pvblnWait)
            objShell = Nothing
        End If
    End Sub



    ''' <summary>
    ''' Only letters, digits, numpad digits and space extend strBusca and search. Any other key just
    ''' returns the current position. Any error returns 0.
    ''' </summary>
    Public Function SeleccionarDato(ByRef KeyCode As Short,
    ByRef strColumnaDef As String,
    ByRef strBusca As String,
    ByRef AdoRecordset As UnoEEDatos.clsRecordset) As Integer

        'Descripción de funciones
        On Error GoTo ErrBuscar


        'Se agrega ajuste para validar si el keycode corresponde a los números del numpad
        'ya que los keys de la configuración original corresponden a los números del teclado alfanumerico
        'y en la condición se valida => 96 <= KeyCode <= 105 dado que la diferencia entre en numeros del numpad y los del
        'teclado alfanumérico es de 48 se realiza un ajuste al valor del numPad dentro de la condición para
        'que sea compatible con la función  Chr() más adelante.
        If (Keys.A <= KeyCode And KeyCode <= Keys.Z) Or
        (Keys.D0 <= KeyCode And KeyCode <= Keys.D9) Or
        (96 <= KeyCode And KeyCode <= 105) Or
        KeyCode = Keys.Space Then
            If (96 <= KeyCode And KeyCode <= 105) Then KeyCode = KeyCode - 48
            strBusca = strBusca & Chr(KeyCode) 'Juntar lo que van tecleando.
            ' The search restarts from the first row each time, matching the whole accumulated
            ' text rather than continuing from the last hit.
            AdoRecordset.MoveFirst(False, True)    'Saber de donde parte a revizar.

            Select Case CShort(AdoRecordset.Fields(strColumnaDef, False).Type)
                Case DbType.VarNumeric,
                        DbType.Int16,
                        DbType.Int32,
                        DbType.Int64,
                        DbType.Decimal,
                        DbType.Double

                    ' Numeric columns find the first value greater than the typed number, then
                    ' step back one row. With values 5, 12 and 20 and "12" typed, Find stops on 20
                    ' and MovePrevious lands on 12.
                    AdoRecordset.Find(strColumnaDef & " > " & strBusca, 0,
                    UnoEEDatos.clsRecordset.SearchDirectionEnum.adSearchForward,
                    UnoEEDatos.clsRecordset.pubEnumStart.adBookmarkCurrent)
                    AdoRecordset.MovePrevious(False)
                Case Else
                    ' Text columns use a LIKE prefix match, so "AB" finds the first row starting
                    ' with AB.
                    AdoRecordset.Find(strColumnaDef & " like '" & strBusca & "*'", 0,
                    UnoEEDatos.clsRecordset.SearchDirectionEnum.adSearchForward,
                    UnoEEDatos.clsRecordset.pubEnumStart.adBookmarkCurrent)

            End Select

        End If

        Return AdoRecordset.AbsolutePosition 'saber en donde se quedo.

ErrBuscar:

        Return 0

    End Function

    ''' <summary>
    ''' Builds the resource key from the number, e.g. 105 becomes "str105". ResourceManager returns
    ''' Nothing when the key is missing.
    ''' </summary>
    Public Function LoadResString(ByRef vIntRecurso As Object) As Object
        Dim strRecurso As String
        Dim strNombreConstante As String
        strNombreConstante = "str" & vIntRecurso
        strRecurso = My.ctlEntidadResource.ctlEntidadResource.ResourceManager.GetString(strNombreConstante)
        Return strRecurso
    End Function
End Module
