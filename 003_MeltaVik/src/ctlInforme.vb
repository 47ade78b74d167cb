' Provides a user control for picking, saving and deleting named reports of one report type
' through a combo box, save and delete buttons, and a toggle between the user's own reports and
' all reports. All data access goes to the host through events. LlenarComboReportes raises
' LeerTodosReportes and then reads the public AdoRecordset, so a handler must assign it.
' LeerUltimoUsado returns the last-used name and its creator by reference, and Salvar and Eliminar
' do the persistence. Choosing a combo entry runs cboReporte_Click, which resets and reloads the
' host form and enables save and delete only for reports the current user created. The flags
' prvStrTag, prvBlnDispararClickCombo and prvBlnEditarCombo coordinate the change and click
' handlers so that refills and rejected edits do not reload the form.
Imports MeltaVik.clsGeneral
Imports UnoEEGeneral.clsGenerales
<System.ComponentModel.Designer(GetType(ctlInforme_Disenador))>
Public Class ctlInforme
#Region "Declarciones"

    Private Const m_def_HelpContexIdUsuario = 0
    Private Const m_def_HelpContexIdTodosUsuario = 0
    Private Const m_def_ToolTipTextUsuario = "Ver sólo mis reportes"
    Private Const m_def_ToolTipTextTodosUsuario = "Ver todos los reportes disponibles"

    Private Const m_def_TipoReporte = 0
    Private Const m_def_NombreReporte = "Nombre del reporte"
    Private Const m_def_Parametro = ""

    Private Const m_def_Salvar = "Salvar"
    Private Const m_def_Eliminar = "Eliminar"
    Private Const m_def_Label = "Reporte:"

    ''' <summary>
    ''' Declared without a type, so these hold Object values; the constructor copies the m_def_
    ''' constants into them.
    ''' </summary>
    Private m_HelpContexIdUsuario
    Private m_HelpContexIdTodosUsuario
    Private m_ToolTipTextUsuario
    Private m_ToolTipTextTodosUsuario

    Private m_NombreReporte As String

    Private m_Parametro As String
    Private m_Usuario As String
    Private m_UsuarioCreacion As String

    ''' <summary>
    ''' LlenarComboReportes reads this to EOF and then sets it to Nothing, so the host must assign a
    ''' fresh recordset before every refill.
    ''' </summary>
    Public AdoRecordset As UnoEEDatos.clsRecordset
    ''' <summary>
    ''' Written by the TipoReporte setter only after LeerTodosReportes has been raised, so that
    ''' handler still sees the previous type.
    ''' </summary>
    Public m_TipoReporte As Integer

    Private priLng_HelpContextIdCboReporte As Long
    Private priLng_HelpContextIdCmdSalvar As Long
    Private priLng_HelpContextIdCmdEliminar As Long

    Private priObj_FuenteGlobal As Font

    Private priBol_EstaHabilitado As Boolean
    Private priBol_HabilitarCmdUsuarios As Boolean
    Private priLng_HelpContextIdUsuario As Long
    Private priLng_HelpContextIdTodosUsuario As Long
    ''' <summary>
    ''' Tracks the help context of the last control used; focus on the combo, both button clicks and
    ''' CambiarIcono update it.
    ''' </summary>
    Private priLng_UltimoHelpContextId As Long

    ''' <summary>
    ''' True only while the TipoReporte setter raises LeerTodosReportes, so the handler can tell
    ''' that call apart from a combo refill.
    ''' </summary>
    Private prvBlnLeerUsuario As Boolean
    ''' <summary>
    ''' When true, cboReporte_Click skips all reload logic and only records the current combo text.
    ''' </summary>
    Private prvBlnSalvar As Boolean
    Private prvBlnTodosInformes As Boolean
    ''' <summary>
    ''' Last accepted combo text. It is used to undo over-long or disallowed edits, to ignore
    ''' selections that keep the same name, and to restore the text when a click is cancelled.
    ''' </summary>
    Private prvStrTag As String
    ''' <summary>
    ''' Cleared by LlenarComboReportes so ClickCombo is not raised while the list is rebuilt;
    ''' cboReporte_Click sets it back to true at the end of a normal run.
    ''' </summary>
    Private prvBlnDispararClickCombo As Boolean
    Private prvBlnValidarNombreConsulta As Boolean
    ''' <summary>
    ''' The host sets this through PubBlnSalvarValido while handling Salvar. False makes
    ''' SalvarAutomaticamenteExt restore the previous name and skip the refill.
    ''' </summary>
    Private prvBlnSalvarValido As Boolean
    ''' <summary>
    ''' When false, any typed text is reverted to prvStrTag and ChangeCombo is not raised.
    ''' </summary>
    Private prvBlnEditarCombo As Boolean
    Private prvBlnForzarSalvar As Boolean

    Private prvBlnTipoGenerador As Boolean

    Private prvBlnModificarTamanoTitulo As Boolean = False
    Private prvBlnModificarTamanoTotal As Boolean = False
    Private prvIntAnchoTituloAnterior As Integer
    Private prvIntAnchoTotalAnterior As Integer

    ''' <summary>
    ''' Makes the load logic run once, whether the Load event or DispararEventoLoad triggers it.
    ''' </summary>
    Private prvblnDisparoLoad As Boolean = False

    Public Event Salvar()
    Public Event Eliminar()
    Public Event ClickSalvar()
    Public Event ClickCombo(Cancel As Boolean)
    Public Event ChangeCombo()
    Public Event LeerTodosReportes()
    Public Event LeerYLlenarForma()
    Public Event ValoresPredeterminados()
    ''' <summary>
    ''' strNombre and strUsuarioCreacion are ByRef so the handler can return the last-used report
    ''' name and the user who created it.
    ''' </summary>
    Public Event LeerUltimoUsado(intTipoReporte As Integer, ByRef strNombre As String, strUsuario As String,
                                 ByRef strUsuarioCreacion As String)
#End Region

#Region "Configuración Inicial"

    Public Sub New()

        InitializeComponent()
        ' Handlers are attached before the defaults below are applied, so setting TituloLbl
        ' further down already goes through lblTitulo_TextChanged.
        AddHandler Me.cboReporte.TextUpdate, AddressOf Me.cboReporte_Change
        AddHandler Me.cboReporte.SelectedIndexChanged, AddressOf Me.cboReporte_Click
        AddHandler Me.cmdEliminar.Click, AddressOf Me.cmdEliminar_Click
        AddHandler Me.cmdSalvar.Click, AddressOf Me.cmdSalvar_Click
        AddHandler Me.cmdUsuarios.Click, AddressOf Me.cmdUsuarios_Click
        AddHandler Me.Load, AddressOf Me.ctlInforme_Load
        AddHandler Me.Resize, AddressOf Me.ctlInforme_Resize
        AddHandler Me.cboReporte.GotFocus, AddressOf Me.cboReporte_GotFocus
        AddHandler Me.lblTitulo.TextChanged, AddressOf Me.lblTitulo_TextChanged
        '---------------------------------------
        'Establece los valores predeterminados
        '---------------------------------------
        m_Parametro = m_def_Parametro
        m_NombreReporte = m_def_NombreReporte
        m_TipoReporte = m_def_TipoReporte
        m_HelpContexIdUsuario = m_def_HelpContexIdUsuario
        m_HelpContexIdTodosUsuario = m_def_HelpContexIdTodosUsuario
        m_ToolTipTextUsuario = m_def_ToolTipTextUsuario
        m_ToolTipTextTodosUsuario = m_def_ToolTipTextTodosUsuario
        prvBlnValidarNombreConsulta = False
        prvBlnForzarSalvar = False
        prvBlnSalvarValido = True
        prvBlnTipoGenerador = False
        prvBlnEditarCombo = True

        ' Enabled turns every child control on, so save and delete must be switched off after it,
        ' not before.
        Enabled = True
        EnabledUsuario = True
        EnabledSalvar = False
        EnabledEliminar = False
        m_TipoReporte = 0
        NombreReporte = "<Predeterminado>"
        ' The setter calls UserControl_Resize, which then recomputes the combo width from the
        ' control's own width.
        WidthCombo = 285
        prvIntAnchoTituloAnterior = lblTitulo.Width
        ToolTipTextCboReporte = m_def_NombreReporte
        ToolTipTextCmdSalvar = m_def_Salvar
        ToolTipTextCmdEliminar = m_def_Eliminar
        TituloLbl = m_def_Label


    End Sub
#End Region

    ''' <summary>
    ''' The setter appends instead of replacing: each value is followed by a vertical tab. Starting
    ''' from empty, assigning "A" and then "B" leaves "A", VT, "B", VT.
    ''' </summary>
    Public Property Parametro() As String

        Get
            Return m_Parametro
        End Get
        Set(ByVal New_Parametro As String)
            m_Parametro = m_Parametro & New_Parametro & vbVerticalTab
        End Set
    End Property

    ''' <summary>
    ''' Use this setter to replace or clear what Parametro accumulated. The getter returns the same
    ''' string with surrounding spaces trimmed.
    ''' </summary>
    Public Property Parametros() As String

        Get
            On Error Resume Next
            Parametros = Trim$(m_Parametro)
        End Get
        Set(ByVal New_Parametro As String)
            m_Parametro = New_Parametro
        End Set
    End Property

    ''' <summary>
    ''' The getter trims the combo text but the setter writes the value unchanged, so a name with
    ''' padding does not read back identically.
    ''' </summary>
    Public Property NombreReporte() As String

        Get
            NombreReporte = Trim$(cboReporte.Text)
        End Get

        Set(ByVal NewNombreReporte As String)
            cboReporte.Text = NewNombreReporte
        End Set
    End Property

    ''' <summary>
    ''' pubBlnLeerUsuario is raised around LeerTodosReportes, and a blank Usuario is filled from
    ''' LeerNombreUsuario. The title becomes the type number; for example, 5 gives "Reporte #5".
    ''' </summary>
    Public Property TipoReporte() As Integer

        Get
            TipoReporte = m_TipoReporte
        End Get

        Set(ByVal New_TipoReporte As Integer)
            pubBlnLeerUsuario = True
            RaiseEvent LeerTodosReportes()
            If GblEsBlanco(Usuario) Then
                Usuario = LeerNombreUsuario()
            End If
            pubBlnLeerUsuario = False
            m_TipoReporte = New_TipoReporte
            TituloLbl = "Reporte #" & New_TipoReporte.ToString()
        End Set

    End Property

    Public Property HelpContexIdCboReporte() As Long
        Get
            HelpContexIdCboReporte = priLng_HelpContextIdCboReporte
        End Get
        Set(ByVal NewHelpContexIdCboReporte As Long)
            priLng_HelpContextIdCboReporte = NewHelpContexIdCboReporte
        End Set
    End Property

    Public Property HelpContexIdCmdSalvar() As Long
        Get
            HelpContexIdCmdSalvar = priLng_HelpContextIdCmdSalvar
        End Get
        Set(ByVal NewHelpContexIdCmdSalvar As Long)
            priLng_HelpContextIdCmdSalvar = NewHelpContexIdCmdSalvar
        End Set
    End Property

    Public Property HelpContexIdCmdEliminar() As Long
        Get
            HelpContexIdCmdEliminar = priLng_HelpContextIdCmdEliminar
        End Get
        Set(ByVal NewHelpContexIdCmdEliminar As Long)
            priLng_HelpContextIdCmdEliminar = NewHelpContexIdCmdEliminar
        End Set
    End Property

    Public Property ToolTipTextCboReporte() As String
        Get
            ToolTipTextCboReporte = ttTooltip.GetToolTip(cboReporte)
        End Get
        Set(ByVal NewToolTipTextCboReporte As String)
            ttTooltip.SetToolTip(cboReporte, NewToolTipTextCboReporte)
        End Set
    End Property

    Public Property ToolTipTextCmdSalvar() As String
        Get
            ToolTipTextCmdSalvar = cmdSalvar.ToolTipText
        End Get
        Set(ByVal NewToolTipTextCmdSalvar As String)
            cmdSalvar.ToolTipText = NewToolTipTextCmdSalvar
        End Set
    End Property

    Public Property ToolTipTextCmdEliminar() As String
        Get
            ToolTipTextCmdEliminar = cmdEliminar.ToolTipText
        End Get
        Set(ByVal NewToolTipTextCmdEliminar As String)
            cmdEliminar.ToolTipText = NewToolTipTextCmdEliminar
        End Set
    End Property

    ''' <summary>
    ''' Overloads hides the base Font. TextWidth measures with this property, so layout follows the
    ''' font assigned here.
    ''' </summary>
    Public Overloads Property Font() As Font
        Get
            Font = priObj_FuenteGlobal
        End Get
        Set(ByVal NewFont As Font)
            priObj_FuenteGlobal = NewFont
            lblTitulo.Font = NewFont
            cboReporte.Font = NewFont
            cmdSalvar.Font = NewFont
            cmdEliminar.Font = NewFont
        End Set
    End Property

    ''' <summary>
    ''' Hides the base Enabled and drives every child control, so setting it overrides any earlier
    ''' EnabledSalvar or EnabledEliminar choice.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get
            Enabled = priBol_EstaHabilitado
        End Get
        Set(ByVal NewVEnabled As Boolean)
            priBol_EstaHabilitado = NewVEnabled
            lblTitulo.Enabled = NewVEnabled
            cboReporte.Enabled = NewVEnabled
            cmdSalvar.Enabled = NewVEnabled
            cmdEliminar.Enabled = NewVEnabled
            cmdUsuarios.Enabled = NewVEnabled
        End Set
    End Property

    Public Property WidthCombo() As Long
        Get
            WidthCombo = Me.cboReporte.Width
        End Get
        Set(ByVal NewWidth As Long)
            cboReporte.Width = NewWidth
            UserControl_Resize()
        End Set
    End Property

    Public Property EnabledUsuario() As Boolean
        Get
            EnabledUsuario = priBol_HabilitarCmdUsuarios
        End Get
        Set(ByVal NewEnabledUsuarios As Boolean)
            priBol_HabilitarCmdUsuarios = NewEnabledUsuarios
            cmdUsuarios.Enabled = NewEnabledUsuarios
        End Set
    End Property

    Public Property EnabledSalvar() As Boolean
        Get
            EnabledSalvar = cmdSalvar.Enabled
        End Get
        Set(ByVal NewEnabledSalvar As Boolean)
            cmdSalvar.Enabled = NewEnabledSalvar
        End Set
    End Property

    Public Property EnabledEliminar() As Boolean
        Get
            EnabledEliminar = cmdEliminar.Enabled
        End Get
        Set(ByVal NewEnabledEliminar As Boolean)
            cmdEliminar.Enabled = NewEnabledEliminar
        End Set
    End Property

    ''' <summary>
    ''' The setter also swaps the toggle button's image and tooltip through CambiarIcono.
    ''' </summary>
    Public Property TodosInformes() As Boolean
        Get
            TodosInformes = prvBlnTodosInformes
        End Get
        Set(ByVal NewVTodosReportes As Boolean)
            prvBlnTodosInformes = NewVTodosReportes
            CambiarIcono(NewVTodosReportes)
        End Set
    End Property

    Public Property Usuario() As String
        Get
            Usuario = m_Usuario
        End Get
        Set(ByVal NewVUsuario As String)
            m_Usuario = NewVUsuario
        End Set
    End Property

    Public Property UsuarioCreacion() As String
        Get
            UsuarioCreacion = m_UsuarioCreacion
        End Get
        Set(ByVal NewVUsuarioCreacion As String)
            m_UsuarioCreacion = NewVUsuarioCreacion
        End Set
    End Property

    Public Property HelpContexIdUsuario() As Long
        Get
            HelpContexIdUsuario = priLng_HelpContextIdUsuario
        End Get
        Set(ByVal NewVHelpContexIdUsuario As Long)
            priLng_HelpContextIdUsuario = NewVHelpContexIdUsuario
        End Set
    End Property

    Public Property HelpContexIdTodosUsuario() As Long
        Get
            HelpContexIdTodosUsuario = priLng_HelpContextIdTodosUsuario
        End Get
        Set(ByVal NewVHelpContexIdTodosUsuario As Long)
            priLng_HelpContextIdTodosUsuario = NewVHelpContexIdTodosUsuario
        End Set
    End Property

    Public Property ToolTipTextUsuario() As String
        Get
            ToolTipTextUsuario = m_ToolTipTextUsuario
        End Get
        Set(ByVal New_ToolTipTextUsuario As String)
            m_ToolTipTextUsuario = New_ToolTipTextUsuario
        End Set
    End Property

    Public Property ToolTipTextTodosUsuario() As String
        Get
            ToolTipTextTodosUsuario = m_ToolTipTextTodosUsuario
        End Get
        Set(ByVal New_ToolTipTextTodosUsuario As String)
            m_ToolTipTextTodosUsuario = New_ToolTipTextTodosUsuario
        End Set
    End Property

    Public Overloads Property TituloLbl() As String
        Get
            TituloLbl = lblTitulo.Text
        End Get
        Set(ByVal vNewCaption As String)
            lblTitulo.Text = vNewCaption
        End Set
    End Property

    Public Overloads Property Text() As String
        Get
            Text = cboReporte.Text
        End Get
        Set(ByVal vNewText As String)
            cboReporte.Text = vNewText
        End Set
    End Property

    Public Property pubBlnLeerUsuario() As Boolean
        Get
            pubBlnLeerUsuario = prvBlnLeerUsuario
        End Get
        Set(ByVal vNewLeerUsuario As Boolean)
            prvBlnLeerUsuario = vNewLeerUsuario
        End Set
    End Property

    Public Property PubBlnValidarNombreConsulta() As Boolean
        Get
            PubBlnValidarNombreConsulta = prvBlnValidarNombreConsulta
        End Get
        Set(ByVal vNewValidarNombreConsulta As Boolean)
            prvBlnValidarNombreConsulta = vNewValidarNombreConsulta
        End Set
    End Property

    Public Property PubBlnSalvarValido() As Boolean
        Get
            PubBlnSalvarValido = prvBlnSalvarValido
        End Get
        Set(ByVal vNewSalvarValido As Boolean)
            prvBlnSalvarValido = vNewSalvarValido
        End Set
    End Property

    Public Property pubBlnEditarCombo() As Boolean
        Get
            pubBlnEditarCombo = prvBlnEditarCombo
        End Get
        Set(ByVal vNewEditarCombo As Boolean)
            prvBlnEditarCombo = vNewEditarCombo
        End Set
    End Property

    Public Property PubBlnForzarSalvar() As Boolean
        Get
            PubBlnForzarSalvar = prvBlnForzarSalvar
        End Get
        Set(ByVal vNewForzarSalvar As Boolean)
            prvBlnForzarSalvar = vNewForzarSalvar
        End Set
    End Property

    Public Property PubBlnTipoGenerador() As Boolean
        Get
            PubBlnTipoGenerador = prvBlnTipoGenerador
        End Get
        Set(ByVal vNewBlnTipoGenerador As Boolean)
            prvBlnTipoGenerador = vNewBlnTipoGenerador
        End Set
    End Property


    ''' <summary>
    ''' Runs on TextUpdate, which fires when the user types. Save and delete stay off for the
    ''' default name and for the name in Tag, which marks a report created by another user.
    ''' </summary>
    Private Sub cboReporte_Change(eventSender As Object, eventArgs As EventArgs)
        On Error GoTo L0
        Dim InVMaxLen As Integer = 40

        If (GblCadenasIguales(cboReporte.Text, "<Predeterminado>") Or GblCadenasIguales(cboReporte.Text, cboReporte.Tag)) Then
            EnabledSalvarEliminar(False)
        Else
            EnabledSalvarEliminar(True)
        End If

        ' Limits names to 40 characters. Typing a 41st character restores the previous accepted
        ' text and puts the caret at position 40. With editing disabled, every edit is undone.
        If (prvBlnEditarCombo) Then
            If (cboReporte.Text.Length <= InVMaxLen) Then
                prvStrTag = cboReporte.Text
            Else
                cboReporte.Text = prvStrTag
                cboReporte.SelectionStart = InVMaxLen
            End If
        Else
            cboReporte.Text = prvStrTag
        End If
' Reached after normal flow and after any error above. Either way, ChangeCombo is raised only when
' editing is allowed.
L0:
        If (prvBlnEditarCombo) Then
            RaiseEvent ChangeCombo()
        End If

    End Sub

    ''' <summary>
    ''' Handles SelectedIndexChanged. Index 0 is treated as the default entry: the form is reset,
    ''' Salvar is raised and the form is reloaded, with save and delete off.
    ''' </summary>
    Private Sub cboReporte_Click(eventSender As Object, eventArgs As EventArgs)
        Dim Cancel As Boolean = False
        If (Not prvBlnSalvar) Then 'Si no es un click del salvar o del eliminar Then
            ' Reselecting the current name returns here without re-arming
            ' prvBlnDispararClickCombo, so a suppressed ClickCombo stays suppressed.
            If (GblCadenasIguales(prvStrTag, cboReporte.Text)) Then
                Exit Sub
            End If
            Dim StrVNombre As String
            If (prvBlnDispararClickCombo) Then
                RaiseEvent ClickCombo(Cancel)
            End If


            If (Not Cancel) Then
                If (cboReporte.SelectedIndex <> 0) Then
                    RaiseEvent ValoresPredeterminados()
                    RaiseEvent LeerYLlenarForma()

                    ' Presetting the creator to the current user means that, if the handler leaves
                    ' it unchanged, the report counts as the user's own.
                    UsuarioCreacion = Me.Usuario
                    StrVNombre = NombreReporte
                    ' Only the creator returned by reference is used; the returned name is
                    ' discarded.
                    RaiseEvent LeerUltimoUsado(TipoReporte, StrVNombre, Usuario, m_UsuarioCreacion)
                    If (GblCadenasIguales(UsuarioCreacion, Usuario)) Then
                        EnabledSalvarEliminar(True)
                        cboReporte.Tag = ""
                    Else
                        EnabledSalvarEliminar(False)
                        ' Storing the name in Tag keeps save and delete disabled in
                        ' cboReporte_Change while this other user's name is shown.
                        cboReporte.Tag = cboReporte.Text
                    End If
                Else
                    EnabledSalvarEliminar(False)
                    cboReporte.Tag = ""
                    RaiseEvent ValoresPredeterminados()
                    RaiseEvent Salvar()
                    RaiseEvent LeerYLlenarForma()
                End If
            Else
                ' Restores the last accepted text when the host cancels the selection.
                cboReporte.Text = prvStrTag
            End If

        End If
        ''Cargar el valor actual del combo al tag, para hacer la validación de lo que se selecciona o no
        prvStrTag = cboReporte.Text
        ' Re-arms ClickCombo after a refill that suppressed it.
        prvBlnDispararClickCombo = True


    End Sub

    Private Sub cboReporte_GotFocus(eventSender As Object, eventArgs As EventArgs)
        priLng_UltimoHelpContextId = priLng_HelpContextIdCboReporte
    End Sub


    Private Sub cmdEliminar_Click(eventSender As Object, eventArgs As EventArgs)
        RaiseEvent Eliminar()
        Call LlenarComboReportes()
        priLng_UltimoHelpContextId = priLng_HelpContextIdCmdEliminar
    End Sub

    Private Sub cmdSalvar_Click(eventSender As Object, eventArgs As EventArgs)
        RaiseEvent ClickSalvar()
        RaiseEvent Salvar()
        Call LlenarComboReportes(1)
        priLng_UltimoHelpContextId = priLng_HelpContextIdCmdSalvar
    End Sub

    Private Sub cmdUsuarios_Click(sender As Object, e As EventArgs)
        If (TodosInformes) Then
            Call CambiarIcono(True)
            TodosInformes = False
            Call LlenarComboReportes(1, False)
        Else
            Call CambiarIcono(False)
            TodosInformes = True
            Call LlenarComboReportes(1, False)
        End If
    End Sub

    Private Sub ctlInforme_Load(sender As Object, e As EventArgs)
        If (prvblnDisparoLoad) Then
            Exit Sub
        End If

        prvIntAnchoTotalAnterior = Me.Width
        prvBlnModificarTamanoTotal = True

        ' Errors during that first fill are ignored, and the guard flag is still set afterwards.
        On Error Resume Next
        Call cmdUsuarios_Click(Me, Nothing) 'Cuando se carga el control Setear los iconos
        prvblnDisparoLoad = True
    End Sub

    ''' <summary>
    ''' A blank title is replaced with the type number; for example, type 0 gives "Reporte #0". The
    ''' assignment fires this handler again, but the text is no longer blank.
    ''' </summary>
    Private Sub lblTitulo_TextChanged(sender As Object, e As EventArgs)
        If lblTitulo.Text = "" Then
            TituloLbl = "Reporte #" & TipoReporte.ToString
        End If
    End Sub

    Private Sub ctlInforme_Resize(sender As Object, e As EventArgs)
        UserControl_Resize()
    End Sub

    ''' <summary>
    ''' Lays the parts out from left to right. For width 400, title text 60 and toolbar 50, the
    ''' combo gets Left 74 and Width 270, and the toolbar gets Left 344. Layout errors are ignored.
    ''' </summary>
    Sub UserControl_Resize()
        On Error Resume Next
        cboReporte.Left = TextWidth(lblTitulo.Text) + 14
        cboReporte.Width = Me.Width - (TextWidth(lblTitulo.Text) + toolInforme.Width + 20)
        toolInforme.Left = cboReporte.Left + cboReporte.Width
    End Sub

    ''' <summary>
    ''' Measures the text with this control's Font property and returns only the width.
    ''' </summary>
    Private Function TextWidth(pvStrCadena As String) As Integer
        Dim mSize As SizeF
        mSize = TextRenderer.MeasureText(pvStrCadena, Font)
        Return mSize.Width

    End Function

    Private Sub EnabledSalvarEliminar(BlnEstado As Boolean)
        cmdSalvar.Enabled = BlnEstado
        cmdEliminar.Enabled = BlnEstado

    End Sub
    'Si blnVtraeReportes es true realiza una consulta de la base de datos para traer todos los
    'reportes disponibles, si es false solo llena el combo
    Public Function LlenarComboReportes(Optional intVIndTime As Integer = 0, Optional blnLimpiarTag As Boolean = True) As Boolean
        Dim strVNombre As String
        Dim strUltimoReporte As String = ""
        Dim I As Integer = 0
        Dim blnEstaPredeterminado As Boolean


        ' The creator is preset to the current user before asking the host for the last-used
        ' report. Unless intVIndTime is 1, the mode is then derived: own reports when the creator
        ' matches or is empty, all reports otherwise.
        m_UsuarioCreacion = Usuario
        RaiseEvent LeerUltimoUsado(TipoReporte, strUltimoReporte, Usuario, m_UsuarioCreacion)
        If intVIndTime <> 1 Then 'Modificado el 22/02/05
            If (GblCadenasIguales(m_UsuarioCreacion, Usuario) Or UsuarioCreacion.Length = 0) Then
                TodosInformes = False
            Else
                TodosInformes = True
            End If
        End If


        ' The host handler is expected to assign AdoRecordset, which is read right after.
        RaiseEvent LeerTodosReportes() 'Llamar al evento para que traiga todos los reportes


        ' Clearing the tag makes the coming selection always count as a change; keeping it lets an
        ' unchanged name skip the reload.
        If blnLimpiarTag Then
            prvStrTag = ""
        Else
            prvStrTag = cboReporte.Text
        End If
        prvBlnDispararClickCombo = False 'Para que no se dispare el evento click mientras se limpia y llena

        cboReporte.Items.Clear()
        blnEstaPredeterminado = False
        If GblEsValidoRecordSet(AdoRecordset) Then
            While Not AdoRecordset.EOF

                strVNombre = AdoRecordset.Fields("nombre").Value

                cboReporte.Items.Add(strVNombre)
                If GblCadenasIguales(strUltimoReporte, strVNombre) Then
                    I = cboReporte.Items.IndexOf(strVNombre)
                End If
                If AdoRecordset.Fields("nombre").Value = "<Predeterminado>" Then
                    blnEstaPredeterminado = Trim$(AdoRecordset.Fields("parametros").Value).Length = 0
                End If
                AdoRecordset.MoveNext()
            End While
        Else
            ' A missing or invalid recordset leaves only the default entry, selected at index 0.
            cboReporte.Items.Add("<Predeterminado>")
            cboReporte.SelectedIndex = 0
            I = 0
        End If
        ' When the default row is empty and the target is elsewhere, index 0 is selected first so
        ' cboReporte_Click resets the form before loading the target. That run re-arms ClickCombo,
        ' so it is suppressed again for the second selection.
        If blnEstaPredeterminado And I <> 0 Then
            cboReporte.SelectedIndex = 0
            prvBlnDispararClickCombo = False
        End If
        ' Setting the index that is already selected raises no event.
        cboReporte.SelectedIndex = I
        ' Cleared so a later refill cannot reuse a recordset already read to EOF.
        AdoRecordset = Nothing
    End Function

    ''' <summary>
    ''' The image and tooltip offer the opposite mode. While all reports are shown, the tooltip is
    ''' ToolTipTextUsuario, which by default invites showing only the user's own reports.
    ''' </summary>
    Private Sub CambiarIcono(blnVTodosInformes As Boolean)
        If (blnVTodosInformes) Then
            cmdUsuarios.Image = My.Resources.Recursos.flx018
            priLng_UltimoHelpContextId = priLng_HelpContextIdUsuario
            cmdUsuarios.ToolTipText = ToolTipTextUsuario

        Else
            cmdUsuarios.Image = My.Resources.Recursos.flx019
            priLng_UltimoHelpContextId = priLng_HelpContextIdTodosUsuario
            cmdUsuarios.ToolTipText = ToolTipTextTodosUsuario

        End If
    End Sub

    ''' <summary>
    ''' Saves only when the save button is enabled, meaning the report is the user's own and is not
    ''' the default or a name held in Tag.
    ''' </summary>
    Public Sub SalvarAutomaticamente()
        If (cmdSalvar.Enabled) Then
            Call cmdSalvar_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the current user created the report or the save is forced. The requested name
    ''' is put into the combo with editing temporarily allowed, and the previous name comes back if
    ''' the host marks the save invalid.
    ''' </summary>
    Public Sub SalvarAutomaticamenteExt(Optional strNombreReporte As String = "", Optional blnForzarSalvar As Boolean = False)
        Dim strVUltimoReporte As String
        Dim blnVEditarCombo As Boolean

        If (GblCadenasIguales(m_Usuario, m_UsuarioCreacion) Or blnForzarSalvar) Then
            If (prvBlnTipoGenerador) Then
                blnVEditarCombo = prvBlnEditarCombo
                prvBlnEditarCombo = True
                strVUltimoReporte = cboReporte.Text
                ' Setting Text from code does not raise TextUpdate, so the 40-character limit is
                ' not applied to this name.
                cboReporte.Text = strNombreReporte
                If (Not GblEsBlanco(strNombreReporte)) Then
                    RaiseEvent Salvar()
                    If (Not prvBlnSalvarValido) Then
                        cboReporte.Text = strVUltimoReporte
                    End If
                    prvBlnEditarCombo = blnVEditarCombo
                Else
                    RaiseEvent Salvar()
                    prvBlnEditarCombo = blnVEditarCombo
                End If

            Else
                ' Outside generator mode, the name is swapped only for a forced save; otherwise
                ' Salvar uses whatever the combo already shows.
                If (blnForzarSalvar) Then
                    blnVEditarCombo = prvBlnEditarCombo
                    prvBlnEditarCombo = True
                    strVUltimoReporte = cboReporte.Text
                    cboReporte.Text = strNombreReporte
                End If
                RaiseEvent Salvar()
                If (blnForzarSalvar) Then
                    If (Not prvBlnSalvarValido) Then
                        cboReporte.Text = strVUltimoReporte
                    End If
                    prvBlnEditarCombo = blnVEditarCombo
                End If
            End If

            ' Refills while keeping the current mode, but only after a valid save and when name
            ' validation is off.
            If prvBlnSalvarValido And (prvBlnValidarNombreConsulta = False) Then LlenarComboReportes(1)
        End If
    End Sub

    ''' <summary>
    ''' Joins the application's major, minor and build numbers with dots; the revision part is left
    ''' out.
    ''' </summary>
    Public Function ObtenerVersion() As String
        Dim strVVersion As String
        strVVersion = My.Application.Info.Version.Major & "." &
                      My.Application.Info.Version.Minor & "." &
                      My.Application.Info.Version.Build
        Return strVVersion
    End Function

    ''' <summary>
    ''' Runs the load logic on demand; the guard flag makes it take effect only once.
    ''' </summary>
    Public Sub DispararEventoLoad()
        Call ctlInforme_Load(Nothing, Nothing)
    End Sub
End Class
