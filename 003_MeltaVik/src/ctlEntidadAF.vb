' A Windows Forms user control for entering an entity code in one of two modes, chosen by the
' button captions "&Activo fijo" and "&Referencia", together with a sub-code and a description,
' and for filling them from lookups that the host performs. Each lookup raises ConsultarEntidad.
' DisplayControl then reads pubRecEntidad: with one row it fills the fields directly, otherwise it
' shows frmEntidadVb6 so one can be chosen, and it ends by raising EntidadSeleccionada,
' EntidadNoExiste or Cancelar. Two change flags record whether the ID, or the sub-code and
' description pair, was edited since the last programmatic write; the first edit clears the
' dependent fields and raises LimpioEntidad. With ForzarExista on, leaving a field or clicking the
' button only records a pending lookup in prvIntControlInicial, and LeerDatosActivo runs it later
' and moves focus. Otherwise, validation queries at once.
Option Strict Off
Option Explicit On

Imports UnoEEGeneral.clsGenerales
Imports UnoEEGeneral.ModFuncionesGenerales
Imports UnoEEDatos
Imports MeltaVik.ctlEntidadItem
Imports MeltaVik.ModEntidad
Imports MeltaVik.ctlEntidad
<System.ComponentModel.Designer(GetType(MeltaVik.CtlEntidadDesigner))> _
Partial Public Class ctlEntidadAF
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Button captions that also act as mode keys. ModoEntidad, cmdCambiarEntidad_Click and the
    ''' Ctrl-F/Ctrl-R handler compare the trimmed cmdEntidad.Text with these exact strings,
    ''' ampersand included, so editing one changes which mode is detected.
    ''' </summary>
    Private Const m_def_AF As String = "&Activo fijo"
    Private Const m_def_Ref As String = "&Referencia"

    Private Const m_def_EntidadDefault = 0

    ''' <summary>
    ''' Limits applied to txtID on each mode switch. Nine matches the nine-digit padding the ID
    ''' setter gives to numeric values, and a reference may be up to twenty characters long.
    ''' </summary>
    Private Const m_def_MaxLengtAF = 9
    Private Const m_def_MaxLengtRef = 20

    'Variables temporales propiedades UserControl
    Private Const m_def_WidthCmdCambiarEnt As Double = 20
    Private Const m_def_LeftCmdCambiarEnt As Double = 116
    Private Const m_def_HelpContexIdCmdCambiarEnt = 0

    'Variables temporales propiedades normales 
    Private Const m_def_Caption As String = "&Activo fijo"


    Private Const m_def_EnabledModoAF As Boolean = True
    Private Const m_def_EnabledModoReferencia As Boolean = True

    Private Const m_def_OrdenInicial As Short = 0

    Private Const m_def_intIdMaxLength As Integer = 9
    Private Const m_def_intIdAdicionMaxLength As Integer = 3
    Private Const m_def_intDescripcionMaxlength As Integer = 40

    ''' <summary>
    ''' EsNumero's result is compared with this value; a key for which EsNumero returns vbNullChar
    ''' is swallowed in the numeric boxes.
    ''' </summary>
    Private Const m_def_CharEsNumeroComparar As String = vbNullChar

    ''' <summary>
    ''' KeyChar value of Ctrl-F. Ctrl-R is computed inline as Asc("R") - 64, which is 82 - 64 = 18.
    ''' </summary>
    Private Const m_def_IntKeypressCtrlF As Integer = 6

    Private prvLngRowid As Long


    ''' <summary>
    ''' Marks which action left a lookup pending. EnumAFControlNada is 0, so code that tests the
    ''' value as a Boolean ("If prvIntControlInicial Then") treats only Nada as nothing pending.
    ''' </summary>
    Private Enum EnumAFControl
        EnumAFControlNada
        EnumAFControlCmd
        EnumAFControlId
        EnumAFControlIdAdicion
        EnumAFControlDesc
    End Enum

#Region "Declaraciones"

    ''' <summary>
    ''' Recordset read by DisplayControl, LLenarControles and CargarUnicaEntidad once the
    ''' ConsultarEntidad handlers return. The dialog path sets it to Nothing when done; the
    ''' single-row path leaves it set.
    ''' </summary>
    Public pubRecEntidad As clsRecordset

    ''' <summary>
    ''' True once the ID text has changed since the ID setter or a fill last reset it; the first
    ''' change after a reset clears Rowid, sub-code and description. It starts True, so the first
    ''' text written does not clear anything.
    ''' </summary>
    Private prvBlnHayCambioIdAF As Boolean
    ''' <summary>
    ''' Same role for the sub-code and description pair. The Desc setter and LLenarControles reset
    ''' it, and it starts False.
    ''' </summary>
    Private prvBlnHayCambioIdAF_Adic As Boolean
    ''' <summary>
    ''' Set by DisplayControl when no valid recordset came back; each reader resets it after acting
    ''' on it.
    ''' </summary>
    Private prvNoExisteEntidad As Boolean
    ''' <summary>
    ''' While True, the change handlers do not raise LimpioEntidad, and LLenarControles calls Clear
    ''' before it fills.
    ''' </summary>
    Private prvHayCambioClick As Boolean
    ''' <summary>
    ''' Pending-lookup marker. It is set when a field is left or the button is clicked. It is
    ''' consumed by LeerDatosActivo from the next GotFocus inside the control or from
    ''' UserControl_ExitFocus, and it is also checked by PierdeFocoControl.
    ''' </summary>
    Private prvIntControlInicial As EnumAFControl

    Private prvBlnForzarExista As Boolean
    Private prvBlnDispararLimpioEntidad As Boolean
    Private prvBlnDispararEntidadSeleccionada As Boolean
    Private prvBlnDosNiveles As Boolean
    ''' <summary>
    ''' Column positions in pubRecEntidad for the row id, ID, sub-code and description; the defaults
    ''' are 0, 1, 2 and 3.
    ''' </summary>
    Private prvIntNumParametroRowid As Integer
    Private prvIntNumParametroId As Integer
    Private prvIntNumParametroIdAdicion As Integer
    Private prvIntNumParametroDesc As Integer

    Private prvIntOrdenInicial As ctlEntidadVb6.EnumOrdenInicial
    Private prvStrTitulo As String
    Private prvIntTipoDeEntidad As Integer

    Private prvBlnVisibleDesc As Boolean

    Private m_LeftCmdCambiarEnt As Long

    Private m_EnabledModoAF As Boolean

    Private m_EnabledModoReferencia As Boolean

    ''' <summary>
    ''' Values returned by ModoEntidad; EnumEntidadNinguno comes back when the button caption
    ''' matches neither mode caption.
    ''' </summary>
    Enum pubEnumEntidadAF
        EnumEntidadNinguno = 0
        EnumEntidadAF = 1
        EnumEntidadRef = 18
    End Enum
    Private m_ModoEntidadAF As pubEnumEntidadAF

    Private prvHelpContextId As Integer
    Private prvlngIDayuda As Long
    Private prvIntIndex As Short

    ''' <summary>
    ''' Layout gate: UserControl_Resize does nothing until UserControl_InitProperties sets this at
    ''' its end, so the designer's first sizing and the defaults written before that do not run the
    ''' layout chain.
    ''' </summary>
    Private prvBlnEjecutarResize As Boolean

#End Region


    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '
    ' Para familiarizarse con los eventos disponibles para el desarrollo de UserControl
    ' visite la siguiente dirección web de MSDN:
    '               ms-help://MS.VSCC.v80/MS.MSDN.v80/dv_vstechart/html/2889e101-92ad-4e4e-a881-a1520a532fb0.htm
    '
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++


#Region "Declaraciones Eventos"

    Event Click(ByVal Sender As Object, ByVal e As System.EventArgs)
    Event DblClick(ByVal Sender As Object, ByVal e As System.EventArgs)
    Event LostFocusId()
    Event LostFocusIdAdicion()
    Event LostFocusDesc()

    Event LimpioEntidad()

    Event EntidadNoExiste()
    Event EntidadSeleccionada()
    ''' <summary>
    ''' Raised before every lookup with a kind of 0, 1 or 2; DisplayControl then works on whatever
    ''' pubRecEntidad holds once the handlers return.
    ''' </summary>
    Event ConsultarEntidad(ByRef TipoDeConsulta As Short)
    ''' <summary>
    ''' Handlers may set the argument to False. Every raiser starts it at True and skips its lookup
    ''' logic when it comes back False.
    ''' </summary>
    Event ControlActivo(ByRef CausesValidation As Boolean)


    Event ChangeId()
    Event ChangeIdAdicion()
    Event ChangeDesc()


    '''2.0a 01/04/2012
    Event Cancelar()

    ''' <summary>
    ''' Raised after a mode switch only when the mode really changed, and only after the fields have
    ''' been cleared.
    ''' </summary>
    Event CambioModoEntidad(ByRef ModoAnterior As ctlEntidadItem.EnumEntidad, ByRef ModoActual As ctlEntidadItem.EnumEntidad)

    Event KeyDown(ByVal Sender As Object, ByVal e As KeyEventArgs) '2.1.0
    Event KeyPress(ByVal Sender As Object, ByVal e As KeyPressEventArgs) '2.1.0
    Event KeyUp(ByVal Sender As Object, ByVal e As KeyEventArgs) '2.1.0

#End Region


    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '    MACROS CONTROL USUARIO
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
#Region "MACROS CONTROL USUARIO"
#Region "Inicialización objeto Userform de Visual Basic."
    ''' <summary>
    ''' The flags are set before the property routines because the setters those routines call write
    ''' the text boxes and fire the change handlers, which read these flags.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Llamada requerida por el Diseñador
        InitializeComponent()
        prvBlnHayCambioIdAF = True

        prvBlnHayCambioIdAF_Adic = False

        prvHayCambioClick = False
        prvBlnEjecutarResize = False

        prvIntControlInicial = EnumAFControl.EnumAFControlNada
        ' Defaults come first. UserControl_ReadProperties then reapplies each current value or a
        ' fallback and lays out the description row through MoverDescripcion.
        UserControl_InitProperties()

        UserControl_ReadProperties()

    End Sub

    ''' <summary>
    ''' With On Error Resume Next, a failing assignment is skipped and the remaining ones still run.
    ''' </summary>
    Private Sub UserControl_InitProperties()
        On Error Resume Next

        prvBlnVisibleDesc = True

        prvStrTitulo = "Consulta"
        prvIntOrdenInicial = ctlEntidadVb6.EnumOrdenInicial.EnumOrdenDefault

        prvIntNumParametroRowid = 0

        prvIntNumParametroId = 1
        prvIntNumParametroIdAdicion = 2
        prvIntNumParametroDesc = 3

        prvBlnDosNiveles = False


        prvBlnDispararEntidadSeleccionada = True
        prvBlnDispararLimpioEntidad = True
        prvBlnForzarExista = True


        m_LeftCmdCambiarEnt = m_def_LeftCmdCambiarEnt

        CaptionCommand = m_def_Caption

        m_EnabledModoAF = m_def_EnabledModoAF

        m_EnabledModoReferencia = m_def_EnabledModoReferencia

        m_ModoEntidadAF = pubEnumEntidadAF.EnumEntidadAF


        MaxLengthtxtId = m_def_intIdMaxLength
        '''purchase
        MaxLengthtxtIdAdicion = m_def_intIdAdicionMaxLength
        MaxLengthtxtDesc = m_def_intDescripcionMaxlength


        prvBlnEjecutarResize = True

    End Sub

    ''' <summary>
    ''' Each IIf keeps the current value when it converts to True and otherwise writes the fallback;
    ''' IIf evaluates both arguments. Under On Error Resume Next, a line whose conversion fails is
    ''' skipped without stopping the rest. The width and position setters call UserControl_Resize,
    ''' which now lays out because InitProperties has enabled it.
    ''' </summary>
    Private Sub UserControl_ReadProperties()
        On Error Resume Next

        ToolTipTextCommand = IIf(ToolTipTextCommand, ToolTipTextCommand, "")

        ToolTipTextTxtID = IIf(ToolTipTextTxtID, ToolTipTextTxtID, "")

        ToolTipTextTxtIdAdicion = IIf(ToolTipTextTxtIdAdicion, ToolTipTextTxtIdAdicion, "")
        ToolTipTexttxtDesc = IIf(ToolTipTexttxtDesc, ToolTipTexttxtDesc, "")

        cmdCambiarEntidad.Width = IIf(WidthCmdCambiarEnt, WidthCmdCambiarEnt, m_def_WidthCmdCambiarEnt)
        m_LeftCmdCambiarEnt = IIf(LeftCmdCambiarEnt, LeftCmdCambiarEnt, m_def_LeftCmdCambiarEnt)
        ' The button is moved only when LeftCmdCambiarEnt converts to True; otherwise it keeps its
        ' designer position.
        cmdCambiarEntidad.Left = IIf(LeftCmdCambiarEnt, LeftCmdCambiarEnt, cmdCambiarEntidad.Left)
        cmdCambiarEntidad.HelpContextId = IIf(HelpContexIdCmdCambiarEnt, HelpContexIdCmdCambiarEnt, 0)

        WidthCommand = IIf(WidthCommand, WidthCommand, 80)

        WidthtxtId = IIf(WidthtxtId, WidthtxtId, 123)
        WidthtxtIdAdicion = IIf(WidthtxtIdAdicion, WidthtxtIdAdicion, 28)


        LeftId = IIf(LeftId, LeftId, 83)
        LeftTxtIdAdicion = IIf(LeftTxtIdAdicion, LeftTxtIdAdicion, 200)
        LeftDesc = IIf(LeftDesc, LeftDesc, 187)

        Enabled = IIf(Enabled, Enabled, True)

        HelpContextIdCommand = IIf(HelpContextIdCommand, HelpContextIdCommand, 0)
        HelpContextIdTxtId = IIf(HelpContextIdTxtId, HelpContextIdTxtId, 0)
        HelpContextIdTxtIdAdicion = IIf(HelpContextIdTxtIdAdicion, HelpContextIdTxtIdAdicion, 0)
        HelpContextIdTxtDesc = IIf(HelpContextIdTxtDesc, HelpContextIdTxtDesc, 0)

        MaxLengthtxtId = IIf(MaxLengthtxtId, MaxLengthtxtId, m_def_intIdMaxLength)

        '''purchase
        MaxLengthtxtIdAdicion = IIf(MaxLengthtxtIdAdicion, MaxLengthtxtIdAdicion, m_def_intIdAdicionMaxLength)
        MaxLengthtxtDesc = IIf(MaxLengthtxtDesc, MaxLengthtxtDesc, m_def_intDescripcionMaxlength)

        VisibleDesc = IIf(VisibleDesc, VisibleDesc, True)

        CaptionCommand = IIf(CaptionCommand, CaptionCommand, "...")

        TituloLbl = IIf(TituloLbl, TituloLbl, "Descripción:")

        TabStop = IIf(TabStop, TabStop, True)


        prvStrTitulo = IIf(Titulo, Titulo, "Consulta")
        prvIntTipoDeEntidad = IIf(TipoDeEntidad, TipoDeEntidad, m_def_EntidadDefault)

        prvIntOrdenInicial = IIf(OrdenInicial, OrdenInicial, m_def_OrdenInicial)


        prvIntNumParametroRowid = IIf(NumParametroRowid, NumParametroRowid, 0)

        prvIntNumParametroId = IIf(NumParametroId, NumParametroId, 1)
        prvIntNumParametroIdAdicion = IIf(NumParametroIdAdicion, NumParametroIdAdicion, 2)
        prvIntNumParametroDesc = IIf(NumParametroDesc, NumParametroDesc, 3)


        prvBlnDosNiveles = IIf(DosNIveles, DosNIveles, False)
        prvBlnDispararEntidadSeleccionada = IIf(DispararEntidadSeleccionada, DispararEntidadSeleccionada, True)
        prvBlnDispararLimpioEntidad = IIf(DispararLimpioEntidad, DispararLimpioEntidad, True)
        prvBlnForzarExista = IIf(ForzarExista, ForzarExista, True)

        ' Places the description on the ID row or below it, according to DosNIveles, before the
        ' remaining flags are read.
        MoverDescripcion(prvBlnDosNiveles)
        m_EnabledModoAF = IIf(EnabledModoAF, EnabledModoAF, True)

        m_EnabledModoReferencia = IIf(EnabledModoReferencia, EnabledModoReferencia, True)

        ' Falls back to the field's current value, which UserControl_InitProperties set to the AF
        ' mode.
        m_ModoEntidadAF = IIf(ModoEntidadAF, ModoEntidadAF, m_ModoEntidadAF)

    End Sub

    Private Sub ctlEntidadAF_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        UserControl_Resize()
    End Sub


    ''' <summary>
    ''' Stretches the description to the control's right edge, then either chains the single-row
    ''' parts or sizes the control to the two-row layout. Example: with Me.Width 400, txtDesc.Left
    ''' 187 and txtDesc.Width 150, the right edge is at 337, so the width grows by 63 to 213 and the
    ''' right edge lands on 400.
    ''' </summary>
    Private Sub UserControl_Resize()
        On Error Resume Next
        If prvBlnEjecutarResize Then
            txtDesc.Width = _
                  txtDesc.Width + _
                  (Me.Width - _
                   (txtDesc.Left + txtDesc.Width))

            ' Single row: every part takes the control's height, and each part starts one pixel
            ' after the one before it. With cmdEntidad at Left 0 and Width 80, and widths 20, 123
            ' and 28, the lefts come out as 81, 102, 226 and 255. This replaces any positions
            ' written through LeftId, LeftTxtIdAdicion, LeftDesc or LeftCmdCambiarEnt.
            If Not DosNIveles Then
                cmdEntidad.Height = Me.Height
                cmdCambiarEntidad.Height = Me.Height
                txtIdAdicion.Height = Me.Height
                txtID.Height = Me.Height

                txtDesc.Height = Me.Height

                cmdCambiarEntidad.Left = cmdEntidad.Width + cmdEntidad.Left + 1
                txtID.Left = cmdCambiarEntidad.Left + cmdCambiarEntidad.Width + 1
                txtIdAdicion.Left = txtID.Left + txtID.Width + 1
                txtDesc.Left = txtIdAdicion.Left + txtIdAdicion.Width + 1
            Else
                ' Two rows: the height follows the description's bottom edge, and the Double sum
                ' is converted to the Integer Height on assignment.
                Me.Height = txtDesc.Top + txtDesc.Height + 2.66

            End If

        End If

    End Sub


#End Region

    Private Sub UserControl_EnterFocus()
        cmdEntidad.TabStop = True
    End Sub

    ''' <summary>
    ''' Turns off the button tab stops that UserControl_EnterFocus turned on, and runs any lookup
    ''' still pending when focus leaves the control.
    ''' </summary>
    Private Sub UserControl_ExitFocus()
        cmdEntidad.TabStop = False
        cmdCambiarEntidad.TabStop = False
        If prvIntControlInicial Then LeerDatosActivo()
        prvIntControlInicial = EnumAFControl.EnumAFControlNada

    End Sub

    ''' <summary>
    ''' Shared by the KeyPress handlers of the three text boxes. Ctrl-F and Ctrl-R switch mode only
    ''' when that mode is enabled. Any other key leaves the caption as it was, so the mode
    ''' comparison finds no change.
    ''' </summary>
    Private Sub UserControl_KeyPress(ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)

        Dim ModoAnterior As ctlEntidadItem.EnumEntidad
        Dim modoActual As ctlEntidadItem.EnumEntidad

        ModoAnterior = ModoEntidad()
        Select Case Convert.ToInt32(eventArgs.KeyChar)
            Case m_def_IntKeypressCtrlF ' Ctrl-F.
                If m_EnabledModoAF Then cmdEntidad.Text = m_def_AF : txtID.MaxLength = m_def_MaxLengtAF
            ' Asc("R") - 64 is 18, the KeyChar that Ctrl-R produces.
            Case Asc("R") - 64 ' Ctrl-R.
                If m_EnabledModoReferencia Then cmdEntidad.Text = m_def_Ref : txtID.MaxLength = m_def_MaxLengtRef

        End Select

        CaptionCommand = cmdEntidad.Text
        modoActual = ModoEntidad()

        ' A switch empties ID, sub-code, description and Rowid through Clear before the host is
        ' told, so the host sees empty fields.
        If ModoAnterior <> modoActual Then
            Clear()
            RaiseEvent CambioModoEntidad(ModoAnterior, modoActual)
        End If


    End Sub

    Private Sub UserControl_KeyDownByVal(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        RaiseEvent KeyDown(eventSender, eventArgs)
    End Sub

    ''' <summary>
    ''' NuestroKeyUp receives the inner control that has focus before the host's KeyUp handlers run.
    ''' </summary>
    Private Sub UserControl_KeyUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        NuestroKeyUp(Me.ActiveControl, eventArgs.KeyCode, eventArgs.Shift)
        RaiseEvent KeyUp(eventSender, eventArgs)
    End Sub

    Public Overrides Property Font() As System.Drawing.Font
        Get
            Font = MyBase.Font
        End Get

        Set(ByVal New_Font As System.Drawing.Font)
            MyBase.Font = New_Font
            cmdEntidad.Font = New_Font

            txtIdAdicion.Font = New_Font

            txtID.Font = New_Font

            txtDesc.Font = New_Font
        End Set
    End Property

    '''''''''
    <System.ComponentModel.Browsable(False)> _
    Public Property ToolTipTextCommand() As String

        Get
            ToolTipTextCommand = toolTipCtlEntidadAF.GetToolTip(cmdEntidad)
        End Get
        Set(ByVal NuevoToolTipTextCommand As String)
            toolTipCtlEntidadAF.SetToolTip(cmdEntidad, NuevoToolTipTextCommand)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property ToolTipTextTxtID() As String

        Get
            ToolTipTextTxtID = toolTipCtlEntidadAF.GetToolTip(txtID)
        End Get
        Set(ByVal NuevoToolTipTextId As String)
            toolTipCtlEntidadAF.SetToolTip(txtID, NuevoToolTipTextId)
        End Set
    End Property

    '''''''''


    <System.ComponentModel.Browsable(False)> _
    Public Property ToolTipTexttxtDesc() As String

        Get
            ToolTipTexttxtDesc = toolTipCtlEntidadAF.GetToolTip(txtDesc)
        End Get
        Set(ByVal NuevoToolTipTextText As String)
            toolTipCtlEntidadAF.SetToolTip(txtDesc, NuevoToolTipTextText)
        End Set
    End Property

    ''''''''''


    <System.ComponentModel.Browsable(False)> _
    Public Property MaxLengthtxtId() As Integer
        Get
            MaxLengthtxtId = txtID.MaxLength
        End Get

        Set(ByVal value As Integer)
            txtID.MaxLength = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property MaxLengthtxtDesc() As Integer
        Get
            MaxLengthtxtDesc = txtDesc.MaxLength
        End Get

        Set(ByVal value As Integer)
            txtDesc.MaxLength = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property WidthCommand() As Integer
        Get
            WidthCommand = cmdEntidad.Width
        End Get
        Set(ByVal newWidthCommand As Integer)
            cmdEntidad.Width = newWidthCommand
            Call UserControl_Resize()
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property WidthtxtId() As Integer
        Get
            WidthtxtId = txtID.Width
        End Get

        Set(ByVal value As Integer)
            txtID.Width = value
            'colocamos al descripción
            Call UserControl_Resize()
        End Set
    End Property


    <System.ComponentModel.Browsable(False)> _
    Public Property HelpContextIdCommand() As Integer
        Get

            HelpContextIdCommand = cmdEntidad.HelpContextId
        End Get

        Set(ByVal value As Integer)
            cmdEntidad.HelpContextId = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property HelpContextIdTxtId() As Integer
        Get

            HelpContextIdTxtId = txtID.HelpContextId
        End Get

        Set(ByVal value As Integer)
            txtID.HelpContextId = value
        End Set
    End Property


    <System.ComponentModel.Browsable(False)> _
    Public Property HelpContextIdTxtDesc() As Integer

        Get

            HelpContextIdTxtDesc = txtDesc.HelpContextId
        End Get


        Set(ByVal value As Integer)
            txtDesc.HelpContextId = value
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean
        Get
            Enabled = MyBase.Enabled
        End Get


        Set(ByVal value As Boolean)
            MyBase.Enabled = value
            cmdEntidad.Enabled = value
            txtID.Enabled = value
            txtIdAdicion.Enabled = value
            txtDesc.Enabled = value
        End Set
    End Property

    Public Overloads Property TabStop() As Boolean

        Get
            TabStop = MyBase.TabStop
        End Get

        Set(ByVal value As Boolean)
            MyBase.TabStop = value
        End Set
    End Property

    Public Property Titulo() As String

        Get

            Titulo = prvStrTitulo
        End Get

        Set(ByVal New_Titulo As String)
            prvStrTitulo = New_Titulo
        End Set

    End Property

    ''' <summary>
    ''' The getter trims; the setter pads numeric values and marks the ID as not edited.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property ID() As String
        Get
            ID = Trim(txtID.Text)
        End Get

        Set(ByVal value As String)
            ' Emptying the box first fires txtID_Change. If the ID flag was False, this clears
            ' Rowid, sub-code and description and sets the flag, and the second write then only
            ' raises ChangeId. The flag is set back to False at the end, so the next user
            ' keystroke is the one that clears the dependent fields.
            txtID.Text = ""
            Dim test = value
            Dim num As Integer = 0
            If Integer.TryParse(test, num) Then


                ' Values that parse as Integer are written with at least nine digits, so "42"
                ' becomes "000000042". Text that does not parse, including numbers beyond the
                ' Integer range, is written as given.
                txtID.Text = String.Format("{0:00000000#}", CInt(value))
            Else
                txtID.Text = value
            End If

            prvBlnHayCambioIdAF = False
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property Id_Adicion() As String
        Get
            Id_Adicion = Trim(txtIdAdicion.Text)
        End Get

        Set(ByVal value As String)
            txtIdAdicion.Text = ""
            Dim test = value
            Dim num As Integer = 0
            If Integer.TryParse(test, num) Then
                ' Numeric sub-codes are padded to at least three digits, so "7" becomes "007".
                txtIdAdicion.Text = String.Format("{0:00#}", CInt(value))
            Else
                txtIdAdicion.Text = value
            End If
            ' The sub-code box stays enabled only while GblEsBlanco is False for both ID and
            ' sub-code; writing an empty sub-code, as Clear does, disables it.
            txtIdAdicion.Enabled = Not GblEsBlanco(txtID.Text) And Not GblEsBlanco(txtIdAdicion.Text)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property Desc() As String
        Get
            Desc = txtDesc.Text
        End Get

        Set(ByVal value As String)
            ' Emptying the box first fires txtDesc_Change, which on the first change since a reset
            ' clears the sub-code and Rowid. The second write can raise EntidadSeleccionada once
            ' both sub-code and description are filled. The flag is then reset so the value counts
            ' as unedited.
            txtDesc.Text = ""
            txtDesc.Text = value
            prvBlnHayCambioIdAF_Adic = False

        End Set

    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property Rowid() As Integer
        Get
            Rowid = prvLngRowid
        End Get

        Set(ByVal value As Integer)
            prvLngRowid = value

        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property TipoDeEntidad() As Short
        Get
            TipoDeEntidad = prvIntTipoDeEntidad
        End Get

        Set(ByVal value As Short)
            prvIntTipoDeEntidad = value
        End Set
    End Property

    Public Property OrdenInicial() As ctlEntidadVb6.EnumOrdenInicial
        Get
            OrdenInicial = prvIntOrdenInicial
        End Get

        Set(ByVal value As ctlEntidadVb6.EnumOrdenInicial)
            prvIntOrdenInicial = value
        End Set

    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property CaptionCommand() As String
        Get
            CaptionCommand = cmdEntidad.Text
        End Get

        Set(ByVal value As String)
            cmdEntidad.Text = value
        End Set
    End Property


    <System.ComponentModel.Browsable(False)> _
    Public Property VisibleDesc() As Boolean
        Get
            VisibleDesc = prvBlnVisibleDesc
        End Get
        Set(ByVal New_VisibleDesc As Boolean)

            prvBlnVisibleDesc = New_VisibleDesc
            txtDesc.Visible = prvBlnVisibleDesc
            Call UserControl_Resize()

        End Set

    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property LeftId() As Short
        Get
            LeftId = txtID.Left()
        End Get

        Set(ByVal value As Short)
            txtID.Left() = value
            'colocamos al descripción
            Call UserControl_Resize()
        End Set

    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property LeftDesc() As Short

        Get
            LeftDesc = txtDesc.Left()
        End Get

        Set(ByVal value As Short)
            txtDesc.Left() = value
            'colocamos al descripción
            Call UserControl_Resize()
        End Set
    End Property

    Public Property NumParametroRowid() As Short
        Get
            NumParametroRowid = prvIntNumParametroRowid
        End Get

        Set(ByVal value As Short)
            prvIntNumParametroRowid = value
        End Set
    End Property

    Public Property NumParametroId() As Short

        Get
            NumParametroId = prvIntNumParametroId
        End Get

        Set(ByVal value As Short)
            prvIntNumParametroId = value
        End Set
    End Property

    Public Property NumParametroIdAdicion() As Short

        Get
            NumParametroIdAdicion = prvIntNumParametroIdAdicion
        End Get


        Set(ByVal value As Short)
            prvIntNumParametroIdAdicion = value
        End Set
    End Property


    Public Property NumParametroDesc() As Short

        Get
            NumParametroDesc = prvIntNumParametroDesc
        End Get

        Set(ByVal value As Short)
            prvIntNumParametroDesc = value
        End Set
    End Property

    ''' <summary>
    ''' Setting this re-lays out the description at once through MoverDescripcion.
    ''' </summary>
    Public Property DosNIveles() As Boolean

        Get

            DosNIveles = prvBlnDosNiveles

        End Get

        Set(ByVal value As Boolean)

            prvBlnDosNiveles = value

            MoverDescripcion(prvBlnDosNiveles)



        End Set

    End Property

    Public Property TituloLbl() As String
        Get
            TituloLbl = lblDesc.Text
        End Get

        Set(ByVal value As String)
            lblDesc.Text = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property DispararEntidadSeleccionada() As Boolean
        Get
            DispararEntidadSeleccionada = prvBlnDispararEntidadSeleccionada
        End Get

        Set(ByVal value As Boolean)
            prvBlnDispararEntidadSeleccionada = value

        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property DispararLimpioEntidad() As Boolean
        Get
            DispararLimpioEntidad = prvBlnDispararLimpioEntidad
        End Get

        Set(ByVal value As Boolean)
            prvBlnDispararLimpioEntidad = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property ForzarExista() As Boolean
        Get
            ForzarExista = prvBlnForzarExista
        End Get

        Set(ByVal value As Boolean)
            prvBlnForzarExista = value
        End Set
    End Property
    '''purchase
    <System.ComponentModel.Browsable(False)> _
    Public Property HelpContextIdTxtIdAdicion() As Integer
        Get

            HelpContextIdTxtIdAdicion = txtIdAdicion.HelpContextId
        End Get

        Set(ByVal value As Integer)
            txtIdAdicion.HelpContextId = value
        End Set

    End Property


    <System.ComponentModel.Browsable(False)> _
    Public Property MaxLengthtxtIdAdicion() As Short
        Get
            MaxLengthtxtIdAdicion = txtIdAdicion.MaxLength
        End Get

        Set(ByVal value As Short)
            txtIdAdicion.MaxLength = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property LeftTxtIdAdicion() As Integer
        Get
            LeftTxtIdAdicion = txtIdAdicion.Left()
        End Get

        Set(ByVal value As Integer)
            txtIdAdicion.Left = value
            'colocamos al descripción
            Call UserControl_Resize()
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property ToolTipTextTxtIdAdicion() As String

        Get
            ToolTipTextTxtIdAdicion = toolTipCtlEntidadAF.GetToolTip(txtIdAdicion)
        End Get
        Set(ByVal value As String)
            toolTipCtlEntidadAF.SetToolTip(txtIdAdicion, value)
        End Set

    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Property WidthtxtIdAdicion() As Integer
        Get
            WidthtxtIdAdicion = txtIdAdicion.Width
        End Get

        Set(ByVal value As Integer)
            txtIdAdicion.Width = value
        End Set
    End Property


    Public Property WidthCmdCambiarEnt() As Integer
        Get
            WidthCmdCambiarEnt = cmdCambiarEntidad.Width
        End Get

        Set(ByVal value As Integer)
            cmdCambiarEntidad.Width = value
            'colocamos al descripción
            Call UserControl_Resize()
        End Set
    End Property

    ''' <summary>
    ''' The getter reads the button's actual position, and the setter also keeps the value in
    ''' m_LeftCmdCambiarEnt; in the single-row layout the Resize chain recomputes the position.
    ''' </summary>
    Public Property LeftCmdCambiarEnt() As Integer
        Get
            LeftCmdCambiarEnt = cmdCambiarEntidad.Left()
        End Get

        Set(ByVal value As Integer)
            m_LeftCmdCambiarEnt = value
            cmdCambiarEntidad.Left() = m_LeftCmdCambiarEnt
            'colocamos al descripción
            Call UserControl_Resize()
        End Set
    End Property

    Public Property ToolTipTextCmdCambiarEnt() As String
        Get
            ToolTipTextCmdCambiarEnt = toolTipCtlEntidadAF.GetToolTip(cmdCambiarEntidad)
        End Get

        Set(ByVal value As String)
            toolTipCtlEntidadAF.SetToolTip(cmdCambiarEntidad, value)
        End Set
    End Property

    Public Property HelpContexIdCmdCambiarEnt() As Integer
        Get
            HelpContexIdCmdCambiarEnt = cmdCambiarEntidad.HelpContextId
        End Get

        Set(ByVal value As Integer)
            cmdCambiarEntidad.HelpContextId = value
        End Set
    End Property

    Public Property EnabledModoAF() As Boolean
        Get
            EnabledModoAF = m_EnabledModoAF
        End Get

        Set(ByVal value As Boolean)
            m_EnabledModoAF = value
        End Set
    End Property

    Public Property EnabledModoReferencia() As Boolean
        Get
            EnabledModoReferencia = m_EnabledModoReferencia
        End Get

        Set(ByVal value As Boolean)
            m_EnabledModoReferencia = value
        End Set
    End Property

    ''' <summary>
    ''' The getter derives the mode from the button caption, not from m_ModoEntidadAF, so setting
    ''' this property does not change what it returns.
    ''' </summary>
    Public Property ModoEntidadAF() As pubEnumEntidadAF

        Get
            ModoEntidadAF = ModoEntidad()

        End Get

        Set(ByVal value As pubEnumEntidadAF)
            m_ModoEntidadAF = value

        End Set

    End Property

    Public Property HelpContextId() As Integer
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(ByVal value As Integer)
            prvHelpContextId = value
        End Set
    End Property

    Public Property WhatsThisHelpID() As Long
        Get
            WhatsThisHelpID = prvlngIDayuda
        End Get
        Set(ByVal value As Long)
            prvlngIDayuda = value
        End Set
    End Property

    Public Property Index() As Short
        Get
            Index = prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

#Region "Control ID"

    Private Sub txtID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.TextChanged
        txtID_Change()

    End Sub

    ''' <summary>
    ''' The mode keys are handled first, so Ctrl-F or Ctrl-R switches mode before the digit filter
    ''' runs. The filter applies only in AF mode, so references accept any character.
    ''' </summary>
    Private Sub txtID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtID.KeyPress
        UserControl_KeyPress(e)
        If ModoEntidad() = pubEnumEntidadAF.EnumEntidadAF Then
            If EsNumero(e.KeyChar) = m_def_CharEsNumeroComparar Then
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs on every change of the ID text, including the ones made by the setters.
    ''' </summary>
    Private Sub txtID_Change()

        ' First change since a reset: wipes Rowid, sub-code and description, whose setters fire
        ' their own change handlers, and disables the sub-code box. LimpioEntidad is raised only
        ' when prvHayCambioClick is False and DispararLimpioEntidad is True.
        If Not prvBlnHayCambioIdAF Then
            prvBlnHayCambioIdAF = True
            Rowid = 0
            Id_Adicion = ""
            Desc = ""

            Rowid = 0

            txtIdAdicion.Enabled = False
            If Not prvHayCambioClick And DispararLimpioEntidad Then
                RaiseEvent LimpioEntidad()
            End If
        End If

        RaiseEvent ChangeId()

    End Sub

    ''' <summary>
    ''' Publishes this box's help id and runs a lookup left pending by leaving another field or
    ''' clicking the button.
    ''' </summary>
    Private Sub txtID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.GotFocus
        HelpContextId = txtID.HelpContextId

        WhatsThisHelpID = txtID.HelpContextId

        If prvIntControlInicial Then LeerDatosActivo()
    End Sub

    Private Sub txtID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.LostFocus
        On Error GoTo L0

        ' PierdeFocoControl may query and fill the record; True means the entry is still
        ' incomplete, so focus returns to the ID box. LostFocusId is raised in every case, also
        ' after an error, through the L0 label.
        If PierdeFocoControl() Then txtID.Focus()

L0:
        RaiseEvent LostFocusId()
    End Sub

    Private Sub txtID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtID.Validating
        txtID_Validate(e.Cancel)
    End Sub


    Private Sub txtID_Validate(ByVal Cancel As Boolean)
        On Error GoTo L0

        Dim blnControl As Boolean

        ' The pending marker is cleared first. With ForzarExista, a changed non-blank ID is only
        ' marked, and the query runs later in LeerDatosActivo from the next field's GotFocus or
        ' from PierdeFocoControl. Without ForzarExista, a kind-2 lookup runs at once.
        prvIntControlInicial = EnumAFControl.EnumAFControlNada

        blnControl = True
        RaiseEvent ControlActivo(blnControl)

        If blnControl Then
            If ForzarExista Then
                If prvBlnHayCambioIdAF And Not GblEsBlanco(ID) Then prvIntControlInicial = EnumAFControl.EnumAFControlId

            Else
                If prvBlnHayCambioIdAF And Not GblEsBlanco(ID) Then
                    RaiseEvent ConsultarEntidad(2)
                    DisplayControl()
                End If

            End If
        End If

        ' Restores the tab stops of sub-code and description after the ID has been validated.
        txtIdAdicion.TabStop = True

        txtDesc.TabStop = True


L0:
    End Sub

#End Region

#Region "Control ID ADICION"

    Private Sub txtIdAdicion_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIdAdicion.GotFocus
        HelpContextId = txtIdAdicion.HelpContextId

        WhatsThisHelpID = txtIdAdicion.HelpContextId

        If prvIntControlInicial Then LeerDatosActivo()
    End Sub

    Private Sub txtIdAdicion_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIdAdicion.TextChanged
        txtIdAdicion_Change()

    End Sub

    Private Sub txtIdAdicion_Change()

        ' The first sub-code edit since a reset empties the description. Because the flag is
        ' already True by then, that nested change only raises ChangeDesc.
        If Not prvBlnHayCambioIdAF_Adic Then
            prvBlnHayCambioIdAF_Adic = True
            txtDesc.Text = ""
            If Not prvHayCambioClick And DispararLimpioEntidad Then RaiseEvent LimpioEntidad()

        End If


        RaiseEvent ChangeIdAdicion()
    End Sub

    ''' <summary>
    ''' Marks a changed non-blank sub-code as a pending lookup. It reuses the ID marker value, so
    ''' LeerDatosActivo treats it the same as a pending ID.
    ''' </summary>
    Private Sub txtIdAdicion_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIdAdicion.LostFocus
        On Error GoTo L0
        prvIntControlInicial = EnumAFControl.EnumAFControlNada

        Dim blnControl As Boolean
        blnControl = True
        RaiseEvent ControlActivo(blnControl)

        If blnControl Then
            If prvBlnHayCambioIdAF_Adic And Not GblEsBlanco(Id_Adicion) Then prvIntControlInicial = EnumAFControl.EnumAFControlId

        End If
L0:

        RaiseEvent LostFocusIdAdicion()
    End Sub

    Private Sub txtIdAdicion_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtIdAdicion.Validating
        txtIdAdicion_Validate(e.Cancel)
    End Sub

    ''' <summary>
    ''' Cancel is ByRef and the caller passes e.Cancel; VB copies a property argument back after the
    ''' call, so setting Cancel here keeps focus in the sub-code box.
    ''' </summary>
    Private Sub txtIdAdicion_Validate(ByRef Cancel As Boolean)
        On Error GoTo L0
        Dim blnControl As Boolean
        blnControl = True

        RaiseEvent ControlActivo(blnControl)
        If blnControl Then
            ' With ForzarExista, a changed sub-code must resolve. No result keeps focus here, and
            ' so does a result whose shown description is blank. Otherwise a Tab is passed to
            ' NuestroSendKeys.
            If ForzarExista Then
                If prvBlnHayCambioIdAF_Adic And Not GblEsBlanco(Id_Adicion) Then
                    RaiseEvent ConsultarEntidad(1)
                    DisplayControl()
                    If prvNoExisteEntidad Then
                        Cancel = True
                        prvNoExisteEntidad = False
                    Else
                        If GblEsBlanco(Desc) And VisibleDesc Then
                            Cancel = True
                        Else
                            NuestroSendKeys(vbTab, False)

                        End If

                    End If
                End If
            Else
                ' Without ForzarExista the lookup runs with kind 2, and focus moves on whatever
                ' the result.
                If prvBlnHayCambioIdAF_Adic And Not GblEsBlanco(Id_Adicion) Then
                    RaiseEvent ConsultarEntidad(2)
                    DisplayControl()
                End If
            End If
        End If
L0:

    End Sub

    Private Sub txtIdAdicion_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIdAdicion.KeyPress
        UserControl_KeyPress(e)
        ' The sub-code filters keys through EsNumero in both modes, unlike the ID box.
        If EsNumero(e.KeyChar) = m_def_CharEsNumeroComparar Then
            e.Handled = True
        End If

    End Sub

#End Region

#Region "Control Descripcion"

    Private Sub txtDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesc.KeyPress

        UserControl_KeyPress(e)
    End Sub

    Private Sub txtDesc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.GotFocus
        HelpContextId = txtDesc.HelpContextId

        WhatsThisHelpID = txtDesc.HelpContextId

        If prvIntControlInicial Then LeerDatosActivo()
    End Sub

    Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        txtDesc_Change()
    End Sub

    ''' <summary>
    ''' Runs on each description change, including the ones made by the setters.
    ''' </summary>
    Private Sub txtDesc_Change()

        ' First edit since a reset: clears the sub-code and Rowid, and raises LimpioEntidad unless
        ' it is suppressed. Later edits raise EntidadSeleccionada once sub-code and description
        ' are both filled, which is why the fill routines switch DispararEntidadSeleccionada off.
        If Not prvBlnHayCambioIdAF_Adic Then
            prvBlnHayCambioIdAF_Adic = True

            txtIdAdicion.Text = ""
            Rowid = 0

            If Not prvHayCambioClick And DispararLimpioEntidad Then RaiseEvent LimpioEntidad()
        Else
            If Not GblEsBlanco(Id_Adicion) And Not GblEsBlanco(Desc) And DispararEntidadSeleccionada Then RaiseEvent EntidadSeleccionada()
        End If

        RaiseEvent ChangeDesc()

    End Sub

    Private Sub txtDesc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.LostFocus
        On Error GoTo L0
        prvIntControlInicial = EnumAFControl.EnumAFControlNada

        Dim blnControl As Boolean
        blnControl = True
        RaiseEvent ControlActivo(blnControl)

        If blnControl Then
            ' Tests the ID flag, not the sub-code flag, so a description is marked for a pending
            ' lookup only while the ID counts as edited.
            If prvBlnHayCambioIdAF And Not GblEsBlanco(Desc) Then prvIntControlInicial = EnumAFControl.EnumAFControlDesc
        End If

L0:

        RaiseEvent LostFocusDesc()
    End Sub

    Private Sub txtDesc_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDesc.Validating
        txtDesc_Validate(e.Cancel)
    End Sub


    Private Sub txtDesc_Validate(ByRef Cancel As Boolean)
        On Error GoTo L0
        Dim blnControl As Boolean
        blnControl = True
        RaiseEvent ControlActivo(blnControl)

        If blnControl Then
            ' A changed non-blank description must resolve to a record that has a sub-code;
            ' otherwise Cancel, copied back into e.Cancel, keeps focus here.
            If prvBlnHayCambioIdAF_Adic And Not GblEsBlanco(Desc) Then
                RaiseEvent ConsultarEntidad(1)
                DisplayControl()
                If prvNoExisteEntidad Then
                    Cancel = True
                    prvNoExisteEntidad = False
                Else
                    If GblEsBlanco(Id_Adicion) Then Cancel = True
                End If
            End If
        End If
L0:
    End Sub

#End Region

#Region "Control Comando Entidad cmdEntidad"

    ''1.4.95 20/10/2010

    Private Sub cmdEntidad_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEntidad.GotFocus
        HelpContextId = cmdEntidad.HelpContextId
        WhatsThisHelpID = cmdEntidad.HelpContextId
    End Sub

    Private Sub cmdEntidad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEntidad.Click
        cmdEntidad_Click()
    End Sub


    ''' <summary>
    ''' Click is raised before any lookup. The Cmd marker lets LeerDatosActivo choose the query kind
    ''' from what the fields hold.
    ''' </summary>
    Private Sub cmdEntidad_Click()
        RaiseEvent Click(Me, Nothing)
        prvIntControlInicial = EnumAFControl.EnumAFControlCmd
        ' With ForzarExista the lookup runs now through LeerDatosActivo, which also moves focus.
        If ForzarExista Then
            LeerDatosActivo()
        Else
            prvIntControlInicial = EnumAFControl.EnumAFControlNada
            RaiseEvent ConsultarEntidad(1)
            ' Makes LLenarControles clear first and keeps LimpioEntidad quiet. It is reset after
            ' the lookup, also when nothing is found or the dialog is cancelled.
            prvHayCambioClick = True
            DisplayControl()
            prvHayCambioClick = False
            prvBlnHayCambioIdAF = False    ''1.2.72 - 29/04/2011

        End If

    End Sub

    ''' <summary>
    ''' Same check as on leaving the ID box; LostFocusId is raised here as well.
    ''' </summary>
    Private Sub cmdEntidad_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEntidad.LostFocus
        On Error GoTo L0


        If PierdeFocoControl() Then cmdEntidad.Focus()

L0:
        RaiseEvent LostFocusId()
    End Sub

#End Region

#Region "Control Comando Cambiar Entidad cmdCambiarEntidad"

    Private Sub cmdCambiarEntidad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCambiarEntidad.Click
        cmdCambiarEntidad_Click()
    End Sub

    ''' <summary>
    ''' Toggles between the two captions, but only into a mode that is enabled; otherwise the
    ''' caption stays and nothing is cleared. From "&amp;Activo fijo" with references enabled, the
    ''' caption becomes "&amp;Referencia" and txtID accepts up to twenty characters.
    ''' </summary>
    Private Sub cmdCambiarEntidad_Click()
        Dim ModoAnterior As ctlEntidadItem.EnumEntidad
        Dim modoActual As ctlEntidadItem.EnumEntidad

        prvIntControlInicial = EnumAFControl.EnumAFControlNada

        ModoAnterior = ModoEntidad()
        Select Case Trim(cmdEntidad.Text)

            Case m_def_AF
                If m_EnabledModoReferencia Then cmdEntidad.Text = m_def_Ref : txtID.MaxLength = m_def_MaxLengtRef

            Case m_def_Ref
                If m_EnabledModoAF Then cmdEntidad.Text = m_def_AF : txtID.MaxLength = m_def_MaxLengtAF

        End Select

        CaptionCommand = cmdEntidad.Text

        modoActual = ModoEntidad()
        ' Tooltips are refreshed even when the mode did not change.
        ColocarToolTipText(ModoEntidad())
        If ModoAnterior <> modoActual Then
            Clear()
            RaiseEvent CambioModoEntidad(ModoAnterior, modoActual)
        End If

        ' Focus returns to the ID box whether or not the mode changed.
        GblColocarFocoControl(txtID)

    End Sub


#End Region

    ''' <summary>
    ''' Goes through the property setters, so the change handlers run and LimpioEntidad can be
    ''' raised on a first change; writing an empty sub-code also disables its box.
    ''' </summary>
    Sub Clear()
        Rowid = 0
        ID = ""
        Id_Adicion = ""
        Desc = ""
    End Sub

    ''' <summary>
    ''' Raises a kind-0 lookup and fills the fields only when exactly one row comes back. No dialog
    ''' is shown and no EntidadSeleccionada is raised, and On Error Resume Next skips any step that
    ''' fails.
    ''' </summary>
    Public Sub CargarUnicaEntidad()
        On Error Resume Next

        RaiseEvent ConsultarEntidad(0)

        If GblEsValidoRecordSet(pubRecEntidad) Then

            If pubRecEntidad.RecordCount(False) = 1 Then
                Clear()

                ' As in LLenarControles: off while the fields are written, so the Desc write does
                ' not raise EntidadSeleccionada.
                Dim blnDispararAnterior As Boolean = DispararEntidadSeleccionada
                DispararEntidadSeleccionada = False

                ID = pubRecEntidad.Fields(prvIntNumParametroId, False).Value

                Id_Adicion = pubRecEntidad.Fields(prvIntNumParametroIdAdicion, False).Value

                Desc = pubRecEntidad.Fields(prvIntNumParametroDesc, False).Value

                DispararEntidadSeleccionada = blnDispararAnterior

                ' A negative column number gives Rowid 0. IIf evaluates both arguments, so the
                ' field read still runs, but either IIf returns 0 or the failing read is skipped,
                ' which leaves the 0 written by Clear.
                Rowid = IIf(prvIntNumParametroRowid < 0, 0, pubRecEntidad.Fields(prvIntNumParametroRowid, False).Value)
            End If

        End If


    End Sub

    ''' <summary>
    ''' True moves the label and description to a second row under the ID, aligned with the ID box;
    ''' False puts the description back on the first row just after the sub-code. The final height
    ''' comes from the row heights: with boxes 20 high, two rows give about 20 + 3.33 + 20 = 43 and
    ''' one row gives 20. txtDesc.Top is shifted from its current value rather than set to a fixed
    ''' one.
    ''' </summary>
    Private Sub MoverDescripcion(ByVal blnEstado As Boolean)

        If blnEstado Then
            Me.Height = Me.Height + txtID.Height + 6.66
            txtDesc.Left = txtID.Left
            txtDesc.Top = txtDesc.Top + txtDesc.Height + 5
            lblDesc.Left = cmdEntidad.Left
            lblDesc.Top = txtDesc.Top + 2
            Me.Height = txtID.Height + 3.33 + txtDesc.Height
        Else
            lblDesc.Left = cmdEntidad.Left
            lblDesc.Top = cmdEntidad.Top
            txtDesc.Left = txtIdAdicion.Left + txtIdAdicion.Width + 1
            txtDesc.Top = 0
            Me.Height = txtID.Height

        End If

    End Sub


    ''' <summary>
    ''' Skips when sub-code, description and Rowid are all empty. Otherwise it queries with kind 2
    ''' and fills with prvHayCambioClick set, so LLenarControles clears first and no LimpioEntidad
    ''' is raised.
    ''' </summary>
    Public Sub LlenarAutomaticamente()

        If GblEsBlanco(txtIdAdicion.Text) And GblEsBlanco(txtDesc.Text) And Rowid = 0 Then
            Exit Sub
        Else
            RaiseEvent ConsultarEntidad(2)
            prvHayCambioClick = True
            DisplayControl()
            prvHayCambioClick = False
        End If

    End Sub

    Public Function ObtenerVersion() As String
        On Error GoTo L0
        ' Joins Major, Minor and Revision of the application assembly and leaves out Build, so
        ' parts 3, 4, 5, 6 give "3.4.6". On error the function returns Nothing.
        Return My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
L0:

    End Function


    ''' <summary>
    ''' Gives access to the inner button, the ID box or the description box; any other value returns
    ''' Nothing.
    ''' </summary>
    Public Function ObtenerControl(ByVal intControl As ctlEntidadVb6.EnumControlEntidad) As Object

        Select Case intControl

            Case ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadBoton

                Return cmdEntidad

            Case ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadTextID

                Return txtID

            Case ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadTextDesc

                Return txtDesc
            Case Else
                Return Nothing
        End Select

    End Function


    ''' <summary>
    ''' Applies the result of the lookup that was just raised. On Error Resume Next lets each step
    ''' that fails be skipped.
    ''' </summary>
    Private Sub DisplayControl()
        On Error Resume Next

        Dim frmTB As frmEntidadVb6
        Dim blnDispararEntidadSeleccionada As Boolean

        ' No valid recordset counts as not found, and callers read prvNoExisteEntidad to keep
        ' focus or move it.
        If Not GblEsValidoRecordSet(pubRecEntidad) Then
            prvNoExisteEntidad = True
            RaiseEvent EntidadNoExiste()

        Else
            prvNoExisteEntidad = False
            ' Copied before LLenarControles, which turns the property off while it fills. The
            ' event after a fill therefore follows the setting in force when the lookup started.
            blnDispararEntidadSeleccionada = Me.DispararEntidadSeleccionada

            ' Exactly one row fills the fields without asking; any other count opens the selection
            ' dialog with the same recordset.
            If pubRecEntidad.RecordCount(False) = 1 Then
                LLenarControles()
                If blnDispararEntidadSeleccionada Then RaiseEvent EntidadSeleccionada()
            Else

                frmTB = New frmEntidadVb6

                frmTB.pubAdoRecordset = pubRecEntidad

                ' An empty title is replaced, and kept, with one that TituloForma builds from the
                ' button caption.
                If StrComp(prvStrTitulo, "") = 0 Then prvStrTitulo = TituloForma(cmdEntidad.Text)

                frmTB.Text = prvStrTitulo

                frmTB.pubIntNumParametroId = prvIntNumParametroId

                frmTB.CargarTDBGrid()
                ' Sorts the first column by OrdenInicial, then shows the dialog modally.
                frmTB.OrdenaColumna(1, OrdenInicial)

                frmTB.ShowDialog()

                ' When pubBlnAceptarCancelar is False the fields are filled from pubRecEntidad and
                ' EntidadSeleccionada may follow; when it is True, Cancelar is raised and the
                ' fields are left as they were.
                If Not frmTB.pubBlnAceptarCancelar Then
                    LLenarControles()
                    If blnDispararEntidadSeleccionada Then RaiseEvent EntidadSeleccionada()
                Else
                    RaiseEvent Cancelar()

                End If

                frmTB.Close()
                frmTB.Dispose()
                frmTB = Nothing

                ' Released only on this path; after a single-row fill the recordset stays
                ' referenced.
                pubRecEntidad = Nothing
            End If

        End If

    End Sub
  
    ''' <summary>
    ''' Copies ID, sub-code, description and row id from pubRecEntidad at the configured column
    ''' positions, then resets both change flags so the new values count as unedited.
    ''' </summary>
    Private Sub LLenarControles()

        ' Turned off so that txtDesc_Change does not raise EntidadSeleccionada halfway through the
        ' fill; it would otherwise do so once sub-code and description are both filled.
        ' DisplayControl raises the event once afterwards. The property gets its previous value
        ' back on exit.
        Dim blnDispararAnterior As Boolean = Me.DispararEntidadSeleccionada
        Me.DispararEntidadSeleccionada = False

        If prvHayCambioClick Then Clear()


        ' Held True during the writes so that each setter's change handler skips LimpioEntidad.
        prvHayCambioClick = True

        ''''''''''''purchase
        ID = Trim$(pubRecEntidad.Fields(prvIntNumParametroId, False).Value)

        Id_Adicion = Trim$(pubRecEntidad.Fields(prvIntNumParametroIdAdicion, False).Value)

        Desc = Trim$(pubRecEntidad.Fields(prvIntNumParametroDesc, False).Value)

        ' The row id is not trimmed; the column value is converted to Integer by the Rowid
        ' property.
        Rowid = pubRecEntidad.Fields(prvIntNumParametroRowid, False).Value

        prvBlnHayCambioIdAF = False

        prvBlnHayCambioIdAF_Adic = False

        prvHayCambioClick = False

        Me.DispararEntidadSeleccionada = blnDispararAnterior

    End Sub


    Private Function PierdeFocoControl() As Boolean

        PierdeFocoControl = False
        ' ActiveControl is Nothing only when focus has left this user control altogether, so
        ' moving between its own fields skips the check. When Rowid is set, or a typed ID waits
        ' for its lookup, but sub-code and description are blank, the record is queried again.
        ' True tells the caller to take focus back.
        If Me.ActiveControl Is Nothing Then

            Dim blnControl As Boolean
            blnControl = True
            RaiseEvent ControlActivo(blnControl)

            If blnControl Then
                If (Rowid <> 0 Or prvIntControlInicial <> EnumAFControl.EnumAFControlNada) And GblEsBlanco(Id_Adicion) And GblEsBlanco(Desc) Then
                    prvIntControlInicial = EnumAFControl.EnumAFControlNada
                    RaiseEvent ConsultarEntidad(1)
                    DisplayControl()
                    ' Returns True when the record is not found, and also when it is found but the
                    ' sub-code is still blank.
                    If prvNoExisteEntidad Then
                        prvNoExisteEntidad = False
                        PierdeFocoControl = True
                    Else
                        If GblEsBlanco(Id_Adicion) Then PierdeFocoControl = True
                    End If
                End If

            End If
        End If

    End Function


    ''' <summary>
    ''' The trimmed caption decides the mode; a caption that matches neither constant returns
    ''' EnumEntidadNinguno, which is 0.
    ''' </summary>
    Public Function ModoEntidad() As pubEnumEntidadAF
        Dim intEntidadAF As pubEnumEntidadAF

        Select Case Trim(cmdEntidad.Text)

            Case m_def_AF
                intEntidadAF = pubEnumEntidadAF.EnumEntidadAF

            Case m_def_Ref

                intEntidadAF = pubEnumEntidadAF.EnumEntidadRef


        End Select
        Return intEntidadAF
    End Function


    ''' <summary>
    ''' Builds the tooltips of the button, the ID box and the description box from resource strings
    ''' for the given mode, each followed by the list of enabled modes. For any other mode, no mode
    ''' text is set.
    ''' </summary>
    Private Sub ColocarToolTipText(ByVal ModoEntidad As EnumEntidad)

        Dim VarToolTipCommand As String
        Dim VarToolTipTextTxtId As String
        Dim VarToolTipTextTxtDesc As String

        Dim StrEntidadPuede As String

        VarToolTipTextTxtId = ""
        VarToolTipTextTxtDesc = ""

        StrEntidadPuede = ""
        ' The reference entry is appended after ", ", following the AF entry when that mode is
        ' enabled.
        If m_EnabledModoAF Then StrEntidadPuede = LoadResString(118)

        If m_EnabledModoReferencia Then StrEntidadPuede = StrEntidadPuede & ", " & LoadResString(108)

        Select Case ModoEntidad

            Case pubEnumEntidadAF.EnumEntidadAF

                VarToolTipCommand = LoadResString(119) & " " & StrEntidadPuede

                VarToolTipTextTxtId = LoadResString(119) & " " & StrEntidadPuede

                VarToolTipTextTxtDesc = LoadResString(120) & " " & StrEntidadPuede

            Case EnumEntidad.EnumReferencia

                VarToolTipCommand = LoadResString(102) & " " & StrEntidadPuede

                VarToolTipTextTxtId = LoadResString(102) & " " & StrEntidadPuede

                VarToolTipTextTxtDesc = LoadResString(105) & " " & StrEntidadPuede


        End Select

        toolTipCtlEntidadAF.SetToolTip(cmdEntidad, VarToolTipCommand)

        toolTipCtlEntidadAF.SetToolTip(txtID, VarToolTipTextTxtId)

        toolTipCtlEntidadAF.SetToolTip(txtDesc, VarToolTipTextTxtDesc)


    End Sub
    ''' <summary>
    ''' Runs a pending lookup and then places focus. After a button click, with ID and description
    ''' both blank and the description visible, it queries with kind 0; in all other cases it uses
    ''' kind 1.
    ''' </summary>
    Private Sub LeerDatosActivo()

        If prvIntControlInicial = EnumAFControl.EnumAFControlCmd Then

            prvIntControlInicial = EnumAFControl.EnumAFControlNada

            If GblEsBlanco(ID) And GblEsBlanco(Desc) And prvBlnVisibleDesc Then
                RaiseEvent ConsultarEntidad(0)
                DisplayControl()
            Else
                RaiseEvent ConsultarEntidad(1)
                DisplayControl()
            End If
        Else
            RaiseEvent ConsultarEntidad(1)
            DisplayControl()
        End If
        prvIntControlInicial = EnumAFControl.EnumAFControlNada

        ' Not found: focus goes to the ID box when the shown description is blank, and to the
        ' description otherwise.
        If prvNoExisteEntidad Then
            If GblEsBlanco(Desc) And prvBlnVisibleDesc Then
                txtID.Focus()

            Else
                txtDesc.Focus()

            End If

            prvNoExisteEntidad = False
        Else

            '''''2.2.97
            If GblEsBlanco(Desc) And prvBlnVisibleDesc Then
                txtID.Focus()
            Else


                ' Found, with the description filled or hidden. If there is an ID, focus goes to
                ' the description and the ID counts as unedited. If there is no ID and the
                ' description is visible, focus goes to the ID and a Tab is sent. If there is no
                ' ID and the description is hidden, both flags are reset.
                If GblEsBlanco(ID) Then
                    If txtDesc.Visible Then

                        txtID.Focus()
                        '''nuevo 01/09/2008
                        NuestroSendKeys(vbTab, True)
                    Else
                        prvBlnHayCambioIdAF = False
                        prvBlnHayCambioIdAF_Adic = False

                    End If


                Else
                    txtDesc.Focus()
                    prvBlnHayCambioIdAF = False

                End If

            End If

        End If

        prvIntControlInicial = EnumAFControl.EnumAFControlNada

    End Sub

#End Region
End Class
