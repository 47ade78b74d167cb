' Implements an entity picker made of a command button, a code box (txtID) and a description box
' (txtDesc), and hands the actual lookup to the host. The host handles ConsultarEntidad and leaves
' its result in the public AdoRecordset, which the control reads right after raising the event.
' DisplayGrillaForma then branches on that recordset. An invalid recordset raises EntidadNoExiste,
' exactly one row fills the boxes through LLenarControles, and any other count opens
' frmEntidadEstandar as a modal list. The prvBlnHayCambio flag is shared by the property setters,
' the TextChanged handlers and the Leave handlers. It separates text the user typed from text a
' lookup wrote, so only typed text triggers a new query when focus leaves a box.
Imports UNOEEGeneral
Imports UNOEEDatos

Public Class ctlEntidadEstandar
    ''' <summary>
    ''' Only its HelpContextId is touched in this class, through HelpContextIdGrilla.
    ''' </summary>
    Private WithEvents grdListaDinamica As UnoeeDataGridView = New UnoeeDataGridView

    ''' <summary>
    ''' False means the boxes hold values written by code or by a lookup. True means the user has
    ''' edited since then. The ID and Desc setters clear it, the first TextChanged after that sets
    ''' it, and the Leave handlers only query while it is True.
    ''' </summary>
    Private prvBlnHayCambio As Boolean
    ''' <summary>
    ''' Set by DisplayGrillaForma when the host left no valid recordset. The Leave handlers read it
    ''' to put focus back in the box, then reset it.
    ''' </summary>
    Private prvNoExisteEntidad As Boolean
    ''' <summary>
    ''' While True, the TextChanged handlers still clear the other box and Rowid but do not raise
    ''' LimpioEntidad. It is raised only around fills done by the control itself.
    ''' </summary>
    Private prvHayCambioClick As Boolean
    ''' <summary>
    ''' Gates the focus redirection in the Enter handlers, the prefix filter in the TextChanged
    ''' handlers, and the Clear call in ConsultarTodo.
    ''' </summary>
    Private prvGrdListaVisible As Boolean
    Private prvPerdioFocoControl As Boolean
    Private prvEjecutoClickDescBoton As Boolean = False
    Private prvBlnMostrarIcono As Boolean = True
    Private prvEnumAlinear As EnumAlinearGrilla
    Private prvStrToolTipTextGrilla As String
    Private prvIntWidthGrilla As Integer

    ''' <summary>
    ''' Chooses the query code and the refocus behaviour in txtID_Leave and ConsultarTodo. It starts
    ''' True and is reachable only through the private ForzarExista property.
    ''' </summary>
    Private prvBlnForzarExista As Boolean = True
    Private Const m_def_ToolTipTextGrilla As String = ""
    Private Const m_def_HelpContextIdGrilla As Integer = 0
    Private Const m_def_WidthGrilla As Integer = 0
    Private Const m_def_VisibleLista As Boolean = False
    Private Const m_def_ForzarExista As Boolean = True


    Private m_DispararLimpioEntidad As Boolean
    Private Const m_def_DispararLimpioEntidad = True
    Private prvBlnDispararEntidadSeleccionada As Boolean
    Private Const m_def_DispararEntidadSeleccionada = True
    Private prvBlnDosNiveles As Boolean
    Private Const m_def_DosNiveles As Boolean = False
    ''' <summary>
    ''' Column indexes read from AdoRecordset. With the defaults, column 0 is the rowid, 1 the code
    ''' and 2 the description. A negative rowid index means the recordset has no rowid column.
    ''' </summary>
    Private prvShtNumParametroRowid As Short = 0
    Private Const m_def_NumParametroRowid = 0
    Private prvShtNumParametroId As Short = 1
    Private Const m_def_NumParametroId = 1
    Private prvShtNumParametroDesc As Short = 2
    Private Const m_def_NumParametroDesc = 2
    Private Const m_def_LeftId = 1270
    Private Const m_def_LeftDesc = 2025
    Private m_OrdenInicial As EnumOrdenInicial
    Private Const m_def_OrdenInicial As Integer = 0
    Private Const m_def_widthCommand As Integer = 1200
    Private Const m_def_widthtxtId As Integer = 720
    Private Const m_def_MaxLengthtxtId As Integer = 3
    Private Const m_def_MaxLengthtxtDesc As Integer = 50
    Private Const m_def_Caption = "..."
    Private Const m_def_Titulo = "Consulta"
    ''' <summary>
    ''' Filled by the host's ConsultarEntidad handler and read immediately afterwards by
    ''' DisplayGrillaForma, CargarUnicaEntidad and the list form.
    ''' </summary>
    Public AdoRecordset As UnoEEDatos.clsRecordset
    Private prvStrTitulo As String
    Private prvShtTipoDeEntidad As Short
    Private prvIntRowid As Integer
    Private prvStrPropAuxiliar As String
    Public pubParent As Object
    Private prvEnumEstilo As clsGeneral.pubEnumEstilo
    ''' <summary>
    ''' Raised only around the modal ShowDialog call, so a Leave that fires while the list form
    ''' takes focus is skipped once instead of starting another lookup.
    ''' </summary>
    Private prvBlnLostFocus As Boolean
    Private prvBlnNavegarKeyUP As Boolean
    Private prvBlnNavegarKeyDown As Boolean
    Private prvIntNumErrorNoExiste As Integer
    Private prvBlnVisibleCommand As Boolean
    Private Const m_def_VisibleDesc = True
    Private prvBlnVisibleDesc As Boolean

    Public Event Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Public Event DblClick()
    Public Event LostFocusId(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event LostFocusDesc(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event GotFocusId(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event GotFocusDesc(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event LimpioEntidad()
    Public Event EntidadNoExiste()
    Public Event EntidadSeleccionada()
    ''' <summary>
    ''' The code passes 0 from CargarUnicaEntidad and from ConsultarTodo when ForzarExista is True.
    ''' It passes 1 from btnBuscar, from txtDesc_Leave and from a forced-existence txtID_Leave. It
    ''' passes 2 from LlenarAutomaticamente and from a non-forced txtID_Leave.
    ''' </summary>
    Public Event ConsultarEntidad(ByVal TipoDeConsulta As Integer)
    ''' <summary>
    ''' Passed ByRef as True. A handler that sets it to False stops the Leave handlers from
    ''' querying, while LostFocusId or LostFocusDesc is still raised.
    ''' </summary>
    Public Event ControlActivo(ByRef CausesValidation As Boolean)
    Public Event ChangeId(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Public Event ChangeDesc(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Public Event KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event Cancelar()

    Public Enum EnumAlinearGrilla
        EnumAlinearNinguno = 0
        EnumAlinearAlBoton = 1
        EnumAlinearAlCodigo = 2
    End Enum

    Public Enum EnumOrdenInicial
        EnumOrdenDefault = 0
        EnumOrdenSpAsc = 1
        EnumOrdenSpDesc = 2
        EnumOrdenRecordsetAsc = 3
        EnumOrdenRecordsetDesc = 4
    End Enum

    Public Enum EnumControlEntidad
        EnumControlEntidadBoton = 1
        EnumControlEntidadTextID = 2
        EnumControlEntidadTextDesc = 3
        EnumControlEntidadCmdLista = 4
    End Enum

    ''' <summary>
    ''' Because this variable is WithEvents, assigning a different control unhooks the Click and
    ''' Enter handlers from the old one and hooks them to the new one.
    ''' </summary>
    Private WithEvents prvObjControl As Control

    ''' <summary>
    ''' Pointing prvObjControl at the button makes a button click run cmdEntidad_Click. Starting
    ''' prvBlnHayCambio as True means the first keystroke does not clear the other box, and the
    ''' first Leave with text queries the host.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        m_DispararLimpioEntidad = True
        prvObjControl = Me.cmdEntidad
        prvBlnHayCambio = True
        prvBlnNavegarKeyUP = True
        prvBlnNavegarKeyDown = True
    End Sub

    Private Sub ctlEntidadEstandar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    Private Sub ctlEntidadEstandar_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' An exception thrown by a host handler jumps to the label and is dropped.
        On Error GoTo Err_Renamed
        RaiseEvent KeyDown(sender, e)
Err_Renamed:
    End Sub

    Private Sub ctlEntidadEstandar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        RaiseEvent KeyPress(sender, e)
    End Sub

    Private Sub ctlEntidadEstandar_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        RaiseEvent KeyUp(sender, e)
    End Sub

    Private Sub ctlEntidadEstandar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        RaiseEvent MouseDown(sender, e)
    End Sub

    Private Sub ctlEntidadEstandar_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        RaiseEvent MouseMove(sender, e)
    End Sub

    Private Sub ctlEntidadEstandar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        RaiseEvent MouseUp(sender, e)
    End Sub

    Private Sub cmdEntidadEstandar_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        ' Stretches the description box to the right edge. For example, a control 3000 wide with
        ' txtDesc.Left at 1200 gives a width of 1800. The layout setters call this handler
        ' directly to re-run it, and Resume Next hides failures during early layout.
        Me.txtDesc.Width = Me.Width - Me.txtDesc.Left
    End Sub

    Private Sub ctlEntidadEstandar_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' The button is a tab stop only while focus is inside this control, so tabbing into the
        ' control from outside does not stop on it.
        Me.cmdEntidad.TabStop = True
    End Sub

    Private Sub ctlEntidadEstandar_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Leave
        On Error Resume Next
        ' Leaving the control hides both inline search buttons that mostrarBuscar may have shown.
        Me.cmdEntidad.TabStop = False
        Call mostrarBuscar("desc", False)
        Call mostrarBuscar("id", False)
    End Sub

    Public Overrides Property Font() As Font
        Get
            Font = MyBase.Font
        End Get
        Set(ByVal NewValue As Font)
            MyBase.Font = NewValue
            cmdEntidad.Font = NewValue
            txtID.Font = NewValue
            txtDesc.Font = NewValue
            ' A new font can change the child sizes, so the description width is recomputed.
            Call cmdEntidadEstandar_Resize(Me, New System.EventArgs)
        End Set
    End Property

    Public Property ToolTipTextCommand() As String
        Get
            ToolTipTextCommand = Me.ToolTip1.GetToolTip(cmdEntidad)
        End Get
        Set(ByVal NewToolTip As String)
            Me.ToolTip1.SetToolTip(cmdEntidad, NewToolTip)
        End Set
    End Property

    Public Property ToolTipTextTxtID() As String
        Get
            ToolTipTextTxtID = Me.ToolTip1.GetToolTip(txtID)
        End Get
        Set(ByVal NewToolTip As String)
            Me.ToolTip1.SetToolTip(txtID, NewToolTip)
        End Set
    End Property

    Public Property ToolTipTexttxtDesc() As String
        Get
            ToolTipTexttxtDesc = Me.ToolTip1.GetToolTip(txtDesc)
        End Get
        Set(ByVal NewToolTip As String)
            Me.ToolTip1.SetToolTip(txtDesc, NewToolTip)
        End Set
    End Property

    Public Property MaxLengthtxtId() As Integer
        Get
            MaxLengthtxtId = Me.txtID.MaxLength
        End Get
        Set(ByVal NewValue As Integer)
            Me.txtID.MaxLength = NewValue
        End Set
    End Property

    Public Property MaxLengthtxtDesc() As Integer
        Get
            MaxLengthtxtDesc = Me.txtDesc.MaxLength
        End Get
        Set(ByVal NewValue As Integer)
            Me.txtDesc.MaxLength = NewValue
        End Set
    End Property

    Public Property WidthCommand() As Integer
        Get
            WidthCommand = Me.cmdEntidad.Width
        End Get
        Set(ByVal NewValue As Integer)
            Me.cmdEntidad.Width = NewValue
            Call cmdEntidadEstandar_Resize(Me, New System.EventArgs)
        End Set
    End Property

    Public Property WidthtxtId() As Integer
        Get
            WidthtxtId = Me.txtID.Width
        End Get
        Set(ByVal NewValue As Integer)
            Me.txtID.Width = NewValue
            Call cmdEntidadEstandar_Resize(Me, New System.EventArgs)
        End Set
    End Property

    Public Property HelpContextIdCommand() As Integer
        Get
            HelpContextIdCommand = Me.cmdEntidad.HelpContextId
        End Get
        Set(ByVal NewValue As Integer)
            Me.cmdEntidad.HelpContextId = NewValue
        End Set
    End Property

    Public Property HelpContextIdTxtId() As Integer
        Get
            HelpContextIdTxtId = Me.txtID.HelpContextId
        End Get
        Set(ByVal NewValue As Integer)
            Me.txtID.HelpContextId = NewValue
        End Set
    End Property

    Public Property HelpContextIdTxtDesc() As Integer
        Get
            HelpContextIdTxtDesc = Me.txtDesc.HelpContextId
        End Get
        Set(ByVal NewValue As Integer)
            Me.txtDesc.HelpContextId = NewValue
        End Set
    End Property

    Public Overloads Property Enabled() As Boolean
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(ByVal NewEnabled As Boolean)
            ' Enabled is pushed to each child, so the boxes and button follow the control's state.
            MyBase.Enabled = NewEnabled
            cmdEntidad.Enabled = NewEnabled
            txtID.Enabled = NewEnabled
            lblDesc.Enabled = NewEnabled
            txtDesc.Enabled = NewEnabled
        End Set
    End Property

    Public Property Titulo() As String
        Get
            Titulo = prvStrTitulo
        End Get
        Set(ByVal NewTitulo As String)
            prvStrTitulo = NewTitulo
        End Set
    End Property

    Public Property ID() As String
        Get
            ' The code is returned trimmed, while Desc returns the raw text.
            ID = Trim(txtID.Text)
        End Get
        Set(ByVal NewValue As String)
            ' The flag is cleared before the text is written, so txtID_TextChanged sees False. It
            ' then sets the flag back to True, empties txtDesc, zeroes Rowid and may raise
            ' LimpioEntidad. Any Desc or Rowid has to be assigned after ID.
            prvBlnHayCambio = False
            txtID.Text = NewValue
        End Set
    End Property

    Public Property Desc() As String
        Get
            Desc = txtDesc.Text
        End Get
        Set(ByVal NewValue As String)
            ' The text is written while the flag may still be True, so txtDesc_TextChanged can
            ' raise EntidadSeleccionada when both boxes are filled. The flag is cleared only
            ' afterwards.
            txtDesc.Text = NewValue
            prvBlnHayCambio = False
        End Set
    End Property

    Public Property Rowid() As Integer
        Get
            Rowid = prvIntRowid
        End Get
        Set(ByVal NewValue As Integer)
            prvIntRowid = NewValue
        End Set
    End Property

    Public Property TipoDeEntidad() As Short
        Get
            TipoDeEntidad = prvShtTipoDeEntidad
        End Get
        Set(ByVal NewValue As Short)
            prvShtTipoDeEntidad = NewValue
        End Set
    End Property

    Public Property OrdenInicial() As EnumOrdenInicial
        Get
            OrdenInicial = m_OrdenInicial
        End Get
        Set(ByVal NewValue As EnumOrdenInicial)
            m_OrdenInicial = NewValue
        End Set
    End Property

    Public Property CaptionCommand() As String
        Get
            CaptionCommand = Me.cmdEntidad.Text
        End Get
        Set(ByVal NewValue As String)
            cmdEntidad.Text = NewValue
        End Set
    End Property

    Public Property VisibleDesc() As Boolean
        Get
            VisibleDesc = prvBlnVisibleDesc
        End Get
        Set(ByVal NewNuevoVisible As Boolean)
            prvBlnVisibleDesc = NewNuevoVisible
            txtDesc.Visible = NewNuevoVisible
            Call cmdEntidadEstandar_Resize(Me, New System.EventArgs)
        End Set
    End Property

    Public Property VisibleCommand() As Boolean
        Get
            VisibleCommand = prvBlnVisibleCommand
        End Get
        Set(ByVal NewNuevoVisible As Boolean)
            prvBlnVisibleCommand = NewNuevoVisible
            cmdEntidad.Visible = NewNuevoVisible
            Call cmdEntidadEstandar_Resize(Me, New System.EventArgs)
        End Set
    End Property

    Public Property LeftId() As Short
        Get
            LeftId = txtID.Left
        End Get
        Set(ByVal NewValue As Short)
            txtID.Left = NewValue
            Call cmdEntidadEstandar_Resize(Me, New System.EventArgs)
        End Set
    End Property

    Public Property LeftDesc() As Short
        Get
            LeftDesc = txtDesc.Left
        End Get
        Set(ByVal NewValue As Short)
            txtDesc.Left = NewValue
            Call cmdEntidadEstandar_Resize(Me, New System.EventArgs)
        End Set
    End Property

    Public Property NumParametroRowid() As Short
        Get
            NumParametroRowid = prvShtNumParametroRowid
        End Get
        Set(ByVal NewValue As Short)
            prvShtNumParametroRowid = NewValue
        End Set
    End Property

    Public Property NumParametroId() As Short
        Get
            NumParametroId = prvShtNumParametroId
        End Get
        Set(ByVal NewValue As Short)
            prvShtNumParametroId = NewValue
        End Set
    End Property

    Public Property NumParametroDesc() As Short
        Get
            NumParametroDesc = prvShtNumParametroDesc
        End Get
        Set(ByVal NewValue As Short)
            prvShtNumParametroDesc = NewValue
        End Set
    End Property

    Public Property TituloLbl() As String
        Get
            TituloLbl = Me.lblDesc.Text
        End Get
        Set(ByVal NewValue As String)
            Me.lblDesc.Text = NewValue
        End Set
    End Property

    Public Property DispararEntidadSeleccionada() As Boolean
        Get
            DispararEntidadSeleccionada = prvBlnDispararEntidadSeleccionada
        End Get
        Set(ByVal NewValue As Boolean)
            prvBlnDispararEntidadSeleccionada = NewValue
        End Set
    End Property

    Public Property DispararLimpioEntidad() As Boolean
        Get
            DispararLimpioEntidad = m_DispararLimpioEntidad
        End Get
        Set(ByVal NewValue As Boolean)
            m_DispararLimpioEntidad = NewValue
        End Set
    End Property

    Private Property ForzarExista() As Boolean
        Get
            ForzarExista = prvBlnForzarExista
        End Get
        Set(ByVal NewValue As Boolean)
            prvBlnForzarExista = NewValue
        End Set
    End Property

    Public Property WidthGrilla() As Integer
        Get
            WidthGrilla = prvIntWidthGrilla
        End Get
        Set(ByVal NewValue As Integer)
            prvIntWidthGrilla = NewValue
        End Set
    End Property

    Public Property HelpContextIdGrilla() As Integer
        Get
            HelpContextIdGrilla = grdListaDinamica.HelpContextId
        End Get
        Set(ByVal NewValue As Integer)
            grdListaDinamica.HelpContextId = NewValue
        End Set
    End Property

    Public Property ToolTipTextGrilla() As String
        Get
            ToolTipTextGrilla = prvStrToolTipTextGrilla
        End Get
        Set(ByVal NewToolTip As String)
            prvStrToolTipTextGrilla = NewToolTip
        End Set
    End Property

    Public Property Alinear() As EnumAlinearGrilla
        Get
            Alinear = prvEnumAlinear
        End Get
        Set(ByVal NewValue As EnumAlinearGrilla)
            prvEnumAlinear = NewValue
        End Set
    End Property

    Public Property PubStrPropAuxiliar() As String
        Get
            PubStrPropAuxiliar = prvStrPropAuxiliar
        End Get
        Set(ByVal NewValue As String)
            prvStrPropAuxiliar = NewValue
        End Set
    End Property

    Public Property PubIntNumErrorNoExiste() As Integer
        Get
            PubIntNumErrorNoExiste = prvIntNumErrorNoExiste
        End Get
        Set(ByVal NewValue As Integer)
            prvIntNumErrorNoExiste = NewValue
        End Set
    End Property

    Public Property PubObjControl() As Control
        Get
            PubObjControl = prvObjControl
        End Get
        Set(ByVal NewValue As Control)
            ' Hosts can route lookups from their own control. After this, clicks on cmdEntidad no
            ' longer reach cmdEntidad_Click.
            prvObjControl = NewValue
            Call cmdEntidadEstandar_Resize(Me, New System.EventArgs)
        End Set
    End Property

    Public Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Estilo = prvEnumEstilo
        End Get
        Set(ByVal NewEstilo As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = NewEstilo
            cmdEntidad.Estilo = prvEnumEstilo
            txtID.Estilo = prvEnumEstilo
            txtDesc.Estilo = prvEnumEstilo
        End Set
    End Property
    Private Sub txtDesc_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.Enter
        On Error GoTo Err_Renamed
        ' When the list mode is on, the code is filled and the description is empty, focus is sent
        ' back to the code box with the caret at the end. The search button and GotFocusDesc still
        ' follow.
        If prvGrdListaVisible And Not UnoEEGeneral.clsGenerales.GblEsBlanco(Me.txtID.Text) And UnoEEGeneral.clsGenerales.GblEsBlanco(Me.txtDesc.Text) Then
            Me.txtID.SelectionStart = Len(Trim(Me.txtID.Text))
            Me.txtID.Focus()
        End If

        Call mostrarBuscar("desc", True)
        RaiseEvent GotFocusDesc(sender, e)
Err_Renamed:
    End Sub

    Private Sub txtDesc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDesc.TextChanged
        On Error GoTo Err_Renamed
        Dim rstListaDinamica As UnoEEDatos.clsRecordset
        ' The first edit after a fill detaches the entity: the code and Rowid are cleared so a
        ' typed description cannot stay paired with the old code.
        If Not prvBlnHayCambio Then
            prvBlnHayCambio = True
            Me.txtID.Text = ""
            Rowid = 0
            If Not prvHayCambioClick And DispararLimpioEntidad Then
                RaiseEvent LimpioEntidad()
            End If
        Else
            ' Typing into the description while a code is present counts as a selection, provided
            ' DispararEntidadSeleccionada is on.
            If Not UnoEEGeneral.clsGenerales.GblEsBlanco(Me.txtID.Text) And Not UnoEEGeneral.clsGenerales.GblEsBlanco(Me.txtDesc.Text) And DispararEntidadSeleccionada Then
                RaiseEvent EntidadSeleccionada()
            End If
        End If

        If Me.prvGrdListaVisible Then
            If Not UnoEEGeneral.clsGenerales.GblEsBlanco(Me.txtDesc.Text) Then
                rstListaDinamica = Me.AdoRecordset.Clone(UnoEEDatos.clsRecordset.pubEnumLockTypeEnum.adLockOptimistic)

                rstListaDinamica.Filter(False) = rstListaDinamica.Fields(prvShtNumParametroDesc, False).Name & " like '" & Trim(Me.txtDesc.Text) & "%'"

                rstListaDinamica = Nothing
            Else

            End If
        End If
        RaiseEvent ChangeDesc(eventSender, eventArgs)
Err_Renamed:
    End Sub

    Private Sub txtDesc_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.Leave
        On Error GoTo Err_Renamed

        ' A Leave triggered by the modal list form is consumed here, and the flag is reset for the
        ' next real Leave.
        If prvBlnLostFocus Then
            prvBlnLostFocus = False
            Exit Sub
        End If
        ' The closing GblIconDefaultExt sits after the error label, so it runs on both the normal
        ' path and the error path.
        Call UnoEEGeneral.clsGenerales.GblIconWaitExt()
        Dim rstHayCambio As UnoEEDatos.clsRecordset
        Dim Cancelar As Boolean
        Cancelar = True
        RaiseEvent ControlActivo(Cancelar)
        If Cancelar Then
            ' Only typed, non-blank text is looked up. A value written by a fill has the flag
            ' False and is left alone.
            If prvBlnHayCambio And Not UnoEEGeneral.clsGenerales.GblEsBlanco(Me.Desc) Then
                RaiseEvent ConsultarEntidad(1)
                Call DisplayGrillaForma()
                ' No match keeps the user in the description box to correct it.
                If prvNoExisteEntidad Then
                    Me.txtDesc.Focus()
                    prvNoExisteEntidad = False
                Else
                    ' A lookup that produced no code also keeps focus here. Otherwise the filled
                    ' values are marked as not typed.
                    If UnoEEGeneral.clsGenerales.GblEsBlanco(Me.ID) Then
                        Me.txtDesc.Focus()
                    Else
                        prvBlnHayCambio = False
                    End If
                End If
            End If
        End If
        RaiseEvent LostFocusDesc(sender, e)
Err_Renamed:
        rstHayCambio = Nothing
        Call UnoEEGeneral.clsGenerales.GblIconDefaultExt()
    End Sub

    Private Sub txtID_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtID.Enter
        On Error GoTo Err_Renamed
        If prvGrdListaVisible And Not UnoEEGeneral.clsGenerales.GblEsBlanco(Me.txtDesc.Text) And UnoEEGeneral.clsGenerales.GblEsBlanco(Me.txtID.Text) Then
            Me.txtDesc.SelectionStart = Len(Trim(Me.txtDesc.Text))
            Me.txtDesc.Focus()
        End If
        Call mostrarBuscar("id", True)
        RaiseEvent GotFocusId(sender, e)
Err_Renamed:
    End Sub

    Private Sub txtID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtID.TextChanged
        On Error GoTo Err_Renamed
        Dim rstListaDinamica As UnoEEDatos.clsRecordset
        If Not prvBlnHayCambio Then
            prvBlnHayCambio = True
            Me.txtDesc.Text = ""
            Rowid = 0
            If Not prvHayCambioClick And DispararLimpioEntidad Then
                RaiseEvent LimpioEntidad()
            End If
        End If

        If Me.prvGrdListaVisible Then
            If Not UnoEEGeneral.clsGenerales.GblEsBlanco(Me.txtID.Text) Then
                rstListaDinamica = Me.AdoRecordset.Clone(UnoEEDatos.clsRecordset.pubEnumLockTypeEnum.adLockOptimistic)

                rstListaDinamica.Filter(False) = rstListaDinamica.Fields(prvShtNumParametroId, False).Name & " like '" & Trim(Me.txtID.Text) & "%'"

                rstListaDinamica = Nothing
            Else

            End If
        End If
        RaiseEvent ChangeId(eventSender, eventArgs)
Err_Renamed:
    End Sub

    Private Sub txtID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtID.Leave
        On Error GoTo Err_Renamed
        If prvBlnLostFocus Then
            prvBlnLostFocus = False
            Exit Sub
        End If
        Call UnoEEGeneral.clsGenerales.GblIconWaitExt()
        Dim rstHayCambio As UnoEEDatos.clsRecordset
        Dim Cancelar As Boolean
        Cancelar = True
        RaiseEvent ControlActivo(Cancelar)
        If Cancelar Then
            ' Forced existence queries with code 1 and holds focus on failure. Otherwise the host
            ' gets code 2, and focus is not forced.
            If ForzarExista Then
                If prvBlnHayCambio And Not UnoEEGeneral.clsGenerales.GblEsBlanco(Me.ID) Then
                    RaiseEvent ConsultarEntidad(1)
                    Call DisplayGrillaForma()
                    If prvNoExisteEntidad Then
                        Me.txtID.Focus()
                        prvNoExisteEntidad = False
                    Else
                        ' A found entity with an empty, visible description keeps focus on the
                        ' code.
                        If UnoEEGeneral.clsGenerales.GblEsBlanco(Me.Desc) And VisibleDesc Then
                            Me.txtID.Focus()
                        Else
                            If txtDesc.Visible And txtDesc.Focused Then
                                ' If focus has landed on txtDesc after the fill, a Tab keystroke
                                ' moves it on past the already filled description.
                                SendKeys.Send("" & vbTab)
                            End If
                        End If
                    End If
                End If
            Else
                If prvBlnHayCambio And Not UnoEEGeneral.clsGenerales.GblEsBlanco(Me.ID) Then
                    RaiseEvent ConsultarEntidad(2)
                    Call DisplayGrillaForma()
                End If
            End If
        End If

        RaiseEvent LostFocusId(sender, e)
Err_Renamed:
        rstHayCambio = Nothing
        Call UnoEEGeneral.clsGenerales.GblIconDefaultExt()
    End Sub


    ''' <summary>
    ''' Public entry point that runs a code-1 lookup without any button or focus change.
    ''' </summary>
    Public Sub btnBuscar()
        On Error Resume Next
        Call UnoEEGeneral.clsGenerales.GblIconWaitExt()
        RaiseEvent ConsultarEntidad(1)
        Call DisplayGrillaForma()
        Call UnoEEGeneral.clsGenerales.GblIconDefaultExt()
    End Sub

    Private Sub cmdEntidad_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEntidad.Enter, prvObjControl.Enter

    End Sub

    ''' <summary>
    ''' Handles the control assigned to PubObjControl (the button itself until a host assigns its
    ''' own), so a host control can start the same lookup.
    ''' </summary>
    Private Sub cmdEntidad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prvObjControl.Click

        ' Raises Click before the lookup, so host handlers see the old values.
        On Error GoTo Err_Renamed
        RaiseEvent Click(sender, e)
        Call UnoEEGeneral.clsGenerales.GblIconWaitExt()
        Call ConsultarTodo()
        ' Marks the boxes as not typed, so leaving them after a button lookup does not query
        ' again, even when the list was cancelled.
        prvBlnHayCambio = False
Err_Renamed:
        Call UnoEEGeneral.clsGenerales.GblIconDefaultExt()
    End Sub


    ''' <summary>
    ''' Setting ID first may raise LimpioEntidad through txtID_TextChanged if the code box had text.
    ''' Setting Desc then leaves prvBlnHayCambio False.
    ''' </summary>
    Public Sub Clear()
        Me.ID = ""
        Me.Desc = ""
        Me.Rowid = 0
    End Sub

    ''' <summary>
    ''' Fills the boxes without a dialog only when the host returns exactly one row. Any other count
    ''' leaves the boxes untouched.
    ''' </summary>
    Public Sub CargarUnicaEntidad()
        On Error Resume Next
        RaiseEvent ConsultarEntidad(0)
        If UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(Me.AdoRecordset) Then
            If Me.AdoRecordset.RecordCount(False) = 1 Then
                Call Me.Clear()
                ' Clear and ID run first because the ID setter empties the description and zeroes
                ' Rowid. Desc is assigned last, where its TextChanged may raise
                ' EntidadSeleccionada.
                Me.ID = Me.AdoRecordset.Fields(Me.prvShtNumParametroId, False).Value
                ' A negative NumParametroRowid marks a recordset without a rowid column, leaving
                ' Rowid at 0.
                Me.Rowid = IIf(Me.prvShtNumParametroRowid < 0, 0, Me.AdoRecordset.Fields(Me.prvShtNumParametroRowid, False).Value)
                Me.Desc = Me.AdoRecordset.Fields(Me.prvShtNumParametroDesc, False).Value
                prvBlnHayCambio = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nothing to resolve when the code, the description and Rowid are all empty.
    ''' </summary>
    Public Sub LlenarAutomaticamente()
        'Esta sub le pide al comp que lea los datos de la entidad para llenar el id y la desc
        If UnoEEGeneral.clsGenerales.GblEsBlanco(Me.txtID.Text) And UnoEEGeneral.clsGenerales.GblEsBlanco(Me.txtDesc.Text) And Me.Rowid = 0 Then
            Exit Sub
        End If

        RaiseEvent ConsultarEntidad(2)
        ' Keeps LimpioEntidad silent while the lookup fills the fields.
        prvHayCambioClick = True
        Call DisplayGrillaForma()
        prvHayCambioClick = False
        ' Leaves the filled values marked as not typed, so the next Leave does not query again.
        prvBlnHayCambio = False
    End Sub
    Public Function ObtenerVersion() As String

        On Error GoTo Err_Renamed
        ObtenerVersion = ""
        ObtenerVersion = My.Application.Info.Version.Major & "." & _
        My.Application.Info.Version.Minor & "." & _
        My.Application.Info.Version.Revision
Err_Renamed:
    End Function

    ''' <summary>
    ''' EnumControlEntidadCmdLista and any other value return Nothing.
    ''' </summary>
    Public Function ObtenerControl(ByRef intControl As EnumControlEntidad) As Object
        Select Case intControl
            Case EnumControlEntidad.EnumControlEntidadBoton
                ObtenerControl = cmdEntidad
            Case EnumControlEntidad.EnumControlEntidadTextID
                ObtenerControl = txtID
            Case EnumControlEntidad.EnumControlEntidadTextDesc
                ObtenerControl = txtDesc
            Case Else
                ObtenerControl = Nothing
        End Select
    End Function


    ''' <summary>
    ''' Interprets the recordset the host just supplied. An invalid recordset means no entity. A
    ''' single row is taken directly. Any other count is shown in frmEntidadEstandar for the user to
    ''' pick from.
    ''' </summary>
    Private Sub DisplayGrillaForma()
        On Error Resume Next

        If Not UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(Me.AdoRecordset) Then
            prvNoExisteEntidad = True
            RaiseEvent EntidadNoExiste()
        Else
            prvNoExisteEntidad = False
            ' Copied before LLenarControles runs, because that call turns the property off while it
            ' fills. The events below follow the value the host had set.
            Dim prvDispararEntidadSeleccionada As Boolean
            prvDispararEntidadSeleccionada = DispararEntidadSeleccionada
            ' With exactly one row there is nothing to choose, so the boxes are filled from it
            ' without a dialog.
            If AdoRecordset.RecordCount(False) = 1 Then
                Call LLenarControles(AdoRecordset)
                If prvDispararEntidadSeleccionada Then
                    RaiseEvent EntidadSeleccionada()
                End If
            Else
                Dim objFrm As frmEntidadEstandar
                objFrm = New frmEntidadEstandar
                ' The form is given the recordset object itself. LLenarControles later reads its
                ' fields from whichever row the recordset is on after the dialog closes.
                objFrm.pubAdoRecordset = Me.AdoRecordset
                ' Without an explicit Titulo, the title is derived from the button caption and
                ' stored, so later lookups reuse it.
                If prvStrTitulo = "" Then
                    prvStrTitulo = ModEntidad.TituloForma(Me.cmdEntidad.Text)
                End If
                objFrm.Text = prvStrTitulo
                objFrm.pubIntNumParametroId = prvShtNumParametroId
                objFrm.pubShtOrdenInicial = OrdenInicial
                ' With a hidden parent form, no dialog is shown and nothing is filled or raised.
                If Me.ParentForm.Visible Then
                    prvBlnLostFocus = True
                    objFrm.ShowDialog(ParentForm)
                    prvBlnLostFocus = False
                    ' A False pubBlnAceptarCancelar is taken as a pick: the boxes are filled and
                    ' the inline search buttons hidden. True returns focus and raises Cancelar.
                    If Not objFrm.pubBlnAceptarCancelar Then
                        Call LLenarControles(AdoRecordset)
                        cmdDesc.Visible = False
                        cmdID.Visible = False
                        If prvDispararEntidadSeleccionada Then
                            RaiseEvent EntidadSeleccionada()
                        End If
                    Else
                        ' Focus goes back to whichever box had its search button showing when the
                        ' lookup started.
                        If cmdID.Visible Then
                            txtID.Focus()
                        End If
                        If cmdDesc.Visible Then
                            txtDesc.Focus()
                        End If
                        RaiseEvent Cancelar()
                    End If
                End If
                ' The form is closed and disposed on every path through this branch, including
                ' when it was never shown.
                objFrm.Close()
                objFrm.Dispose()
                objFrm = Nothing
            End If

        End If
    End Sub


    ''' <summary>
    ''' Writes code, description and Rowid from the current row of rec. A recordset that fails
    ''' GblEsValidoRecordSet leaves the boxes as they are.
    ''' </summary>
    Private Sub LLenarControles(ByRef rec As UnoEEDatos.clsRecordset)
        On Error Resume Next
        If UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(rec) Then
            ' Stops txtDesc_TextChanged from raising EntidadSeleccionada while ID and Desc are
            ' filled here. DisplayGrillaForma raises it once itself. On the way out the property
            ' gets back the value it held before.
            Dim blnDispararAnterior As Boolean = DispararEntidadSeleccionada
            DispararEntidadSeleccionada = False
            Call Clear()
            ' Suppresses LimpioEntidad while the ID setter clears the description and Rowid, which
            ' is why Desc and Rowid are assigned after ID.
            prvHayCambioClick = True
            Me.ID = Trim(rec.Fields(prvShtNumParametroId, False).Value)
            Me.Desc = Trim(rec.Fields(prvShtNumParametroDesc, False).Value)
            If prvShtNumParametroRowid < 0 Then
                Me.Rowid = 0
            Else
                Me.Rowid = rec.Fields(prvShtNumParametroRowid, False).Value
            End If
            prvHayCambioClick = False
            DispararEntidadSeleccionada = blnDispararAnterior
        End If
    End Sub
    ''' <summary>
    ''' Places the small search button inside the right end of the chosen box. Showing one button
    ''' hides the other, and any key other than "desc" or "id" changes nothing.
    ''' </summary>
    Public Function mostrarBuscar(ByVal pvNomTxt As String, ByVal pvVisible As Boolean)
        On Error GoTo Err_Renamed
        If pvNomTxt = "desc" Then
            ' For example, txtDesc at Left 100 and Width 300 with a 20-wide button puts the button
            ' at 379.
            cmdDesc.Left = txtDesc.Left + txtDesc.Width - cmdDesc.Width - 1
            If pvVisible Then
                cmdDesc.Visible = True
                cmdID.Visible = False
            Else
                cmdDesc.Visible = False
            End If
        ElseIf pvNomTxt = "id" Then
            cmdID.Left = txtID.Left + txtID.Width - cmdID.Width - 1
            If pvVisible Then
                cmdID.Visible = True
                cmdDesc.Visible = False
            Else
                cmdID.Visible = False
            End If

        End If
Err_Renamed:

    End Function

    ''' <summary>
    ''' Shared by the three buttons. The boxes are emptied first only in list mode, and the query
    ''' code depends on ForzarExista.
    ''' </summary>
    Private Sub ConsultarTodo()
        If Me.prvGrdListaVisible Then
            Call Clear()
        End If
        If ForzarExista Then
            RaiseEvent ConsultarEntidad(0)
        Else
            RaiseEvent ConsultarEntidad(1)
        End If
        Call DisplayGrillaForma()
    End Sub

    ''' <summary>
    ''' Same sequence as cmdEntidad_Click, started from the inline search button of the description
    ''' box.
    ''' </summary>
    Private Sub cmdDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDesc.Click
        On Error GoTo Err_Renamed
        RaiseEvent Click(sender, e)
        Call UnoEEGeneral.clsGenerales.GblIconWaitExt()
        Call ConsultarTodo()
        prvBlnHayCambio = False
Err_Renamed:
        Call UnoEEGeneral.clsGenerales.GblIconDefaultExt()
    End Sub

    ''' <summary>
    ''' Same sequence as cmdEntidad_Click, started from the inline search button of the code box.
    ''' </summary>
    Private Sub cmdID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdID.Click
        On Error GoTo Err_Renamed
        RaiseEvent Click(sender, e)
        Call UnoEEGeneral.clsGenerales.GblIconWaitExt()
        Call ConsultarTodo()
        prvBlnHayCambio = False
Err_Renamed:
        Call UnoEEGeneral.clsGenerales.GblIconDefaultExt()
    End Sub

    Private Sub txtID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtID.Click
        ' Clicking a box shows its search button even when it already had focus.
        Call mostrarBuscar("id", True)
    End Sub

    Private Sub txtDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.Click
        Call mostrarBuscar("desc", True)
    End Sub

    Private Sub ctlEntidadEstandar_ControlRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlRemoved
    End Sub

End Class
