' Implements a lookup control made of a mode button, an identifier box, a detail box and a
' description box, used to pick one record in either extension mode or reference mode. Editing a
' box clears the boxes that depend on it. On validation, lost focus or a button click, the control
' raises ConsultarEntidad so the host can put rows into pubRecEntidad. DisplayControl then reads
' that recordset and either fills the boxes from a single row or opens a selection dialog. The
' host can stop lookups through ControlActivo, and it is told the outcome through
' EntidadSeleccionada, EntidadNoExiste, LimpioEntidad and Cancelar.
Imports VB = Microsoft.VisualBasic
Imports UNOEEDatos
Imports UNOEEGeneral
Imports UNOEEGeneral.clsGenerales
Imports System.ComponentModel


''' <summary>
''' Two pending-change flags drive the lookups: prvBlnHayCambioIdExt for the identifier, and
''' prvBlnHayCambioIdExt_Detalle for the detail and description. A fill or a property setter lowers
''' them. The first edit after that raises one flag, clears the dependent boxes and makes the next
''' validation query the host.
''' </summary>
<Designer(GetType(CtlEntidadDesigner))> _
Public Class ctlEntidadExt
    Inherits System.Windows.Forms.UserControl
    'Propiedades y Constantes Defaults:
    Private Const m_def_Ext = "&Extensiones"
    ''' <summary>
    ''' The button caption doubles as the mode. ModoEntidad compares the trimmed caption with
    ''' m_def_Ext and m_def_Ref, so changing either string changes how the mode is read back.
    ''' </summary>
    Private Const m_def_Ref = "&Referencia"
    Private Const m_def_EntidadDefault = 0
    ''' <summary>
    ''' These are the txtID.MaxLength values set when a mode is entered: 9 in extension mode and 20
    ''' in reference mode.
    ''' </summary>
    Private Const m_def_MaxLengtExt = 9
    Private Const m_def_MaxLengtRef = 20
    Private Const m_def_WidthCmdCambiarEnt = 20
    Private Const m_def_LeftCmdCambiarEnt = 116
    Private Const m_def_HelpContexIdCmdCambiarEnt = 0
    Private Const m_def_Caption = "&Extensiones"
    Private Const m_def_EnabledModoExt = True
    Private Const m_def_EnabledModoReferencia = True
    Private Const m_def_OrdenInicial As Short = 0
    Private Const m_def_MaxLengthtxtId = 2
    Private Const m_def_MaxLengthtxtIdExtDetalle As Short = 20
    Private Const m_def_MaxLengthtxtIdDescrip = 40
    ''' <summary>
    ''' KeyPress delivers character code 6 for Ctrl+F, and UserControl_KeyPress uses it to switch to
    ''' extension mode.
    ''' </summary>
    Private Const m_def_IntKeypressCtrlF = 6

    'Variables Públicas:
    Public pubRecEntidad As clsRecordset

    'Variables Privadas:
    Private prvBlnHayCambioIdExt As Boolean
    ''' <summary>
    ''' The detail and description boxes share this flag, so an edit in either one marks both as
    ''' pending.
    ''' </summary>
    Private prvBlnHayCambioIdExt_Detalle As Boolean
    ''' <summary>
    ''' DisplayControl sets this when pubRecEntidad is not a valid recordset. Each validator that
    ''' reads it cancels the focus move and resets it to False.
    ''' </summary>
    Private prvNoExisteEntidad As Boolean
    ''' <summary>
    ''' This is raised around programmatic fills so that the change handlers skip LimpioEntidad, and
    ''' so that LLenarControles empties the boxes before writing.
    ''' </summary>
    Private prvHayCambioClick As Boolean
    ''' <summary>
    ''' Records that a lookup is still owed. A non-Nada value makes the next GotFocus of a text box
    ''' call LeerDatosActivo, which sets it back to Nada.
    ''' </summary>
    Private prvIntControlInicial As EnumExtControl
    Private prvBlnForzarExista As Boolean
    Private prvBlnDispararLimpioEntidad As Boolean
    Private prvBlnDispararEntidadSeleccionada As Boolean
    Private prvBlnDosNiveles As Boolean
    ''' <summary>
    ''' These are column indexes into pubRecEntidad.Fields for the rowid, identifier, detail and
    ''' description; the defaults are 0, 1, 2 and 3.
    ''' </summary>
    Private prvIntNumParametroRowid As Integer
    Private prvIntNumParametroId As Integer
    Private prvIntNumParametroIdDetalleExt As Integer
    Private prvIntNumParametroDesc As Integer
    Private prvIntOrdenInicial As ctlEntidadVb6.EnumOrdenInicial
    Private prvStrTitulo As String
    Private prvIntTipoDeEntidad As Integer
    Private prvBlnVisibleDesc As Boolean
    Private prvLngRowid As Long    'Es la llave del detalle cuando su tipo de entidad es referencia
    Private m_LeftCmdCambiarEnt As Long    'local copy
    Private m_EnabledModoExt As Boolean    'local copy
    Private m_EnabledModoReferencia As Boolean    'local copy
    Private m_ModoEntidadExt As pubEnumEntidadExt    'local copy
    Private prvHelpContextId As Integer
    Private prvlngIDayuda As Long
    Private prvIntIndex As Short

    ''' <summary>
    ''' Stays False until UserControl_InitProperties finishes, so Resize events raised during
    ''' InitializeComponent leave the layout alone.
    ''' </summary>
    Private prvBlnEjecutarResize As Boolean

    'Variables Enum:
    Enum pubEnumEntidadExt
        EnumEntidadNinguno = 0
        EnumEntidadExt = 1
        ''' <summary>
        ''' Besides being a mode value, 18 is matched against the typed character code in
        ''' UserControl_KeyPress to enter reference mode.
        ''' </summary>
        EnumEntidadRef = 18
    End Enum
    ''' <summary>
    ''' These are the values of prvIntControlInicial. This class assigns only Nada, Cmd, Id and
    ''' Desc.
    ''' </summary>
    Private Enum EnumExtControl
        EnumExtControlNada = 0
        EnumExtControlCmd = 1
        EnumExtControlId = 2
        EnumExtControlIdDetalleExt = 3
        EnumExtControlDesc = 4
    End Enum

    'Eventos del Control:
    Event Click(ByVal Sender As Object, ByVal e As System.EventArgs)
    Event DblClick(ByVal Sender As Object, ByVal e As System.EventArgs)
    Event LostFocusId()
    Event LostFocusIdDetalleExt()
    Event LostFocusDesc()
    Event LimpioEntidad()
    Event EntidadNoExiste()
    Event EntidadSeleccionada()
    ''' <summary>
    ''' DisplayControl reads pubRecEntidad right after each raise, so a handler's result has to be
    ''' in that field by the time it returns. The class passes 0, 1 or 2 as the query type.
    ''' </summary>
    Event ConsultarEntidad(ByRef TipoDeConsulta As Short)
    ''' <summary>
    ''' A handler may set the argument to False. The validators, the LostFocus handlers and
    ''' PierdeFocoControl then skip their query and their cancel logic.
    ''' </summary>
    Event ControlActivo(ByRef CausesValidation As Boolean)
    Event ChangeId()
    Event ChangeIdDetalleExt()
    Event ChangeDesc()
    Event Cancelar()
    Event CambioModoEntidad(ByRef modoAnterior As ctlEntidadItem.EnumEntidad, ByRef modoActual As ctlEntidadItem.EnumEntidad)
    Event KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Event KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Event KeyUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    ''' <summary>
    ''' The flags are set after InitializeComponent. prvBlnHayCambioIdExt starts True, so the first
    ''' identifier edit neither clears the other boxes nor raises LimpioEntidad. Defaults are
    ''' applied first; ReadProperties then keeps any value that is already non-empty.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Llamada requerida por el Diseñador de Windows Forms.
        InitializeComponent()

        prvBlnHayCambioIdExt = True
        prvBlnHayCambioIdExt_Detalle = False
        prvHayCambioClick = False
        prvBlnEjecutarResize = False
        prvIntControlInicial = EnumExtControl.EnumExtControlNada

        'Las propiedades defaults se asignan e inicializan con datos de OBJETO nuevo
        UserControl_InitProperties()

        UserControl_ReadProperties()
    End Sub


    'EVENTOS DEL CONTROL


    Private Sub UserControl_InitProperties()
        On Error Resume Next

        prvBlnVisibleDesc = True
        prvStrTitulo = "Consulta"
        prvIntOrdenInicial = m_def_OrdenInicial
        prvIntNumParametroRowid = 0
        prvIntNumParametroId = 1
        prvIntNumParametroIdDetalleExt = 2
        prvIntNumParametroDesc = 3
        prvBlnDosNiveles = False
        prvBlnDispararEntidadSeleccionada = True
        prvBlnDispararLimpioEntidad = True
        prvBlnForzarExista = True

        m_LeftCmdCambiarEnt = m_def_LeftCmdCambiarEnt
        CaptionCommand = m_def_Caption
        m_EnabledModoExt = m_def_EnabledModoExt
        m_EnabledModoReferencia = m_def_EnabledModoReferencia
        m_ModoEntidadExt = pubEnumEntidadExt.EnumEntidadExt
        ' Multiline lets UserControl_Resize set each box's height to the control's height instead
        ' of one fixed by the font.
        txtID.Multiline = True
        txtIdDetalleExt.Multiline = True
        txtDesc.Multiline = True
        txtID.MaxLength = m_def_MaxLengthtxtId
        txtIdDetalleExt.MaxLength = m_def_MaxLengthtxtIdExtDetalle
        txtDesc.MaxLength = m_def_MaxLengthtxtIdDescrip

        ' From here on, Resize events run the layout code.
        prvBlnEjecutarResize = True
    End Sub

    ''' <summary>
    ''' Each line keeps the current value when it converts to a non-zero or True value and falls
    ''' back to the literal otherwise. For example, WidthtxtId 0 becomes 123, while 150 stays 150.
    ''' Under On Error Resume Next, a line whose condition cannot be converted to Boolean is skipped
    ''' and leaves its value unchanged.
    ''' </summary>
    Private Sub UserControl_ReadProperties()
        On Error Resume Next

        ToolTipTextCommand = IIf(ToolTipTextCommand, ToolTipTextCommand, "")
        ToolTipTextTxtID = IIf(ToolTipTextTxtID, ToolTipTextTxtID, "")
        ToolTipTextTxtIdDetalleExt = IIf(ToolTipTextTxtIdDetalleExt, ToolTipTextTxtIdDetalleExt, "")
        ToolTipTexttxtDesc = IIf(ToolTipTexttxtDesc, ToolTipTexttxtDesc, "")

        cmdCambiarEntidad.Width = IIf(WidthCmdCambiarEnt, WidthCmdCambiarEnt, m_def_WidthCmdCambiarEnt)
        m_LeftCmdCambiarEnt = IIf(LeftCmdCambiarEnt, LeftCmdCambiarEnt, m_def_LeftCmdCambiarEnt)
        ' The button's Left moves only when LeftCmdCambiarEnt is non-zero; the copy in
        ' m_LeftCmdCambiarEnt falls back to 116.
        cmdCambiarEntidad.Left = IIf(LeftCmdCambiarEnt, LeftCmdCambiarEnt, cmdCambiarEntidad.Left)
        cmdCambiarEntidad.HelpContextId = IIf(HelpContexIdCmdCambiarEnt, HelpContexIdCmdCambiarEnt, m_def_HelpContexIdCmdCambiarEnt)

        WidthCommand = IIf(WidthCommand, WidthCommand, 80)
        WidthtxtId = IIf(WidthtxtId, WidthtxtId, 123)
        WidthtxtIdDetalleExt = IIf(WidthtxtIdDetalleExt, WidthtxtIdDetalleExt, 28)
        LeftId = IIf(LeftId, LeftId, 83)
        LeftTxtIdDetalleExt = IIf(LeftTxtIdDetalleExt, LeftTxtIdDetalleExt, 156)
        LeftDesc = IIf(LeftDesc, LeftDesc, 187)

        Enabled = IIf(Enabled, Enabled, True)
        HelpContextIdCommand = IIf(HelpContextIdCommand, HelpContextIdCommand, 0)
        HelpContextIdTxtId = IIf(HelpContextIdTxtId, HelpContextIdTxtId, 0)
        HelpContextIdTxtIdDetalleExt = IIf(HelpContextIdTxtIdDetalleExt, HelpContextIdTxtIdDetalleExt, 0)
        HelpContextIdTxtDesc = IIf(HelpContextIdTxtDesc, HelpContextIdTxtDesc, 0)
        MaxLengthtxtId = IIf(MaxLengthtxtId, MaxLengthtxtId, 9)
        MaxLengthtxtIdDetalleExt = IIf(MaxLengthtxtIdDetalleExt, MaxLengthtxtIdDetalleExt, 3)
        MaxLengthtxtDesc = IIf(MaxLengthtxtDesc, MaxLengthtxtDesc, m_def_MaxLengthtxtIdDescrip)
        VisibleDesc = IIf(VisibleDesc, VisibleDesc, True)
        CaptionCommand = IIf(CaptionCommand, CaptionCommand, "...")
        TituloLbl = IIf(TituloLbl, TituloLbl, "Descripción:")
        TabStop = IIf(TabStop, TabStop, True)

        prvStrTitulo = IIf(Titulo, Titulo, "Consulta")
        prvIntTipoDeEntidad = IIf(TipoDeEntidad, TipoDeEntidad, 0)
        prvIntOrdenInicial = IIf(OrdenInicial, OrdenInicial, 0)
        prvIntNumParametroRowid = IIf(NumParametroRowid, NumParametroRowid, 0)
        prvIntNumParametroId = IIf(NumParametroId, NumParametroId, 1)
        prvIntNumParametroIdDetalleExt = IIf(NumParametroIdDetalleExt, NumParametroIdDetalleExt, 2)
        prvIntNumParametroDesc = IIf(NumParametroDesc, NumParametroDesc, 3)
        prvBlnDosNiveles = IIf(DosNIveles, DosNIveles, False)
        prvBlnDispararEntidadSeleccionada = IIf(DispararEntidadSeleccionada, DispararEntidadSeleccionada, True)
        prvBlnDispararLimpioEntidad = IIf(DispararLimpioEntidad, DispararLimpioEntidad, True)
        prvBlnForzarExista = IIf(ForzarExista, ForzarExista, True)
        ' Applies the one-row or two-row layout for the DosNiveles value just read.
        MoverDescripcion(prvBlnDosNiveles)

        m_EnabledModoExt = IIf(EnabledModoExt, EnabledModoExt, True)
        m_EnabledModoReferencia = IIf(EnabledModoReferencia, EnabledModoReferencia, True)
        ' When the mode read back is 0 because the caption matches neither mode, the field keeps
        ' its earlier value.
        m_ModoEntidadExt = IIf(ModoEntidadExt, ModoEntidadExt, m_ModoEntidadExt)

    End Sub

    Private Sub ctlEntidadExt_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        UserControl_Resize()
    End Sub

    ''' <summary>
    ''' Widens or narrows txtDesc so its right edge meets the control's right edge. With Width 400
    ''' and txtDesc.Left 187, txtDesc.Width becomes 213. On one row, every child takes the full
    ''' control height. On two rows, the control's height is instead fitted to the bottom of txtDesc
    ''' plus 2.66, rounded when stored in the integer Height.
    ''' </summary>
    Private Sub UserControl_Resize()
        On Error Resume Next
        If prvBlnEjecutarResize Then
            txtDesc.Width = txtDesc.Width + (Me.Width - (txtDesc.Left + txtDesc.Width))
            If Not DosNIveles Then
                cmdEntidad.Height = Me.Height
                cmdCambiarEntidad.Height = Me.Height
                txtIdDetalleExt.Height = Me.Height
                txtID.Height = Me.Height
                txtDesc.Height = Me.Height
            Else
                Me.Height = txtDesc.Top + txtDesc.Height + 2.66
            End If

        End If
    End Sub

    ''' <summary>
    ''' Paired with UserControl_ExitFocus, which turns this TabStop off again together with the side
    ''' button's.
    ''' </summary>
    Private Sub UserControl_EnterFocus() Handles Me.Enter
        cmdEntidad.TabStop = True
    End Sub

    ' Joined to Validated, not Leave: Leave comes before txtID's Validating, which sets the
    ' pending marker that this clears.
    Private Sub UserControl_ExitFocus() Handles Me.Validated
        cmdEntidad.TabStop = False
        cmdCambiarEntidad.TabStop = False
        prvIntControlInicial = EnumExtControl.EnumExtControlNada
    End Sub

    ''' <summary>
    ''' The three text boxes route their KeyPress here. Code 6 enters extension mode and code 18
    ''' enters reference mode, each only if that mode is enabled; other keys leave the caption as it
    ''' is. The mode is compared before and after, so a real switch empties every box through Clear
    ''' and raises CambioModoEntidad. Pressing the key for the current mode changes nothing more.
    ''' </summary>
    Private Sub UserControl_KeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim modoAntes As ctlEntidadItem.EnumEntidad
        Dim modoDespues As ctlEntidadItem.EnumEntidad

        modoAntes = ModoEntidad()
        Select Case Convert.ToInt32(e.KeyChar)
            Case m_def_IntKeypressCtrlF
                If m_EnabledModoExt Then
                    cmdEntidad.Text = m_def_Ext
                    txtID.MaxLength = m_def_MaxLengtExt
                End If
            Case pubEnumEntidadExt.EnumEntidadRef
                If m_EnabledModoReferencia Then
                    cmdEntidad.Text = m_def_Ref
                    txtID.MaxLength = m_def_MaxLengtRef
                End If
        End Select
        CaptionCommand = cmdEntidad.Text

        modoDespues = ModoEntidad()
        If modoAntes <> modoDespues Then
            Clear()
            RaiseEvent CambioModoEntidad(modoAntes, modoDespues)
        End If
    End Sub

    Private Sub UserControl_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' The key code, not the control, is passed in the Sender argument.
        RaiseEvent KeyDown(eventArgs.KeyCode, eventArgs)
    End Sub

    Private Sub UserControl_KeyUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' NuestroKeyUp receives the focused child, the key code and the Shift state before the
        ' host's KeyUp is raised.
        NuestroKeyUp(Me.ActiveControl, eventArgs.KeyCode, eventArgs.Shift)
        RaiseEvent KeyUp(eventArgs.KeyCode, eventArgs)
    End Sub

    ''' <summary>
    ''' The setter copies the font to the mode button and the three text boxes. The side button and
    ''' the label are not set here.
    ''' </summary>
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Fte As Font)
            MyBase.Font = Fte
            cmdEntidad.Font = Fte
            txtIdDetalleExt.Font = Fte
            txtID.Font = Fte
            txtDesc.Font = Fte
        End Set
    End Property
    ''' <summary>
    ''' The tooltip properties read and write one ToolTip component keyed by child control. A getter
    ''' therefore returns whatever was last set for that child, including texts written by
    ''' ColocarToolTipText.
    ''' </summary>
    <Browsable(False)> _
    Public Property ToolTipTextCommand() As String
        Get
            Return toolTipEntidadExt.GetToolTip(cmdEntidad)
        End Get
        Set(ByVal Str As String)
            toolTipEntidadExt.SetToolTip(cmdEntidad, Str)
        End Set
    End Property
    <Browsable(False)> _
    Public Property ToolTipTextTxtID() As String
        Get
            Return toolTipEntidadExt.GetToolTip(txtID)
        End Get
        Set(ByVal Str As String)
            toolTipEntidadExt.SetToolTip(txtID, Str)
        End Set
    End Property
    <Browsable(False)> _
    Public Property ToolTipTexttxtDesc() As String
        Get
            Return toolTipEntidadExt.GetToolTip(txtDesc)
        End Get
        Set(ByVal Str As String)
            toolTipEntidadExt.SetToolTip(txtDesc, Str)
        End Set
    End Property
    <Browsable(False)> _
    Public Property MaxLengthtxtId() As Integer
        Get
            Return Me.txtID.MaxLength
        End Get
        Set(ByVal Lng As Integer)
            Me.txtID.MaxLength() = Lng
        End Set
    End Property
    <Browsable(False)> _
    Public Property MaxLengthtxtDesc() As Integer
        Get
            Return Me.txtDesc.MaxLength
        End Get
        Set(ByVal Lng As Integer)
            Me.txtDesc.MaxLength() = Lng
        End Set
    End Property
    ''' <summary>
    ''' Width and Left setters that call UserControl_Resize re-fit txtDesc, so the row still ends at
    ''' the control's right edge.
    ''' </summary>
    <Browsable(False)> _
    Public Property WidthCommand() As Integer
        Get
            Return cmdEntidad.Width
        End Get
        Set(ByVal New_WidthCmd As Integer)
            cmdEntidad.Width() = New_WidthCmd
            UserControl_Resize()
        End Set
    End Property

    <Browsable(False)> _
    Public Property WidthtxtId() As Integer
        Get
            Return Me.txtID.Width
        End Get
        Set(ByVal New_WidthTxtId As Integer)
            Me.txtID.Width = New_WidthTxtId
            UserControl_Resize()
        End Set
    End Property

    <Browsable(False)> _
    Public Property HelpContextIdCommand() As Integer
        Get
            Return cmdEntidad.HelpContextId
        End Get
        Set(ByVal Ayuda As Integer)
            cmdEntidad.HelpContextId = Ayuda
        End Set
    End Property

    <Browsable(False)> _
    Public Property HelpContextIdTxtId() As Integer
        Get
            Return txtID.HelpContextId
        End Get
        Set(ByVal Ayuda As Integer)
            txtID.HelpContextId = Ayuda
        End Set
    End Property

    <Browsable(False)> _
    Public Property HelpContextIdTxtDesc() As Integer
        Get
            Return txtDesc.HelpContextId
        End Get
        Set(ByVal Ayuda As Integer)
            txtDesc.HelpContextId = Ayuda
        End Set
    End Property

    ''' <summary>
    ''' Enabling or disabling is copied to the mode button and the three text boxes. The side button
    ''' is not set directly.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(ByVal New_Enabled As Boolean)
            MyBase.Enabled() = New_Enabled
            cmdEntidad.Enabled = New_Enabled
            txtID.Enabled = New_Enabled
            txtIdDetalleExt.Enabled = New_Enabled
            txtDesc.Enabled = New_Enabled
        End Set
    End Property

    Public Overloads Property TabStop() As Boolean
        Get
            TabStop = MyBase.TabStop
        End Get
        Set(ByVal New_TabStop As Boolean)
            MyBase.TabStop() = New_TabStop
        End Set
    End Property

    ''' <summary>
    ''' This is the caption of the selection dialog. DisplayControl replaces an empty value with one
    ''' built from the button caption and keeps it.
    ''' </summary>
    Public Property Titulo() As String
        Get
            Titulo = prvStrTitulo
        End Get
        Set(ByVal New_Titulo As String)
            prvStrTitulo = New_Titulo
        End Set
    End Property

    ''' <summary>
    ''' Writing an empty string first makes TextChanged fire on the second write even when the new
    ''' value equals the old one, so txtID_Change runs for any non-empty value. If
    ''' prvBlnHayCambioIdExt was False, that run clears the detail, the description and Rowid, and
    ''' may raise LimpioEntidad. The setter then lowers the flag so the next user edit counts as a
    ''' change.
    ''' </summary>
    <Browsable(False)> _
    Public Property ID() As String
        Get
            ID = txtID.Text
        End Get
        Set(ByVal New_ID As String)
            txtID.Text = ""
            txtID.Text = New_ID
            prvBlnHayCambioIdExt = False
        End Set
    End Property

    ''' <summary>
    ''' The detail box stays enabled only when both the identifier and the detail hold non-blank
    ''' text; for example, ID "A" with an empty detail disables it. Both writes go through
    ''' txtIdDetalleExt_Change, which empties txtDesc on the first edit while the detail flag is
    ''' down.
    ''' </summary>
    Public Property Id_DetalleExt() As String
        Get
            Id_DetalleExt = txtIdDetalleExt.Text
        End Get
        Set(ByVal New_IdDetalle As String)
            txtIdDetalleExt.Text = ""
            txtIdDetalleExt.Text = New_IdDetalle
            txtIdDetalleExt.Enabled = Not GblEsBlanco(txtID.Text) And Not GblEsBlanco(txtIdDetalleExt.Text)
        End Set
    End Property
    ''' <summary>
    ''' Both writes run txtDesc_Change. If the detail flag is down, the first write empties the
    ''' detail box and zeroes Rowid, which is why LLenarControles writes the detail before the
    ''' description. The flag is lowered at the end.
    ''' </summary>
    <Browsable(False)> _
    Public Property Desc() As String
        Get
            Desc = txtDesc.Text
        End Get
        Set(ByVal New_Desc As String)
            txtDesc.Text = ""
            txtDesc.Text = New_Desc
            prvBlnHayCambioIdExt_Detalle = False
        End Set
    End Property

    ''' <summary>
    ''' This is the key of the chosen row, and 0 means none. txtID_Validate, PierdeFocoControl and
    ''' LlenarAutomaticamente all test it against 0.
    ''' </summary>
    <Browsable(False)> _
    Public Property Rowid() As Integer
        Get
            Rowid = prvLngRowid
        End Get
        Set(ByVal New_Rowid As Integer)
            prvLngRowid = New_Rowid
        End Set
    End Property

    Public Property TipoDeEntidad() As Short
        Get
            TipoDeEntidad = prvIntTipoDeEntidad
        End Get
        Set(ByVal New_TipoEntidad As Short)
            prvIntTipoDeEntidad = New_TipoEntidad
        End Set
    End Property

    Public Property OrdenInicial() As ctlEntidadVb6.EnumOrdenInicial
        Get
            OrdenInicial = prvIntOrdenInicial
        End Get
        Set(ByVal New_OrdenInicial As ctlEntidadVb6.EnumOrdenInicial)
            prvIntOrdenInicial = New_OrdenInicial
        End Set
    End Property

    <Browsable(False)> _
    Public Property CaptionCommand() As String
        Get
            CaptionCommand = cmdEntidad.Text
        End Get
        Set(ByVal New_CaptionCommand As String)
            cmdEntidad.Text = New_CaptionCommand
        End Set
    End Property

    <Browsable(False)> _
    Public Property VisibleDesc() As Boolean
        Get
            VisibleDesc = prvBlnVisibleDesc
        End Get
        Set(ByVal New_VisibleDesc As Boolean)
            prvBlnVisibleDesc = New_VisibleDesc
            txtDesc.Visible = prvBlnVisibleDesc
            UserControl_Resize()
        End Set
    End Property

    <Browsable(False)> _
    Public Property LeftId() As Short
        Get
            LeftId = txtID.Left
        End Get
        Set(ByVal New_Left As Short)
            txtID.Left = New_Left
            UserControl_Resize()
        End Set
    End Property

    <Browsable(False)> _
    Public Property LeftDesc() As Short
        Get
            LeftDesc = txtDesc.Left
        End Get
        Set(ByVal New_LeftDesc As Short)
            txtDesc.Left = New_LeftDesc
            UserControl_Resize()
        End Set
    End Property

    ''' <summary>
    ''' The column numbers are used directly as indexes into pubRecEntidad.Fields by LLenarControles
    ''' and CargarUnicaEntidad. Only NumParametroId is also handed to the selection dialog.
    ''' </summary>
    Public Property NumParametroRowid() As Short
        Get
            NumParametroRowid = prvIntNumParametroRowid
        End Get
        Set(ByVal New_NumParametroRowid As Short)
            prvIntNumParametroRowid = New_NumParametroRowid
        End Set
    End Property

    Public Property NumParametroId() As Short
        Get
            NumParametroId = prvIntNumParametroId
        End Get
        Set(ByVal New_NumParametroId As Short)
            prvIntNumParametroId = New_NumParametroId
        End Set
    End Property

    Public Property NumParametroIdDetalleExt() As Short
        Get
            NumParametroIdDetalleExt = prvIntNumParametroIdDetalleExt
        End Get
        Set(ByVal New_NumParametroIdDetalleExt As Short)
            prvIntNumParametroIdDetalleExt = New_NumParametroIdDetalleExt
        End Set
    End Property

    Public Property NumParametroDesc() As Short
        Get
            NumParametroDesc = prvIntNumParametroDesc
        End Get
        Set(ByVal New_NumParametroDesc As Short)
            prvIntNumParametroDesc = New_NumParametroDesc
        End Set
    End Property

    ''' <summary>
    ''' Each set runs MoverDescripcion again for the new value.
    ''' </summary>
    Public Property DosNIveles() As Boolean
        Get
            DosNIveles = prvBlnDosNiveles
        End Get
        Set(ByVal New_DosNiveles As Boolean)
            prvBlnDosNiveles = New_DosNiveles
            MoverDescripcion(prvBlnDosNiveles)
        End Set
    End Property

    Public Property TituloLbl() As String
        Get
            TituloLbl = lblDesc.Text
        End Get
        Set(ByVal New_Titulolbl As String)
            lblDesc.Text = New_Titulolbl
        End Set
    End Property

    ''' <summary>
    ''' This flag gates EntidadSeleccionada both in DisplayControl and in txtDesc_Change.
    ''' LLenarControles and CargarUnicaEntidad switch it off while they write and then restore it.
    ''' </summary>
    <Browsable(False)> _
    Public Property DispararEntidadSeleccionada() As Boolean
        Get
            DispararEntidadSeleccionada = prvBlnDispararEntidadSeleccionada
        End Get
        Set(ByVal New_DispararEntidadSeleccionada As Boolean)
            prvBlnDispararEntidadSeleccionada = New_DispararEntidadSeleccionada
        End Set
    End Property

    ''' <summary>
    ''' This flag gates LimpioEntidad, which the change handlers raise on the first edit after a
    ''' fill unless prvHayCambioClick is set.
    ''' </summary>
    <Browsable(False)> _
    Public Property DispararLimpioEntidad() As Boolean
        Get
            DispararLimpioEntidad = prvBlnDispararLimpioEntidad
        End Get
        Set(ByVal New_DispararLimpioEntidad As Boolean)
            prvBlnDispararLimpioEntidad = New_DispararLimpioEntidad
        End Set
    End Property

    ''' <summary>
    ''' When True, the identifier and detail validators hold focus until a lookup finds the entity,
    ''' and the mode button goes through LeerDatosActivo. When False, those validators query with 2
    ''' and never cancel, and the button queries with 1 directly.
    ''' </summary>
    <Browsable(False)> _
    Public Property ForzarExista() As Boolean
        Get
            ForzarExista = prvBlnForzarExista
        End Get
        Set(ByVal NewForzarExista As Boolean)
            prvBlnForzarExista = NewForzarExista
        End Set
    End Property

    <Browsable(False)> _
    Public Property HelpContextIdTxtIdDetalleExt() As Integer
        Get
            HelpContextIdTxtIdDetalleExt = txtIdDetalleExt.HelpContextId
        End Get
        Set(ByVal Ayuda As Integer)
            txtIdDetalleExt.HelpContextId = Ayuda
        End Set
    End Property

    <Browsable(False)> _
    Public Property MaxLengthtxtIdDetalleExt() As Short
        Get
            MaxLengthtxtIdDetalleExt = txtIdDetalleExt.MaxLength
        End Get
        Set(ByVal New_MaxLengthtxtIdDetalleExt As Short)
            txtIdDetalleExt.MaxLength() = New_MaxLengthtxtIdDetalleExt
        End Set
    End Property

    <Browsable(False)> _
    Public Property LeftTxtIdDetalleExt() As Integer
        Get
            LeftTxtIdDetalleExt = txtIdDetalleExt.Left
        End Get
        Set(ByVal New_LeftTxtIdDetalleExt As Integer)
            txtIdDetalleExt.Left = New_LeftTxtIdDetalleExt
        End Set
    End Property

    <Browsable(False)> _
    Public Property ToolTipTextTxtIdDetalleExt() As String
        Get
            Return toolTipEntidadExt.GetToolTip(txtIdDetalleExt)
        End Get
        Set(ByVal Str As String)
            toolTipEntidadExt.SetToolTip(txtIdDetalleExt, Str)
        End Set
    End Property

    ''' <summary>
    ''' Unlike WidthtxtId, this setter does not call UserControl_Resize; MoverDescripcion places
    ''' txtDesc from the detail box's width only the next time it runs.
    ''' </summary>
    <Browsable(False)> _
    Public Property WidthtxtIdDetalleExt() As Integer
        Get
            Return Me.txtIdDetalleExt.Width
        End Get
        Set(ByVal New_WidthTxtIdDetalleExt As Integer)
            Me.txtIdDetalleExt.Width = New_WidthTxtIdDetalleExt
        End Set
    End Property

    Public Property WidthCmdCambiarEnt() As Integer
        Get
            Return Me.cmdCambiarEntidad.Width
        End Get
        Set(ByVal New_WidthCmdCambiarEnt As Integer)
            Me.cmdCambiarEntidad.Width() = New_WidthCmdCambiarEnt
            UserControl_Resize()
        End Set
    End Property

    ''' <summary>
    ''' Keeps m_LeftCmdCambiarEnt in step with the button's actual Left.
    ''' </summary>
    Public Property LeftCmdCambiarEnt() As Integer
        Get
            Return cmdCambiarEntidad.Left
        End Get
        Set(ByVal New_Left As Integer)
            m_LeftCmdCambiarEnt = New_Left
            cmdCambiarEntidad.Left() = m_LeftCmdCambiarEnt
            UserControl_Resize()
        End Set
    End Property

    Public Property ToolTipTextCmdCambiarEnt() As String
        Get
            Return toolTipEntidadExt.GetToolTip(cmdCambiarEntidad)
        End Get
        Set(ByVal Str As String)
            toolTipEntidadExt.SetToolTip(cmdCambiarEntidad, Str)
        End Set
    End Property


    Public Property HelpContexIdCmdCambiarEnt() As Integer
        'Este va jalar la ayuda del control
        Get
            Return Me.cmdCambiarEntidad.HelpContextId
        End Get
        Set(ByVal Ayuda As Integer)
            Me.cmdCambiarEntidad.HelpContextId = Ayuda

        End Set
    End Property

    ''' <summary>
    ''' These switches gate every mode change made by key, by the side button and by the
    ''' ModoEntidadExt setter. ColocarToolTipText also lists the enabled modes in its tooltips.
    ''' </summary>
    Public Property EnabledModoExt() As Boolean
        Get
            Return m_EnabledModoExt
        End Get
        Set(ByVal New_EnabledExt As Boolean)
            m_EnabledModoExt = New_EnabledExt
        End Set
    End Property

    Public Property EnabledModoReferencia() As Boolean
        Get
            Return m_EnabledModoReferencia
        End Get
        Set(ByVal New_EnabledModoReferencia As Boolean)
            m_EnabledModoReferencia = New_EnabledModoReferencia
        End Set
    End Property

    ''' <summary>
    ''' Read back through ModoEntidad from the caption; the setter puts the caption and MaxLength of
    ''' an enabled mode, as a mode change does.
    ''' </summary>
    Public Property ModoEntidadExt() As pubEnumEntidadExt
        Get
            Return ModoEntidad()
        End Get
        Set(ByVal New_ModoEntidadExt As pubEnumEntidadExt)
            m_ModoEntidadExt = New_ModoEntidadExt
            Select Case New_ModoEntidadExt
                Case pubEnumEntidadExt.EnumEntidadExt
                    ' The colon keeps both statements inside the single-line If, so MaxLength
                    ' changes only together with the caption.
                    If m_EnabledModoExt Then cmdEntidad.Text = m_def_Ext : txtID.MaxLength = m_def_MaxLengtExt
                Case pubEnumEntidadExt.EnumEntidadRef
                    If m_EnabledModoReferencia Then cmdEntidad.Text = m_def_Ref : txtID.MaxLength = m_def_MaxLengtRef
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Holds the help id of the text box or mode button that last got focus. Its GotFocus handler
    ''' copies the id here and into WhatsThisHelpID.
    ''' </summary>
    Public Property HelpContextId() As Integer
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal Ayuda As Integer)
            prvHelpContextId = Ayuda
        End Set
    End Property

    Public Property WhatsThisHelpID() As Long
        Get
            Return prvlngIDayuda
        End Get
        Set(ByVal lngAyuda As Long)
            prvlngIDayuda = lngAyuda
        End Set
    End Property

    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal New_Index As Short)
            prvIntIndex = New_Index
        End Set
    End Property

    'EVENTOS DEL TEXBOX TXTID:
    Private Sub txtID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.TextChanged
        txtID_Change()
    End Sub
    ''' <summary>
    ''' On the first edit after a fill (flag down), this raises the flag, clears the detail and
    ''' description through their setters, zeroes Rowid and disables the detail box. It also raises
    ''' LimpioEntidad unless a programmatic fill is running or DispararLimpioEntidad is off. Later
    ''' edits only raise ChangeId.
    ''' </summary>
    Private Sub txtID_Change()
        If Not prvBlnHayCambioIdExt Then
            prvBlnHayCambioIdExt = True
            Rowid = 0 'No336 '12/12/2012
            Id_DetalleExt = ""
            Desc = ""
            Rowid = 0
            txtIdDetalleExt.Enabled = False

            If Not prvHayCambioClick And DispararLimpioEntidad Then
                RaiseEvent LimpioEntidad()
            End If
        End If

        RaiseEvent ChangeId()
    End Sub

    Private Sub txtID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.GotFocus
        HelpContextId = txtID.HelpContextId
        WhatsThisHelpID = txtID.HelpContextId
        ' A marker left by a validator or a LostFocus handler makes the arriving focus run the
        ' owed lookup in LeerDatosActivo.
        If Not prvIntControlInicial = EnumExtControl.EnumExtControlNada Then
            LeerDatosActivo()
        End If
    End Sub
    Private Sub txtID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.LostFocus
        On Error GoTo error_Renamed

        ' When PierdeFocoControl reports that the entity is missing or the detail is still blank,
        ' focus is pulled back to txtID. LostFocusId is raised either way, and also after an
        ' error.
        If PierdeFocoControl() Then txtID.Focus()
error_Renamed:
        RaiseEvent LostFocusId()
    End Sub

    Private Sub txtID_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtID.Validating
        ' e.Cancel is passed ByRef, so VB copies the value set inside txtID_Validate back into the
        ' event args when the call returns.
        txtID_Validate(e.Cancel)
    End Sub
    ''' <summary>
    ''' The marker is reset first and set to Id only when a non-blank identifier edit is pending, so
    ''' that a later GotFocus inside the control repeats the lookup. With ForzarExista, query 1
    ''' runs; focus is held when the entity is missing or no Rowid came back, and otherwise a Tab is
    ''' sent to move on. Without it, query 2 runs and focus is never held.
    ''' </summary>
    Private Sub txtID_Validate(ByRef Cancel As Boolean)
        On Error GoTo Cancel_Renamed
        prvIntControlInicial = EnumExtControl.EnumExtControlNada
        Dim Activo As Boolean = True
        RaiseEvent ControlActivo(Activo)

        If Activo Then
            If ForzarExista Then
                If prvBlnHayCambioIdExt And Not GblEsBlanco(ID) Then
                    prvIntControlInicial = EnumExtControl.EnumExtControlId
                End If

                If prvBlnHayCambioIdExt And Not GblEsBlanco(ID) Then
                    RaiseEvent ConsultarEntidad(1)
                    DisplayControl()
                    If prvNoExisteEntidad Then
                        Cancel = True
                        prvNoExisteEntidad = False
                    Else
                        If Rowid = 0 Then
                            Cancel = True
                        Else
                            NuestroSendKeys(vbTab, False)
                        End If
                    End If
                End If
            Else
                If prvBlnHayCambioIdExt And Not GblEsBlanco(ID) Then
                    RaiseEvent ConsultarEntidad(2)
                    DisplayControl()
                End If
            End If
        End If

        ' Both following boxes are put back in the tab order after every identifier validation
        ' that finishes without error.
        txtIdDetalleExt.TabStop = True
        txtDesc.TabStop = True
Cancel_Renamed:
    End Sub

    Private Sub txtID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtID.KeyPress
        UserControl_KeyPress(e)
    End Sub

    'EVENTOS DEL TEXTBOX TXTIDDETALLE:

    Private Sub txtIdDetalleExt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIdDetalleExt.GotFocus
        HelpContextId = txtIdDetalleExt.HelpContextId
        WhatsThisHelpID = txtIdDetalleExt.HelpContextId
        If Not prvIntControlInicial = EnumExtControl.EnumExtControlNada Then
            LeerDatosActivo()
        End If
    End Sub

    Private Sub txtIdDetalleExt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIdDetalleExt.TextChanged
        txtIdDetalleExt_Change()
    End Sub

    ''' <summary>
    ''' On the first detail edit after a fill, this raises the detail flag and empties txtDesc. That
    ''' handler then finds the flag up and takes its other branch. LimpioEntidad is raised here
    ''' unless it is suppressed.
    ''' </summary>
    Private Sub txtIdDetalleExt_Change()
        If Not prvBlnHayCambioIdExt_Detalle Then
            prvBlnHayCambioIdExt_Detalle = True
            txtDesc.Text = ""
            If Not prvHayCambioClick And DispararLimpioEntidad Then
                RaiseEvent LimpioEntidad()
            End If
        End If

        RaiseEvent ChangeIdDetalleExt()
    End Sub

    ''' <summary>
    ''' Leaves the Id marker for an owed lookup when a non-blank detail edit is pending, unless the
    ''' host vetoes through ControlActivo.
    ''' </summary>
    Private Sub txtIdDetalleExt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIdDetalleExt.LostFocus
        On Error GoTo error_Renamed
        prvIntControlInicial = EnumExtControl.EnumExtControlNada
        Dim Activo As Boolean = True
        RaiseEvent ControlActivo(Activo)

        If Activo Then
            If prvBlnHayCambioIdExt_Detalle And Not GblEsBlanco(Id_DetalleExt) Then
                prvIntControlInicial = EnumExtControl.EnumExtControlId
            End If
        End If
error_Renamed:
        RaiseEvent LostFocusIdDetalleExt()
    End Sub

    Private Sub txtIdDetalleExt_Validate(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtIdDetalleExt.Validating
        txtIdDetalleExt_Validate(e.Cancel)
    End Sub

    ''' <summary>
    ''' With ForzarExista, a pending non-blank detail edit queries with 1. Focus is held when
    ''' nothing is found, or when the description came back blank while it is visible; otherwise a
    ''' Tab moves on. A pending edit with a blank detail but a non-blank ID goes through the same
    ''' check. Without ForzarExista, query 2 runs for a non-blank detail and focus is never held.
    ''' </summary>
    Private Sub txtIdDetalleExt_Validate(ByRef Cancel As Boolean)
        On Error GoTo Cancel_Renamed
        Dim Activo As Boolean = True
        RaiseEvent ControlActivo(Activo)

        If Activo Then
            If ForzarExista Then
                If prvBlnHayCambioIdExt_Detalle And Not GblEsBlanco(Id_DetalleExt) Then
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
                Else
                    If prvBlnHayCambioIdExt_Detalle And Not GblEsBlanco(ID) Then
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
                End If
            Else
                If prvBlnHayCambioIdExt_Detalle And Not GblEsBlanco(Id_DetalleExt) Then
                    RaiseEvent ConsultarEntidad(2)
                    DisplayControl()
                End If
            End If
        End If
Cancel_Renamed:
    End Sub

    Private Sub txtIdDetalleExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIdDetalleExt.KeyPress
        UserControl_KeyPress(e)
    End Sub

    'EVENTOS DEL TEXTBOX DESC:

    Private Sub txtDesc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.GotFocus
        HelpContextId = txtDesc.HelpContextId
        WhatsThisHelpID = txtDesc.HelpContextId
        If Not prvIntControlInicial = EnumExtControl.EnumExtControlNada Then
            LeerDatosActivo()
        End If
    End Sub

    Private Sub txtDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesc.KeyPress
        UserControl_KeyPress(e)
    End Sub

    Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        txtDesc_Change()
    End Sub
    ''' <summary>
    ''' The first description edit after a fill raises the detail flag and empties the detail box
    ''' and Rowid. Later edits raise EntidadSeleccionada whenever the detail and description are
    ''' both non-blank, which is why the fill routines switch that flag off while they write.
    ''' </summary>
    Private Sub txtDesc_Change()
        If Not prvBlnHayCambioIdExt_Detalle Then
            prvBlnHayCambioIdExt_Detalle = True
            txtIdDetalleExt.Text = ""
            Rowid = 0
            If Not prvHayCambioClick And DispararLimpioEntidad Then
                RaiseEvent LimpioEntidad()
            End If
        Else
            If Not GblEsBlanco(Id_DetalleExt) And Not GblEsBlanco(Desc) And DispararEntidadSeleccionada Then
                RaiseEvent EntidadSeleccionada()
            End If
        End If
        RaiseEvent ChangeDesc()
    End Sub

    Private Sub txtDesc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.LostFocus
        On Error GoTo error_Renamed
        prvIntControlInicial = EnumExtControl.EnumExtControlNada
        Dim Activo As Boolean = True
        RaiseEvent ControlActivo(Activo)

        If Activo Then
            ' This checks the identifier's pending flag, not the detail flag, before leaving the
            ' Desc marker.
            If prvBlnHayCambioIdExt And Not GblEsBlanco(Desc) Then
                prvIntControlInicial = EnumExtControl.EnumExtControlDesc
            End If
        End If
error_Renamed:
        RaiseEvent LostFocusDesc()
    End Sub

    Private Sub txtDesc_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDesc.Validating
        txtDesc_Validate(e.Cancel)
    End Sub

    ''' <summary>
    ''' ForzarExista is not consulted here. A pending non-blank description queries with 1 and holds
    ''' focus when nothing is found or the detail stayed blank. A pending edit with a blank
    ''' description but a non-blank ID queries and holds focus when the description is still blank
    ''' and visible; otherwise it sends a Tab.
    ''' </summary>
    Private Sub txtDesc_Validate(ByRef Cancel As Boolean)
        On Error GoTo Cancel_Renamed
        Dim Activo As Boolean = True
        RaiseEvent ControlActivo(Activo)

        If Activo Then
            If prvBlnHayCambioIdExt_Detalle And Not GblEsBlanco(Desc) Then
                RaiseEvent ConsultarEntidad(1)
                DisplayControl()
                If prvNoExisteEntidad Then
                    Cancel = True
                    prvNoExisteEntidad = False
                Else
                    If GblEsBlanco(Id_DetalleExt) Then Cancel = True
                End If
            Else
                If prvBlnHayCambioIdExt_Detalle And Not GblEsBlanco(ID) Then
                    RaiseEvent ConsultarEntidad(1)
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
            End If
        End If
Cancel_Renamed:
    End Sub

    Private Sub cmdEntidad_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEntidad.GotFocus
        HelpContextId = cmdEntidad.HelpContextId
        WhatsThisHelpID = cmdEntidad.HelpContextId
    End Sub

    ''' <summary>
    ''' Click is raised before any lookup. With ForzarExista, the Cmd marker makes LeerDatosActivo
    ''' choose query 0 or 1 and decide where focus goes. Otherwise query 1 runs at once with
    ''' prvHayCambioClick up, so LLenarControles empties the boxes before filling and no
    ''' LimpioEntidad is raised; the identifier flag is then lowered.
    ''' </summary>
    Private Sub cmdEntidad_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdEntidad.Click
        RaiseEvent Click(Me, Nothing)

        prvIntControlInicial = EnumExtControl.EnumExtControlCmd
        If ForzarExista Then
            LeerDatosActivo()
        Else
            RaiseEvent ConsultarEntidad(1)
            prvHayCambioClick = True
            DisplayControl()
            prvHayCambioClick = False
            prvBlnHayCambioIdExt = False
        End If
    End Sub

    Private Sub cmdEntidad_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEntidad.LostFocus
        On Error GoTo error_Renamed

        ' Uses the same refocus rule as txtID and also raises LostFocusId.
        If PierdeFocoControl() Then cmdEntidad.Focus()
error_Renamed:
        RaiseEvent LostFocusId()
    End Sub

    ''' <summary>
    ''' Switches to the other mode, but only if that mode is enabled. From "&amp;Extensiones" with
    ''' reference enabled, the caption becomes "&amp;Referencia" and txtID.MaxLength becomes 20;
    ''' with reference disabled, nothing changes. Tooltips are rebuilt for the resulting mode, a
    ''' real change empties the boxes and raises CambioModoEntidad, and focus returns to txtID in
    ''' every case.
    ''' </summary>
    Private Sub cmdCambiarEntidad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCambiarEntidad.Click
        Dim modoAntes As ctlEntidadItem.EnumEntidad
        Dim modoDespues As ctlEntidadItem.EnumEntidad

        prvIntControlInicial = EnumExtControl.EnumExtControlNada
        modoAntes = ModoEntidad()
        Select Case Trim(cmdEntidad.Text)
            Case m_def_Ext
                If m_EnabledModoReferencia Then
                    cmdEntidad.Text = m_def_Ref
                    txtID.MaxLength = m_def_MaxLengtRef
                End If
            Case m_def_Ref
                If m_EnabledModoExt Then
                    cmdEntidad.Text = m_def_Ext
                    txtID.MaxLength = m_def_MaxLengtExt
                End If
        End Select
        CaptionCommand = cmdEntidad.Text
        modoDespues = ModoEntidad()
        'Colocar ToolTipText
        ColocarToolTipText(ModoEntidad())

        If modoAntes <> modoDespues Then
            Clear()
            RaiseEvent CambioModoEntidad(modoAntes, modoDespues)
        End If
        GblColocarFocoControl(txtID)
    End Sub

    'METODOS PRIVADOS Y PÚBLICOS:
    Public Sub Clear()
        ' ID is written before the detail and description because its change handler empties them
        ' while the identifier flag is down; the later writes end with empty text either way.
        ' LimpioEntidad may be raised unless the caller has set prvHayCambioClick.
        Rowid = 0
        ID = ""
        Id_DetalleExt = ""
        Desc = ""
    End Sub

    ''' <summary>
    ''' Runs query 0 and fills the boxes only when exactly one row comes back. Any other count, or
    ''' an invalid recordset, leaves the control unchanged and shows no dialog. Unlike
    ''' LLenarControles, it does not set prvHayCambioClick, so its writes may raise LimpioEntidad.
    ''' Errors are passed over line by line.
    ''' </summary>
    Public Sub CargarUnicaEntidad()
        On Error Resume Next

        RaiseEvent ConsultarEntidad(0)

        If GblEsValidoRecordSet(pubRecEntidad) Then
            If pubRecEntidad.RecordCount = 1 Then
                Clear()
                ' As in LLenarControles: off while detail and description are written, so the
                ' Desc write does not raise EntidadSeleccionada before Rowid is set.
                Dim blnDispararAnterior As Boolean = DispararEntidadSeleccionada
                DispararEntidadSeleccionada = False
                ID = pubRecEntidad.Fields(prvIntNumParametroId).Value
                Id_DetalleExt = pubRecEntidad.Fields(prvIntNumParametroIdDetalleExt).Value
                Desc = pubRecEntidad.Fields(prvIntNumParametroDesc).Value
                DispararEntidadSeleccionada = blnDispararAnterior
                ' If the configured column number is negative, Rowid keeps the 0 that Clear gave
                ' it.
                Rowid = IIf(prvIntNumParametroRowid < 0, 0, pubRecEntidad.Fields(prvIntNumParametroRowid).Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' In the two-row layout, txtDesc goes under txtID at the same Left, the label moves to the
    ''' button's Left, and the height becomes txtID.Height + 3.33 + txtDesc.Height; for example, 20
    ''' + 3.33 + 20 = 43.33, stored as 43. The shift is relative to txtDesc's current Top, so the
    ''' method assumes it starts from the one-row layout. In the one-row layout, txtDesc sits 2
    ''' pixels right of the detail box (Left 156 and Width 28 give 186), at Top 0.
    ''' </summary>
    Private Sub MoverDescripcion(ByVal blnEstado As Boolean)
        'Función que Obtiene el Valor de la propiedad
        'DosNiveles, con la cual muevo el cuadro de TxtDesc.

        If blnEstado Then
            'Mover cuadro de texto.
            Me.Height = Me.Height + txtID.Height + 6.66
            txtDesc.Left = txtID.Left
            txtDesc.Top = txtDesc.Top + txtDesc.Height + 5
            lblDesc.Left = cmdEntidad.Left
            lblDesc.Top = txtDesc.Top + 2
            Me.Height = (txtID.Height + 3.33) + txtDesc.Height
        Else
            'Regresar cuadro de texto a su posición inicial:
            lblDesc.Left = cmdEntidad.Left
            lblDesc.Top = cmdEntidad.Top
            txtDesc.Left = txtIdDetalleExt.Left + txtIdDetalleExt.Width + 2
            txtDesc.Top = 0
            Me.Height = txtID.Height
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when the detail, description and Rowid are all empty. Otherwise query 2 runs
    ''' and the result is written with prvHayCambioClick up, so the boxes are emptied first and
    ''' LimpioEntidad is not raised.
    ''' </summary>
    Public Sub LlenarAutomaticamente()
        If GblEsBlanco(txtIdDetalleExt.Text) And GblEsBlanco(txtDesc.Text) And Rowid = 0 Then
            Exit Sub
        Else
            RaiseEvent ConsultarEntidad(2)
            prvHayCambioClick = True
            DisplayControl()
            prvHayCambioClick = False
        End If
    End Sub

    Public Function ObtenerVersion() As String
        On Error GoTo errVersion
        ObtenerVersion = CStr(My.Application.Info.Version.Major) & "." & CStr(My.Application.Info.Version.Minor) & "." & CStr(My.Application.Info.Version.Revision)
errVersion:
    End Function

    ''' <summary>
    ''' Any other enum value returns Nothing. No case returns the detail box or the side button.
    ''' </summary>
    Public Function ObtenerControl(ByVal intControl As ctlEntidadVb6.EnumControlEntidad) As Object
        Select Case intControl
            Case ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadBoton
                ObtenerControl = cmdEntidad
            Case ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadTextID
                ObtenerControl = txtID
            Case ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadTextDesc
                ObtenerControl = txtDesc
        End Select
    End Function
    'METODOS PRIVADOS

    Private Sub DisplayControl()
        On Error Resume Next

        Dim frmEntidad As frmEntidadVb6
        Dim blnDispararEntidadSeleccionada As Boolean

        ' There are three outcomes. An invalid recordset marks the entity as missing and raises
        ' EntidadNoExiste. Exactly one row fills the boxes directly. Any other count opens
        ' frmEntidadVb6 over the same recordset, where pubBlnAceptarCancelar False means a row was
        ' chosen and True raises Cancelar. Under On Error Resume Next, a failing step is skipped
        ' and the next one runs.
        If Not GblEsValidoRecordSet(pubRecEntidad) Then
            prvNoExisteEntidad = True
            RaiseEvent EntidadNoExiste()
        Else
            prvNoExisteEntidad = False
            ' The flag is read before LLenarControles, which switches it off while writing.
            blnDispararEntidadSeleccionada = DispararEntidadSeleccionada
            If pubRecEntidad.RecordCount = 1 Then
                LLenarControles()
                If blnDispararEntidadSeleccionada Then
                    RaiseEvent EntidadSeleccionada()
                End If
            Else
                frmEntidad = New frmEntidadVb6
                frmEntidad.pubAdoRecordset = pubRecEntidad
                ' An empty title is replaced by one built from the button caption through
                ' TituloForma and kept for later dialogs.
                If StrComp(prvStrTitulo, "") = 0 Then
                    prvStrTitulo = TituloForma(cmdEntidad.Text)
                End If
                frmEntidad.Text = prvStrTitulo
                ' The dialog receives only the identifier column number. LLenarControles reads the
                ' other columns from the recordset's current row after the dialog closes.
                frmEntidad.pubIntNumParametroId = prvIntNumParametroId
                frmEntidad.ShowDialog()

                If Not frmEntidad.pubBlnAceptarCancelar Then
                    LLenarControles()
                    If blnDispararEntidadSeleccionada Then
                        RaiseEvent EntidadSeleccionada()
                    End If
                Else
                    RaiseEvent Cancelar()
                End If
                frmEntidad.Close()
                frmEntidad.Dispose()
                frmEntidad = Nothing
                ' The recordset is released only on the dialog path; the single-row path leaves it
                ' in pubRecEntidad.
                pubRecEntidad = Nothing
            End If
        End If
    End Sub

    Private Sub LLenarControles()
        ' While the fields are written, the Desc setter runs txtDesc_Change, which would raise
        ' EntidadSeleccionada once detail and description are both filled. Turning the flag off
        ' keeps that raise to the one DisplayControl makes, and it gets its previous value back at
        ' the end.
        Dim blnDispararAnterior As Boolean = DispararEntidadSeleccionada
        DispararEntidadSeleccionada = False

        ' When a click or an automatic fill has set prvHayCambioClick, the boxes are emptied
        ' first. The flag is then raised for the writes, so no change handler raises
        ' LimpioEntidad.
        If prvHayCambioClick Then
            Clear()
        End If
        prvHayCambioClick = True
        ' The order matters. The ID write can clear the detail, description and Rowid, and a Desc
        ' write with the detail flag down can clear the detail. So the identifier, detail,
        ' description and Rowid are written in that order.
        ID = pubRecEntidad.Fields(prvIntNumParametroId).Value
        Id_DetalleExt = pubRecEntidad.Fields(prvIntNumParametroIdDetalleExt).Value
        Desc = pubRecEntidad.Fields(prvIntNumParametroDesc).Value
        Rowid = pubRecEntidad.Fields(prvIntNumParametroRowid).Value
        ' All pending flags are lowered, so the filled values count as unchanged until the user
        ' edits them.
        prvBlnHayCambioIdExt = False
        prvBlnHayCambioIdExt_Detalle = False
        prvHayCambioClick = False
        DispararEntidadSeleccionada = blnDispararAnterior
    End Sub

    ''' <summary>
    ''' Acts only when no child of the control is active. If a Rowid is set but the detail and
    ''' description are both blank, query 1 reads the entity again. True, which makes the caller
    ''' refocus its box, means the entity was missing or the detail is still blank. Every other case
    ''' returns False without querying.
    ''' </summary>
    Private Function PierdeFocoControl() As Boolean
        PierdeFocoControl = False
        If Me.ActiveControl Is Nothing Then
            Dim Activo As Boolean = True
            RaiseEvent ControlActivo(Activo)
            If Activo Then
                If (Rowid <> 0) And (GblEsBlanco(Id_DetalleExt)) And (GblEsBlanco(Desc)) Then
                    RaiseEvent ConsultarEntidad(1)
                    DisplayControl()
                    If prvNoExisteEntidad Then
                        prvNoExisteEntidad = False
                        PierdeFocoControl = True
                    Else
                        If GblEsBlanco(Id_DetalleExt) Then PierdeFocoControl = True
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' The mode is read from the trimmed button caption. A caption matching neither constant
    ''' returns 0, which is EnumEntidadNinguno.
    ''' </summary>
    Public Function ModoEntidad() As pubEnumEntidadExt
        Select Case Trim(cmdEntidad.Text)
            Case m_def_Ext
                ModoEntidad = pubEnumEntidadExt.EnumEntidadExt
            Case m_def_Ref
                ModoEntidad = pubEnumEntidadExt.EnumEntidadRef
        End Select
    End Function

    ''' <summary>
    ''' Builds a suffix from a resource string for each enabled mode and puts a mode-specific
    ''' resource string in front of it for the button, the identifier box and the description box.
    ''' The detail box and the side button are not given tooltips here.
    ''' </summary>
    Private Sub ColocarToolTipText(ByVal ModoEntidad As ctlEntidadItem.EnumEntidad)
        Dim strTextCtlModoEntidad As String
        Dim ctlTextCmd As String
        Dim ctlTextID As String
        Dim ctlTextDesc As String

        ctlTextID = ""
        ctlTextDesc = ""
        strTextCtlModoEntidad = ""
        If m_EnabledModoExt Then
            strTextCtlModoEntidad = LoadResString(118)
        End If
        If m_EnabledModoReferencia Then
            strTextCtlModoEntidad = strTextCtlModoEntidad & ", " & LoadResString(108)
        End If
        Select Case ModoEntidad
            Case pubEnumEntidadExt.EnumEntidadExt
                ctlTextCmd = LoadResString(119) & " " & strTextCtlModoEntidad
                ctlTextID = LoadResString(119) & " " & strTextCtlModoEntidad
                ctlTextDesc = LoadResString(120) & " " & strTextCtlModoEntidad
            Case ctlEntidadItem.EnumEntidad.EnumReferencia
                ctlTextCmd = LoadResString(102) & " " & strTextCtlModoEntidad
                ctlTextID = LoadResString(102) & " " & strTextCtlModoEntidad
                ctlTextDesc = LoadResString(105) & " " & strTextCtlModoEntidad
        End Select
        toolTipEntidadExt.SetToolTip(cmdEntidad, ctlTextCmd)
        toolTipEntidadExt.SetToolTip(txtID, ctlTextID)
        toolTipEntidadExt.SetToolTip(txtDesc, ctlTextDesc)
    End Sub

    Private Sub LeerDatosActivo()
        'Si Activo se debe ejecutar el cuadro de VB6 Desc para seleccionar el
        'entidadsField que corresponda, sino activo el cuadro de VB6 ID para completar
        'el valor del entidadsField desde el teclado.
        If prvIntControlInicial = EnumExtControl.EnumExtControlCmd Then
            prvIntControlInicial = EnumExtControl.EnumExtControlNada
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

        prvIntControlInicial = EnumExtControl.EnumExtControlNada
        ' A blank, visible description sends focus to txtID. A missing entity with a description
        ' sends focus to txtDesc. A found entity with an identifier sends focus to txtDesc and
        ' lowers the identifier flag. Otherwise, focus goes to txtID and a Tab is sent when the
        ' description box is visible; when it is hidden, both flags are only lowered.
        If prvNoExisteEntidad Then
            If GblEsBlanco(Desc) And prvBlnVisibleDesc Then
                txtID.Focus()
            Else
                txtDesc.Focus()
            End If
            prvNoExisteEntidad = False
        Else
            If GblEsBlanco(Desc) And prvBlnVisibleDesc Then
                txtID.Focus()
            Else
                If GblEsBlanco(ID) Then
                    If txtDesc.Visible Then
                        txtID.Focus()
                        NuestroSendKeys(vbTab, True)
                    Else
                        prvBlnHayCambioIdExt = False
                        prvBlnHayCambioIdExt_Detalle = False
                    End If
                Else
                    txtDesc.Focus()
                    prvBlnHayCambioIdExt = False
                End If
            End If
        End If
        prvIntControlInicial = EnumExtControl.EnumExtControlNada
    End Sub
End Class
