''' <summary>
''' Lets the user pick an entity record by code (txtID), by description (txtDesc), with the
''' cmdEntidad button or with the optional cmdLista grid, next to a cboCombo whose keys are kept in
''' prvColCombo at combo index + 1. Each lookup raises ConsultarEntidad with a query type and then
''' reads the public AdoRecordset. One row fills the boxes, several rows open frmEntidadVb6 or a
''' grid on pubParent, and no rows raise EntidadNoExiste. The prvBlnHayCambio flag tells the
''' TextChanged and LostFocus handlers whether the boxes hold a resolved entity or a pending edit.
''' LLenarControles writes a row into the boxes.
''' </summary>
Public Class ctlEntidadCombo

    Public Event LostFocusId()
    Public Event LostFocusDesc()
    Public Event LostFocusCombo()
    ''' <summary>
    ''' Raised by cmdEntidad_Click before the wait cursor and before any lookup, with Nothing passed
    ''' as the EventArgs.
    ''' </summary>
    Public Event Click(ByVal Sender As Object, ByVal e As System.EventArgs) 'MappingInfo=cmdEntidad,cmdEntidad,-1,Click
    Public Event ClickCombo()
    Public Event DblClick(ByVal Sender As Object, ByVal e As System.EventArgs) 'MappingInfo=cmdEntidad,cmdEntidad,-1,Click
    Public Event LimpioEntidad()
    Public Event EntidadNoExiste()
    Public Event EntidadSeleccionada()
    ''' <summary>
    ''' Query types raised here: 0 when ForzarExista or list mode applies, 1 for the modal form
    ''' without forced existence, 2 from LlenarAutomaticamente and from txtID_LostFocus when
    ''' ForzarExista is off. Every caller passes a literal, so a value a handler writes back is
    ''' never read.
    ''' </summary>
    Public Event ConsultarEntidad(ByRef TipoDeConsulta As Short)
    ''' <summary>
    ''' The LostFocus handlers start the flag at True and run no lookup if a handler sets it to
    ''' False; LostFocusId or LostFocusDesc is still raised afterwards.
    ''' </summary>
    Public Event ControlActivo(ByRef CausesValidation As Boolean)
    Public Event ChangeId()
    Public Event ChangeDesc()
    Public Event KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    ''' <summary>
    ''' Raised only when the modal frmEntidadVb6 closes with pubBlnAceptarCancelar set to True.
    ''' </summary>
    Public Event Cancelar()

    'Predeterminados
    Const m_def_ToolTipTextGrilla As String = ""
    Const m_def_HelpContextIdGrilla As Short = 0
    Const m_def_WidthGrilla As Short = 250
    Const m_def_VisibleLista As Boolean = False
    Const m_def_ForzarExista As Boolean = True
    Const m_def_DispararLimpioEntidad As Boolean = True
    Const m_def_DispararEntidadSeleccionada As Boolean = True
    Const m_def_DosNiveles As Boolean = False
    ''' <summary>
    ''' Default field indexes into each AdoRecordset row: Rowid at field 0, code at field 1,
    ''' description at field 2.
    ''' </summary>
    Const m_def_NumParametroRowid As Short = 0
    Const m_def_NumParametroId As Short = 1
    Const m_def_NumParametroDesc As Short = 2
    Const m_def_LeftId As Short = 134
    Const m_def_LeftDesc As Short = 186
    Const m_def_LeftCombo As Short = 82
    Const m_def_ValorEnabledEntidad As String = ""
    Const m_def_OrdenInicial As Short = 0
    Const m_def_widthCommand As Short = 80
    Const m_def_widthtxtId As Short = 50
    Const m_def_widthCombo As Short = 50
    Const m_def_MaxLengthtxtId As Short = 3
    Const m_def_MaxLengthtxtDesc As Short = 50
    Const m_def_Caption As String = "..."
    Const m_def_Titulo As String = "Consulta"
    Const m_def_VisibleDesc As Boolean = True
    ''' <summary>
    ''' Applied by InitProperties and used by ReadProperties when the Alinear property converts to
    ''' zero.
    ''' </summary>
    Dim m_def_Alinear As ctlEntidad.EnumAlinearGrilla = ctlEntidad.EnumAlinearGrilla.EnumAlinearAlCodigo

    ''' <summary>
    ''' Source of rows for every lookup. DisplayGrillaForma sets it to Nothing after the modal form
    ''' closes, so a later lookup sees Nothing unless it is assigned again, for example inside a
    ''' ConsultarEntidad handler.
    ''' </summary>
    Public AdoRecordset As UnoEEDatos.clsRecordset
    ''' <summary>
    ''' Container whose Controls collection receives the dynamic grid; RemoverGrillaDinamica takes
    ''' the grid out of the same collection.
    ''' </summary>
    Public pubParent As Object

    ''' <summary>
    ''' Declared WithEvents so the Leave, CellDoubleClick and KeyDown handlers follow whatever
    ''' object CrearGrdListaDinamica assigns, including Nothing when a single row is filled
    ''' directly.
    ''' </summary>
    Private WithEvents grdListaDinamica As New UnoeeDataGridView

    ''' <summary>
    ''' False means the boxes hold a value written by the control, so the next change to either box
    ''' clears the other box and Rowid. True means the user is editing, so the next LostFocus runs a
    ''' lookup.
    ''' </summary>
    Dim prvBlnHayCambio As Boolean 'Indica cuando el control hace el cambio interno
    ''' <summary>
    ''' Set by DisplayGrillaLista and DisplayGrillaForma when no rows are found; the LostFocus
    ''' handlers read it to put focus back, then reset it.
    ''' </summary>
    Dim prvNoExisteEntidad As Boolean
    ''' <summary>
    ''' While True, the TextChanged handlers do not raise LimpioEntidad; LLenarControles and
    ''' LlenarAutomaticamente turn it on around their writes.
    ''' </summary>
    Dim prvHayCambioClick As Boolean
    ''' <summary>
    ''' VB Collection (1-based) of combo keys, parallel to cboCombo.Items (0-based). It stays
    ''' Nothing until LlenarCombo or AddItem creates it, and Clear sets it back to Nothing.
    ''' </summary>
    Dim prvColCombo As Collection
    ''' <summary>
    ''' True while the dynamic grid sits on pubParent; every path that shows or removes the grid
    ''' updates it.
    ''' </summary>
    Dim prvGrdListaVisible As Boolean
    ''' <summary>
    ''' Set just before focus moves to the grid or back into a box, so the next Leave of the control
    ''' skips removing the grid once and clears the flag.
    ''' </summary>
    Dim prvPerdioFocoControl As Boolean
    ''' <summary>
    ''' Help context of whichever child last got focus; each child's GotFocus handler copies its own
    ''' value here.
    ''' </summary>
    Dim prvHelpContextId As Integer
    ''' <summary>
    ''' Blocks UserControl_Resize until InitProperties has set the child widths, so resize events
    ''' raised during construction change nothing.
    ''' </summary>
    Dim prvBlnEjecutarResize As Boolean 'Indica cuando se inicializan las propiedades.

    ''' <summary>
    ''' Selects which child control ObtenerControl returns.
    ''' </summary>
    Public Enum EnumControlEntidadCombo
        EnumControlEntidadComboBoton = 1
        EnumControlEntidadComboCombo = 2
        EnumControlEntidadComboTextID = 3
        EnumControlEntidadComboTextDesc = 4
        EnumControlEntidadComboCmdLista = 5
    End Enum

    ''' <summary>
    ''' InitializeComponent must run first because both property routines write to the child
    ''' controls. Parent is still Nothing inside the constructor, so each Me.Parent.Font line raises
    ''' and On Error Resume Next moves on.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        prvBlnHayCambio = True
        prvBlnEjecutarResize = False
        UserControl_InitProperties()
        UserControl_ReadProperties()
    End Sub

    Private Sub ctlEntidadCombo_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

    End Sub
    Private Sub ctlEntidadCombo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

    End Sub

    Private Sub ctlEntidadCombo_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

    End Sub

    Private Sub ctlEntidadCombo_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

    End Sub

    Private Sub ctlEntidadCombo_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

    End Sub
    Private Sub ctlEntidadCombo_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp

    End Sub

    ''' <summary>
    ''' Writes the default constants into the backing fields and the child controls. Each failing
    ''' line is skipped by Resume Next, and resizing is enabled only on the last line, after the
    ''' widths are in place.
    ''' </summary>
    Private Sub UserControl_InitProperties()

        On Error Resume Next
        m_Titulo = m_def_Titulo
        m_VisibleDesc = True
        cmdEntidad.Font = Me.Parent.Font
        cmdEntidad.Text = m_def_Caption
        cmdEntidad.Width = m_def_widthCommand
        txtID.Font = Me.Parent.Font
        txtID.Width = m_def_widthtxtId
        txtID.MaxLength = m_def_MaxLengthtxtId
        txtDesc.Font = Me.Parent.Font
        txtDesc.MaxLength = m_def_MaxLengthtxtDesc
        cboCombo.Font = Me.Parent.Font
        cboCombo.Width = m_def_widthCombo
        m_OrdenInicial = m_def_OrdenInicial
        m_ValorEnabledEntidad = m_def_ValorEnabledEntidad
        m_LeftId = m_def_LeftId
        m_LeftDesc = m_def_LeftDesc
        m_LeftCombo = m_def_LeftCombo
        m_NumParametroRowid = m_def_NumParametroRowid
        m_NumParametroId = m_def_NumParametroId
        m_NumParametroDesc = m_def_NumParametroDesc
        m_DosNiveles = m_def_DosNiveles
        m_DispararEntidadSeleccionada = m_def_DispararEntidadSeleccionada
        m_DispararLimpioEntidad = m_def_DispararLimpioEntidad
        m_ForzarExista = m_def_ForzarExista
        m_WidthGrilla = m_def_WidthGrilla
        m_HelpContextIdGrilla = m_def_HelpContextIdGrilla
        m_ToolTipTextGrilla = m_def_ToolTipTextGrilla
        m_VisibleLista = m_def_VisibleLista
        m_Alinear = m_def_Alinear
        ' From here on, UserControl_Resize stretches txtDesc and sets the height.
        prvBlnEjecutarResize = True
    End Sub

    ''' <summary>
    ''' Each IIf(x, x, default) keeps the current property value when it converts to a nonzero or
    ''' True value and uses the default otherwise. IIf evaluates both branches, and a line that
    ''' raises is skipped, leaving the field as InitProperties set it. Example: WidthCommand 0 gives
    ''' 80, WidthCommand 120 keeps 120.
    ''' </summary>
    Public Sub UserControl_ReadProperties()

        On Error Resume Next

        m_Titulo = IIf(Titulo, Titulo, m_def_Titulo)
        m_TipoDeEntidad = IIf(TipoDeEntidad, TipoDeEntidad, 0)
        Me.Enabled = IIf(Enabled, Enabled, True)
        Me.TabStop = IIf(Me.TabStop, Me.TabStop, True)
        'Command Entidad
        cmdEntidad.Font = Me.Parent.Font
        cmdEntidad.Text = IIf(CaptionCommand, CaptionCommand, m_def_Caption)
        cmdEntidad.Width = IIf(WidthCommand, WidthCommand, m_def_widthCommand)
        cmdEntidad.HelpContextId = IIf(HelpContextIdCommand, HelpContextIdCommand, 0)
        cmdEntidad.Enabled = IIf(Enabled, Enabled, True)

        'TxtId
        txtID.Font = Me.Parent.Font
        txtID.MaxLength = IIf(MaxLengthtxtId, MaxLengthtxtId, m_def_MaxLengthtxtId)
        txtID.Width = IIf(WidthtxtId, WidthtxtId, m_def_widthtxtId)
        txtID.HelpContextId = IIf(HelpContextIdTxtId, HelpContextIdTxtId, 0)
        txtID.Enabled = IIf(Enabled, Enabled, True)
        txtID.Left = IIf(LeftId, LeftId, txtID.Left)

        'Txtdesc
        txtDesc.Font = Me.Parent.Font
        txtDesc.MaxLength = IIf(MaxLengthtxtDesc, MaxLengthtxtDesc, m_def_MaxLengthtxtDesc)
        txtDesc.HelpContextId = IIf(HelpContextIdTxtDesc, HelpContextIdTxtDesc, 0)
        txtDesc.Enabled = IIf(Enabled, Enabled, True)
        txtDesc.Left = IIf(LeftDesc, LeftDesc, txtDesc.Left)

        'Combo
        cboCombo.Font = Me.Parent.Font
        cboCombo.HelpContextId = IIf(HelpContextIdCombo, HelpContextIdCombo, 0)
        cboCombo.Width = IIf(WidthCombo, WidthCombo, m_def_widthCombo)
        cboCombo.Left = IIf(LeftCombo, LeftCombo, cboCombo.Left)

        'Indica si la descripcion del control es visible o no
        m_VisibleDesc = IIf(VisibleDesc, VisibleDesc, True)
        txtDesc.Visible = m_VisibleDesc

        'Indica el orden inicial del Comobobox
        m_OrdenInicial = IIf(CInt(OrdenInicial), OrdenInicial, 0)
        m_ValorEnabledEntidad = IIf(ValorEnabledEntidad, ValorEnabledEntidad, m_def_ValorEnabledEntidad)
        m_LeftId = IIf(LeftId, LeftId, 134)
        m_LeftDesc = IIf(LeftDesc, LeftDesc, 186)
        m_LeftCombo = IIf(LeftCombo, LeftCombo, 82)
        m_NumParametroRowid = IIf(NumParametroRowid, NumParametroRowid, 0)
        m_NumParametroId = IIf(NumParametroId, NumParametroId, 1)
        m_NumParametroDesc = IIf(NumParametroDesc, NumParametroDesc, 2)
        m_DosNiveles = IIf(DosNIveles, DosNIveles, False)
        ' With the flag False, MoverDescripcion in single-line mode only sets the height and
        ' leaves txtDesc and lblDesc where the designer placed them; the flag is restored to True
        ' right after.
        prvBlnHayCambio = False
        MoverDescripcion(m_DosNiveles)
        prvBlnHayCambio = True
        lblDesc.Text = IIf(TituloLbl, TituloLbl, "Descripción:")
        m_DispararEntidadSeleccionada = IIf(DispararEntidadSeleccionada, DispararEntidadSeleccionada, True)
        m_DispararLimpioEntidad = IIf(DispararLimpioEntidad, DispararLimpioEntidad, True)
        m_ForzarExista = IIf(ForzarExista, ForzarExista, True)
        m_WidthGrilla = IIf(WidthGrilla, WidthGrilla, 250)
        m_HelpContextIdGrilla = IIf(HelpContextIdGrilla, HelpContextIdGrilla, 0)
        m_ToolTipTextGrilla = IIf(ToolTipTextGrilla, ToolTipTextGrilla, "")
        m_VisibleLista = IIf(VisibleLista, VisibleLista, False)
        ' The list button and its frame picMarco are always shown or hidden together.
        cmdLista.Visible = m_VisibleLista
        picMarco.Visible = m_VisibleLista

        cmdLista.HelpContextId = IIf(HelpContextIdLista, HelpContextIdLista, 0)
        cmdLista.Left = IIf(LeftLista, LeftLista, cmdLista.Left)
        m_Alinear = IIf(Alinear, Alinear, m_def_Alinear)

    End Sub

    ''' <summary>
    ''' Takes the grid down only when focus has left every child. When prvPerdioFocoControl is set,
    ''' this one Leave was caused by moving focus to the grid, so it is ignored and the flag is
    ''' cleared.
    ''' </summary>
    Private Sub ctlEntidadCombo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Leave
        On Error Resume Next
        If Not prvPerdioFocoControl Then
            If Me.ActiveControl Is Nothing Then
                RemoverGrillaDinamica()
            End If
        Else
            prvPerdioFocoControl = False
        End If
    End Sub

    Private Sub ctlEntidadCombo_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        UserControl_Resize()
    End Sub

    ''' <summary>
    ''' Recomputes layout after any size change, but only once prvBlnEjecutarResize is set.
    ''' </summary>
    Private Sub UserControl_Resize()
        On Error Resume Next
        If prvBlnEjecutarResize Then
            ' Stretches txtDesc so that its right edge meets the control's right edge. Example:
            ' Width 400, txtDesc.Left 186, txtDesc.Width 150 gives a right edge of 336, so the
            ' width grows by 64 to 214.
            txtDesc.Width = txtDesc.Width + ((Me.Width) - (txtDesc.Left + txtDesc.Width))
            If Not DosNIveles Then
                Me.Height = txtID.Top + txtID.Height
            Else
                ' The Double sum is converted to the Integer Height; for example, Top 25 and
                ' Height 20 give 48.33, stored as 48.
                Me.Height = txtDesc.Top + txtDesc.Height + 3.33
            End If
            ' picMarco is placed directly after txtID's right edge.
            If VisibleLista Then
                picMarco.Left = txtID.Left + txtID.Width
            End If
        End If
    End Sub
    ''' <summary>
    ''' Setting the font also sets it on the button, both text boxes and the combo; cmdLista and
    ''' lblDesc are not changed here.
    ''' </summary>
    Public Overrides Property Font() As System.Drawing.Font
        Get
            Font = MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)

            MyBase.Font = value
            cmdEntidad.Font = value
            txtID.Font = value
            txtDesc.Font = value
            cboCombo.Font = value

        End Set
    End Property
    ''' <summary>
    ''' The ToolTip properties have no backing field; they read and write the ToolTip component for
    ''' the matching child.
    ''' </summary>
    Public Property ToolTipTextCommand() As String
        Get
            ToolTipTextCommand = ToolTip.GetToolTip(cmdEntidad)
        End Get
        Set(ByVal strToolTip As String)
            ToolTip.SetToolTip(cmdEntidad, strToolTip)
        End Set
    End Property
    Public Property ToolTipTextTxtID() As String
        Get
            ToolTipTextTxtID = ToolTip.GetToolTip(txtID)
        End Get
        Set(ByVal strToolTip As String)
            ToolTip.SetToolTip(txtID, strToolTip)
        End Set
    End Property
    Public Property ToolTipTexttxtDesc() As String
        Get
            ToolTipTexttxtDesc = ToolTip.GetToolTip(txtDesc)
        End Get
        Set(ByVal strToolTip As String)
            ToolTip.SetToolTip(txtDesc, strToolTip)
        End Set
    End Property
    Public Property ToolTipTextCombo() As String
        Get
            ToolTipTextCombo = ToolTip.GetToolTip(cboCombo)
        End Get
        Set(ByVal strToolTip As String)
            ToolTip.SetToolTip(cboCombo, strToolTip)
        End Set
    End Property
    Public Property KeyInterval() As Integer
        Get
        End Get
        Set(ByVal intInterval As Integer)
        End Set
    End Property
    Public Property MaxLengthtxtId() As Integer
        Get
            MaxLengthtxtId = txtID.MaxLength
        End Get
        Set(ByVal intMaxLength As Integer)
            txtID.MaxLength = intMaxLength
        End Set
    End Property
    Public Property MaxLengthtxtDesc() As Integer
        Get
            MaxLengthtxtDesc = txtDesc.MaxLength
        End Get
        Set(ByVal intMaxLength As Integer)
            txtDesc.MaxLength = intMaxLength
        End Set
    End Property
    ''' <summary>
    ''' Re-runs the resize logic so that txtDesc is stretched to the edge again.
    ''' </summary>
    Public Property WidthCommand() As Integer
        Get
            WidthCommand = cmdEntidad.Width
        End Get
        Set(ByVal intWidth As Integer)
            cmdEntidad.Width = intWidth
            ctlEntidadCombo_Resize(Me, New System.EventArgs)
        End Set
    End Property
    Public Property WidthtxtId() As Integer
        Get
            WidthtxtId = txtID.Width
        End Get
        Set(ByVal intWidth As Integer)
            txtID.Width = intWidth
            UserControl_Resize()
        End Set
    End Property
    Public Property WidthCombo() As Integer
        Get
            WidthCombo = cboCombo.Width
        End Get
        Set(ByVal intWidth As Integer)
            cboCombo.Width = intWidth
            UserControl_Resize()
        End Set
    End Property
    Public Property HelpContextIdCommand() As Integer
        Get
            HelpContextIdCommand = cmdEntidad.HelpContextId
        End Get
        Set(ByVal intNumero As Integer)
            cmdEntidad.HelpContextId = intNumero
        End Set
    End Property
    Public Property HelpContextIdTxtId() As Integer
        Get
            HelpContextIdTxtId = txtID.HelpContextId
        End Get
        Set(ByVal intNumero As Integer)
            txtID.HelpContextId = intNumero
        End Set
    End Property
    Public Property HelpContextIdTxtDesc() As Integer
        Get
            HelpContextIdTxtDesc = txtDesc.HelpContextId
        End Get
        Set(ByVal intNumero As Integer)
            txtDesc.HelpContextId = intNumero
        End Set
    End Property
    Public Property HelpContextIdCombo() As Integer
        Get
            HelpContextIdCombo = cboCombo.HelpContextId
        End Get
        Set(ByVal intNumero As Integer)
            cboCombo.HelpContextId = intNumero
        End Set
    End Property
    ''' <summary>
    ''' Shadows the base property so that disabling the control also disables each child, including
    ''' cmdLista and lblDesc.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(ByVal blnEstado As Boolean)
            MyBase.Enabled = blnEstado
            cmdEntidad.Enabled = blnEstado
            txtID.Enabled = blnEstado
            cmdLista.Enabled = blnEstado
            lblDesc.Enabled = blnEstado
            txtDesc.Enabled = blnEstado
            cboCombo.Enabled = blnEstado
        End Set
    End Property
    Public Overloads Property TabStop() As Boolean
        Get
            TabStop = MyBase.TabStop
        End Get
        Set(ByVal nuevoValor As Boolean)
            MyBase.TabStop = nuevoValor
        End Set
    End Property

    Public Property Titulo() As String
        Get
            Titulo = m_Titulo
        End Get
        Set(ByVal Valor As String)
            m_Titulo = Valor
        End Set
    End Property

    Public Property Rowid() As Integer
        Get
            Rowid = m_Rowid
        End Get
        Set(ByVal intRowid As Integer)
            m_Rowid = intRowid
        End Set
    End Property

    ''' <summary>
    ''' Getter and setter work on the text box directly.
    ''' </summary>
    Public Property ID() As String
        Get
            ID = txtID.Text
        End Get
        Set(ByVal strId As String)
            ' Clearing the flag first makes txtID_TextChanged treat the write as a reset: it
            ' empties txtDesc and Rowid and may raise LimpioEntidad. Example: ID = "A1" while Desc
            ' is "Norte" leaves Desc empty. If the text does not actually change, no TextChanged
            ' fires and the flag stays False.
            prvBlnHayCambio = False
            txtID.Text = strId
        End Set
    End Property

    ''' <summary>
    ''' The text is written before the flag is cleared.
    ''' </summary>
    Public Property Desc() As String
        Get
            Desc = txtDesc.Text
        End Get
        Set(ByVal strDesc As String)
            ' txtDesc_TextChanged sees the earlier flag value. When it is True, as right after ID
            ' is written, the handler takes the else branch and keeps the code. The flag is False
            ' afterwards, so the next edit clears the other box.
            txtDesc.Text = strDesc
            prvBlnHayCambio = False
        End Set
    End Property

    ''' <summary>
    ''' Holds the prvColCombo key of the selected combo item, set in cboCombo_SelectedIndexChanged
    ''' and emptied by Clear.
    ''' </summary>
    Private m_IdPlan As String

    Public Property IdPlan() As String
        Get
            IdPlan = m_IdPlan
        End Get
        Set(ByVal strIdPlan As String)
            m_IdPlan = strIdPlan
        End Set
    End Property

    ''' <summary>
    ''' Stored only; no lookup in this class reads it.
    ''' </summary>
    Private m_TipoDeEntidad As Short

    Public Property TipoDeEntidad() As Short
        Get
            TipoDeEntidad = m_TipoDeEntidad
        End Get
        Set(ByVal intTipoDeEntidad As Short)
            m_TipoDeEntidad = intTipoDeEntidad
        End Set
    End Property

    Public Property CaptionCommand() As String
        Get
            CaptionCommand = cmdEntidad.Text
        End Get
        Set(ByVal strCaption As String)
            cmdEntidad.Text = strCaption
        End Set
    End Property
    ''' <summary>
    ''' Besides showing or hiding txtDesc, this value is read by txtID_LostFocus: a blank
    ''' description pulls focus back to txtID only when the description is visible.
    ''' </summary>
    Public Property VisibleDesc() As Boolean
        Get
            VisibleDesc = m_VisibleDesc
        End Get
        Set(ByVal blnVisibleDesc As Boolean)
            m_VisibleDesc = blnVisibleDesc
            txtDesc.Visible = blnVisibleDesc
            UserControl_Resize()
        End Set
    End Property
    Public Property LeftId() As Integer
        Get
            LeftId = m_LeftId
        End Get
        Set(ByVal intNumeroLeft As Integer)
            m_LeftId = intNumeroLeft
            txtID.Left = intNumeroLeft
        End Set
    End Property
    Public Property LeftDesc() As Integer
        Get
            LeftDesc = m_LeftDesc
        End Get
        Set(ByVal intNumeroLeft As Integer)
            m_LeftDesc = intNumeroLeft
            txtDesc.Left = intNumeroLeft
        End Set
    End Property
    Public Property LeftCombo() As Integer
        Get
            LeftCombo = m_LeftCombo
        End Get
        Set(ByVal intNumeroLeft As Integer)
            m_LeftCombo = intNumeroLeft
            cboCombo.Left = intNumeroLeft
        End Set
    End Property

    ''' <summary>
    ''' Passes through to the combo's 0-based SelectedIndex, where -1 means nothing is selected;
    ''' setting it fires cboCombo_SelectedIndexChanged, which updates IdPlan and clears ID.
    ''' </summary>
    Public Property ListIndex() As Short
        Get
            ListIndex = cboCombo.SelectedIndex
        End Get
        Set(ByVal intListIndex As Short)
            cboCombo.SelectedIndex = intListIndex
        End Set
    End Property

    Public Property EnabledCombo() As Boolean
        Get
            EnabledCombo = cboCombo.Enabled
        End Get
        Set(ByVal blnEstado As Boolean)
            cboCombo.Enabled = blnEstado
        End Set
    End Property

    ''' <summary>
    ''' Enables or disables the button and both text boxes together; cboCombo_SelectedIndexChanged
    ''' turns them off when the selected key matches ValorEnabledEntidad.
    ''' </summary>
    Public Property EnabledEntidad() As Boolean
        Get
            EnabledEntidad = cmdEntidad.Enabled
        End Get
        Set(ByVal blnEstado As Boolean)
            cmdEntidad.Enabled = blnEstado
            txtID.Enabled = blnEstado
            txtDesc.Enabled = blnEstado
        End Set
    End Property
    ''' <summary>
    ''' Passed to frmEntidadVb6.OrdenaColumna as the initial sort of column 1.
    ''' </summary>
    Public Property OrdenInicial() As ctlEntidad.EnumOrdenInicial
        Get
            OrdenInicial = m_OrdenInicial
        End Get
        Set(ByVal enumOrden As ctlEntidad.EnumOrdenInicial)
            m_OrdenInicial = enumOrden
        End Set
    End Property
    ''' <summary>
    ''' Combo key that disables the entity part when it is selected in cboCombo.
    ''' </summary>
    Public Property ValorEnabledEntidad() As String
        Get
            ValorEnabledEntidad = m_ValorEnabledEntidad
        End Get
        Set(ByVal strValor As String)
            m_ValorEnabledEntidad = strValor
        End Set
    End Property
    ''' <summary>
    ''' Field indexes used for Rowid, code and description by LLenarControles, CargarUnicaEntidad
    ''' and the like filters. A negative Rowid index leaves Rowid at 0.
    ''' </summary>
    Public Property NumParametroRowid() As Short
        Get
            NumParametroRowid = m_NumParametroRowid
        End Get
        Set(ByVal intNumero As Short)
            m_NumParametroRowid = intNumero
        End Set
    End Property
    Public Property NumParametroId() As Short
        Get
            NumParametroId = m_NumParametroId
        End Get
        Set(ByVal intNumero As Short)
            m_NumParametroId = intNumero
        End Set
    End Property
    Public Property NumParametroDesc() As Short
        Get
            NumParametroDesc = m_NumParametroDesc
        End Get
        Set(ByVal intNumero As Short)
            m_NumParametroDesc = intNumero
        End Set
    End Property

    ''' <summary>
    ''' True places txtDesc on a second row under txtID; the setter moves the controls right away
    ''' through MoverDescripcion.
    ''' </summary>
    Public Property DosNIveles() As Boolean
        Get
            DosNIveles = m_DosNiveles
        End Get
        Set(ByVal Valor As Boolean)
            m_DosNiveles = Valor
            MoverDescripcion(m_DosNiveles)
        End Set
    End Property

    Public Property TituloLbl() As String
        Get
            TituloLbl = lblDesc.Text
        End Get
        Set(ByVal strTitulo As String)
            lblDesc.Text = strTitulo
        End Set
    End Property
    ''' <summary>
    ''' Gates every EntidadSeleccionada raise in this class; LLenarControles switches it off while
    ''' it writes and then restores it.
    ''' </summary>
    Public Property DispararEntidadSeleccionada() As Boolean
        Get
            DispararEntidadSeleccionada = m_DispararEntidadSeleccionada
        End Get
        Set(ByVal blnEstado As Boolean)
            m_DispararEntidadSeleccionada = blnEstado
        End Set
    End Property
    Public Property DispararLimpioEntidad() As Boolean
        Get
            DispararLimpioEntidad = m_DispararLimpioEntidad
        End Get
        Set(ByVal blnEstado As Boolean)
            m_DispararLimpioEntidad = blnEstado
        End Set
    End Property

    ''' <summary>
    ''' In txtID_LostFocus, True runs the lookup with query 0 or 1 and pulls focus back on failure,
    ''' while False runs query 2 with the modal form and no focus checks. The buttons raise query 0
    ''' when it is True and 1 when it is False.
    ''' </summary>
    Public Property ForzarExista() As Boolean
        Get
            ForzarExista = m_ForzarExista
        End Get
        Set(ByVal valor As Boolean)
            m_ForzarExista = valor
        End Set
    End Property
    Public Property HeightGrilla() As Integer
        Get
        End Get
        Set(ByVal intAlto As Integer)
        End Set
    End Property
    Public Property WidthGrilla() As Integer
        Get
            WidthGrilla = m_WidthGrilla
        End Get
        Set(ByVal intAncho As Integer)
            m_WidthGrilla = intAncho
        End Set
    End Property
    Public Property HelpContextIdGrilla() As Integer
        Get
            HelpContextIdGrilla = m_HelpContextIdGrilla
        End Get
        Set(ByVal intNumero As Integer)
            m_HelpContextIdGrilla = intNumero
        End Set
    End Property
    Public Property ToolTipTextGrilla() As String
        Get
            ToolTipTextGrilla = m_ToolTipTextGrilla
        End Get
        Set(ByVal strToolTip As String)
            m_ToolTipTextGrilla = strToolTip
        End Set
    End Property
    Public Property LeftGrilla() As Integer
        Get
        End Get
        Set(ByVal intNumeroLeft As Integer)
        End Set
    End Property
    ''' <summary>
    ''' Turns on list mode, in which the LostFocus handlers use the dynamic grid instead of the
    ''' modal form.
    ''' </summary>
    Public Property VisibleLista() As Boolean
        Get
            VisibleLista = m_VisibleLista
        End Get
        Set(ByVal blnEstado As Boolean)
            m_VisibleLista = blnEstado
            cmdLista.Visible = m_VisibleLista
            picMarco.Visible = m_VisibleLista
            UserControl_Resize()
        End Set
    End Property
    Public Property HelpContextIdLista() As Integer
        Get
            HelpContextIdLista = cmdLista.HelpContextId
        End Get
        Set(ByVal intNumero As Integer)
            cmdLista.HelpContextId = intNumero
        End Set
    End Property
    Public Property WidthLista() As Integer
        Get
        End Get
        Set(ByVal intAncho As Integer)
        End Set
    End Property
    Public Property ToolTipTextLista() As String
        Get
            ToolTipTextLista = ToolTip.GetToolTip(cmdLista)
        End Get
        Set(ByVal strToolTip As String)
            ToolTip.SetToolTip(cmdLista, strToolTip)
        End Set
    End Property
    Public Property LeftLista() As Integer
        Get
        End Get
        Set(ByVal intNumeroLeft As Integer)
        End Set
    End Property
    Public Property TopGrilla() As Integer
        Get
        End Get
        Set(ByVal intNumeroTop As Integer)
        End Set
    End Property

    Public Property Alinear() As ctlEntidad.EnumAlinearGrilla
        Get
            Alinear = m_Alinear
        End Get
        Set(ByVal intAlinear As ctlEntidad.EnumAlinearGrilla)
            m_Alinear = intAlinear
        End Set
    End Property

    ''' <summary>
    ''' Updated by the GotFocus handlers, so it follows the focused child.
    ''' </summary>
    Public Property HelpContextId() As Integer
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(ByVal value As Integer)
            prvHelpContextId = value
        End Set
    End Property

    'Nuevo sistema de seleccion con el ratón
    Private Sub cboCombo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCombo.SelectedIndexChanged
        ' Errors are skipped, so an index of -1 or a missing prvColCombo skips the two lines that
        ' read the collection, while ID is still cleared and ClickCombo is still raised.
        On Error Resume Next
        ' The combo index is 0-based and the collection is 1-based; for example, SelectedIndex 0
        ' reads prvColCombo(1).
        EnabledEntidad = IIf(UnoEEGeneral.clsGenerales.GblCadenasIguales(prvColCombo(cboCombo.SelectedIndex + 1), ValorEnabledEntidad), False, True)
        IdPlan = prvColCombo(cboCombo.SelectedIndex + 1)
        ' Goes through the ID setter, so a code already typed is treated as a reset: Desc and
        ' Rowid are cleared and LimpioEntidad may be raised.
        Me.ID = ""
        RaiseEvent ClickCombo()

    End Sub

    Private Sub cboCombo_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCombo.GotFocus
        HelpContextId = cboCombo.HelpContextId
    End Sub

    Private Sub cboCombo_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCombo.LostFocus
        RaiseEvent LostFocusCombo()
    End Sub

    Private Sub txtDesc_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDesc.GotFocus
        HelpContextId = txtDesc.HelpContextId
        ' While the grid is open and only the code has been typed, focus goes back to txtID with
        ' the caret at the end of the trimmed text, so the box driving the filter keeps it.
        If prvGrdListaVisible And Not (UnoEEGeneral.clsGenerales.GblEsBlanco(txtID.Text)) And UnoEEGeneral.clsGenerales.GblEsBlanco(txtDesc.Text) Then
            txtID.SelectionStart = Len(Trim(txtID.Text))
            txtID.Focus()
        End If
    End Sub
    Private Sub txtDesc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDesc.TextChanged
        'Si se activo el evento LostFocus del control, se realizan 
        'las acciones de validacion al cambiar el contenido del control
        On Error GoTo L0
        ' When the flag is False, the control's own value has just been edited: the code and Rowid
        ' are dropped and the flag becomes True. Otherwise EntidadSeleccionada is raised once both
        ' boxes have text.
        If Not prvBlnHayCambio Then
            prvBlnHayCambio = True
            txtID.Text = ""
            Rowid = 0
            If Not prvHayCambioClick And DispararLimpioEntidad Then
                RaiseEvent LimpioEntidad()
            End If
        Else
            If Not (UnoEEGeneral.clsGenerales.GblEsBlanco(txtID.Text)) And Not (UnoEEGeneral.clsGenerales.GblEsBlanco(txtDesc.Text)) And DispararEntidadSeleccionada Then
                RaiseEvent EntidadSeleccionada()
            End If
        End If
        ' While the grid is open, each keystroke filters a clone of AdoRecordset by description
        ' prefix; an empty box passes all rows.
        If prvGrdListaVisible Then
            If Not (UnoEEGeneral.clsGenerales.GblEsBlanco(txtDesc.Text)) Then
                Dim rec As UnoEEDatos.clsRecordset
                rec = AdoRecordset.Clone(UnoEEDatos.clsRecordset.pubEnumLockTypeEnum.adLockOptimistic)
                ' Single quotes are doubled inside the like pattern; for example, O'Ne becomes
                ' <field> like 'O''Ne%'.
                rec.Filter = rec.Fields(m_NumParametroDesc).Name + " like '" & Replace(Trim(txtDesc.Text), "'", "''") & "%'"
                LLenarGrdListaDinamica(rec)
                rec = Nothing
            Else
                LLenarGrdListaDinamica(AdoRecordset)
            End If
        End If
        ' An error jumps to L0 and skips this event.
        RaiseEvent ChangeDesc()
L0:
    End Sub

    ''' <summary>
    ''' Runs the description lookup when the user edited the box and left it non-blank. The cleanup
    ''' after L0 runs on both the normal path and the error path, so the cursor is always restored;
    ''' an error skips LostFocusDesc.
    ''' </summary>
    Private Sub txtDesc_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDesc.LostFocus
        On Error GoTo L0
        UnoEEGeneral.clsGenerales.GblIconWaitExt()
        Dim rec As UnoEEDatos.clsRecordset
        Dim ExisteControl As Boolean
        ExisteControl = True
        ' A handler can set ExisteControl to False to skip the lookup, for example while the form
        ' is closing.
        RaiseEvent ControlActivo(ExisteControl)
        If ExisteControl Then
            If prvBlnHayCambio And Not (UnoEEGeneral.clsGenerales.GblEsBlanco(Desc)) Then
                ' List mode: the first LostFocus filters AdoRecordset and fills the boxes or opens
                ' the grid; with the grid already open, the grid's current row is taken.
                If Me.cmdLista.Visible Then 'Invoca la lista de la grilla
                    If Not prvGrdListaVisible Then
                        RaiseEvent ConsultarEntidad(0)
                        DisplayGrillaLista(AdoRecordset)
                    Else
                        ' An invalid current row means the pointer passed over the grid without
                        ' choosing; prvPerdioFocoControl keeps the Leave handler from closing the
                        ' grid while focus returns.
                        rec = grdListaDinamica.DataSourceExt
                        If UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(rec) Then
                            LLenarControles(rec)
                            If Me.DispararEntidadSeleccionada Then
                                RaiseEvent EntidadSeleccionada()
                            End If
                        Else 'Se paso el cursor por la lista 
                            prvPerdioFocoControl = True
                            RaiseEvent EntidadNoExiste()
                            txtDesc.Focus()
                            prvPerdioFocoControl = False
                        End If
                    End If
                Else
                    'Invoca la lista a la que se le da doble click
                    RaiseEvent ConsultarEntidad(1)
                    DisplayGrillaForma()
                End If
                ' When nothing was found, focus goes back to the description. Outside list mode, a
                ' still-blank code also sends it back; otherwise the flag is cleared to mark the
                ' entity as resolved.
                If prvNoExisteEntidad Then
                    txtDesc.Focus()
                    prvNoExisteEntidad = False
                Else
                    If UnoEEGeneral.clsGenerales.GblEsBlanco(ID) Then
                        If Not Me.cmdLista.Visible Then
                            txtDesc.Focus()
                        End If
                    Else
                        prvBlnHayCambio = False
                    End If
                End If
            End If
        End If
        RaiseEvent LostFocusDesc()
L0:
        ' Dropping the local reference is all this cleanup does; the recordset object itself is
        ' left alone.
        If Not (rec Is Nothing) Then
            rec = Nothing
        End If
        UnoEEGeneral.clsGenerales.GblIconDefaultExt()
    End Sub

    Private Sub txtID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.GotFocus
        HelpContextId = txtID.HelpContextId
        ' Mirror of txtDesc_GotFocus: when only the description has been typed while the grid is
        ' open, focus returns to txtDesc.
        If prvGrdListaVisible And Not (UnoEEGeneral.clsGenerales.GblEsBlanco(txtDesc.Text)) And UnoEEGeneral.clsGenerales.GblEsBlanco(txtID.Text) Then
            txtDesc.SelectionStart = Len(Trim(txtDesc.Text))
            txtDesc.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same reset logic as txtDesc_TextChanged, except that no EntidadSeleccionada is raised here;
    ''' a reset clears the description and Rowid.
    ''' </summary>
    Private Sub txtID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtID.TextChanged
        'Si se activo el evento LostFocus del control, se realizan 
        'las acciones de validacion al cambiar el contenido del control
        On Error GoTo L0
        If Not prvBlnHayCambio Then
            prvBlnHayCambio = True
            txtDesc.Text = ""
            Rowid = 0
            If Not prvHayCambioClick And DispararLimpioEntidad Then
                RaiseEvent LimpioEntidad()
            End If
        End If
        If prvGrdListaVisible Then
            If Not (UnoEEGeneral.clsGenerales.GblEsBlanco(txtID.Text)) Then
                Dim rec As UnoEEDatos.clsRecordset
                rec = AdoRecordset.Clone(UnoEEDatos.clsRecordset.pubEnumLockTypeEnum.adLockOptimistic)
                ' While the grid is open, rows are filtered by code prefix, with quotes doubled as
                ' in the description filter.
                rec.Filter = rec.Fields(m_NumParametroId).Name + " like '" & Replace(Trim(txtID.Text), "'", "''") & "%'"
                LLenarGrdListaDinamica(rec)
                rec = Nothing
            Else
                LLenarGrdListaDinamica(AdoRecordset)
            End If
        End If
        RaiseEvent ChangeId()
L0:
    End Sub
    ''' <summary>
    ''' Runs the code lookup when the code was edited and is non-blank. ForzarExista chooses between
    ''' the checked path with focus rules and a plain query-2 lookup; the cursor is restored after
    ''' L0 on every path.
    ''' </summary>
    Private Sub txtID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.LostFocus
        On Error GoTo L0
        UnoEEGeneral.clsGenerales.GblIconWaitExt()
        Dim rec As UnoEEDatos.clsRecordset
        Dim ExisteControl As Boolean
        ExisteControl = True
        RaiseEvent ControlActivo(ExisteControl)
        If ExisteControl Then
            ' With ForzarExista on, the user cannot leave with an unknown code: the
            ' EntidadNoExiste paths put focus back on txtID through GblColocarFocoControl.
            If ForzarExista Then
                If prvBlnHayCambio And Not (UnoEEGeneral.clsGenerales.GblEsBlanco(ID)) Then

                    If cmdLista.Visible Then 'Invoca la lista de la grilla
                        If Not prvGrdListaVisible Then
                            RaiseEvent ConsultarEntidad(0)
                            DisplayGrillaLista(AdoRecordset)
                        Else
                            rec = grdListaDinamica.DataSourceExt
                            If UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(rec) Then
                                LLenarControles(rec)
                                ' A grid row that matches exactly one record closes the grid at
                                ' once; with several rows the grid stays open.
                                If rec.RecordCount() = 1 Then
                                    RemoverGrillaDinamica()
                                End If

                                If Me.DispararEntidadSeleccionada Then
                                    RaiseEvent EntidadSeleccionada()
                                End If
                            Else 'Se paso el cursor por la lista 
                                prvPerdioFocoControl = True
                                RaiseEvent EntidadNoExiste()
                                txtID.Focus()
                                prvPerdioFocoControl = False
                            End If
                        End If

                    Else
                        'Invoca la lista a la que se le da doble click
                        RaiseEvent ConsultarEntidad(1)
                        DisplayGrillaForma()
                    End If
                    ' After the lookup, a failed search or a blank visible description sends focus
                    ' back to txtID, the latter only outside list mode.
                    If prvNoExisteEntidad Then
                        UnoEEGeneral.clsGenerales.GblColocarFocoControl(txtID)
                        prvNoExisteEntidad = False
                    Else
                        If UnoEEGeneral.clsGenerales.GblEsBlanco(Desc) And m_VisibleDesc Then
                            If Not Me.cmdLista.Visible Then
                                UnoEEGeneral.clsGenerales.GblColocarFocoControl(txtID)
                            End If
                        Else
                        End If
                    End If
                End If
            Else
                ' Without forced existence, the modal form or direct fill runs, but the result is
                ' not checked and focus is not moved.
                If prvBlnHayCambio And Not (UnoEEGeneral.clsGenerales.GblEsBlanco(ID)) Then
                    RaiseEvent ConsultarEntidad(2)
                    DisplayGrillaForma()
                End If
            End If

        End If
        RaiseEvent LostFocusId()
L0:
        If Not (rec Is Nothing) Then
            rec = Nothing
        End If
        UnoEEGeneral.clsGenerales.GblIconDefaultExt()
    End Sub

    Private Sub cmdEntidad_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEntidad.GotFocus
        HelpContextId = cmdEntidad.HelpContextId
    End Sub

    ''' <summary>
    ''' Opens the modal search: Click is raised first, then the query, then DisplayGrillaForma.
    ''' </summary>
    Private Sub cmdEntidad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEntidad.Click
        On Error GoTo L0
        RaiseEvent Click(Me, Nothing)
        UnoEEGeneral.clsGenerales.GblIconWaitExt()
        If prvGrdListaVisible Then
            ' An open grid is closed by clearing everything first; Clear also empties the combo
            ' items and prvColCombo.
            Clear()
            RemoverGrillaDinamica()
        End If
        If ForzarExista Then
            RaiseEvent ConsultarEntidad(0)
        Else
            RaiseEvent ConsultarEntidad(1)
        End If
        DisplayGrillaForma()
        ' Marks the result as the control's own value, so the next edit to either box clears the
        ' other.
        prvBlnHayCambio = False
L0:
        UnoEEGeneral.clsGenerales.GblIconDefaultExt()
    End Sub

    ''' <summary>
    ''' Toggles the grid: when it is open, the current row of AdoRecordset is taken and the grid is
    ''' closed; when it is closed, a query is raised and the grid is built.
    ''' </summary>
    Private Sub cmdLista_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLista.Click
        On Error GoTo L0
        UnoEEGeneral.clsGenerales.GblIconWaitExt()
        Dim rec As UnoEEDatos.clsRecordset
        If prvGrdListaVisible Then
            rec = AdoRecordset
            LLenarControles(rec)
            RemoverGrillaDinamica()
        Else
            'Invoca la Lista de la Grilla 
            If ForzarExista Then
                RaiseEvent ConsultarEntidad(0)
            Else
                RaiseEvent ConsultarEntidad(1)
            End If
            ' Set before the grid takes focus, so the Leave of the user control caused by the move
            ' does not remove the new grid.
            prvPerdioFocoControl = True
            grdListaDinamica = CrearGrdListaDinamica()
            prvGrdListaVisible = Not (grdListaDinamica Is Nothing)
        End If
L0:
        If Not (rec Is Nothing) Then
            rec = Nothing
        End If
        UnoEEGeneral.clsGenerales.GblIconDefaultExt()
    End Sub

    ''' <summary>
    ''' When the grid loses focus to something outside the user control, its current row is taken as
    ''' the choice; nothing is raised here.
    ''' </summary>
    Private Sub grdListaDinamica_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdListaDinamica.Leave
        On Error GoTo L0
        Dim rec As UnoEEDatos.clsRecordset
        If Me.ActiveControl Is Nothing Then
            rec = grdListaDinamica.DataSourceExt
            LLenarControles(rec)
            RemoverGrillaDinamica()
        End If
        ' Exit Sub skips the L0 cleanup on the normal path; it runs only after an error.
        Exit Sub
L0:
        If Not (rec Is Nothing) Then
            rec = Nothing
        End If
    End Sub
    Private Sub grdListaDinamica_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdListaDinamica.CellDoubleClick
        On Error GoTo L0
        Dim rec As UnoEEDatos.clsRecordset
        rec = grdListaDinamica.DataSourceExt
        LLenarControles(rec)
        If DispararEntidadSeleccionada Then
            RaiseEvent EntidadSeleccionada()
        End If
        RemoverGrillaDinamica()
L0:
        If Not (rec Is Nothing) Then
            rec = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Keyboard in the grid: Tab moves to cmdLista, Enter accepts the row, Escape returns to the
    ''' box in use, and any other key feeds the search.
    ''' </summary>
    Private Sub grdListaDinamica_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdListaDinamica.KeyDown
        On Error GoTo L0
        Dim rec As UnoEEDatos.clsRecordset
        Select Case e.KeyCode
            Case Keys.Tab
                e.Handled = True
                cmdLista.Focus()
            ' Enter closes the grid before EntidadSeleccionada is raised.
            Case Keys.Enter
                rec = grdListaDinamica.DataSourceExt
                LLenarControles(rec)
                RemoverGrillaDinamica()
                If DispararEntidadSeleccionada Then
                    RaiseEvent EntidadSeleccionada()
                End If
            ' Focus returns only when exactly one of the two boxes has text; the grid is removed
            ' in every Escape case.
            Case Keys.Escape
                If Not (UnoEEGeneral.clsGenerales.GblEsBlanco(txtID.Text)) And UnoEEGeneral.clsGenerales.GblEsBlanco(txtDesc.Text) Then
                    txtID.Focus()
                Else
                    If Not (UnoEEGeneral.clsGenerales.GblEsBlanco(txtDesc.Text)) And UnoEEGeneral.clsGenerales.GblEsBlanco(txtID.Text) Then
                        txtDesc.Focus()
                    End If
                End If
                RemoverGrillaDinamica()
            ' Any other key starts Timer and passes the key, the code field's name and the
            ' pubStrBusca search text to SeleccionarDato.
            Case Else
                Timer.Enabled = True
                rec = CType(grdListaDinamica.DataSourceExt, UnoEEDatos.clsRecordset)
                SeleccionarDato(e.KeyCode, rec.Fields(m_NumParametroId).Name, pubStrBusca, rec)
        End Select
L0:

        If Not (rec Is Nothing) Then
            rec = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Empties pubStrBusca and stops the timer, so the next key starts a new search text. Setting
    ''' Enabled to True while the timer already runs does not restart its interval.
    ''' </summary>
    Private Sub Timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer.Tick
        pubStrBusca = ""
        Timer.Enabled = False
    End Sub

    ''' <summary>
    ''' Appends the rows of VRec to the combo without clearing existing items. Field 0 is always the
    ''' key stored in prvColCombo; the shown text is the key alone, or key-field1 when blnSoloId is
    ''' False. Example: "01" and "Norte" show "01-Norte" and store "01".
    ''' </summary>
    Public Sub LlenarCombo(ByRef VRec As UnoEEDatos.clsRecordset, Optional ByRef blnSoloId As Boolean = True)
        If prvColCombo Is Nothing Then
            prvColCombo = New Collection
        End If
        On Error GoTo L0
        If UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(VRec) Then
            ' The loop leaves VRec positioned at EOF, and VRec is passed ByRef.
            VRec.MoveFirst()
            Do While Not VRec.EOF
                If blnSoloId Then
                    cboCombo.Items.Add(CStr(VRec.Fields(0).Value))
                Else
                    cboCombo.Items.Add(CStr(VRec.Fields(0).Value & "-" & VRec.Fields(1).Value))
                End If
                prvColCombo.Add(CStr(VRec.Fields(0).Value))
                VRec.MoveNext()
            Loop
            ' With one row, ValidarCombo selects it, which fires SelectedIndexChanged and sets
            ' IdPlan.
            ValidarCombo()
        End If
L0:
    End Sub

    ''' <summary>
    ''' Index is the 0-based combo position; the collection entry removed is Index + 1. Example: 2
    ''' removes combo item 2 and collection item 3. ValidarCombo is not re-run.
    ''' </summary>
    Public Sub RemoveItem(ByRef Index As Short)
        On Error GoTo L0
        cboCombo.Items.RemoveAt(Index)
        prvColCombo.Remove(Index + 1)
L0:
    End Sub

    ''' <summary>
    ''' When ItemCol is omitted, or passed as the literal "xxxx", the shown text is also used as the
    ''' key.
    ''' </summary>
    Public Sub AddItem(ByRef Item As String, Optional ByRef ItemCol As String = "xxxx")
        If prvColCombo Is Nothing Then
            prvColCombo = New Collection
        End If
        On Error GoTo L0
        cboCombo.Items.Add(Item)
        If ItemCol = "xxxx" Then
            prvColCombo.Add(Item)
        Else
            prvColCombo.Add(ItemCol)
        End If
        ValidarCombo()
L0:
    End Sub

    ''' <summary>
    ''' Resets everything, including the combo list and IdPlan; the ID and Desc setters run the
    ''' usual TextChanged handlers.
    ''' </summary>
    Public Sub Clear()
        cboCombo.Items.Clear()
        ID = ""
        Desc = ""
        IdPlan = ""
        Rowid = 0
        prvColCombo = Nothing
    End Sub
    ''' <summary>
    ''' Like Clear, but keeps the combo items, prvColCombo and IdPlan.
    ''' </summary>
    Public Sub ClearNoCombo()
        ID = ""
        Desc = ""
        Rowid = 0
    End Sub
    ''' <summary>
    ''' Loads an entity without user input, but only when the query returns exactly one row; the
    ''' current row supplies the values.
    ''' </summary>
    Public Sub CargarUnicaEntidad()
        On Error Resume Next
        ' Writing ID here runs the reset in txtID_TextChanged, which may raise LimpioEntidad;
        ' writing Desc afterwards may raise EntidadSeleccionada through txtDesc_TextChanged.
        RaiseEvent ConsultarEntidad(0)
        If UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(AdoRecordset) Then
            If AdoRecordset.RecordCount() = 1 Then
                ClearNoCombo()
                ID = AdoRecordset.Fields(m_NumParametroId).Value
                ' IIf evaluates both branches, so a negative index raises here and Resume Next
                ' skips the line. Rowid then keeps the 0 set by ClearNoCombo.
                Rowid = IIf(m_NumParametroRowid < 0, 0, AdoRecordset.Fields(m_NumParametroRowid).Value)
                Desc = AdoRecordset.Fields(m_NumParametroDesc).Value
                prvBlnHayCambio = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Utiliza el comando del ctlEntidad para asignar sus valores
    ''' a la entidadcombo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LlenarAutomaticamente()
        ' Re-resolves the current code or description with query 2 and does nothing when both
        ' boxes are blank and Rowid is 0. prvHayCambioClick stops LimpioEntidad from being raised
        ' while the result is written.
        If UnoEEGeneral.clsGenerales.GblEsBlanco(txtID.Text) And UnoEEGeneral.clsGenerales.GblEsBlanco(txtDesc.Text) And Rowid = 0 Then Return
        RaiseEvent ConsultarEntidad(2)
        prvHayCambioClick = True
        DisplayGrillaForma()
        prvHayCambioClick = False
        prvBlnHayCambio = False
    End Sub
    ''' <summary>
    ''' Returns the inner combo as Object, so callers can use it directly.
    ''' </summary>
    Public Function pubCombo() As Object
        pubCombo = cboCombo
    End Function
    ''' <summary>
    ''' Linear search of prvColCombo comparing keys with GblCadenasIguales; the first match is
    ''' selected and its 0-based index returned. Example: a key at position 3 selects index 2.
    ''' </summary>
    Public Function BuscarCombo(ByRef strId As String) As Short
        On Error GoTo L0
        Dim i As Short
        For i = 1 To prvColCombo.Count
            If UnoEEGeneral.clsGenerales.GblCadenasIguales(prvColCombo(i), strId) Then
                cboCombo.SelectedIndex = (i - 1)
                Return CShort(cboCombo.SelectedIndex)
            End If
        Next
        ' No match clears the selection and returns -1. If prvColCombo is Nothing, the loop raises
        ' and the function ends at L0 returning 0.
        cboCombo.SelectedIndex = -1
        Return -1
L0:
    End Function
    Public Function ObtenerVersion() As String
        On Error GoTo L0

        Return My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
L0:
    End Function
    ''' <summary>
    ''' Returns Nothing for any value outside the enum cases.
    ''' </summary>
    Public Function ObtenerControl(ByRef intControl As EnumControlEntidadCombo) As Object
        Select Case intControl
            Case EnumControlEntidadCombo.EnumControlEntidadComboBoton
                ObtenerControl = Me.cmdEntidad
            Case EnumControlEntidadCombo.EnumControlEntidadComboCombo
                ObtenerControl = Me.cboCombo
            Case EnumControlEntidadCombo.EnumControlEntidadComboTextID
                ObtenerControl = Me.txtID
            Case EnumControlEntidadCombo.EnumControlEntidadComboTextDesc
                ObtenerControl = Me.txtDesc
            Case EnumControlEntidadCombo.EnumControlEntidadComboCmdLista
                ObtenerControl = Me.cmdLista
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' More than one item makes the combo selectable; with one item it is locked and selected.
    ''' </summary>
    Private Function ValidarCombo() As Boolean
        On Error Resume Next
        If cboCombo.Items.Count() > 1 Then
            cboCombo.Enabled = True
        Else
            cboCombo.Enabled = False
            ' With zero items, setting index 0 raises and is skipped; with one item, selecting it
            ' fires SelectedIndexChanged, which sets IdPlan and EnabledEntidad.
            cboCombo.SelectedIndex = 0
        End If
    End Function
    'Procedimiento para llenar el rec-List
    Private Sub DisplayGrillaLista(ByRef rec As UnoEEDatos.clsRecordset)
        On Error Resume Next
        Dim DispararEntidadSel As Boolean
        If Not UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(rec) Then
            prvNoExisteEntidad = True
            RaiseEvent EntidadNoExiste()
        Else
            prvNoExisteEntidad = False
            ' The code wins: the description filter applies only when no code is typed.
            If Not (UnoEEGeneral.clsGenerales.GblEsBlanco(txtID.Text)) Then
                rec.Filter = rec.Fields(m_NumParametroId).Name + " like '" & Replace(Trim(txtID.Text), "'", "''") & "%'"
            Else
                If Not (UnoEEGeneral.clsGenerales.GblEsBlanco(txtDesc.Text)) Then
                    rec.Filter = rec.Fields(m_NumParametroDesc).Name + " like '" & Replace(Trim(txtDesc.Text), "'", "''") & "%'"
                End If
            End If
            ' Copied before LLenarControles, which turns the property off while it fills.
            DispararEntidadSel = DispararEntidadSeleccionada
            ' After filtering: one row fills the boxes, several open the grid, none raise
            ' EntidadNoExiste and mark prvNoExisteEntidad.
            If UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(rec) Then
                If rec.RecordCount() = 1 Then
                    LLenarControles(rec)
                    If DispararEntidadSel Then
                        RaiseEvent EntidadSeleccionada()
                    End If
                Else
                    ' Set before the grid is created so its taking focus does not trigger removal
                    ' in the Leave handler.
                    prvPerdioFocoControl = True
                    grdListaDinamica = CrearGrdListaDinamica()
                    prvGrdListaVisible = Not (grdListaDinamica Is Nothing)
                End If
            Else
                prvNoExisteEntidad = True
                RaiseEvent EntidadNoExiste()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resolves AdoRecordset without a filter: one row is written directly, several rows go through
    ''' the modal frmEntidadVb6, and none raise EntidadNoExiste.
    ''' </summary>
    Private Sub DisplayGrillaForma()
        On Error Resume Next

        Dim DispararEntidadSel As Boolean
        Dim frm As frmEntidadVb6

        If Not UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(AdoRecordset) Then
            prvNoExisteEntidad = True
            RaiseEvent EntidadNoExiste()
        Else
            prvNoExisteEntidad = False
            ' Copied before LLenarControles, which turns the property off while it fills.
            DispararEntidadSel = DispararEntidadSeleccionada

            ' A single row skips the form and keeps AdoRecordset, while the form path sets it to
            ' Nothing at the end.
            If (AdoRecordset.RecordCount() = 1) Then
                LLenarControles(AdoRecordset)
                If DispararEntidadSel Then
                    RaiseEvent EntidadSeleccionada()
                End If
            Else
                frm = New frmEntidadVb6
                frm.pubAdoRecordset = AdoRecordset
                ' An empty title is replaced by one built from the button caption through
                ' TituloForma and kept in m_Titulo.
                If StrComp(m_Titulo, "", CompareMethod.Binary) = 0 Then
                    m_Titulo = TituloForma(cmdEntidad.Text)
                End If
                frm.Text = m_Titulo
                frm.pubIntNumParametroId = m_NumParametroId
                frm.CargarTDBGrid()
                ' The grid is sorted on column 1 in the direction given by OrdenInicial.
                frm.OrdenaColumna(1, OrdenInicial)
                frm.ShowDialog()
                ' pubBlnAceptarCancelar False is treated as accept: the boxes take AdoRecordset's
                ' current row after the dialog. True raises Cancelar and writes nothing.
                If Not frm.pubBlnAceptarCancelar Then
                    LLenarControles(AdoRecordset)
                    If DispararEntidadSel Then
                        RaiseEvent EntidadSeleccionada()
                    End If
                Else
                    RaiseEvent Cancelar()
                End If
                frm.Close()
                frm.Dispose()
                frm = Nothing
                ' Released after the dialog, so the next lookup relies on AdoRecordset being
                ' assigned again.
                AdoRecordset = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills ID, Desc and Rowid from the current row of rec. DispararEntidadSeleccionada is set to
    ''' False so the TextChanged handlers raise no EntidadSeleccionada while the boxes are written.
    ''' prvHayCambioClick is set to True so they raise no LimpioEntidad. On exit the flag is set
    ''' back to the value it had before.
    ''' </summary>
    Private Sub LLenarControles(ByRef rec As UnoEEDatos.clsRecordset)
        On Error Resume Next
        If UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(rec) Then
            Dim blnDispararAnterior As Boolean = DispararEntidadSeleccionada
            DispararEntidadSeleccionada = False
            ' ID is cleared before prvHayCambioClick is set, so that first clear may still raise
            ' LimpioEntidad. Desc is written after ID so that its TextChanged runs with the flag
            ' already True and keeps the new code.
            ID = ""
            prvHayCambioClick = True
            Desc = ""
            ' Field values are trimmed before they go into the boxes.
            ID = Trim(rec.Fields(m_NumParametroId).Value)
            Desc = Trim(rec.Fields(m_NumParametroDesc).Value)

            ' A negative Rowid index means the rows carry no Rowid, and 0 is stored instead.
            If m_NumParametroRowid < 0 Then
                Rowid = 0
            Else
                Rowid = rec.Fields(m_NumParametroRowid).Value
            End If
            prvHayCambioClick = False
            DispararEntidadSeleccionada = blnDispararAnterior
        End If
    End Sub

    ''' <summary>
    ''' True stacks the description under the code; False puts it on the same row. The height
    ''' follows the chosen layout.
    ''' </summary>
    Private Sub MoverDescripcion(ByRef blnEstado As Boolean)
        On Error GoTo L0
        If blnEstado Then
            txtDesc.Left = cboCombo.Left
            ' A 5-pixel gap below the code row; for example, txtID Top 0 and Height 20 put txtDesc
            ' at 25 and the label at 27.
            txtDesc.Top = txtID.Top + txtID.Height + 5
            lblDesc.Left = cmdEntidad.Left
            lblDesc.Top = txtDesc.Top + 2
            Me.Height = txtDesc.Top + txtDesc.Height + 1
        Else
            ' The single-row move runs only while the flag is True, which lets ReadProperties keep
            ' the designer positions.
            If prvBlnHayCambio Then
                txtDesc.Left = txtID.Left + txtID.Width + 2
                txtDesc.Top = txtID.Top
                lblDesc.Left = cmdEntidad.Left
                lblDesc.Top = cmdEntidad.Top
            End If
            ' One row tall: the code box height plus 1.
            Me.Height = txtID.Height + 1
        End If
L0:
    End Sub

    Private Sub RemoverGrillaDinamica()
        ' Guarded by the flag, so a second call does nothing.
        If prvGrdListaVisible Then
            ' Removes the grid from pubParent, so pubParent must be set before any grid is shown.
            pubParent.Controls.Remove(grdListaDinamica)
            prvGrdListaVisible = False
        End If
    End Sub

    ''' <summary>
    ''' Called from both TextChanged handlers while the grid is open; fills a local
    ''' PROPIEDADESGRILLA with the current layout settings and the filtered rows.
    ''' </summary>
    Private Sub LLenarGrdListaDinamica(ByRef rec As UnoEEDatos.clsRecordset)
        Dim objPropiedades As PROPIEDADESGRILLA
        objPropiedades.Alinear = m_Alinear
        objPropiedades.DosNIveles = m_DosNiveles
        objPropiedades.LeftUserControl = Me.Left
        objPropiedades.Width = m_WidthGrilla
        objPropiedades.WidthUserControl = Me.Width
        objPropiedades.ToolTipText = m_ToolTipTextGrilla
        objPropiedades.TabIndex = Me.TabIndex
        objPropiedades.DataSource = rec
        objPropiedades.ctlCmd = cmdEntidad
        objPropiedades.ctlId = txtID
        objPropiedades.Parent = pubParent
    End Sub

    ''' <summary>
    ''' Returns the new grid, or Nothing. A single row is written straight into the boxes instead of
    ''' showing a grid; callers set prvGrdListaVisible from whether the result is Nothing.
    ''' </summary>
    Private Function CrearGrdListaDinamica() As Object
        Dim objPropiedades As PROPIEDADESGRILLA
        If UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(AdoRecordset) Then
            ' One row fills the boxes and raises EntidadSeleccionada here, without any grid.
            If AdoRecordset.RecordCount() = 1 Then
                LLenarControles(AdoRecordset)
                If DispararEntidadSeleccionada Then
                    RaiseEvent EntidadSeleccionada()
                End If
                Return Nothing
            Else
                objPropiedades.Alinear = m_Alinear
                objPropiedades.DosNIveles = m_DosNiveles
                objPropiedades.LeftUserControl = Me.Left
                objPropiedades.TopUserControl = Me.Top
                objPropiedades.usercontrol = Me
                objPropiedades.EstadoVisible = False
                objPropiedades.Width = m_WidthGrilla
                objPropiedades.WidthUserControl = Me.Width
                objPropiedades.ToolTipText = m_ToolTipTextGrilla
                objPropiedades.TabIndex = Me.TabIndex
                objPropiedades.Parent = pubParent
                objPropiedades.ctlCmd = cmdEntidad
                objPropiedades.ctlId = txtID
                objPropiedades.DataSource = AdoRecordset
                objPropiedades.Font = Font

                ' Several rows: ModEntidad.CrearYConfigurarGrilla builds the grid from the
                ' properties gathered above, placed relative to this control on pubParent.
                Return ModEntidad.CrearYConfigurarGrilla(objPropiedades)
            End If
        Else
            Return Nothing
        End If
    End Function
#Region "Campos Privados"
    Private m_Alinear As ctlEntidad.EnumAlinearGrilla
    Private m_ToolTipTextGrilla As String
    Private m_HelpContextIdGrilla As Integer
    Private m_WidthGrilla As Integer
    Private m_VisibleLista As Boolean
    Private m_ForzarExista As Boolean
    Private m_DispararLimpioEntidad As Boolean
    ''' <summary>
    ''' Read at the moment of each raise; LLenarControles changes it for the duration of a fill
    ''' only.
    ''' </summary>
    Private m_DispararEntidadSeleccionada As Boolean
    Private m_DosNiveles As Boolean
    ''' <summary>
    ''' Indexes into AdoRecordset's Fields; see NumParametroRowid for the negative case.
    ''' </summary>
    Private m_NumParametroRowid As Short
    Private m_NumParametroId As Short
    Private m_NumParametroDesc As Short
    Private m_LeftId As Integer
    Private m_LeftDesc As Integer
    Private m_LeftCombo As Integer
    Private m_ValorEnabledEntidad As String
    Private m_OrdenInicial As ctlEntidad.EnumOrdenInicial
    Private m_Titulo As String
    Private m_Font As System.Drawing.Font
    Private m_VisibleDesc As Boolean
    ''' <summary>
    ''' Set from the record's Rowid field; each TextChanged reset sets it back to 0.
    ''' </summary>
    Private m_Rowid As Integer
#End Region
End Class
