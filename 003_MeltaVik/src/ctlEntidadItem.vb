' A lookup control for items that combines a mode button (cmdEntidad), whose caption records the
' search mode: item, reference, barcode or serial. It also has an ID box, a description box and a
' button (cmdCambiarEntidad) that cycles modes. Editing a box, leaving it or clicking the mode
' button raises ConsultarEntidad, and the host answers by filling pubRecEntidad (and pubFrm when
' an external form is used). The control then fills the boxes from a single record, or shows a
' modal grid or the external form, and reports EntidadSeleccionada, Cancelar or EntidadNoExiste.
' Two flags carry state between the handlers: prvBlnHayCambio says whether the boxes hold
' unchecked user input, and prvIntControlInicial says which subcontrol started a pending lookup.
Imports UnoEEDatos
Imports UnoEEGeneral.clsGenerales

Public Class ctlEntidadItem
    ''' <summary>
    ''' Set by LeerDatosItem: True when the lookup came from a text box gaining or losing focus,
    ''' False when it came from clicking the mode button.
    ''' </summary>
    Public pubBlnConTab As Boolean

    'Declaraciones de Variables Locales para el manejo de las Constantes o Valores por Defecto 
    Const m_def_Item = "&Item"
    Const m_def_Ref = "&Referencia"
    Const m_def_CodBar = "&Barras"
    Const m_def_serial = "S&erial"
    ''' <summary>
    ''' EnumNinguno makes RegresarModoDefault do nothing until the host sets another default.
    ''' </summary>
    Const m_def_EntidadDefault As Short = EnumEntidad.EnumNinguno
    'Constantes de Valores para el Tamano de Caracteres Maximo por Entidad
    Const m_def_MaxLengtItem As Short = 7
    Const m_def_MaxLengtRef As Short = 50
    Const m_def_MaxLengtCodBar As Short = 50
    Const m_def_MaxLengtSerial As Short = 50
    'Constantes de Estados de Modos
    Const m_def_EnabledModoItem As Boolean = True
    Const m_def_EnabledModoReferencia As Boolean = True
    Const m_def_EnabledModoCodBarras As Boolean = True
    Const m_def_EnabledModoSerial As Boolean = False
    'Constantes para las Propiedades del Control de Cambiar Entidad
    Const m_def_ForzarExista As Boolean = True
    Const m_def_HelpContexIdCmdCambiarEnt As Short = 0
    Const m_def_WidthCmdCambiarEnt As Short = 20
    Const m_def_LeftCmdCambiarEnt As Short = 116
    'Constantes para Eventos del Usuario
    Const m_def_DispararLimpioEntidad As Boolean = True
    Const m_def_DispararEntidadSeleccionada As Boolean = True
    'Valores Propios a los Nuevos Componentes de 2 Niveles
    Const m_def_DosNiveles As Boolean = False
    ''' <summary>
    ''' Column indexes into pubRecEntidad.Fields for the rowid, ID and description; a negative rowid
    ''' index makes LLenarControles store Rowid 0.
    ''' </summary>
    Const m_def_NumParametroRowid As Short = 0
    Const m_def_NumParametroId As Short = 1
    Const m_def_NumParametroDesc As Short = 2
    'Constantes de Valores Adicionales por Defecto 
    Const m_def_LeftId As Short = 137
    Const m_def_LeftDesc As Short = 308
    ''' <summary>
    ''' Passed to OrdenaColumna to sort grid column 1 whenever a selection grid is shown.
    ''' </summary>
    Const m_def_OrdenInicial As Short = ctlEntidad.EnumOrdenInicial.EnumOrdenDefault
    Const m_def_widthCommand As Short = 116
    Const m_def_widthtxtId As Short = 170
    Const m_def_MaxLengthtxtId As Short = 20
    Const m_def_MaxLengthtxtDesc As Short = 40
    Const m_def_Caption = "&Item"
    ''' <summary>
    ''' Default grid title; the title is derived from the mode caption only if the host sets it to
    ''' an empty string.
    ''' </summary>
    Const m_def_Titulo = "Consulta"
    Const m_def_VisibleDesc = True
    Const m_def_UsarFormaExterna = True
    Const m_def_CharEsNumeroComparar As Char = Nothing

    'Declaraciones de Variables Publicas (Campos) 
    'ESTAS VARIABLES SON EXPUESTAS PARA LAS ACTUALIZACIONES DESDE OTRAS CLASES
    'Entidades (Recordsets) Publicos desde el Componente para Acceso Externo del Mismo
    Public pubRecEntidad As clsRecordset
    Public pubRecEntidadPlan As clsRecordset

    ''' <summary>
    ''' External selection form that DisplayControl shows modally in item and reference modes when
    ''' UsarFormaExterna is True; it is closed and set to Nothing after each lookup, so it must be
    ''' assigned again for the next one.
    ''' </summary>
    Public pubFrm As Form
    'Otras Variables de Uso General
    Dim prvBlnHayCambio As Boolean
    ''' <summary>
    ''' Set by the display methods when the host supplied no valid recordset; LeerDatosItem uses it
    ''' to choose where focus goes, and the control's Leave handler skips a pending lookup while it
    ''' is True.
    ''' </summary>
    Dim prvNoExisteEntidad As Boolean
    ''' <summary>
    ''' True while the control fills the boxes itself, so the TextChanged handlers do not raise
    ''' LimpioEntidad for their own writes.
    ''' </summary>
    Dim prvHayCambioClick As Boolean
    Dim prvHelpContextId As Integer ' local copy
    Dim prvLngIDAyuda As Long ' local copy
    Dim prvIntIndex As Short ' local copy
    ''' <summary>
    ''' Stays False until UserControl_InitProperties finishes, so Resize events raised during
    ''' construction leave the layout alone.
    ''' </summary>
    Dim prvBlnEjecutarResize As Boolean
    ''' <summary>
    ''' Reentrancy guard for txtDesc_LostFocus, whose lookup can show dialogs or send keys and so
    ''' fire LostFocus again.
    ''' </summary>
    Dim prvBlnEjecutoBucarEntidadDesc As Boolean
    ''' <summary>
    ''' The values equal the key codes that Ctrl+I, Ctrl+R, Ctrl+B and Ctrl+E produce in KeyPress
    ''' (9, 18, 2 and 5), which UserControl_KeyPress matches to switch modes; the same letters are
    ''' the accelerators in the captions.
    ''' </summary>
    Enum EnumEntidad
        EnumNinguno = 0
        EnumItem = 9
        EnumReferencia = 18
        EnumCodBarras = 2
        EnumSerial = 5
    End Enum
    Enum EnumPonerFoco
        EnumPonerFocoEntidad = 0
        EnumPonerFocoCambiarEntidad = 1
        EnumPonerFocoTxtID = 2
        EnumPonerFocoTxtDesc = 3
    End Enum
    ''' <summary>
    ''' Stored in prvIntControlInicial. Cmd sends LeerDatosItem through DisplayControl, any other
    ''' non-Nada value sends it through DisplayGrillaForma, and Nada means no lookup is pending.
    ''' </summary>
    Private Enum EnumItemControl
        EnumItemControlNada = 0
        EnumItemControlCmd = 1
        EnumItemControlId = 2
        EnumItemControlDesc = 3
    End Enum
    ''' <summary>
    ''' Tells the ConsultarEntidad handler what to load. LeerTodos is used for a button click with
    ''' both boxes empty and by CargarUnicaEntidad, LeerPorLike for other button clicks and
    ''' focus-driven lookups, and LeerCorto for leaving txtID without ForzarExista and for
    ''' LlenarAutomaticamente.
    ''' </summary>
    Private Enum EnumTipoDeConsulta
        EnumLeerTodos = 0
        EnumLeerPorLike = 1
        EnumLeerCorto = 2
    End Enum

    Dim prvIntControlInicial As EnumItemControl
    Dim prvGrdListaVisible As Boolean
    Dim prvPerdioFocoControl As Boolean


    Dim m_EntidadDefault As EnumEntidad

    Dim m_EnabledModoItem As Boolean
    Dim m_EnabledModoReferencia As Boolean
    Dim m_EnabledModoCodBarras As Boolean
    Dim m_EnabledModoSerial As Boolean

    Dim m_LeftCmdCambiarEnt As Integer

    Dim m_ForzarExista As Boolean

    Dim m_DispararLimpioEntidad As Boolean
    Dim m_DispararEntidadSeleccionada As Boolean

    Dim m_DosNiveles As Boolean

    Dim m_NumParametroRowid As Short
    Dim m_NumParametroId As Short
    Dim m_NumParametroDesc As Short
    Dim m_LeftId As Short
    Dim m_LeftDesc As Short
    Dim m_OrdenInicial As ctlEntidad.EnumOrdenInicial
    Dim m_Titulo As String
    Dim m_Font As Font
    Dim m_TipoDeEntidad As Short

    Dim m_VisibleDesc As Boolean

    Dim m_Rowid As Integer

    Dim m_UsarFormaExterna As Boolean

    ''' <summary>
    ''' Shown in lblDesc only in the two-level layout; in the one-level layout lblDesc shows a
    ''' blank.
    ''' </summary>
    Dim m_TituloLbl As String = "Descripción :"

    'Eventos del Control
    'Eventos Propios y Principales
    Public Event Click(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event DblClick(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event LostFocusId(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event LostFocusDesc(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event LimpioEntidad()
    Public Event EntidadNoExiste()
    ''' <summary>
    ''' Raised after the boxes are filled from a record, when DispararEntidadSeleccionada allows it,
    ''' and also when the description changes while both boxes hold text.
    ''' </summary>
    Public Event EntidadSeleccionada(ByRef ModoEntidad As EnumEntidad)
    ''' <summary>
    ''' Handlers receive the query kind and the current mode, and must load pubRecEntidad (and
    ''' pubFrm for the external form) before returning.
    ''' </summary>
    Public Event ConsultarEntidad(ByRef TipoDeConsulta As Short, ByRef ModoEntidad As EnumEntidad)
    ''' <summary>
    ''' A handler can set the argument to False to stop the lookup that leaving txtID or txtDesc
    ''' would otherwise start.
    ''' </summary>
    Public Event ControlActivo(ByRef CausesValidation As Boolean)
    Public Event CambioModoEntidad(ByRef ModoAnterior As EnumEntidad, ByRef ModoActual As EnumEntidad)
    Public Event ChangeId()
    Public Event ChangeDesc(Sender As Object, e As EventArgs)
    Public Event KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event KeyPress(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event KeyUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event MouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    'Nuevos Eventos 20 de Febrero
    Public Event Cancelar()
    Public Event LlamarFormaExterna(ByRef rstDatos As clsRecordset, ByRef rstPlanes As clsRecordset, ByRef lngRowid As Integer, ByRef strReferencia As String)
    'Reserva para el Evento de KeyPress para Visual Basic6
    Public Event KeyPress_vb6(ByRef KeyAscii As Short)

    ''' <summary>
    ''' Resolves a focus-driven lookup against pubRecEntidad without the external form. With no
    ''' valid recordset it raises EntidadNoExiste; with exactly one record it fills the boxes at
    ''' once; otherwise it shows the modal grid frmEntidadVb6, fills from the chosen row or raises
    ''' Cancelar. Unlike DisplayControl, it leaves pubRecEntidad set and does not check
    ''' f_ind_extension.
    ''' </summary>
    Private Sub DisplayGrillaForma()
        On Error Resume Next

        Dim BlnDispararEntidad As Boolean
        Dim FrmEntidad As frmEntidadVb6
        ' Dropping the pending-lookup marker keeps the Leave handler from starting the same failed
        ' search again.
        If Not GblEsValidoRecordSet(pubRecEntidad) Then
            prvNoExisteEntidad = True
            prvIntControlInicial = EnumItemControl.EnumItemControlNada
            RaiseEvent EntidadNoExiste()
            Exit Sub
        End If
        prvNoExisteEntidad = False
        ' Read before LLenarControles, which turns the flag off while it writes and restores it
        ' afterwards.
        BlnDispararEntidad = DispararEntidadSeleccionada
        If pubRecEntidad.RecordCount(False) = 1 Then
            LLenarControles()
            If (BlnDispararEntidad) Then
                RaiseEvent EntidadSeleccionada(ModoEntidad)
            End If
        Else
            FrmEntidad = New frmEntidadVb6
            'Creo la Instancia a Compartir
            FrmEntidad.pubAdoRecordset = pubRecEntidad
            ' Only an empty title is derived from the caption, and it is stored, so later lookups
            ' in other modes keep that first derived title.
            If StrComp(m_Titulo, "", 0) = 0 Then
                m_Titulo = ModEntidad.TituloForma(cmdEntidad.Text)
            End If
            FrmEntidad.Text = m_Titulo
            FrmEntidad.pubIntNumParametroId = m_NumParametroId
            FrmEntidad.CargarTDBGrid()
            FrmEntidad.OrdenaColumna(1, OrdenInicial)
            'Mostrar la Forma
            FrmEntidad.ShowDialog()

            ' The code treats False as a picked row and True as a cancel.
            If Not FrmEntidad.pubBlnAceptarCancelar Then
                LLenarControles()
                If (BlnDispararEntidad) Then
                    RaiseEvent EntidadSeleccionada(ModoEntidad)
                End If
            Else
                RaiseEvent Cancelar()
            End If
            FrmEntidad.Close()
            FrmEntidad.Dispose()
            FrmEntidad = Nothing
        End If
    End Sub

    ''' <summary>
    ''' With the inner controls off the tab order, a Tab into the control lands on txtID;
    ''' txtID_Enter turns them back on once txtID itself gets focus.
    ''' </summary>
    Private Sub ctlEntidadItemVb6_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        'Despliego la Ayuda Inicial
        cmdEntidad.TabStop = False
        cmdCambiarEntidad.TabStop = False
        If txtDesc.Visible Then
            txtDesc.TabStop = False
        End If
    End Sub

    ''' <summary>
    ''' Turns tab stops off again for the next time focus enters. Before focus moves away, it also
    ''' finishes any lookup still marked in prvIntControlInicial, unless the last one found nothing.
    ''' </summary>
    Private Sub ctlEntidadItemVb6_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Leave
        On Error Resume Next
        cmdEntidad.TabStop = False
        'Indico con esto que no necesito mas el Foco sobre el Mismo
        cmdCambiarEntidad.TabStop = False
        'Indico con esto que no necesito mas el Foco sobre el Mismo
        If txtDesc.Visible Then
            txtDesc.TabStop = False
        Else
            If ModoEntidad() = EnumEntidad.EnumCodBarras And Not pubRecEntidad Is Nothing Then
                If pubRecEntidad.RecordCount(False) = 1 Then
                    If txtID.ContainsFocus Then
                        txtID.Focus()
                    End If
                End If
            End If
        End If
        'Indico con esto que no necesito mas el Foco sobre el Mismo
        If prvIntControlInicial <> EnumItemControl.EnumItemControlNada And Not prvNoExisteEntidad Then
            LeerDatosItem()
        End If
        prvIntControlInicial = EnumItemControl.EnumItemControlNada
    End Sub

    ''' <summary>
    ''' All defaults are applied in code here rather than relying on the designer, so a new instance
    ''' starts in a known layout and mode.
    ''' </summary>
    Sub New()

        ' Esta llamada es exigida por el diseñador.
        InitializeComponent()

        ' Add cualquier inicialización después de la llamada a InitializeComponent().
        prvBlnHayCambio = True
        ' Keeps the Resize handler inactive until UserControl_InitProperties has set every size
        ' and position.
        prvBlnEjecutarResize = False
        '
        prvIntControlInicial = EnumItemControl.EnumItemControlNada
        '
        UserControl_InitProperties()
    End Sub
    ''' <summary>
    ''' Applies every default value and layout position. Because of On Error Resume Next, a failing
    ''' line is skipped and the defaults after it are still applied.
    ''' </summary>
    Private Sub UserControl_InitProperties()
        On Error Resume Next
        'Inicializo El Tipo de Entidad , Titulo , Visibilidad de la Descripcion e Indice de Control
        m_TipoDeEntidad = EnumEntidad.EnumNinguno
        '
        m_Titulo = m_def_Titulo
        m_VisibleDesc = m_def_VisibleDesc
        'Cargo Los Valores de las Propiedades si Corresponde
        'Command1
        cmdEntidad.Font = Me.Parent.Font
        cmdEntidad.Width = m_def_widthCommand
        cmdEntidad.Text = m_def_Caption
        cmdEntidad.HelpContextId = 0
        cmdEntidad.Enabled = True
        'Text1
        txtID.Font = Me.Parent.Font
        txtID.Width = m_def_widthtxtId
        txtID.MaxLength = m_def_MaxLengthtxtId
        ' A multiline TextBox can take any height, which UserControl_Resize needs to stretch it to
        ' the control's height; a single-line box keeps a height fixed by its font.
        CType(txtID, TextBox).Multiline = True
        m_LeftId = m_def_LeftId
        txtID.Left = m_def_LeftId
        txtID.HelpContextId = 0
        txtID.Enabled = True
        '
        'Text2
        txtDesc.Font = Me.Parent.Font
        txtDesc.MaxLength = m_def_MaxLengthtxtDesc
        m_LeftDesc = m_def_LeftDesc
        txtDesc.Left = m_def_LeftDesc
        CType(txtDesc, TextBox).Multiline = True
        txtDesc.HelpContextId = 0
        txtDesc.Enabled = True
        '
        m_VisibleDesc = m_def_VisibleDesc
        txtDesc.Visible = m_def_VisibleDesc
        'Command Cambiar Entidad
        cmdCambiarEntidad.Width = m_def_WidthCmdCambiarEnt
        m_LeftCmdCambiarEnt = m_def_LeftCmdCambiarEnt
        cmdCambiarEntidad.Left = m_def_LeftCmdCambiarEnt
        cmdCambiarEntidad.HelpContextId = m_def_HelpContexIdCmdCambiarEnt
        m_OrdenInicial = m_def_OrdenInicial
        'IDs de las Propiedades que no son el Rowid Id y Descripcion
        m_NumParametroRowid = m_def_NumParametroRowid
        m_NumParametroId = m_def_NumParametroId
        m_NumParametroDesc = m_def_NumParametroDesc
        'dos Niveles o Un Nivel
        m_DosNiveles = m_def_DosNiveles
        ' With the flag False, the one-level branch of MoverDescripcion only sets the height and
        ' leaves txtDesc.Left at the default 308, instead of 137 + 170 + 2 = 309.
        prvBlnHayCambio = False
        MoverDescripcion(m_DosNiveles)
        prvBlnHayCambio = True
        'Rowid,Id o Desc
        m_DispararEntidadSeleccionada = m_def_DispararEntidadSeleccionada
        'Disparado por el Control de la Entidad
        m_DispararLimpioEntidad = m_def_DispararLimpioEntidad
        m_ForzarExista = m_def_ForzarExista
        'Forzar a Buscar la Entidad si es Preciso
        m_EnabledModoItem = m_def_EnabledModoItem
        'Modos para la navegacion de las Entidades
        m_EnabledModoReferencia = m_def_EnabledModoReferencia
        m_EnabledModoCodBarras = m_def_EnabledModoCodBarras
        m_EnabledModoSerial = m_def_EnabledModoSerial
        '
        m_EntidadDefault = m_def_EntidadDefault
        'Uso una Forma Externa
        m_UsarFormaExterna = m_def_UsarFormaExterna
        'Bandera de Ejecucion de Aramente Rescaling del Control
        prvBlnEjecutarResize = True
    End Sub

    Private Sub ctlEntidadItemVb6_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        UserControl_Resize()
    End Sub

    ''' <summary>
    ''' Stretches txtDesc to the right edge of the control. In the one-level layout it matches the
    ''' heights to the control; in the two-level layout it grows the control to fit txtDesc.
    ''' Property setters that move or resize parts call it as well.
    ''' </summary>
    Public Sub UserControl_Resize()
        'maximo el ancho del texto y el alto
        On Error Resume Next
        If prvBlnEjecutarResize Then
            ' New width = Me.Width - txtDesc.Left; for example, a control 500 wide with txtDesc at
            ' 308 gives a width of 192.
            txtDesc.Width = txtDesc.Width + (Me.Width - (txtDesc.Left + txtDesc.Width))
            If Not DosNIveles Then
                cmdEntidad.Height = Me.Height
                txtID.Height = Me.Height - 1
                txtDesc.Height = Me.Height - 1
                cmdCambiarEntidad.Height = Me.Height - 1
            Else
                ' The result is stored as an integer height, so Top 23 plus Height 20 plus 2.66 =
                ' 45.66 becomes 46.
                Me.Height = txtDesc.Top + txtDesc.Height + 2.66
            End If
        End If
    End Sub

    Private Sub ctlEntidadItemVb6_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles MyBase.KeyDown
    End Sub

    ''' <summary>
    ''' Shared key handler for txtID and txtDesc: Ctrl+I, Ctrl+R, Ctrl+B and Ctrl+E switch to an
    ''' enabled mode by setting the caption and the ID length. If the mode changes, the boxes are
    ''' cleared and CambioModoEntidad is raised.
    ''' </summary>
    Private Sub UserControl_KeyPress(eventArgs As KeyPressEventArgs)
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        ' The mode is read before and after the switch so that a shortcut for the current mode, or
        ' for a disabled mode, raises nothing.
        Dim Ent As EnumEntidad = ModoEntidad()
        Select Case KeyAscii
            Case 9 'Item
                ' Tab gives 9 too, so only Ctrl+I switches to item mode.
                If m_EnabledModoItem And (Control.ModifierKeys And Keys.Control) = Keys.Control Then
                    cmdEntidad.Text = "&Item"
                    txtID.MaxLength = m_def_MaxLengtItem
                End If
            Case 18 'Referencia
                If m_EnabledModoReferencia Then
                    cmdEntidad.Text = m_def_Ref
                    txtID.MaxLength = m_def_MaxLengtRef
                End If
            Case 2 'Cod Barra
                If m_EnabledModoCodBarras Then
                    cmdEntidad.Text = m_def_CodBar
                    txtID.MaxLength = m_def_MaxLengtCodBar
                End If
            Case 5 'Serial
                If m_EnabledModoSerial Then
                    cmdEntidad.Text = m_def_serial
                    txtID.MaxLength = m_def_MaxLengtSerial
                End If
        End Select
        CaptionCommand = cmdEntidad.Text
        Dim Ent2 As EnumEntidad = ModoEntidad()
        ' Clearing prevents a value typed for one mode from being looked up under another.
        If Ent <> Ent2 Then
            Clear()
            RaiseEvent CambioModoEntidad(Ent, Ent2)
        End If
        ' Writes back any code changed by a KeyPress_vb6 handler; 0 suppresses the character.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub ctlEntidadItemVb6_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles MyBase.KeyPress
    End Sub


    Private Sub ctlEntidadItemVb6_KeyUp(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles MyBase.KeyUp
    End Sub

    Private Sub ctlEntidadItemVb6_MouseDown(ByVal eventSender As Object, ByVal eventArgs As MouseEventArgs) Handles MyBase.MouseDown
    End Sub

    Private Sub ctlEntidadItemVb6_MouseMove(ByVal eventSender As Object, ByVal eventArgs As MouseEventArgs) Handles MyBase.MouseMove
    End Sub

    Private Sub ctlEntidadItemVb6_MouseUp(ByVal eventSender As Object, ByVal eventArgs As MouseEventArgs) Handles MyBase.MouseUp
    End Sub

    ''' <summary>
    ''' Propagates the font to the button and both text boxes, but not to lblDesc or
    ''' cmdCambiarEntidad.
    ''' </summary>
    Public Overrides Property Font As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            MyBase.Font = value
            cmdEntidad.Font = value
            txtID.Font = value
            txtDesc.Font = value
        End Set
    End Property


    ''' <summary>
    ''' Tooltip properties delegate to the shared ToolTip, and ColocarToolTipText overwrites the
    ''' values for cmdEntidad, txtID and txtDesc whenever cmdCambiarEntidad changes mode.
    ''' </summary>
    Public Property ToolTipTextCommand() As String
        Get
            Return ToolTipCtlEntidad.GetToolTip(cmdEntidad)
        End Get
        Set(ByVal value As String)
            ToolTipCtlEntidad.SetToolTip(cmdEntidad, value)
        End Set
    End Property

    Public Property ToolTipTextTxtID() As String
        Get
            Return ToolTipCtlEntidad.GetToolTip(txtID)
        End Get
        Set(ByVal value As String)
            ToolTipCtlEntidad.SetToolTip(txtID, value)
        End Set
    End Property

    Public Property ToolTipTexttxtDesc() As String
        Get
            Return ToolTipCtlEntidad.GetToolTip(txtDesc)
        End Get
        Set(ByVal value As String)
            ToolTipCtlEntidad.SetToolTip(txtDesc, value)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property KeyInterval() As Integer
        Get
        End Get
        Set(ByVal newValue As Integer)
        End Set
    End Property

    ''' <summary>
    ''' A value set here lasts only until the next mode change, which applies that mode's own
    ''' length.
    ''' </summary>
    Public Property MaxLengthtxtId() As Integer
        Get
            Return txtID.MaxLength
        End Get
        Set(ByVal newValue As Integer)
            txtID.MaxLength = newValue
        End Set
    End Property

    Public Property MaxLengthtxtDesc() As Integer
        Get
            Return txtDesc.MaxLength
        End Get
        Set(ByVal newValue As Integer)
            txtDesc.MaxLength = newValue
        End Set
    End Property


    ''' <summary>
    ''' The width setters call UserControl_Resize so txtDesc again fills whatever width remains.
    ''' </summary>
    Public Property WidthCommand() As Integer
        Get
            Return cmdEntidad.Width
        End Get
        Set(ByVal newValue As Integer)
            cmdEntidad.Width = newValue
            UserControl_Resize()
        End Set
    End Property

    Public Property WidthtxtId() As Integer
        Get
            Return txtID.Width
        End Get
        Set(ByVal newValue As Integer)
            txtID.Width = newValue
            UserControl_Resize()
        End Set
    End Property


    Public Property HelpContextIdCommand() As Integer
        Get
            Return cmdEntidad.HelpContextId
        End Get
        Set(ByVal newValue As Integer)
            cmdEntidad.HelpContextId = newValue
        End Set
    End Property

    Public Property HelpContextIdTxtId() As Integer
        Get
            Return txtID.HelpContextId
        End Get
        Set(ByVal newValue As Integer)
            txtID.HelpContextId = newValue
        End Set
    End Property

    Public Property HelpContextIdTxtDesc() As Integer
        Get
            Return txtDesc.HelpContextId
        End Get
        Set(ByVal newValue As Integer)
            txtDesc.HelpContextId = newValue
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal newValue As Boolean)
            MyBase.Enabled = newValue
            cmdEntidad.Enabled = newValue
            txtID.Enabled = newValue
            ' The description box stays disabled in barcode and serial modes even when the control
            ' is enabled.
            txtDesc.Enabled = newValue And (ModoEntidad <> EnumEntidad.EnumCodBarras) And (ModoEntidad <> EnumEntidad.EnumSerial)
        End Set
    End Property

    Public Shadows Property TabStop As Boolean
        Get
            Return MyBase.TabStop
        End Get
        Set(value As Boolean)
            MyBase.TabStop = value
        End Set
    End Property

    Public Property Titulo() As String
        Get
            Return m_Titulo
        End Get
        Set(ByVal NewValue As String)
            m_Titulo = NewValue
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property ID() As String
        Get
            ' Trimmed, so blank checks and lookups ignore surrounding spaces.
            Return Trim(txtID.Text)
        End Get
        Set(ByVal newValue As String)
            ' Because the flag is False before the assignment, a changed ID makes
            ' txtID_TextChanged empty txtDesc and reset Rowid; code that sets both must set ID
            ' first and Desc second, as LLenarControles does.
            prvBlnHayCambio = False
            txtID.Text = newValue
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property Desc() As String
        Get
            Return txtDesc.Text
        End Get
        Set(ByVal newValue As String)
            txtDesc.Text = newValue
            ' Cleared after the assignment, so the next user edit to either box invalidates the
            ' value just written.
            prvBlnHayCambio = False
        End Set
    End Property


    <System.ComponentModel.Browsable(False)>
    Public Property Rowid() As Integer
        Get
            Return m_Rowid
        End Get
        Set(ByVal NewValue As Integer)
            m_Rowid = NewValue
        End Set
    End Property

    Public Property TipoDeEntidad() As Short
        Get
            Return m_TipoDeEntidad
        End Get
        Set(ByVal NewValue As Short)
            m_TipoDeEntidad = NewValue
        End Set
    End Property

    Public Property OrdenInicial() As ctlEntidadVb6.EnumOrdenInicial
        Get
            Return m_OrdenInicial
        End Get
        Set(ByVal newValue As ctlEntidadVb6.EnumOrdenInicial)
            m_OrdenInicial = newValue
        End Set
    End Property

    Public Property CaptionCommand() As String
        Get
            Return cmdEntidad.Text
        End Get
        Set(ByVal NewValue As String)
            cmdEntidad.Text = NewValue
        End Set
    End Property

    ''' <summary>
    ''' Besides visibility, m_VisibleDesc decides in LeerDatosItem whether a button click with empty
    ''' boxes reads all records, and where focus goes afterwards.
    ''' </summary>
    Public Property VisibleDesc() As Boolean
        Get
            Return m_VisibleDesc
        End Get
        Set(ByVal newValue As Boolean)
            m_VisibleDesc = newValue
            txtDesc.Visible = newValue
            UserControl_Resize()
        End Set
    End Property

    Public Property LeftId() As Short
        Get
            Return txtID.Left
        End Get
        Set(ByVal newValue As Short)
            ' Positions are read back from the live control; UserControl_Resize then recomputes
            ' the width of txtDesc.
            m_LeftId = newValue
            txtID.Left = newValue
            UserControl_Resize()
        End Set
    End Property

    Public Property LeftDesc() As Short
        Get
            Return txtDesc.Left
        End Get
        Set(ByVal newValue As Short)
            m_LeftDesc = newValue
            txtDesc.Left = newValue
            UserControl_Resize()
        End Set
    End Property

    Public Property NumParametroRowid() As Short
        Get
            Return m_NumParametroRowid
        End Get
        Set(ByVal NewValue As Short)
            m_NumParametroRowid = NewValue
        End Set
    End Property
    Public Property NumParametroId() As Short
        Get
            Return m_NumParametroId
        End Get
        Set(ByVal NewValue As Short)
            m_NumParametroId = NewValue
        End Set
    End Property

    Public Property NumParametroDesc() As Short
        Get
            Return m_NumParametroDesc
        End Get
        Set(ByVal NewValue As Short)
            m_NumParametroDesc = NewValue
        End Set
    End Property
    Public Property DosNIveles() As Boolean
        Get
            Return m_DosNiveles
        End Get
        Set(ByVal NewValue As Boolean)
            'Cambia el Modelo de la Entidad ,
            'True:Se tiene la Entidad y Debajo la Descripcion Displayada 
            'False:Se tiene la Entidad y al Lado la Descripcion
            m_DosNiveles = NewValue
            ' With prvBlnHayCambio True, as it normally is outside initialization, switching back
            ' to one level also moves txtDesc beside txtID.
            MoverDescripcion(m_DosNiveles)
        End Set
    End Property

    Public Property TituloLbl() As String
        Get
            Return m_TituloLbl
        End Get
        Set(ByVal value As String)
            m_TituloLbl = value
            ' In the one-level layout the text is stored and only shown once MoverDescripcion
            ' switches to two levels.
            If m_DosNiveles Then
                lblDesc.Text = m_TituloLbl
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property DispararEntidadSeleccionada() As Boolean
        Get
            'Dispara el Evento Cada Vez que hay una Entidad Seleccionada
            Return m_DispararEntidadSeleccionada
        End Get
        Set(ByVal NewValue As Boolean)
            ' LLenarControles turns this off while it writes the boxes and restores it, so the
            ' display methods raise EntidadSeleccionada themselves, at most once per fill.
            m_DispararEntidadSeleccionada = NewValue
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property DispararLimpioEntidad() As Boolean
        'Dispara el Evento de Limpio Cada VEz que hay un Limpio de la Entidad
        Get
            Return m_DispararLimpioEntidad
        End Get
        Set(ByVal NewValue As Boolean)
            m_DispararLimpioEntidad = NewValue
        End Set
    End Property

    Public Property WidthCmdCambiarEnt() As Integer
        Get
            Return cmdCambiarEntidad.Width
        End Get
        Set(ByVal newValue As Integer)
            cmdCambiarEntidad.Width = newValue
            UserControl_Resize()
        End Set
    End Property

    Public Property LeftCmdCambiarEnt() As Integer
        Get
            Return cmdCambiarEntidad.Left
        End Get
        Set(ByVal newValue As Integer)
            m_LeftCmdCambiarEnt = newValue
            cmdCambiarEntidad.Left = m_LeftCmdCambiarEnt
            UserControl_Resize()
        End Set
    End Property

    Public Property ToolTipTextCmdCambiarEnt() As String
        Get
            Return ToolTipCtlEntidad.GetToolTip(cmdCambiarEntidad)
        End Get
        Set(ByVal value As String)
            ToolTipCtlEntidad.SetToolTip(cmdCambiarEntidad, value)
        End Set
    End Property

    Public Property HelpContexIdCmdCambiarEnt() As Integer
        Get
            Return cmdCambiarEntidad.HelpContextId
        End Get
        Set(ByVal newValue As Integer)
            cmdCambiarEntidad.HelpContextId = newValue
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property ForzarExista() As Boolean
        Get
            ' Read by txtID_Leave and cmdEntidad_Click to choose between the full LeerDatosItem
            ' flow and a direct ConsultarEntidad plus DisplayControl.
            Return m_ForzarExista
        End Get
        Set(ByVal NewValue As Boolean)
            m_ForzarExista = NewValue
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property EnabledModoItem() As Boolean
        Get
            Return m_EnabledModoItem
        End Get
        Set(ByVal NewValue As Boolean)
            m_EnabledModoItem = NewValue
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property EnabledModoReferencia() As Boolean
        Get
            Return m_EnabledModoReferencia
        End Get
        Set(ByVal NewValue As Boolean)
            m_EnabledModoReferencia = NewValue
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property EnabledModoCodBarras() As Boolean
        Get
            Return m_EnabledModoCodBarras
        End Get
        Set(ByVal NewValue As Boolean)
            m_EnabledModoCodBarras = NewValue
        End Set
    End Property

    Public Property EnabledModoSerial() As Boolean
        Get
            Return m_EnabledModoSerial
        End Get
        Set(ByVal NewValue As Boolean)
            m_EnabledModoSerial = NewValue
        End Set
    End Property
    ''' <summary>
    ''' Applies the default mode's caption and ID length without clearing the boxes or raising
    ''' CambioModoEntidad. A disabled target mode leaves everything unchanged, and EnumNinguno only
    ''' resets the length to 7 when item mode is enabled.
    ''' </summary>
    Public Property EntidadDefault() As EnumEntidad
        Get
            Return m_EntidadDefault
        End Get
        Set(ByVal NewValue As EnumEntidad)
            m_EntidadDefault = NewValue
            '
            Select Case m_EntidadDefault
                Case EnumEntidad.EnumNinguno
                    If m_EnabledModoItem Then
                        txtID.MaxLength = m_def_MaxLengtItem
                    End If
                Case EnumEntidad.EnumItem
                    If m_EnabledModoItem Then
                        cmdEntidad.Text = "&Item"
                        txtID.MaxLength = m_def_MaxLengtItem
                    End If
                Case EnumEntidad.EnumReferencia
                    If m_EnabledModoReferencia Then
                        cmdEntidad.Text = m_def_Ref
                        txtID.MaxLength = m_def_MaxLengtRef
                    End If
                Case EnumEntidad.EnumCodBarras
                    If m_EnabledModoCodBarras Then
                        cmdEntidad.Text = m_def_CodBar
                        txtID.MaxLength = m_def_MaxLengtCodBar
                    End If
                Case EnumEntidad.EnumSerial
                    If m_EnabledModoSerial Then
                        cmdEntidad.Text = m_def_serial
                        txtID.MaxLength = m_def_MaxLengtSerial
                    End If
            End Select
            '
            CaptionCommand = cmdEntidad.Text
        End Set
    End Property

    Public Property UsarFormaExterna() As Boolean
        Get
            Return m_UsarFormaExterna
        End Get
        Set(ByVal NewValue As Boolean)
            m_UsarFormaExterna = NewValue
        End Set
    End Property

    Public Property HelpContextId() As Integer
        Get
            ' Tracks the help id of whichever subcontrol last gained focus, since the focus
            ' handlers copy it in.
            HelpContextId = prvHelpContextId
        End Get
        Set(ByVal NewValue As Integer)
            prvHelpContextId = NewValue
        End Set
    End Property

    Public Property WhatsThisHelpID() As Long
        Get
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(ByVal NewValue As Long)
            prvLngIDAyuda = NewValue
        End Set
    End Property

    Public Property Index() As Short
        Get
            Index = prvIntIndex
        End Get
        Set(ByVal NewValue As Short)
            prvIntIndex = NewValue
        End Set
    End Property

    '-Add Todos los Eventos del Usuario del Control Original de Misistemas para los Manejadores de Eventos de los Subcontroles
    Private Sub cmdCambiarEntidad_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCambiarEntidad.Click
        ' Cancels any pending lookup so the focus change below does not start one in the old mode.
        prvIntControlInicial = EnumItemControl.EnumItemControlNada
        Dim ModoAnterior As EnumEntidad = ModoEntidad()
        ' Re-enabling first lets txtDesc come back when leaving barcode or serial mode; the
        ' branches below disable it again for those modes.
        txtDesc.Enabled = Enabled
        cmdEntidad.Enabled = Enabled

        'entre item  y Referencia   y  Barras
        Select Case Trim(cmdEntidad.Text)
            Case "&Item" ''''''''''''''''''''''''''POR ITEM
                '1- REFERENCIA
                If m_EnabledModoReferencia Then
                    cmdEntidad.Text = m_def_Ref
                    txtID.MaxLength = m_def_MaxLengtRef
                    '2- BARRAS
                ElseIf m_EnabledModoCodBarras Then
                    cmdEntidad.Text = m_def_CodBar
                    txtID.MaxLength = m_def_MaxLengtCodBar
                    '3- SERIAL CON LO QUE VAYA
                ElseIf m_EnabledModoSerial Then
                    cmdEntidad.Text = m_def_serial
                    txtID.MaxLength = m_def_MaxLengtSerial
                    txtDesc.Enabled = False
                End If
            Case m_def_Ref ''''''''''''''''''''''''''POR REFERENCIA

                '1- BARRAS
                If m_EnabledModoCodBarras Then
                    cmdEntidad.Text = m_def_CodBar
                    txtID.MaxLength = m_def_MaxLengtCodBar
                    'BARRAS
                    txtDesc.Enabled = False
                    '2- SERIAL
                ElseIf m_EnabledModoSerial Then
                    cmdEntidad.Text = m_def_serial
                    txtID.MaxLength = m_def_MaxLengtSerial
                    txtDesc.Enabled = False
                    '3 -ITEM
                ElseIf m_EnabledModoItem Then
                    cmdEntidad.Text = m_def_Item
                    txtID.MaxLength = m_def_MaxLengtItem
                End If
            Case m_def_CodBar ''''''''''''''''''''''''''POR Barras
                '1- SERIAL
                If m_EnabledModoSerial Then
                    cmdEntidad.Text = "S&erial"
                    txtID.MaxLength = m_def_MaxLengtSerial
                    txtDesc.Enabled = False
                    '2- ITEM
                ElseIf m_EnabledModoItem Then
                    cmdEntidad.Text = m_def_Item
                    txtID.MaxLength = m_def_MaxLengtItem
                    '3 REFERNEICA
                ElseIf m_EnabledModoReferencia Then
                    cmdEntidad.Text = m_def_Ref
                    txtID.MaxLength = m_def_MaxLengtRef

                End If
            Case "S&erial" ''''''''''''''''''''''''''POR Serial
                '1- ITEM
                If m_EnabledModoItem Then
                    cmdEntidad.Text = m_def_Item
                    txtID.MaxLength = m_def_MaxLengtItem
                    '2- REFERNEICA
                ElseIf m_EnabledModoReferencia Then
                    cmdEntidad.Text = m_def_Ref
                    txtID.MaxLength = m_def_MaxLengtRef

                ElseIf m_EnabledModoCodBarras Then
                    cmdEntidad.Text = m_def_CodBar
                    txtID.MaxLength = m_def_MaxLengtCodBar
                    txtDesc.Enabled = False
                End If
        End Select
        CaptionCommand = cmdEntidad.Text
        Dim ModoActual As EnumEntidad = ModoEntidad()
        ColocarToolTipText(ModoEntidad())
        If ModoAnterior <> ModoActual Then
            Clear()
            RaiseEvent CambioModoEntidad(ModoAnterior, ModoActual)
        End If
        GblColocarFocoControl(txtID)
    End Sub

    ''' <summary>
    ''' Routing the desc box through the same handler makes the Ctrl mode shortcuts work there too.
    ''' </summary>
    Private Sub txtDesc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDesc.KeyPress
        UserControl_KeyPress(e)
    End Sub
    Private Sub txtDesc_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtDesc.Enter

    End Sub
    ''' <summary>
    ''' Gaining focus completes a pending lookup; in barcode mode with exactly one loaded record,
    ''' focus goes straight back to txtID, so the description is not edited.
    ''' </summary>
    Private Sub txtDesc_GotFocus(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtDesc.GotFocus
        HelpContextId = txtDesc.HelpContextId
        If prvIntControlInicial <> EnumItemControl.EnumItemControlNada Then LeerDatosItem()
        If ModoEntidad() = EnumEntidad.EnumCodBarras And Not pubRecEntidad Is Nothing Then
            If pubRecEntidad.RecordCount(False) = 1 Then
                GblColocarFocoControl(txtID)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Once the user is inside txtID, the other parts rejoin the tab order so Tab can move through
    ''' them.
    ''' </summary>
    Private Sub txtID_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtID.Enter
        'Desplego la Ayuda Inicial
        cmdEntidad.TabStop = True
        If cmdCambiarEntidad.Visible Then cmdCambiarEntidad.TabStop = True
        If txtDesc.Visible Then
            txtDesc.TabStop = True
        End If
    End Sub
    Private Sub txtID_GotFocus(sender As Object, e As EventArgs) Handles txtID.GotFocus
        HelpContextId = txtID.HelpContextId
        If prvIntControlInicial <> EnumItemControl.EnumItemControlNada Then LeerDatosItem()
    End Sub
    ''' <summary>
    ''' In item mode a key is rejected when ModEntidad.EsNumero returns ChrW(0) for it; this runs
    ''' after the shortcut handling, so the mode read here is the new one.
    ''' </summary>
    Private Sub txtID_KeyPress(ByVal eventSender As Object, ByVal e As KeyPressEventArgs) Handles txtID.KeyPress
        UserControl_KeyPress(e)
        If ModoEntidad() = EnumEntidad.EnumItem Then
            If ModEntidad.EsNumero(e.KeyChar) = ChrW(0) Then e.Handled = True
        End If
    End Sub

    Private Sub cmdEntidad_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdEntidad.Enter
        HelpContextId = cmdEntidad.HelpContextId
    End Sub
    Private Sub cmdEntidad_GotFocus(sender As Object, e As EventArgs) Handles cmdEntidad.GotFocus
        HelpContextId = cmdEntidad.HelpContextId
    End Sub

    ''' <summary>
    ''' After a fill (flag False), the first change to the description empties txtID and Rowid and
    ''' may raise LimpioEntidad. Later changes, with both boxes non-blank, raise
    ''' EntidadSeleccionada. ChangeDesc is raised in both cases.
    ''' </summary>
    Private Sub txtDesc_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtDesc.TextChanged
        If Not prvBlnHayCambio Then
            prvBlnHayCambio = True
            txtID.Text = ""
            Rowid = 0
            If (Not prvHayCambioClick And DispararLimpioEntidad) Then
                RaiseEvent LimpioEntidad()
            End If
        Else
            If Not GblEsBlanco(txtID.Text) And Not GblEsBlanco(txtDesc.Text) And DispararEntidadSeleccionada Then
                RaiseEvent EntidadSeleccionada(ModoEntidad)
            End If
        End If
        RaiseEvent ChangeDesc(Me, Nothing)
    End Sub

    Private Sub txtDesc_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtDesc.Leave

    End Sub

    ''' <summary>
    ''' Starts a description lookup when the user changed a non-blank description. The ControlActivo
    ''' handlers can veto it, and the guard keeps a nested LostFocus, caused by dialogs or sent
    ''' keys, from starting a second lookup.
    ''' </summary>
    Private Sub txtDesc_LostFocus(sender As Object, e As EventArgs) Handles txtDesc.LostFocus
        On Error GoTo l0
        prvIntControlInicial = EnumItemControl.EnumItemControlNada
        Dim blnContinue As Boolean = True
        Dim blnGuardaPuesta As Boolean = False
        RaiseEvent ControlActivo(blnContinue)
        If blnContinue Then
            'IDA debida a que se duplica para el evento de Abandonar Entidad Planes
            If Not prvBlnEjecutoBucarEntidadDesc Then
                If prvBlnHayCambio And Not GblEsBlanco(Desc) Then prvIntControlInicial = EnumItemControl.EnumItemControlDesc
                prvBlnEjecutoBucarEntidadDesc = True
                ' Records that this call set the guard, so the error path at l0 clears only a
                ' guard it owns.
                blnGuardaPuesta = True
                If prvIntControlInicial <> EnumItemControl.EnumItemControlNada Then LeerDatosItem()
                prvBlnEjecutoBucarEntidadDesc = False
            End If
        End If
' Reached normally or after an error; LostFocusDesc is raised either way.
l0:
        If blnGuardaPuesta Then prvBlnEjecutoBucarEntidadDesc = False
        RaiseEvent LostFocusDesc(Me, Nothing)
    End Sub

    ''' <summary>
    ''' After a fill (flag False), the first change to the ID empties txtDesc and Rowid and may
    ''' raise LimpioEntidad, so a stale description never stays beside an edited ID.
    ''' </summary>
    Private Sub txtID_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtID.TextChanged
        If Not prvBlnHayCambio Then
            prvBlnHayCambio = True
            txtDesc.Text = ""
            Rowid = 0
            If (Not prvHayCambioClick And DispararLimpioEntidad) Then
                RaiseEvent LimpioEntidad()
            End If
        End If
        RaiseEvent ChangeId()
    End Sub

    ''' <summary>
    ''' Leaving txtID with a non-blank, user-changed ID triggers a lookup: through LeerDatosItem
    ''' when ForzarExista is True, otherwise as a short read shown by DisplayControl. LostFocusId is
    ''' raised even when an error cuts the lookup short.
    ''' </summary>
    Private Sub txtID_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtID.Leave
        On Error GoTo l0
        prvIntControlInicial = EnumItemControl.EnumItemControlNada
        Dim blnContinue As Boolean = True
        RaiseEvent ControlActivo(blnContinue)
        If blnContinue Then
            If ForzarExista Then
                If prvBlnHayCambio And Not GblEsBlanco(ID) Then
                    prvIntControlInicial = EnumItemControl.EnumItemControlId
                    If prvIntControlInicial <> EnumItemControl.EnumItemControlNada Then LeerDatosItem()
                End If
            Else
                If prvBlnHayCambio And Not GblEsBlanco(ID) Then
                    RaiseEvent ConsultarEntidad(EnumTipoDeConsulta.EnumLeerCorto, ModoEntidad)
                    DisplayControl(EnumTipoDeConsulta.EnumLeerCorto)
                End If
            End If
        End If
l0:
        RaiseEvent LostFocusId(Me, Nothing)
    End Sub

    ''' <summary>
    ''' In serial mode the button does nothing; in the other modes it raises Click and starts a
    ''' lookup marked as button-driven.
    ''' </summary>
    Private Sub cmdEntidad_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdEntidad.Click
        If ModoEntidad() <> EnumEntidad.EnumSerial Then
            RaiseEvent Click(Me, Nothing)
            prvIntControlInicial = EnumItemControl.EnumItemControlCmd
            If ForzarExista Then
                LeerDatosItem()
            Else
                RaiseEvent ConsultarEntidad(EnumTipoDeConsulta.EnumLeerPorLike, ModoEntidad)
                DisplayControl(EnumTipoDeConsulta.EnumLeerPorLike)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A caption that matches none of the four strings leaves the function at its default,
    ''' EnumNinguno.
    ''' </summary>
    Public Function ModoEntidad() As EnumEntidad
        Select Case Trim(cmdEntidad.Text)
            Case "&Item"
                ModoEntidad = EnumEntidad.EnumItem
            Case m_def_Ref
                ModoEntidad = EnumEntidad.EnumReferencia
            Case m_def_CodBar
                ModoEntidad = EnumEntidad.EnumCodBarras
            Case m_def_serial
                ModoEntidad = EnumEntidad.EnumSerial
        End Select
    End Function

    ''' <summary>
    ''' Because ID is set first, clearing a non-empty ID also empties the description through
    ''' txtID_TextChanged and may raise LimpioEntidad; the flag ends False.
    ''' </summary>
    Public Sub Clear()
        ID = ""
        Desc = ""
        Rowid = 0
    End Sub

    ''' <summary>
    ''' Asks the host for all records and fills the boxes only when exactly one comes back;
    ''' otherwise the boxes are left untouched. Errors are skipped, so a failing field read leaves
    ''' its box as Clear set it.
    ''' </summary>
    Public Sub CargarUnicaEntidad()
        On Error Resume Next
        RaiseEvent ConsultarEntidad(EnumTipoDeConsulta.EnumLeerTodos, ModoEntidad)
        If GblEsValidoRecordSet(pubRecEntidad) Then
            If pubRecEntidad.RecordCount(False) = 1 Then
                Clear()
                ID = pubRecEntidad.Fields(m_NumParametroId).Value
                Rowid = IIf(m_NumParametroRowid < 0, 0, pubRecEntidad.Fields(m_NumParametroRowid).Value)
                Desc = pubRecEntidad.Fields(m_NumParametroDesc).Value
                ' Marks the loaded values as fresh, so the next user edit clears them.
                prvBlnHayCambio = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' True puts txtDesc under txtID and shows lblDesc beside it; for example, with txtID at Top 0
    ''' and Height 20, txtDesc.Top becomes 22.66, stored as 23, and the control height 20 + 1 + 20 +
    ''' 3.33 = 44.33, stored as 44. False shrinks the control to one row, and repositions txtDesc
    ''' beside txtID only when prvBlnHayCambio is True.
    ''' </summary>
    Private Sub MoverDescripcion(ByRef blnEstado As Boolean)
        If blnEstado Then
            'Inicio las Propiedades de Ubicacion
            txtDesc.Left = txtID.Left
            txtDesc.Top = txtID.Top + txtID.Height + 2.66
            lblDesc.Left = cmdEntidad.Left
            lblDesc.Top = txtDesc.Top + 2
            lblDesc.Text = TituloLbl
            Me.Height = txtID.Height + 1 + txtDesc.Height + 3.33
        Else
            If prvBlnHayCambio Then
                txtDesc.Left = txtID.Left + txtID.Width + 2
                txtDesc.Top = txtID.Top
                lblDesc.Top = cmdEntidad.Top
                lblDesc.Text = " "
            End If
            Me.Height = txtID.Height + 1
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when ID, Desc and Rowid are all empty. prvHayCambioClick is True while the
    ''' result is shown and is cleared afterwards, so LimpioEntidad is suppressed only during the fill.
    ''' </summary>
    Public Sub LlenarAutomaticamente()
        If GblEsBlanco(txtID.Text) And GblEsBlanco(txtDesc.Text) And Rowid = 0 Then Exit Sub
        RaiseEvent ConsultarEntidad(EnumTipoDeConsulta.EnumLeerCorto, ModoEntidad)
        prvHayCambioClick = True
        DisplayControl(EnumTipoDeConsulta.EnumLeerCorto)
        prvHayCambioClick = False
        ' Marks the shown result as fresh so the next user edit clears it.
        prvBlnHayCambio = False
    End Sub

    ''' <summary>
    ''' Returns Major.Minor.Revision of the application version, leaving out the build number; if
    ''' reading it fails, the result is Nothing.
    ''' </summary>
    Public Function ObtenerVersion() As String
        'Esta Funcion me Permite Retornar la Version de la Aplicacion
        'Siempre y Cuando en tal se hay Compilado
        On Error GoTo l0
        ObtenerVersion = My.Application.Info.Version.Major & "." &
            My.Application.Info.Version.Minor & "." &
            My.Application.Info.Version.Revision
        Exit Function
l0:
    End Function

    ''' <summary>
    ''' Gives callers direct access to cmdEntidad, txtID or txtDesc; any other value returns
    ''' Nothing.
    ''' </summary>
    Public Function ObtenerControl(ByRef intControl As ctlEntidadVb6.EnumControlEntidad) As Object
        Select Case intControl
            Case ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadBoton
                ObtenerControl = cmdEntidad
            Case ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadTextID
                ObtenerControl = txtID
            Case ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadTextDesc
                ObtenerControl = txtDesc
            Case Else
                ObtenerControl = Nothing
        End Select
    End Function

    ''' <summary>
    ''' Shows the result of a ConsultarEntidad call. A single record whose f_ind_extension value
    ''' reads as 0 fills the boxes directly. Otherwise, item and reference modes with
    ''' UsarFormaExterna show pubFrm, and every other case shows the grid form. pubRecEntidad is set
    ''' to Nothing at the end, so each lookup needs a fresh recordset.
    ''' </summary>
    Private Sub DisplayControl(ByRef TipoDeConsulta As Short)
        On Error Resume Next
        Dim blnDispararEntidadSeleccionada As Boolean
        Dim FrmEntrega As frmEntidadVb6

        If Not GblEsValidoRecordSet(pubRecEntidad) Then
            prvNoExisteEntidad = True
            ' With nothing found, any external form prepared for item or reference mode is closed
            ' and released without being shown.
            If UsarFormaExterna And (ModoEntidad() = EnumEntidad.EnumItem Or ModoEntidad() = EnumEntidad.EnumReferencia) Then
                pubFrm.Close()
                pubFrm = Nothing
            End If
            RaiseEvent EntidadNoExiste()
            Exit Sub
        End If
        prvNoExisteEntidad = False
        blnDispararEntidadSeleccionada = DispararEntidadSeleccionada
        ' Even a single record goes through a form when LeerDatoADOExt gives a non-zero
        ' f_ind_extension value for it.
        If pubRecEntidad.RecordCount(False) = 1 And ModEntidad.LeerDatoADOExt(pubRecEntidad, "f_ind_extension", 0) = 0 Then
            LLenarControles()
            ' Any external form prepared by the host is closed and released unseen, because no
            ' choice is needed.
            pubFrm.Close()
            pubFrm = Nothing
            If (blnDispararEntidadSeleccionada) Then
                RaiseEvent EntidadSeleccionada(ModoEntidad)
            End If
        Else
            If UsarFormaExterna And (ModoEntidad() = EnumEntidad.EnumItem Or ModoEntidad() = EnumEntidad.EnumReferencia) Then
                pubFrm.ShowDialog()
                pubFrm.Close()
                pubFrm = Nothing
                ' The external form returns nothing directly, so a pick is inferred from this
                ' control's fields: item mode with Rowid still 0, or reference mode with a blank
                ' ID, counts as a cancel.
                If (ModoEntidad() = EnumEntidad.EnumItem And Rowid = 0) Or (ModoEntidad() = EnumEntidad.EnumReferencia And Len(Trim(ID)) = 0) Then
                    RaiseEvent Cancelar()
                End If
            Else
                'Instancio la Forma Correspondiente
                FrmEntrega = New frmEntidadVb6
                'Creo la Instancia a Compartir
                FrmEntrega.pubAdoRecordset = pubRecEntidad
                If StrComp(m_Titulo, "", 0) = 0 Then
                    m_Titulo = ModEntidad.TituloForma(cmdEntidad.Text)
                End If
                FrmEntrega.Text = m_Titulo
                FrmEntrega.pubIntNumParametroId = m_NumParametroId
                FrmEntrega.CargarTDBGrid()
                FrmEntrega.OrdenaColumna(1, OrdenInicial)
                'Mostrar la Forma
                FrmEntrega.ShowDialog()

                If Not FrmEntrega.pubBlnAceptarCancelar Then
                    LLenarControles()
                    If (blnDispararEntidadSeleccionada) Then
                        RaiseEvent EntidadSeleccionada(ModoEntidad)
                    End If
                Else
                    RaiseEvent Cancelar()
                End If
                FrmEntrega.Close()
                FrmEntrega.Dispose()
                FrmEntrega = Nothing
            End If
        End If
        ' The early Exit Sub above leaves pubRecEntidad as it was; only a completed display drops
        ' it.
        pubRecEntidad = Nothing
    End Sub

    ''' <summary>
    ''' Writes the current record of pubRecEntidad into the boxes and Rowid. prvHayCambioClick
    ''' suppresses LimpioEntidad during the writes, and the temporarily off
    ''' DispararEntidadSeleccionada keeps txtDesc_TextChanged from raising EntidadSeleccionada.
    ''' Callers raise that event themselves.
    ''' </summary>
    Private Sub LLenarControles()
        Dim blnDispararPrevio As Boolean = DispararEntidadSeleccionada
        DispararEntidadSeleccionada = False
        Clear()
        prvHayCambioClick = True
        ID = Trim(pubRecEntidad.Fields(m_NumParametroId).Value)
        Desc = Trim(pubRecEntidad.Fields(m_NumParametroDesc).Value)
        If (m_NumParametroRowid < 0) Then
            Rowid = 0
        Else
            Rowid = pubRecEntidad.Fields(m_NumParametroRowid).Value
        End If
        prvHayCambioClick = False
        DispararEntidadSeleccionada = blnDispararPrevio
    End Sub

    ''' <summary>
    ''' Builds a list of the enabled modes from resource strings joined with ", ", then sets
    ''' mode-specific tooltips on the button and both boxes. Serial mode reuses the barcode strings,
    ''' serial itself never appears in the list, and the list starts with ", " when item mode is
    ''' off.
    ''' </summary>
    Private Sub ColocarToolTipText(ByRef ModoEntidad As ctlEntidadItem.EnumEntidad)
        Dim strToolTipTextCommand As String
        Dim strToolTiptxtID As String
        Dim strToolTiptxtDesc As String
        Dim strToolTipModoEntidad As String
        strToolTipTextCommand = ""
        strToolTiptxtID = ""
        strToolTiptxtDesc = ""
        strToolTipModoEntidad = ""
        If m_EnabledModoItem Then
            strToolTipModoEntidad = ModEntidad.LoadResString(107)
        End If
        If m_EnabledModoReferencia Then
            strToolTipModoEntidad = strToolTipModoEntidad & ", " & ModEntidad.LoadResString(108)
        End If
        If m_EnabledModoCodBarras Then
            strToolTipModoEntidad = strToolTipModoEntidad & ", " & ModEntidad.LoadResString(109)
        End If
        Select Case ModoEntidad
            Case EnumEntidad.EnumItem
                strToolTipTextCommand = ModEntidad.LoadResString(101) & " " & strToolTipModoEntidad
                strToolTiptxtID = ModEntidad.LoadResString(101) & " " & strToolTipModoEntidad

                strToolTiptxtDesc = ModEntidad.LoadResString(104) & " " & strToolTipModoEntidad
            Case EnumEntidad.EnumReferencia
                strToolTipTextCommand = ModEntidad.LoadResString(102) & " " & strToolTipModoEntidad
                strToolTiptxtID = ModEntidad.LoadResString(102) & " " & strToolTipModoEntidad
                strToolTiptxtDesc = ModEntidad.LoadResString(105) & " " & strToolTipModoEntidad
            Case EnumEntidad.EnumCodBarras
                strToolTipTextCommand = ModEntidad.LoadResString(121) & " " & strToolTipModoEntidad
                strToolTiptxtID = ModEntidad.LoadResString(121) & " " & strToolTipModoEntidad
                strToolTiptxtDesc = ModEntidad.LoadResString(122) & " " & strToolTipModoEntidad
            Case EnumEntidad.EnumSerial
                strToolTipTextCommand = ModEntidad.LoadResString(121) & " " & strToolTipModoEntidad
                strToolTiptxtID = ModEntidad.LoadResString(121) & " " & strToolTipModoEntidad
                strToolTiptxtDesc = ModEntidad.LoadResString(122) & " " & strToolTipModoEntidad
        End Select

        ToolTipCtlEntidad.SetToolTip(cmdEntidad, strToolTipTextCommand)
        ToolTipCtlEntidad.SetToolTip(txtID, strToolTiptxtID)

        ToolTipCtlEntidad.SetToolTip(txtDesc, strToolTiptxtDesc)
    End Sub

    ''' <summary>
    ''' Clears the boxes and re-applies the default mode through the EntidadDefault setter; with
    ''' EnumNinguno as default it does nothing.
    ''' </summary>
    Public Sub RegresarModoDefault()
        If (m_EntidadDefault <> 0) Then
            Clear()
            EntidadDefault = m_EntidadDefault
        End If
    End Sub

    ''' <summary>
    ''' Runs a lookup marked in prvIntControlInicial, then places focus. A button-driven lookup
    ''' reads all records when both boxes are empty and the description is visible; otherwise it
    ''' reads by partial match, and both go through DisplayControl. Any other trigger reads by
    ''' partial match through DisplayGrillaForma. The marker is reset to Nada on every path.
    ''' </summary>
    Private Sub LeerDatosItem()
        If Not (prvIntControlInicial = EnumItemControl.EnumItemControlCmd) Then
            pubBlnConTab = True
        Else
            pubBlnConTab = False
        End If
        If prvIntControlInicial = EnumItemControl.EnumItemControlCmd Then
            ' Resetting before the display keeps the focus changes caused by the dialog from
            ' starting another lookup.
            prvIntControlInicial = EnumItemControl.EnumItemControlNada
            If GblEsBlanco(ID) And GblEsBlanco(Desc) And m_VisibleDesc Then
                RaiseEvent ConsultarEntidad(EnumTipoDeConsulta.EnumLeerTodos, ModoEntidad)
                DisplayControl(EnumTipoDeConsulta.EnumLeerTodos)
            Else
                RaiseEvent ConsultarEntidad(EnumTipoDeConsulta.EnumLeerPorLike, ModoEntidad)
                DisplayControl(EnumTipoDeConsulta.EnumLeerPorLike)
            End If
        Else
            RaiseEvent ConsultarEntidad(EnumTipoDeConsulta.EnumLeerPorLike, ModoEntidad)
            prvIntControlInicial = EnumItemControl.EnumItemControlNada
            DisplayGrillaForma()
        End If
        prvIntControlInicial = EnumItemControl.EnumItemControlNada
        ' Nothing found: focus returns to txtID when the visible description is blank, otherwise
        ' to txtDesc so the user can correct it.
        If prvNoExisteEntidad Then
            If GblEsBlanco(Desc) And m_VisibleDesc Then
                GblColocarFocoControl(txtID)
            Else
                GblColocarFocoControl(txtDesc)
            End If
        Else
            If GblEsBlanco(Desc) And m_VisibleDesc Then
                GblColocarFocoControl(txtID)
            Else
                ' A match with only a description: if the description box is visible, focus goes
                ' to txtID and a Tab is sent to move on; otherwise the values are marked fresh.
                If GblEsBlanco(ID) Then
                    If txtDesc.Visible Then
                        GblColocarFocoControl(txtID)
                        ModEntidad.NuestroSendKeys("{TAB}", True)
                    Else
                        prvBlnHayCambio = False
                    End If
                Else
                    ' A match with an ID: if the description box has focus, a Tab moves past it;
                    ' the values are then marked fresh so the next edit clears them.
                    If m_VisibleDesc And TieneFoco(txtDesc) Then
                        ModEntidad.NuestroSendKeys("{TAB}", False)
                    End If
                    prvBlnHayCambio = False
                End If
            End If
        End If
        prvIntControlInicial = EnumItemControl.EnumItemControlNada
    End Sub

    ''' <summary>
    ''' Compares the name of the control's ActiveControl with the name of ctl; any error, such as no
    ''' active control, leaves the result False.
    ''' </summary>
    Private Function TieneFoco(ByRef ctl As Object) As Boolean
        On Error GoTo l0
        Dim frmContenedor As Object

        frmContenedor = ctl.Parent
        TieneFoco = GblCadenasIguales(Me.ActiveControl.Name, ctl.Name)
l0:
    End Function
    ''' <summary>
    ''' Moves focus to the chosen part; errors, such as a disabled or hidden target, are skipped.
    ''' </summary>
    Public Sub PonerFoco(ByRef pvIntFocoEn As EnumPonerFoco)
        On Error GoTo l0
        Select Case pvIntFocoEn
            Case EnumPonerFoco.EnumPonerFocoEntidad
                cmdEntidad.Focus()
            Case EnumPonerFoco.EnumPonerFocoCambiarEntidad
                cmdCambiarEntidad.Focus()
            Case EnumPonerFoco.EnumPonerFocoTxtID
                txtID.Focus()
            Case EnumPonerFoco.EnumPonerFocoTxtDesc
                txtDesc.Focus()
        End Select
l0:
    End Sub
End Class
