' Lets a user pick one record by code or by description. A button, an ID box, a description box
' and an optional list button sit side by side or on two levels. Every lookup asks the host for
' data by raising ConsultarEntidad and then reads the public AdoRecordset, so a host handler must
' assign that recordset before the event returns. Depending on ForzarExista and VisibleLista, a
' lookup fills the boxes directly when exactly one record comes back, opens the modal
' frmEntidadVb6 picker, or builds a floating UnoeeDataGridView on pubParent that is filtered by a
' LIKE prefix as the user types. Text edits, focus moves and the grid coordinate through private
' flags; the central one, prvBlnHayCambio, is False while the boxes hold a value written by code.
' Results reach the host through EntidadSeleccionada, EntidadNoExiste, LimpioEntidad and Cancelar,
' and each of these except Cancelar is also re-raised as an Array variant that carries Index.
Imports UnoEEGeneral.clsGenerales
Imports UnoEEDatos.clsRecordset

''' <summary>
''' Layout state lives in the m_ fields, which UserControl_InitProperties sets from the m_def_
''' constants and the properties below expose. IControlVb6 is satisfied by the Font, ForeColor,
''' BackColor and Enabled properties.
''' </summary>
<System.ComponentModel.DesignerAttribute(GetType(CtlEntidadDesigner))> _
Public Class ctlEntidadVb6
    Implements IControlVb6

#Region " Valores predeterminados de las propiedades "
    ''' <summary>
    ''' Grid defaults are no tooltip, no help context and width 0; PosicionControlGrilla treats
    ''' width 0 as a request to size the grid from its columns.
    ''' </summary>
    Const m_def_ToolTipTextGrilla As String = ""
    Const m_def_HelpContextIdGrilla As Short = 0
    Const m_def_WidthGrilla As Short = 0

    ''' <summary>
    ''' The list button and its frame start hidden, so lookups start out going to the modal picker
    ''' instead of the floating grid.
    ''' </summary>
    Const m_def_VisibleLista As Boolean = False

    Private Const m_def_ForzarExista As Boolean = True
    Private Const m_def_DispararLimpioEntidad As Boolean = True
    Private Const m_def_DispararEntidadSeleccionada As Boolean = True
    Private Const m_def_DosNiveles As Boolean = False
    ''' <summary>
    ''' These are zero-based field positions in the recordset for Rowid, ID and description. Every
    ''' fill reads rec.Fields by these numbers, so with the defaults field 0 holds the Rowid, field
    ''' 1 the code and field 2 the description.
    ''' </summary>
    Private Const m_def_NumParametroRowid As Short = 0
    Private Const m_def_NumParametroId As Short = 1
    Private Const m_def_NumParametroDesc As Short = 2
    ''' <summary>
    ''' Pixel left positions of the ID box and the description box inside the control;
    ''' InitProperties places txtID at 85 and txtDesc at 135.
    ''' </summary>
    Private Const m_def_LeftId As Short = 85
    Private Const m_def_LeftDesc As Short = 135
    Private Const m_def_OrdenInicial As Short = 0
    Const m_def_widthCommand As Short = 80
    Const m_def_widthtxtId As Short = 48
    ''' <summary>
    ''' Default txtID.MaxLength. The ID setter truncates to this length and txtID_KeyUp sends TAB
    ''' once it is reached, so with 3 the third typed character moves focus on.
    ''' </summary>
    Private Const m_def_MaxLengthtxtId As Short = 3
    Private Const m_def_MaxLengthtxtDesc As Short = 50
    ''' <summary>
    ''' Button caption, modal picker title and description visibility used until the host changes
    ''' them.
    ''' </summary>
    Const m_def_Caption As String = "..."
    Private Const m_def_Titulo As String = "Consulta"
    Private Const m_def_VisibleDesc As Boolean = True
    ''' <summary>
    ''' Default grid alignment is under the ID box rather than under the button.
    ''' </summary>
    Private m_def_Alinear As EnumAlinearGrilla = EnumAlinearGrilla.EnumAlinearAlCodigo
#End Region

    ''' <summary>
    ''' The host fills this inside its ConsultarEntidad handler, and every lookup reads it right
    ''' after raising that event. DisplayGrillaForma sets it to Nothing after the modal picker
    ''' closes, so each later lookup depends on a fresh assignment.
    ''' </summary>
    Public AdoRecordset As UnoEEDatos.clsRecordset
    ''' <summary>
    ''' Container that receives the floating grid and whose controls are scanned for the default
    ''' button. RepairParent sets it to the parent form while it is still Nothing.
    ''' </summary>
    Public pubParent As Object

#Region "Instrucciones para los eventos publicos del controlador"
    Public Event ChangeId()
    ''' <summary>
    ''' Raised before every lookup. The code passes 0 for ForzarExista button clicks, list searches
    ''' and CargarUnicaEntidad. It passes 1 for non-ForzarExista clicks and for searches made while
    ''' the list button is hidden. It passes 2 from LlenarAutomaticamente and from ID lookups when
    ''' ForzarExista is off.
    ''' </summary>
    Public Event ConsultarEntidad(ByRef TipoDeConsulta As Short)
    Public Event EntidadNoExiste()
    Public Event EntidadSeleccionada()
    Public Event LimpioEntidad()

    Public Event LostFocusId()
    Public Event LostFocusDesc()

    ''' <summary>
    ''' Raised with True at the start of each leave lookup. A handler that sets the value to False
    ''' makes ValidarYSeleccionarEntidad and txtDesc_LostFocus skip the search; LostFocusId or
    ''' LostFocusDesc is still raised afterwards.
    ''' </summary>
    Public Event ControlActivo(ByRef CausesValidation As Boolean)

    Public Event ChangeDesc()
    Public Event Cancelar()

    Public Event Click_vb6()
    Public Event DblClick_vb6()
    Public Event KeyDown_vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Public Event KeyPress_vb6(ByRef KeyAscii As Short)
    Public Event KeyUp_vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Public Event MouseDown_Vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event MouseMove_Vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event MouseUp_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    Public Event GotFocus_Vb6()
    Public Event LostFocus_vb6()

    Public Event Validate_vb6(ByRef Cancel As Boolean)

    ''' <summary>
    ''' The Array variants repeat the plain events with Index, so a host that shares one handler
    ''' among several of these controls can tell which one fired. The handlers after the constructor
    ''' forward each plain event.
    ''' </summary>
    Public Event ChangeIdArray_vb6(ByRef Index As Short)
    Public Event ConsultarEntidadArray_vb6(ByRef Index As Short, ByRef TipoDeConsulta As Short)
    Public Event EntidadNoExisteArray_vb6(ByRef Index As Short)
    Public Event EntidadSeleccionadaArray_vb6(ByRef Index As Short)
    Public Event GotFocusArray_vb6(ByRef Index As Short)
    Public Event LimpioEntidadArray_vb6(ByRef Index As Short)

    Public Event Click(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event DblClick(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
#End Region

#Region "Variables miembro"
    ''' <summary>
    ''' Floating list. CrearGrdListaDinamica returns a new grid that replaces this instance, and
    ''' because the field is WithEvents, the Handles clauses follow the new grid. Its Leave and
    ''' LostFocus handlers are detached before removal, so taking the grid down does not run a
    ''' selection.
    ''' </summary>
    Dim WithEvents grdListaDinamica As New UnoeeDataGridView
    ''' <summary>
    ''' False while the boxes hold a value written by code: the ID and Desc setters, LLenarControles
    ''' and the end of lookups. The first TextChanged in either box then sets it True, clears the
    ''' other box and Rowid, and may raise LimpioEntidad. Leave lookups run only while it is True,
    ''' so an unedited value is not searched again.
    ''' </summary>
    Dim prvBlnHayCambio As Boolean
    ''' <summary>
    ''' Set by DisplayGrillaForma and DisplayGrillaLista when no record matched. The leave handlers
    ''' read it to blank the edited box and return focus to it, then reset it.
    ''' </summary>
    Dim prvNoExisteEntidad As Boolean
    ''' <summary>
    ''' True during programmatic fills, so the TextChanged handlers clear the opposite box without
    ''' raising LimpioEntidad.
    ''' </summary>
    Dim prvHayCambioClick As Boolean
    ''' <summary>
    ''' True while the floating grid is attached to pubParent. The TextChanged handlers refilter the
    ''' grid only while it is set, and RemoverGrillaDinamica takes the grid down only when it is
    ''' set.
    ''' </summary>
    Dim prvGrdListaVisible As Boolean
    ''' <summary>
    ''' Marks that the grid was opened to be entered, either from the list button or from an ID
    ''' search. txtDesc_GotFocus then forwards focus into the grid, and cmdLista_LostFocus keeps the
    ''' grid instead of removing it.
    ''' </summary>
    Dim prvGrdListaSeleccionada As Boolean
    Dim prvBlnGrillaFormaVisible As Boolean
    ''' <summary>
    ''' Set around focus moves made by this code, so that the control's Leave handler does not
    ''' remove the grid while they happen.
    ''' </summary>
    Dim prvPerdioFocoControl As Boolean
    ''' <summary>
    ''' Name compared, trimmed and upper-cased, with the controls of pubParent to find the button
    ''' whose Default flag is restored after the grid is removed.
    ''' </summary>
    Dim prvStrCtlDefault As String
    Dim prvHelpContextId As Integer
    Dim prvLngIDAyuda As Long
    Dim prvIntIndex As Short
    Dim prvStrTooltip As String
    ''' <summary>
    ''' While True, a cmdLista click only resets this flag instead of toggling the list. The key,
    ''' focus and click handlers set it back to False.
    ''' </summary>
    Dim prvBlnEjecutoLostFocus As Boolean = False
    ''' <summary>
    ''' False right after a leave lookup opens the grid, which makes grdListaDinamica_Leave skip its
    ''' first acceptance branch. grdListaDinamica_Validated and cmdLista_Click set it True.
    ''' </summary>
    Dim prvBlnCountListVisual As Boolean = True
    Dim prvBlnEjecutoIdLostFocus As Boolean
    Dim prvBlnEjecutoDescLostFocus As Boolean
    ''' <summary>
    ''' Guard that stops grdListaDinamica_Leave from accepting a row a second time while a selection
    ''' from the grid is already being applied.
    ''' </summary>
    Dim prvBlnEjecutarEntidadSeleccionada As Boolean = True
    ''' <summary>
    ''' Keeps UserControl_Resize from laying out the children until InitProperties has placed them.
    ''' </summary>
    Dim prvBlnEjecutarResize As Boolean
    ''' <summary>
    ''' Set when txtID is entered. The control's Leave runs the ID lookup from there when the
    ''' description box is hidden, then clears the flag.
    ''' </summary>
    Dim prvBlnEjecutoIdFocus As Boolean
    ''' <summary>
    ''' Set once an ID lookup has started, so that txtID_LostFocus and the control's Leave, which
    ''' can both follow, do not run it twice. txtID_LostFocus resets it.
    ''' </summary>
    Dim prvBlnEjecutoBucarEntidad As Boolean
    ''' <summary>
    ''' The same re-entry guard, for description lookups in txtDesc_LostFocus.
    ''' </summary>
    Dim prvBlnEjecutoBucarEntidadDesc As Boolean

    Dim m_Alinear As EnumAlinearGrilla
    Dim m_ToolTipTextGrilla As String
    Dim m_HelpContextIdGrilla As Integer
    Dim m_WidthGrilla As Integer
    Dim m_VisibleLista As Boolean

    Dim m_ForzarExista As Boolean
    Dim m_DispararLimpioEntidad As Boolean
    Dim m_DispararEntidadSeleccionada As Boolean
    Dim m_DosNiveles As Boolean

    Dim m_NumParametroRowid As Short
    Dim m_NumParametroId As Short
    Dim m_NumParametroDesc As Short
    Dim m_LeftId As Short
    Dim m_LeftDesc As Short
    Dim m_OrdenInicial As EnumOrdenInicial

    Dim m_Titulo As String
    Dim m_Font As System.Drawing.Font
    Dim m_TipoDeEntidad As Short
    Dim m_VisibleDesc As Boolean
    ''' <summary>
    ''' Key of the chosen record, read from the field at NumParametroRowid. The TextChanged handlers
    ''' reset it to 0 on the first edit.
    ''' </summary>
    Dim m_Rowid As Integer
    Dim m_StrPropAuxiliar As String
    Dim m_IntOtraCia As Short

    Dim m_Tag As String = String.Empty
    Dim m_Visible As Boolean = True
    Dim m_TituloLbl As String = "Descripción :"
#End Region

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        prvBlnHayCambio = True
        ' The resize flag stays False through InitializeComponent, so the Resize events raised
        ' while the designer layout is applied leave the children alone.
        prvBlnEjecutarResize = False
        UserControl_InitProperties()

    End Sub

    ''' <summary>
    ''' Coloca el valor predeterminado que asume las propiedades del control usercontrol
    ''' </summary>
    Private Sub UserControl_InitProperties()
        ' Parent is Nothing while the constructor runs, so the lines that read Me.Parent.Font
        ' raise. Resume Next skips them, and the children keep their designer fonts.
        On Error Resume Next

        'Default Values
        m_TipoDeEntidad = 0
        m_Titulo = m_def_Titulo

        ' se altero el orden de estas tres de acuerdo a lo que
        ' esta en la funcion move(a lo que estaba en vb6)
        m_VisibleDesc = True

        ' Enabled goes through the shadowed property, which also enables each child control.
        Enabled = True
        TabStop = True

        cmdEntidad.Font = Me.Parent.Font
        cmdEntidad.Text = m_def_Caption
        cmdEntidad.Width = m_def_widthCommand
        cmdEntidad.HelpContextId = 0
        cmdEntidad.Enabled = True

        txtID.Font = Me.Parent.Font
        txtID.Width = m_def_widthtxtId
        txtID.MaxLength = m_def_MaxLengthtxtId
        m_LeftId = m_def_LeftId
        txtID.Left = m_def_LeftId
        txtID.HelpContextId = 0
        txtID.Enabled = True
        txtID.WordWrap = False
        txtID.AutoSize = False

        txtDesc.Font = Me.Parent.Font
        txtDesc.MaxLength = m_def_MaxLengthtxtDesc
        m_LeftDesc = m_def_LeftDesc
        txtDesc.Left = m_def_LeftDesc
        txtDesc.Enabled = True
        txtDesc.HelpContextId = 0
        txtDesc.WordWrap = False
        txtDesc.AutoSize = False
        m_VisibleDesc = True
        txtDesc.Visible = True

        m_OrdenInicial = EnumOrdenInicial.EnumOrdenDefault
        m_NumParametroRowid = m_def_NumParametroRowid
        m_NumParametroId = m_def_NumParametroId
        m_NumParametroDesc = m_def_NumParametroDesc
        m_DosNiveles = m_def_DosNiveles

        ' With prvBlnHayCambio False, MoverDescripcion(False) only sets Height to txtID.Height +
        ' 1. It leaves txtDesc at 135 instead of moving it to txtID.Left + txtID.Width + 5, which
        ' would be 85 + 48 + 5 = 138.
        prvBlnHayCambio = False

        MoverDescripcion(m_DosNiveles)

        prvBlnHayCambio = True

        m_DispararEntidadSeleccionada = m_def_DispararEntidadSeleccionada
        m_DispararLimpioEntidad = m_def_DispararLimpioEntidad
        m_ForzarExista = m_def_ForzarExista

        m_WidthGrilla = m_def_WidthGrilla
        m_HelpContextIdGrilla = m_def_HelpContextIdGrilla
        m_ToolTipTextGrilla = m_def_ToolTipTextGrilla
        m_VisibleLista = m_def_VisibleLista

        cmdLista.Visible = m_VisibleLista
        picMarco.Visible = m_VisibleLista
        ' The frame starts right after the ID box: 85 + 48 = 133.
        picMarco.Left = txtID.Left + txtID.Width
        cmdLista.HelpContextId = 0

        m_Alinear = m_def_Alinear
        m_StrPropAuxiliar = IIf(PubStrPropAuxiliar, PubStrPropAuxiliar, "")
        m_IntOtraCia = IIf(pubIntOtraCia, pubIntOtraCia, 0)

        ' Only from here on does Resize stretch txtDesc and match the children's heights.
        prvBlnEjecutarResize = True

    End Sub 'UserControl_InitProperties

    ''' <summary>
    ''' Each plain event is re-raised with Index by the handlers in this group, so hosts can handle
    ''' either form.
    ''' </summary>
    Private Sub ctlEntidadVb6_ChangeId() Handles Me.ChangeId
        RaiseEvent ChangeIdArray_vb6(Index)
    End Sub

    Private Sub ctlEntidadVb6_ConsultarEntidad(ByRef TipoDeConsulta As Short) Handles Me.ConsultarEntidad
        RaiseEvent ConsultarEntidadArray_vb6(Index, TipoDeConsulta)
    End Sub

    Private Sub ctlEntidadVb6_EntidadNoExiste() Handles Me.EntidadNoExiste
        RaiseEvent EntidadNoExisteArray_vb6(Index)
    End Sub

    Private Sub ctlEntidadVb6_EntidadSeleccionada() Handles Me.EntidadSeleccionada
        RaiseEvent EntidadSeleccionadaArray_vb6(Index)
    End Sub

    Private Sub ctlEntidadVb6_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' The key code is passed through unchanged; ModGenerales.EquivShiftConstants converts the
        ' current modifier keys for the Shift argument.
        RaiseEvent KeyUp_vb6(e.KeyCode, ModGenerales.EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys))
    End Sub

    Private Sub ctlEntidadVb6_LimpioEntidad() Handles Me.LimpioEntidad
        RaiseEvent LimpioEntidadArray_vb6(Index)
    End Sub


    Private Sub ctlEntidadVb6_Validating(ByVal sender As Object,
       ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        ' e.Cancel is a property passed ByRef, so Visual Basic copies back whatever the handler
        ' sets; a handler that sets Cancel to True cancels validation of the control.
        RaiseEvent Validate_vb6(e.Cancel)
    End Sub

    Private Sub ctlEntidadVb6_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub ctlEntidadVb6_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        UserControl_Resize()
    End Sub

    ''' <summary>
    ''' Stretches txtDesc so its right edge meets the control's right edge. With Width 400,
    ''' txtDesc.Left 138 and txtDesc.Width 200, the new width is 200 + (400 - 338) = 262.
    ''' </summary>
    Private Sub UserControl_Resize()

        On Error Resume Next


        If prvBlnEjecutarResize Then
            txtDesc.Width = txtDesc.Width + (Width - (txtDesc.Left + txtDesc.Width))
            ' On one level every child takes the control's height, with the text boxes one pixel
            ' shorter. On two levels the control height follows the bottom of txtDesc: Top 24 +
            ' Height 20 + 2.66 = 46.66, which is stored as 47.
            If Not DosNIveles Then
                cmdEntidad.Height = Height
                txtID.Height = Height - 1
                cmdLista.Height = Height
                picMarco.Height = Height
                txtDesc.Height = Height - 1
            Else
                Height = txtDesc.Top + txtDesc.Height + 2.66
            End If
            ' Keeps the list frame right after txtID when txtID's width or left changes.
            If VisibleLista Then
                picMarco.Left = txtID.Left + txtID.Width
            End If
        End If

    End Sub

    Private Sub ctlEntidadVb6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Makes the button a tab stop again on focus; Leave turns it off.
        cmdEntidad.TabStop = True
    End Sub

    Private Sub ctlEntidadVb6_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        RaiseEvent GotFocus_Vb6()
        RaiseEvent GotFocusArray_vb6(Index)
    End Sub

    ''' <summary>
    ''' Leave turns off the tab stops of the button, the description box and the list button, and
    ''' txtID_Enter turns them back on, so tabbing back into the control lands on txtID.
    ''' </summary>
    Private Sub ctlEntidadVb6_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Leave

        On Error Resume Next

        cmdEntidad.TabStop = False
        If txtDesc.Visible Then
            txtDesc.TabStop = False
        Else
            ' With the description box hidden, the ID lookup runs here if txtID was entered and no
            ' lookup has started yet.
            If prvBlnEjecutoIdFocus Then
                If Not prvBlnEjecutoBucarEntidad Then
                    ValidarYSeleccionarEntidad()
                    prvBlnEjecutoBucarEntidad = False
                End If
                prvBlnEjecutoIdFocus = False
            End If
        End If
        If cmdLista.Visible Then cmdLista.TabStop = False
        ' Unless this code moved focus itself, RemoverGrillaDinamica is called when no inner
        ' control is active and no grid is shown or selected. With the grid hidden, that call only
        ' restores the default button.
        If Not prvPerdioFocoControl Then
            If Me.ActiveControl Is Nothing Then
                If Not prvGrdListaSeleccionada And Not prvGrdListaVisible Then RemoverGrillaDinamica()
            End If
        Else
            prvPerdioFocoControl = False
        End If

        ' With both boxes empty, the next keystroke counts as a new entry: it clears the other box
        ' and can raise LimpioEntidad.
        If GblEsBlanco(txtID.Text) And GblEsBlanco(txtDesc.Text) Then
            prvBlnHayCambio = False
        End If

        RaiseEvent LostFocus_vb6()

    End Sub

    ''' <summary>
    ''' The value is stored in a String field, so the getter returns it as text rather than as the
    ''' object that was assigned.
    ''' </summary>
    Public Property Tag() As Object

        Get
            Tag = m_Tag

        End Get
        Set(ByVal Value As Object)
            m_Tag = Value
        End Set

    End Property

#Region "Propiedades publicas de control"
    ''' <summary>
    ''' Setting Font also pushes it to the button and to both text boxes.
    ''' </summary>
    Public Property Font As System.Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(Value As System.Drawing.Font)

            MyBase.Font = Value
            cmdEntidad.Font = Value
            txtID.Font = (Value)
            txtDesc.Font = Value

        End Set
    End Property
    ''' <summary>
    ''' Colors are exposed as OLE color numbers: the getter converts with ColorTranslator.ToOle and
    ''' the setter converts back through ModGenerales.ColorTranslatorVB6.
    ''' </summary>
    Public Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            ForeColor = Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property
    Public Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            BackColor = Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property
#Region "Propiedades heredadas Command"
    ''' <summary>
    ''' The tooltip properties of the child controls read and write the shared ToolTipCtlEntidad
    ''' component.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property ToolTipTextCommand As String
        Get
            Return ToolTipCtlEntidad.GetToolTip(cmdEntidad)
        End Get
        Set(value As String)
            ToolTipCtlEntidad.SetToolTip(Me.cmdEntidad, value)
        End Set
    End Property
#End Region
#Region "Propiedades heredadas TxtId"
    <System.ComponentModel.Browsable(False)>
    Public Property ToolTipTextTxtID As String
        Get
            Return ToolTipCtlEntidad.GetToolTip(txtID)
        End Get
        Set(value As String)
            ToolTipCtlEntidad.SetToolTip(txtID, value)
        End Set
    End Property
#End Region
#Region "Propiedades heredadas TxtDesc"
    <System.ComponentModel.Browsable(False)>
    Public Property ToolTipTexttxtDesc As String
        Get
            Return ToolTipCtlEntidad.GetToolTip(txtDesc)
        End Get
        Set(value As String)
            ToolTipCtlEntidad.SetToolTip(txtDesc, value)
        End Set
    End Property

#End Region

    <System.ComponentModel.Browsable(False)>
    Public Property KeyInterval As Integer
        Get

        End Get
        Set(value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' A value of 0 turns off the ID setter's truncation and the auto-TAB in txtID_KeyUp.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property MaxLengthtxtId() As Integer
        Get
            MaxLengthtxtId = CType(txtID, UnoEETextBox).MaxLength

        End Get
        Set(ByVal Value As Integer)
            txtID.MaxLength = Value

        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property MaxLengthtxtDesc() As Integer
        Get
            MaxLengthtxtDesc = txtDesc.MaxLength

        End Get
        Set(ByVal Value As Integer)
            txtDesc.MaxLength = Value

        End Set
    End Property
    ''' <summary>
    ''' Changing a child's width or left calls UserControl_Resize, so txtDesc is stretched again to
    ''' the control's right edge.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property WidthCommand() As Integer
        Get
            WidthCommand = cmdEntidad.Width
        End Get
        Set(value As Integer)
            cmdEntidad.Width = value
            UserControl_Resize()
        End Set
    End Property

    ''' <summary>
    ''' The Vb6 variants expose the same sizes converted by the ModGenerales pixel and twip helpers.
    ''' They are hidden from designer serialization, so only the pixel properties are stored.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property WidthCommandVb6() As Integer
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, (cmdEntidad.Width))
        End Get
        Set(value As Integer)
            cmdEntidad.Width = ModGenerales.TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
            UserControl_Resize()
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property WidthtxtIdVb6() As Integer
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, (txtID.Width))
        End Get
        Set(value As Integer)
            txtID.Width = ModGenerales.TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
            UserControl_Resize()
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property WidthtxtId() As Integer
        Get
            WidthtxtId = txtID.Width
        End Get
        Set(value As Integer)
            txtID.Width = value
            UserControl_Resize()
        End Set
    End Property


    <System.ComponentModel.Browsable(False)>
    Public Property HelpContextIdCommand() As Integer
        Get
            HelpContextIdCommand = cmdEntidad.HelpContextId
        End Get
        Set(ByVal Value As Integer)
            cmdEntidad.HelpContextId = Value
        End Set

    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property HelpContextIdTxtId() As Integer
        Get
            HelpContextIdTxtId = txtID.HelpContextId
        End Get
        Set(ByVal Value As Integer)
            txtID.HelpContextId = Value
        End Set

    End Property
    <System.ComponentModel.Browsable(False)>
    Public Property HelpContextIdTxtDesc() As Integer
        Get
            HelpContextIdTxtDesc = txtDesc.HelpContextId
        End Get
        Set(ByVal Value As Integer)
            txtDesc.HelpContextId = Value
        End Set

    End Property

    ''' <summary>
    ''' Shadows the base property, so enabling or disabling the control also reaches every child,
    ''' including the label.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value

            cmdEntidad.Enabled = Value
            txtID.Enabled = CType(Value, Boolean)
            cmdLista.Enabled = Value
            lblDesc.Enabled = CType(Value, Boolean)
            txtDesc.Enabled = CType(Value, Boolean)

        End Set
    End Property
    ''' <summary>
    ''' The getter asks ModGenerales.DeducirPropiedadGetVb6 using the stored m_Visible; the setter
    ''' keeps the field and the base property in step.
    ''' </summary>
    Public Property Visible As Boolean
        Get
            Visible = ModGenerales.DeducirPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadVisible, m_Visible)
        End Get
        Set(value As Boolean)
            m_Visible = value
            MyBase.Visible = value
        End Set
    End Property
    Public Shadows Property TabStop() As Boolean
        Get
            TabStop = MyBase.TabStop
        End Get
        Set(ByVal Value As Boolean)
            MyBase.TabStop = Value
        End Set
    End Property
    ''' <summary>
    ''' Caption of the modal picker. When it is empty, DisplayGrillaForma derives one from the
    ''' button text and stores it here.
    ''' </summary>
    Property Titulo() As String
        Get
            Titulo = m_Titulo
        End Get
        Set(ByVal Value As String)
            m_Titulo = Value
        End Set
    End Property


    ''' <summary>
    ''' Reads the text trimmed. The setter clears prvBlnHayCambio before writing, so
    ''' txtID_TextChanged treats the write as a fresh entry: it clears txtDesc and Rowid and may
    ''' raise LimpioEntidad. A value longer than MaxLength is cut; with MaxLength 3, "ABCDE" becomes
    ''' "ABC".
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Property ID() As String
        Get
            ID = Trim(txtID.Text)
        End Get
        Set(ByVal Value As String)
            Dim lngLongitud As Integer

            prvBlnHayCambio = False
            lngLongitud = txtID.MaxLength

            If lngLongitud > 0 And Len(Value) > lngLongitud Then
                txtID.Text = Mid(Value, 1, lngLongitud)

            Else
                txtID.Text = Value
            End If

        End Set
    End Property

    ''' <summary>
    ''' The setter writes the text before clearing prvBlnHayCambio, so txtDesc_TextChanged runs with
    ''' the previous flag; when both boxes then hold text and the flag was True, it raises
    ''' EntidadSeleccionada. Writing ID first and Desc second, as LLenarControles does, leaves txtID
    ''' intact and the flag False.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Property Desc() As String
        Get
            Desc = txtDesc.Text
        End Get
        Set(ByVal Value As String)
            txtDesc.Text = Value
            prvBlnHayCambio = False
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property Rowid() As Integer
        Get
            Rowid = m_Rowid
        End Get
        Set(ByVal Value As Integer)
            m_Rowid = Value
        End Set
    End Property

    Property TipoDeEntidad() As Short
        Get
            TipoDeEntidad = m_TipoDeEntidad
        End Get
        Set(ByVal Value As Short)
            m_TipoDeEntidad = Value
        End Set

    End Property

    ''' <summary>
    ''' Passed to frmEntidadVb6.OrdenaColumna as the initial sort of column 1 in the modal picker.
    ''' </summary>
    Property OrdenInicial() As EnumOrdenInicial
        Get
            OrdenInicial = CType(m_OrdenInicial, EnumOrdenInicial)

        End Get
        Set(ByVal Value As EnumOrdenInicial)

            m_OrdenInicial = Value

        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Property CaptionCommand() As String
        Get
            CaptionCommand = cmdEntidad.Text
        End Get
        Set(ByVal Value As String)
            cmdEntidad.Text = Value
        End Set

    End Property

    ''' <summary>
    ''' Hiding the description box changes the lookup flow. The control's Leave then runs the ID
    ''' lookup itself, and ValidarYSeleccionarEntidad no longer keeps focus in txtID just because
    ''' Desc is blank.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Property VisibleDesc() As Boolean
        Get
            VisibleDesc = m_VisibleDesc
        End Get
        Set(ByVal Value As Boolean)
            m_VisibleDesc = Value
            txtDesc.Visible = Value
            UserControl_Resize()
        End Set
    End Property

    ''' <summary>
    ''' The getter reads txtID.Left, so m_LeftId only mirrors the last value set through this
    ''' property.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Property LeftId() As Short
        Get
            LeftId = txtID.Left
        End Get
        Set(ByVal Value As Short)
            m_LeftId = Value
            txtID.Left = Value
            UserControl_Resize()
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Property LeftIdVb6() As Integer
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, (txtID.Left))
        End Get
        Set(value As Integer)
            txtID.Left = ModGenerales.TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
            UserControl_Resize()
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Property LeftDesc() As Short
        Get
            LeftDesc = txtDesc.Left
        End Get
        Set(ByVal Value As Short)
            m_LeftDesc = Value
            txtDesc.Left = Value
            UserControl_Resize()
        End Set
    End Property
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Property LeftDescVb6() As Short
        Get
            LeftDescVb6 = ModGenerales.PixelsToTwipsXVb6(Me, (txtDesc.Left))
        End Get
        Set(value As Short)
            m_LeftDesc = value
            txtDesc.Left = ModGenerales.TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
            UserControl_Resize()
        End Set
    End Property

    ''' <summary>
    ''' Field positions used by every read of the recordset. A negative NumParametroRowid makes
    ''' LLenarControles store Rowid 0.
    ''' </summary>
    Property NumParametroRowid() As Short
        Get
            NumParametroRowid = m_NumParametroRowid
        End Get
        Set(ByVal Value As Short)
            m_NumParametroRowid = Value
        End Set
    End Property

    Property NumParametroId() As Short
        Get
            NumParametroId = m_NumParametroId
        End Get
        Set(ByVal Value As Short)
            m_NumParametroId = Value
        End Set
    End Property

    Property NumParametroDesc() As Short
        Get
            NumParametroDesc = m_NumParametroDesc
        End Get
        Set(ByVal Value As Short)
            m_NumParametroDesc = Value

        End Set
    End Property

    ''' <summary>
    ''' Relays out the description through MoverDescripcion whenever this value is set.
    ''' </summary>
    Property DosNIveles() As Boolean
        Get
            DosNIveles = m_DosNiveles
        End Get
        Set(ByVal Value As Boolean)
            m_DosNiveles = Value
            MoverDescripcion(m_DosNiveles)
        End Set
    End Property
    ''' <summary>
    ''' Shown in lblDesc only while the control is on two levels; on one level MoverDescripcion
    ''' blanks the label when it relays it.
    ''' </summary>
    Property TituloLbl() As String
        Get
            Return m_TituloLbl
        End Get
        Set(ByVal Value As String)
            m_TituloLbl = Value
            If m_DosNiveles Then lblDesc.Text = m_TituloLbl
        End Set

    End Property

    ''' <summary>
    ''' LLenarControles switches this off while it writes the boxes and restores it afterwards, so
    ''' each caller decides for itself whether EntidadSeleccionada fires after a fill.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property DispararEntidadSeleccionada() As Boolean
        Get
            DispararEntidadSeleccionada = m_DispararEntidadSeleccionada
        End Get
        Set(ByVal Value As Boolean)
            m_DispararEntidadSeleccionada = Value
        End Set

    End Property

    ''' <summary>
    ''' When False, the TextChanged handlers still clear the other box and Rowid but do not raise
    ''' LimpioEntidad.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property DispararLimpioEntidad() As Boolean
        Get
            DispararLimpioEntidad = m_DispararLimpioEntidad
        End Get
        Set(ByVal Value As Boolean)
            m_DispararLimpioEntidad = Value
        End Set

    End Property

    ''' <summary>
    ''' When True, an edited ID is validated on leave through the grid or the modal picker, and an
    ''' unknown code is blanked. When False, the ID lookup raises ConsultarEntidad(2) and goes
    ''' straight to DisplayGrillaForma. It also chooses between query types 0 and 1 for the button
    ''' clicks.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property ForzarExista() As Boolean
        Get
            ForzarExista = m_ForzarExista
        End Get
        Set(ByVal Value As Boolean)
            m_ForzarExista = Value
        End Set

    End Property

    <System.ComponentModel.Browsable(False)>
    Property HeightGrilla() As Integer
        Get

        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' A value of 0 lets PosicionControlGrilla size the grid from its columns; any other value is
    ''' used as the grid's pixel width.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Property WidthGrilla() As Integer
        Get
            WidthGrilla = m_WidthGrilla
        End Get
        Set(ByVal Value As Integer)
            m_WidthGrilla = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Property HelpContextIdGrilla() As Integer
        Get
            HelpContextIdGrilla = m_HelpContextIdGrilla
        End Get
        Set(ByVal Value As Integer)
            m_HelpContextIdGrilla = Value
        End Set

    End Property

    <System.ComponentModel.Browsable(False)>
    Property ToolTipTextGrilla() As String
        Get
            ToolTipTextGrilla = m_ToolTipTextGrilla
        End Get
        Set(ByVal Value As String)
            m_ToolTipTextGrilla = Value
        End Set

    End Property

    <System.ComponentModel.Browsable(False)>
    Property LeftGrilla() As Integer
        Get

        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Showing the list button also shows picMarco and switches leave lookups from the modal picker
    ''' to the floating grid.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property VisibleLista() As Boolean
        Get
            VisibleLista = m_VisibleLista
        End Get
        Set(ByVal Value As Boolean)
            m_VisibleLista = Value
            cmdLista.Visible = m_VisibleLista
            picMarco.Visible = m_VisibleLista
            UserControl_Resize()
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property HelpContextIdLista() As Integer
        Get
            HelpContextIdLista = cmdLista.HelpContextId
        End Get
        Set(ByVal Value As Integer)
            cmdLista.HelpContextId = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property WidthLista() As Integer
        Get

        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property ToolTipTextLista() As String
        Get
            ToolTipTextLista = ToolTipCtlEntidad.GetToolTip(cmdLista)
        End Get
        Set(ByVal Value As String)
            ToolTipCtlEntidad.SetToolTip(cmdLista, Value)
        End Set

    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property LeftLista() As Integer
        Get

        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property TopGrilla() As Integer
        Get

        End Get
        Set(ByVal Value As Integer)

        End Set
    End Property

    ''' <summary>
    ''' Chooses the grid's left edge in PosicionControlGrilla: the control's left for
    ''' EnumAlinearAlBoton, and the left of txtID otherwise.
    ''' </summary>
    Public Property Alinear() As EnumAlinearGrilla
        Get
            Alinear = m_Alinear

        End Get
        Set(ByVal Value As EnumAlinearGrilla)
            m_Alinear = Value

        End Set
    End Property

    ''' <summary>
    ''' Updated to the help context of whichever child control receives focus.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property HelpContextId() As Long
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(value As Long)
            prvHelpContextId = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    ''' <summary>
    ''' Passed with every Array event so a shared handler can tell the controls apart.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(value As Short)
            prvIntIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Position and size in the units of the ModGenerales twip helpers; Move and MoveVb6 go through
    ''' these properties.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property LeftVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(value As Single)
            MyBase.Left = ModGenerales.TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property TopVb6() As Single
        Get
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(value As Single)
            MyBase.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property WidthVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, (MyBase.Width))
        End Get
        Set(value As Single)
            MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property HeightVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, (MyBase.Height))
        End Get
        Set(value As Single)
            MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' If the grid is open from an ID search (code typed, description empty, grid not entered),
    ''' focus goes back to txtID with the caret at the end, so typing keeps filtering. If the grid
    ''' was opened to be entered, focus moves into it and the flag is consumed.
    ''' </summary>
    Private Sub txtDesc_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDesc.GotFocus
        HelpContextId = txtDesc.HelpContextId
        prvBlnEjecutoLostFocus = False
        If prvGrdListaVisible And Not GblEsBlanco(txtID.Text) And GblEsBlanco(txtDesc.Text) And Not prvGrdListaSeleccionada Then

            txtID.SelectionStart = Len(Trim(txtID.Text))
            txtID.Focus()
        ElseIf prvGrdListaSeleccionada And prvGrdListaVisible Then
            grdListaDinamica.Focus()
            prvGrdListaSeleccionada = False
        End If

    End Sub

    ''' <summary>
    ''' Runs on every description change. The first edit after a code write clears the ID and Rowid.
    ''' Later changes with both boxes filled raise EntidadSeleccionada. While the grid is open it is
    ''' rebound, either to a filtered clone or to the whole AdoRecordset when the box is empty.
    ''' </summary>
    Private Sub txtDesc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDesc.TextChanged

        ' Any error jumps to L0 and skips the ChangeDesc event.
        On Error GoTo L0

        If Not prvBlnHayCambio Then

            prvBlnHayCambio = True
            txtID.Text() = ""
            Rowid = 0

            If Not prvHayCambioClick Then
                If CBool(DispararLimpioEntidad) Then
                    RaiseEvent LimpioEntidad()
                End If
            End If

        Else
            If Not GblEsBlanco(txtID.Text) And Not GblEsBlanco(txtDesc.Text) Then
                If DispararEntidadSeleccionada Then
                    RaiseEvent EntidadSeleccionada()
                End If
            End If
        End If

        If prvGrdListaVisible Then
            Dim rec As UnoEEDatos.clsRecordset = Nothing
            If Not GblEsBlanco(txtDesc.Text) Then
                ' A dynamic clone is filtered so that AdoRecordset keeps all its rows for the next
                ' change; setting rec to Nothing then drops the local reference.
                rec = AdoRecordset.Clone(UnoEEDatos.clsRecordset.pubEnumLockTypeEnum.ENUMREC_OPENDYNAMIC)
                ' The prefix is trimmed and single quotes are doubled before it goes into the
                ' filter: typing AB'C gives "<field> like 'AB''C%'" on the field at
                ' NumParametroDesc.
                rec.Filter(False) = rec.Fields(CInt(m_NumParametroDesc), False).Name & " like '" & Replace(Trim(txtDesc.Text), "'", "''") & "%'"
                LLenarGrdListaDinamica(rec)
                rec = Nothing
            Else
                LLenarGrdListaDinamica(AdoRecordset)
            End If

        End If

        RaiseEvent ChangeDesc()

L0:

    End Sub

    ''' <summary>
    ''' Description counterpart of ValidarYSeleccionarEntidad; the search runs only when the text
    ''' was edited and is not blank. blnGuardaPuesta records that this call owns the re-entry guard,
    ''' so L0 clears the guard even when an error skips the normal reset.
    ''' </summary>
    Private Sub txtDesc_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDesc.LostFocus
        Dim bln As Boolean
        Dim blnGuardaPuesta As Boolean

        On Error GoTo L0

        ' The wait cursor is set here, and L0, reached on every path, restores the default cursor.
        GblIconWaitExt()

        Dim rec As UnoEEDatos.clsRecordset = Nothing

        bln = True
        RaiseEvent ControlActivo(bln)

        If bln Then

            ' prvBlnEjecutoBucarEntidadDesc blocks a second run while this search is still moving
            ' focus around.
            If Not prvBlnEjecutoBucarEntidadDesc Then
                blnGuardaPuesta = True

                If prvBlnHayCambio And Not GblEsBlanco(Me.Desc) Then

                    If cmdLista.Visible Then

                        ' When the grid is not yet open, the code asks the host with query type 0,
                        ' filters and shows the grid through DisplayGrillaLista, and marks the
                        ' grid as not yet visited. The grid opens only when
                        ' GblExisteModalCargadaDiferenteAParent returns False for the parent form.
                        If Not prvGrdListaVisible Then
                            If Not GblExisteModalCargadaDiferenteAParent(Me.ParentForm) Then
                                RepairParent()
                                RaiseEvent ConsultarEntidad(CShort(0))
                                DisplayGrillaLista(AdoRecordset)
                                prvBlnCountListVisual = False
                                prvBlnEjecutoBucarEntidadDesc = True

                                grdListaDinamica.Focus()
                            End If

                        Else
                            ' When the grid is already open, its current row is accepted, and the
                            ' grid is closed when exactly one row is visible.
                            rec = grdListaDinamica.DataSourceExt
                            If GblEsValidoRecordSet(rec) Then
                                LLenarControles(rec)
                                If grdListaDinamica.Rows.GetRowCount(DataGridViewElementStates.Visible) = 1 Then
                                    RemoverGrillaDinamica()
                                End If
                                If DispararEntidadSeleccionada Then RaiseEvent EntidadSeleccionada()
                            Else
                                ' With no valid data behind the grid, the code reports
                                ' EntidadNoExiste and returns focus to the box.
                                ' prvPerdioFocoControl keeps the control's Leave from removing the
                                ' grid in the meantime.
                                prvPerdioFocoControl = True
                                RaiseEvent EntidadNoExiste()
                                txtDesc.Focus()
                                prvPerdioFocoControl = False
                            End If
                        End If
                    Else
                        ' Without the list button, the description search goes to
                        ' DisplayGrillaForma with query type 1.
                        RepairParent()
                        RaiseEvent ConsultarEntidad(CShort(1))
                        prvBlnEjecutoBucarEntidadDesc = True
                        DisplayGrillaForma()
                    End If

                    ' Focus after the search: an unknown entity empties the description and keeps
                    ' focus there, and a blank ID keeps focus unless the list is in use. A found
                    ' ID marks the value as written by code and sends TAB onward when focus is
                    ' still on the list button or the description box.
                    If prvNoExisteEntidad Then
                        txtDesc.Text() = ""
                        txtDesc.Focus()
                        prvNoExisteEntidad = False
                    Else
                        If GblEsBlanco(ID) Then
                            If Not cmdLista.Visible Then txtDesc.Focus()
                        Else
                            prvBlnHayCambio = False
                            ' When GblColocarFocoControl does not move focus to txtDesc, TAB moves
                            ' on instead.
                            If cmdLista.Visible And cmdLista.Focused Then
                                If Not GblColocarFocoControl(txtDesc) Then
                                    System.Windows.Forms.SendKeys.Send("{TAB}")
                                End If
                            End If
                            If txtDesc.Visible And txtDesc.Focused Then System.Windows.Forms.SendKeys.Send("{TAB}")
                        End If
                    End If
                End If
                prvBlnEjecutoBucarEntidadDesc = False
            End If
        End If

        RaiseEvent LostFocusDesc()

L0:
        If blnGuardaPuesta Then prvBlnEjecutoBucarEntidadDesc = False
        rec = Nothing
        GblIconDefaultExt()
    End Sub

    ''' <summary>
    ''' Entering the ID box makes the button and the description box tab stops again and keeps the
    ''' list button out of the tab order.
    ''' </summary>
    Private Sub txtID_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtID.Enter

        cmdEntidad.TabStop = True
        If txtDesc.Visible Then txtDesc.TabStop = True
        If cmdLista.Visible Then cmdLista.TabStop = False

        prvBlnEjecutoIdFocus = True

    End Sub

    ''' <summary>
    ''' Mirror of txtDesc_GotFocus: if the grid is open from a description search, focus returns to
    ''' txtDesc with the caret at the end.
    ''' </summary>
    Private Sub txtID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.GotFocus
        HelpContextId = txtID.HelpContextId
        prvBlnEjecutoLostFocus = False
        prvBlnEjecutoIdLostFocus = False
        If prvGrdListaVisible And Not GblEsBlanco(txtDesc.Text) And GblEsBlanco(txtID.Text) Then
            txtDesc.SelectionStart = Len(Trim(txtDesc.Text))
            txtDesc.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Same flow as txtDesc_TextChanged, except that it filters on the field at NumParametroId and
    ''' has no EntidadSeleccionada branch.
    ''' </summary>
    Private Sub txtID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtID.TextChanged
        On Error GoTo L0
        If Not prvBlnHayCambio Then
            prvBlnHayCambio = True
            txtDesc.Text() = ""
            Rowid = 0
            If Not prvHayCambioClick Then
                If CBool(DispararLimpioEntidad) Then
                    RaiseEvent LimpioEntidad()
                End If
            End If

        End If
        If prvGrdListaVisible Then
            Dim rec As UnoEEDatos.clsRecordset = Nothing
            If Not GblEsBlanco(txtID.Text) Then
                rec = AdoRecordset.Clone(UnoEEDatos.clsRecordset.pubEnumLockTypeEnum.ENUMREC_OPENDYNAMIC)
                rec.Filter(False) = rec.Fields(CInt(m_NumParametroId), False).Name & " like '" & Replace(Trim(txtID.Text), "'", "''") & "%'"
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
    ''' Skips the lookup when the control's Leave has already run it, then clears both flags so the
    ''' next visit starts fresh.
    ''' </summary>
    Private Sub txtID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.LostFocus
        If Not prvBlnEjecutoBucarEntidad Then
            ValidarYSeleccionarEntidad()
        End If
        prvBlnEjecutoIdFocus = False
        prvBlnEjecutoBucarEntidad = False
    End Sub

    Private Sub cmdEntidad_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEntidad.GotFocus
        HelpContextId = cmdEntidad.HelpContextId
    End Sub

    ''' <summary>
    ''' Click_vb6 fires first. The host is then asked with query type 0 when ForzarExista is set, or
    ''' 1 otherwise. DisplayGrillaForma fills the boxes or opens the modal picker, and the result
    ''' counts as written by code.
    ''' </summary>
    Private Sub cmdEntidad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEntidad.Click

        On Error GoTo L0

        RaiseEvent Click_vb6()

        GblIconWaitExt()

        If prvGrdListaVisible Then
            ' Clear blanks ID, Desc and Rowid before the grid is removed, so the picker starts
            ' from an empty selection.
            Clear()
            RemoverGrillaDinamica()
        End If

        RepairParent()
        If ForzarExista Then
            RaiseEvent ConsultarEntidad(CShort(0))
        Else
            RaiseEvent ConsultarEntidad(CShort(1))
        End If
        DisplayGrillaForma()
        prvBlnHayCambio = False

        prvBlnEjecutoLostFocus = False

L0:
        GblIconDefaultExt()

    End Sub

    ''' <summary>
    ''' Toggles the floating list. With the grid open, the click accepts the current row and closes
    ''' the grid; otherwise it asks the host and builds a grid to be entered.
    ''' </summary>
    Private Sub cmdLista_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLista.Click

        On Error GoTo L1

        GblIconWaitExt()

        Dim rec As UnoEEDatos.clsRecordset = Nothing

        ' A flag still pending from an earlier handler turns this click into a no-op that only
        ' resets the flag.
        If Not prvBlnEjecutoLostFocus Then

            If prvGrdListaVisible Then

                rec = grdListaDinamica.DataSourceExt

                LLenarControles(rec)
                If DispararEntidadSeleccionada Then
                    RaiseEvent EntidadSeleccionada()
                End If
                RemoverGrillaDinamica()

            Else

                RepairParent()

                If ForzarExista Then
                    RaiseEvent ConsultarEntidad(CShort(0))
                Else
                    RaiseEvent ConsultarEntidad(CShort(1))
                End If

                ' Set before the grid is built so that the focus change does not make Leave remove
                ' it. prvGrdListaSeleccionada then routes focus into the grid, and
                ' prvBlnCountListVisual lets the grid's Leave accept a row.
                prvPerdioFocoControl = True

                If Not IsNothing(pubParent) Then

                    ' For an invalid recordset, or a single record that it fills into the boxes
                    ' itself, CrearGrdListaDinamica returns Nothing and prvGrdListaVisible stays
                    ' False. The Focus call that follows then raises, and On Error moves to L1.
                    grdListaDinamica = CType(CrearGrdListaDinamica(), UnoeeDataGridView)
                    prvGrdListaVisible = Not grdListaDinamica Is Nothing
                    prvBlnCountListVisual = True
                    prvGrdListaSeleccionada = True
                    grdListaDinamica.Focus()
                End If


            End If
        Else
            prvBlnEjecutoLostFocus = False
        End If

L1:
        rec = Nothing
        GblIconDefaultExt()
    End Sub

    ''' <summary>
    ''' Leaving the list button: with an edited value and a visible description box, focus goes to
    ''' txtDesc. Otherwise an open grid that was not selected is removed, and in the remaining case
    ''' the one-shot selection flag is consumed.
    ''' </summary>
    Private Sub cmdLista_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLista.LostFocus
        On Error GoTo L0
        If txtDesc.Visible And prvBlnHayCambio Then
            txtDesc.Focus()
        ElseIf Not prvGrdListaSeleccionada And prvGrdListaVisible Then
            RemoverGrillaDinamica()
        Else
            prvGrdListaSeleccionada = False
        End If
L0:
    End Sub

    ''' <summary>
    ''' Accepts the grid's current row when focus leaves the grid. The first branch runs only after
    ''' the grid has been visited and focus has left the whole control; otherwise this call only
    ''' lowers the guard. The second block then accepts if none of the four inner controls has
    ''' focus, and raises the guard again.
    ''' </summary>
    Private Sub grdListaDinamica_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdListaDinamica.Leave
        Dim rec As UnoEEDatos.clsRecordset = Nothing

        On Error GoTo L0

        ' Exits at once while a selection is already being applied, for example by the
        ' double-click handler.
        If Not prvBlnEjecutarEntidadSeleccionada Then Exit Sub

        If prvBlnCountListVisual Then
            'Se ejecuta la selección de la lista si no es la primera vez que apareció
            If Me.ActiveControl Is Nothing And Not cmdLista.Focused Then
                rec = grdListaDinamica.DataSourceExt
                prvBlnEjecutarEntidadSeleccionada = False
                LLenarControles(rec)
                If DispararEntidadSeleccionada Then RaiseEvent EntidadSeleccionada()
                RemoverGrillaDinamica()
            End If
        Else
            If prvBlnEjecutarEntidadSeleccionada Then
                prvBlnEjecutarEntidadSeleccionada = False
            End If

        End If

        ' Reached with the guard lowered by either branch: the row is accepted if focus has left
        ' all four inner controls, and the guard is raised again for the next Leave.
        If Not prvBlnEjecutarEntidadSeleccionada Then
            If Not cmdEntidad.Focused And Not txtID.Focused And Not txtDesc.Focused And Not cmdLista.Focused Then
                rec = grdListaDinamica.DataSourceExt
                LLenarControles(rec)
                If DispararEntidadSeleccionada Then RaiseEvent EntidadSeleccionada()
                RemoverGrillaDinamica()
            End If
            prvBlnEjecutarEntidadSeleccionada = True
        End If
        Exit Sub

L0:
        rec = Nothing

    End Sub

    Private Sub grdListaDinamica_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdListaDinamica.LostFocus

    End Sub

    ''' <summary>
    ''' A double-click accepts the current row. The guard is lowered first so that the Leave raised
    ''' while the grid is removed does not apply the row again, and L0 raises it again on both the
    ''' normal and the error path.
    ''' </summary>
    Private Sub grdListaDinamica_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdListaDinamica.CellDoubleClick
        Dim rec As UnoEEDatos.clsRecordset

        On Error GoTo L0

        rec = grdListaDinamica.DataSourceExt
        prvBlnEjecutarEntidadSeleccionada = False
        LLenarControles(rec)
        If DispararEntidadSeleccionada Then RaiseEvent EntidadSeleccionada()
        RemoverGrillaDinamica()

L0:
        rec = Nothing

        prvBlnEjecutarEntidadSeleccionada = True

    End Sub

    ''' <summary>
    ''' Keyboard in the grid: Tab goes to the list button, Enter accepts the row, and Escape returns
    ''' to the box that holds the search text and closes the grid. Any other key feeds the
    ''' incremental search.
    ''' </summary>
    Private Sub grdListaDinamica_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdListaDinamica.KeyDown
        Dim rec As UnoEEDatos.clsRecordset
        Dim intRowBuscar As Integer

        On Error GoTo L0

        Select Case e.KeyCode

            Case Is = System.Windows.Forms.Keys.Tab
                cmdLista.Focus()
                e.Handled = True

            Case Is = System.Windows.Forms.Keys.Enter
                rec = grdListaDinamica.DataSourceExt
                LLenarControles(rec)
                RemoverGrillaDinamica()
                If DispararEntidadSeleccionada Then
                    RaiseEvent EntidadSeleccionada()
                End If
            Case Is = System.Windows.Forms.Keys.Escape
                If Not GblEsBlanco(txtID.Text) And GblEsBlanco(txtDesc.Text) Then
                    ' Leave and LostFocus are detached before focus moves, so leaving the grid
                    ' here does not accept a row.
                    RemoveHandler grdListaDinamica.Leave, AddressOf grdListaDinamica_Leave
                    RemoveHandler grdListaDinamica.LostFocus, AddressOf grdListaDinamica_LostFocus

                    txtID.Focus()
                Else
                    If Not GblEsBlanco(txtDesc.Text) And GblEsBlanco(txtID.Text) Then
                        txtDesc.Focus()
                    End If

                End If
                RemoverGrillaDinamica()
            Case Else

                ' The timer clears the search buffer on its next tick, so keys typed close
                ' together extend one search. SeleccionarDato returns a one-based row: a result of
                ' 3 selects row index 2 and scrolls it to the top.
                Timer.Enabled = True
                rec = grdListaDinamica.DataSourceExt
                intRowBuscar = ModEntidad.SeleccionarDato(CInt(e.KeyCode), rec.Fields(CInt(m_NumParametroId), False).Name, ModEntidad.pubStrBusca, rec)
                grdListaDinamica.Rows(intRowBuscar - 1).Selected = True
                grdListaDinamica.FirstDisplayedScrollingRowIndex = intRowBuscar - 1

        End Select

L0:
        rec = Nothing

    End Sub

    ''' <summary>
    ''' One-shot: clears the shared search buffer and stops itself; the grid's KeyDown starts it
    ''' again.
    ''' </summary>
    Private Sub Timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer.Tick
        ModEntidad.pubStrBusca = ""
        Timer.Enabled = False

    End Sub

#Region "Implementación de métodos usados por el diseñador"
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden),
    System.ComponentModel.Browsable(False)>
    Public Property Container() As Object
        Get
            Return Me.Parent
        End Get
        Set(value As Object)
            Me.Parent = value
        End Set
    End Property
    ''' <summary>
    ''' ID is written first: its setter makes txtID_TextChanged clear the description and Rowid, and
    ''' raise LimpioEntidad when the code was not already empty. Desc and Rowid are then set blank
    ''' in any case, and prvBlnHayCambio ends False.
    ''' </summary>
    Public Sub Clear()

        ID = ""
        Desc = ""
        Rowid = 0

    End Sub
    ''' <summary>
    ''' An argument left as Nothing keeps the current value. Each value goes through the Vb6
    ''' position properties, so it is converted by the ModGenerales helpers rather than taken as
    ''' pixels. Move does exactly the same.
    ''' </summary>
    Public Sub MoveVb6(ByRef Left As Object, Optional ByRef Top As Object = Nothing, Optional ByRef Width As Object = Nothing, Optional ByRef Height As Object = Nothing)

        LeftVb6 = IIf(Left IsNot Nothing, CSng(Left), CSng(LeftVb6))
        TopVb6 = IIf(Top IsNot Nothing, CSng(Top), CSng(TopVb6))
        WidthVb6 = IIf(Width IsNot Nothing, CSng(Width), CSng(WidthVb6))
        HeightVb6 = IIf(Height IsNot Nothing, CSng(Height), CSng(HeightVb6))

    End Sub
    Public Sub Move(ByRef Left As Object, Optional ByRef Top As Object = Nothing, Optional ByRef Width As Object = Nothing, Optional ByRef Height As Object = Nothing)

        LeftVb6 = IIf(Left IsNot Nothing, CSng(Left), CSng(LeftVb6))
        TopVb6 = IIf(Top IsNot Nothing, CSng(Top), CSng(TopVb6))
        WidthVb6 = IIf(Width IsNot Nothing, CSng(Width), CSng(WidthVb6))
        HeightVb6 = IIf(Height IsNot Nothing, CSng(Height), CSng(HeightVb6))

    End Sub
#End Region

    ''' <summary>
    ''' Asks the host with query type 0. Only when exactly one record comes back does it write ID,
    ''' Rowid and Desc from it and mark them as written by code. Desc is written last so that the ID
    ''' write does not clear it, and errors are skipped.
    ''' </summary>
    Public Sub CargarUnicaEntidad()

        On Error Resume Next

        RepairParent()
        RaiseEvent ConsultarEntidad(CShort(0))

        If GblEsValidoRecordSet(AdoRecordset) Then
            If AdoRecordset.RecordCount(False) = 1 Then

                Me.Clear()

                Me.ID = CStr(AdoRecordset.Fields(CInt(m_NumParametroId), False).Value)
                Me.Rowid = CInt(IIf(m_NumParametroRowid < 0, 0, AdoRecordset.Fields(CInt(m_NumParametroRowid), False).Value))
                Me.Desc = CStr(AdoRecordset.Fields(CInt(m_NumParametroDesc), False).Value)
                prvBlnHayCambio = False

            End If

        End If

    End Sub

    ''' <summary>
    ''' Looks up whatever is already in the boxes or in Rowid, and does nothing when all three are
    ''' empty. prvHayCambioClick stays True during DisplayGrillaForma, so the fill does not raise
    ''' LimpioEntidad.
    ''' </summary>
    Public Sub LlenarAutomaticamente()

        If GblEsBlanco(Me.txtID.Text) And GblEsBlanco(Me.txtDesc.Text) And Me.Rowid = 0 Then
            Exit Sub
        End If

        RepairParent()
        RaiseEvent ConsultarEntidad(CShort(2))

        prvHayCambioClick = True

        DisplayGrillaForma()

        prvHayCambioClick = False

        prvBlnHayCambio = False

    End Sub

    Public Function ObtenerVersion() As String
        'Permite devolver el numero de versión del usercontrol
        On Error GoTo L0

        ObtenerVersion = My.Application.Info.Version.Major & "." &
                         My.Application.Info.Version.Minor & "." &
                         My.Application.Info.Version.Revision

L0:
    End Function

    ''' <summary>
    ''' Returns the child control that matches the enum value, or Nothing for any other value.
    ''' </summary>
    Public Function ObtenerControl(ByRef intControl As EnumControlEntidad) As Object

        Select Case intControl
            Case EnumControlEntidad.EnumControlEntidadBoton
                ObtenerControl = cmdEntidad
            Case EnumControlEntidad.EnumControlEntidadTextID
                ObtenerControl = txtID
            Case EnumControlEntidad.EnumControlEntidadTextDesc
                ObtenerControl = txtDesc
            Case EnumControlEntidad.EnumControlEntidadCmdLista
                ObtenerControl = cmdLista
            Case Else

        End Select
    End Function

    ''' <summary>
    ''' An invalid recordset sets prvNoExisteEntidad and raises EntidadNoExiste, and exactly one
    ''' record fills the boxes. With more records, frmEntidadVb6 is shown modally over the parent
    ''' form; prvBlnGrillaFormaVisible blocks a second picker while ShowDialog is still running.
    ''' </summary>
    Private Sub DisplayGrillaForma()

        Dim blnDisparar As Boolean
        Dim frm As frmEntidadVb6

        On Error Resume Next

        If Not GblEsValidoRecordSet(AdoRecordset) Then

            prvNoExisteEntidad = True

            RaiseEvent EntidadNoExiste()

        Else

            prvNoExisteEntidad = False

            blnDisparar = DispararEntidadSeleccionada

            If AdoRecordset.RecordCount(False) = 1 Then

                LLenarControles(AdoRecordset)

                If blnDisparar Then
                    RaiseEvent EntidadSeleccionada()
                End If

            Else
                If Not prvBlnGrillaFormaVisible Then
                    prvBlnGrillaFormaVisible = True

                    frm = New frmEntidadVb6

                    'Asignación del recordset al formulario de ayuda
                    frm.pubAdoRecordset = AdoRecordset
                    ' An empty title is replaced from cmdEntidad.Text through
                    ' ModEntidad.TituloForma and kept for later pickers.
                    If StrComp(m_Titulo, "", vbBinaryCompare) = 0 Then
                        m_Titulo = ModEntidad.TituloForma(cmdEntidad.Text)
                    End If
                    frm.Text = m_Titulo

                    'Se definen los parametros que se enviaran al formulario de diferentes 
                    'niveles para que puedan ser leidos
                    frm.pubIntNumParametroId = m_NumParametroId

                    'Cargar Grilla
                    frm.CargarTDBGrid()
                    ' Column 1 is sorted by OrdenInicial before the form is sized.
                    frm.OrdenaColumna(1, OrdenInicial)

                    'Calcula el tamaño de la grilla
                    RecalcularTamanoForma(frm)

                    ' ShowDialog blocks until the picker closes; only then is the guard lowered.
                    frm.ShowDialog(Me.ParentForm)

                    prvBlnGrillaFormaVisible = False

                    ' When pubBlnAceptarCancelar is True, Cancelar is raised and the boxes are
                    ' left untouched; otherwise the boxes are filled from the current record of
                    ' AdoRecordset.
                    If frm.pubBlnAceptarCancelar Then

                        prvBlnEjecutoDescLostFocus = True

                        RaiseEvent Cancelar()

                    Else

                        LLenarControles(AdoRecordset)

                        If blnDisparar Then
                            RaiseEvent EntidadSeleccionada()
                        End If

                    End If
                    ' The form is closed and disposed only after its result has been read.
                    frm.Close()
                    frm.Dispose()
                    frm = Nothing


                    ' The recordset is released after the picker, so the next lookup depends on a
                    ' new assignment in ConsultarEntidad.
                    AdoRecordset = Nothing

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Sizes the picker from its grid. Column 0 is left out; each other column takes its preferred
    ''' width, plus 50 when the grid has two columns, capped at 140 pixels, and that width becomes
    ''' its minimum. Two columns with a preferred width of 90 give 140 and a form width of 193.
    ''' </summary>
    Private Sub RecalcularTamanoForma(ByRef frm As frmEntidadVb6)

        Dim curTamano As Long = 0
        Dim intMaximoAncho As Double
        Dim intMaximoAltura As Integer
        Dim intTamanoTitulo As Integer
        Dim k As Integer

        With frm

            intMaximoAncho = Len(DateValue("12/12/1999")) + 10

            For k = 1 To .TDBGrid.Columns.Count - 1
                Select Case AdoRecordset.Fields(.TDBGrid.Columns(k).Name, False).Type
                    Case System.Data.DbType.Date, System.Data.DbType.DateTime, System.Data.DbType.Time
                        .TDBGrid.Columns(k).Width = intMaximoAncho
                End Select

                If .TDBGrid.Columns.Count = 2 Then
                    .TDBGrid.Columns(k).Width = .TDBGrid.Columns(k).GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, True) + 50
                Else
                    .TDBGrid.Columns(k).Width = .TDBGrid.Columns(k).GetPreferredWidth(DataGridViewAutoSizeColumnMode.AllCells, True)
                End If

                'No sea tan anchas las columnas por texto
                If .TDBGrid.Columns(k).Width > 140 Then
                    .TDBGrid.Columns(k).Width = 140
                End If
                curTamano = curTamano + .TDBGrid.Columns(k).Width
                intTamanoTitulo = intTamanoTitulo + (Len(.TDBGrid.Columns.Item(k).Name) * 8)

                ' Fixing the minimum at the computed width keeps the columns from shrinking below
                ' it.
                .TDBGrid.Columns(k).MinimumWidth = .TDBGrid.Columns(k).Width

            Next k

            ' The form is as wide as the columns plus 53 (two-column grid) or 68 pixels, and no
            ' wider than the primary screen minus 10.
            If Screen.PrimaryScreen.Bounds.Width > curTamano Then
                If .TDBGrid.Columns.Count = 2 Then 'Para que no aparezca el estrechamiento de la escala
                    .Width = curTamano + 53
                Else
                    .Width = curTamano + 68
                End If
            Else
                .Width = Screen.PrimaryScreen.Bounds.Width - 10
            End If

            'Calcula Altura
            If Not AdoRecordset.RecordCount(False) < 21 Then 'la longitud de 20 registros
                intMaximoAltura = 321
            Else
                intMaximoAltura = 15.3 * (AdoRecordset.RecordCount(False) + 1)
            End If

            If intMaximoAltura + 200 >= Screen.PrimaryScreen.Bounds.Height Then
                intMaximoAltura = Screen.PrimaryScreen.Bounds.Height - 200
                .Height = intMaximoAltura + 80
            Else
                .Height = intMaximoAltura + 136
            End If

        End With

    End Sub

    ''' <summary>
    ''' Narrows the recordset in place by the typed prefix: the ID when it has text, otherwise the
    ''' description. One match fills the boxes and several build the floating grid; a filter that
    ''' leaves the recordset invalid raises EntidadNoExiste. Both callers pass AdoRecordset, so the
    ''' grid shows the filtered rows.
    ''' </summary>
    Private Sub DisplayGrillaLista(ByRef rec As UnoEEDatos.clsRecordset)


        Dim blnDisparar As Boolean

        On Error Resume Next

        If Not GblEsValidoRecordSet(rec) Then
            prvNoExisteEntidad = True
            RaiseEvent EntidadNoExiste()
        Else
            prvNoExisteEntidad = False
            If Not GblEsBlanco(txtID.Text) Then
                rec.Filter(False) = rec.Fields(CInt(m_NumParametroId), False).Name & " like '" & Replace(Trim(txtID.Text), "'", "''") & "%'"
            Else
                If Not GblEsBlanco(txtDesc.Text) Then
                    rec.Filter(False) = rec.Fields(CInt(m_NumParametroDesc), False).Name & " like '" & Replace(Trim(txtDesc.Text), "'", "''") & "%'"
                End If
            End If
            blnDisparar = DispararEntidadSeleccionada
            If GblEsValidoRecordSet(rec) Then
                If rec.RecordCount(False) = 1 Then
                    LLenarControles(rec)


                    If blnDisparar Then
                        RaiseEvent EntidadSeleccionada()
                    End If
                Else
                    prvPerdioFocoControl = True
                    grdListaDinamica = CType(CrearGrdListaDinamica(), UnoeeDataGridView)
                    prvGrdListaVisible = Not grdListaDinamica Is Nothing
                End If
            Else
                prvNoExisteEntidad = True
                RaiseEvent EntidadNoExiste()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Copies the current record into the boxes: Clear, then ID, Desc and Rowid. prvHayCambioClick
    ''' suppresses LimpioEntidad, and DispararEntidadSeleccionada is off so the Desc write does not
    ''' raise EntidadSeleccionada; callers raise it themselves. Values are trimmed, and an invalid
    ''' recordset leaves the boxes as they were.
    ''' </summary>
    Private Sub LLenarControles(ByRef rec As UnoEEDatos.clsRecordset)
        Dim blnDisparar As Boolean
        On Error Resume Next
        If GblEsValidoRecordSet(rec) Then

            blnDisparar = DispararEntidadSeleccionada
            DispararEntidadSeleccionada = False
            Clear()
            prvHayCambioClick = True

            ID = Trim(CStr(rec.Fields(CInt(m_NumParametroId), False).Value))
            Desc = Trim(CStr(rec.Fields(CInt(m_NumParametroDesc), False).Value))

            ' Rowid is written last because the ID write resets it to 0 through txtID_TextChanged.
            If m_NumParametroRowid < 0 Then
                Rowid = 0
            Else
                Rowid = CInt(rec.Fields(CInt(m_NumParametroRowid), False).Value)
            End If

            prvHayCambioClick = False
            DispararEntidadSeleccionada = blnDisparar


        End If


    End Sub

    ''' <summary>
    ''' On two levels, txtDesc moves under txtID and the label under the button: with txtID Top 0
    ''' and Height 20, txtDesc.Top is 23 and the control's height is 20 + 1 + 20 + 3.33, stored as
    ''' 44. On one level, the boxes are set side by side only while prvBlnHayCambio is True, and the
    ''' height becomes one line.
    ''' </summary>
    Private Sub MoverDescripcion(ByRef blnEstado As Boolean)

        If blnEstado Then

            txtDesc.Left = txtID.Left
            txtDesc.Top = txtID.Top + txtID.Height + 2.66
            lblDesc.Left = cmdEntidad.Left
            lblDesc.Top = txtDesc.Top + 2
            lblDesc.Text = TituloLbl
            Height = txtID.Height + 1 + txtDesc.Height + 3.33

        Else

            If prvBlnHayCambio Then
                txtDesc.Left = txtID.Left + txtID.Width + 5
                txtDesc.Top = txtID.Top
                lblDesc.Top = cmdEntidad.Top
                lblDesc.Text = " "
            End If
            Height = txtID.Height + 1

        End If
    End Sub

    ''' <summary>
    ''' With the grid open, this detaches its Leave and LostFocus handlers, removes it from
    ''' pubParent and disposes it through BeginInvoke, so disposal runs after the current event
    ''' handler returns. Focus then goes to the list button and TAB moves past it when a code is
    ''' present; otherwise focus goes back to txtID.
    ''' </summary>
    Private Sub RemoverGrillaDinamica()

        Dim ctl As Object

        If prvGrdListaVisible Then
            RemoveHandler grdListaDinamica.Leave, AddressOf grdListaDinamica_Leave
            RemoveHandler grdListaDinamica.LostFocus, AddressOf grdListaDinamica_LostFocus

            pubParent.Controls.Remove(grdListaDinamica)
            Dim grdRemovida As UnoeeDataGridView = grdListaDinamica
            Me.BeginInvoke(New MethodInvoker(AddressOf grdRemovida.Dispose))
            prvGrdListaVisible = False
            prvGrdListaSeleccionada = False
            If Not GblEsBlanco(txtID.Text) Then
                GblColocarFocoControl(cmdLista)
                System.Windows.Forms.SendKeys.Send("{TAB}")
            Else
                GblColocarFocoControl(txtID)
            End If

        End If

        ' The button named by prvStrCtlDefault is made Default again, and any error during this
        ' scan is ignored.
        If Not IsNothing(pubParent) Then
            Try
                For Each ctl In pubParent

                    If (StrComp(UCase(Trim(CStr(ctl.Name))), UCase(Trim(prvStrCtlDefault)), CompareMethod.Binary) = 0) And TypeOf ctl Is Button Then

                        ctl.Default = True

                    End If

                Next
            Catch ex As Exception

            End Try
        End If

        ctl = Nothing

    End Sub

    ''' <summary>
    ''' Rebinds the existing grid to rec and repositions it; the TextChanged handlers use this to
    ''' refilter an open grid as the user types.
    ''' </summary>
    Private Sub LLenarGrdListaDinamica(ByRef rec As UnoEEDatos.clsRecordset)

        Dim Propiedades As PROPIEDADESGRILLAVb6
        With Propiedades
            .Alinear = m_Alinear
            .DosNIveles = m_DosNiveles
            .LeftUserControl = Me.Left
            .TopUserControl = Me.Top
            .usercontrol = Me
            .Width = m_WidthGrilla
            .WidthUserControl = Me.Width
            .ToolTipText = Me.m_ToolTipTextGrilla
            .TabIndex = Me.TabIndex
            .DataSource = rec
            .ctlCmd = Me.cmdEntidad
            .ctlId = Me.txtID
            .Parent = Me.pubParent

        End With

        LLenarGrillaLista(grdListaDinamica, Propiedades)

    End Sub

    ''' <summary>
    ''' Returns Nothing for an invalid recordset, and also for a single record after filling the
    ''' boxes and raising EntidadSeleccionada. Otherwise it builds a new grid over AdoRecordset.
    ''' </summary>
    Private Function CrearGrdListaDinamica()

        Dim Propiedades As PROPIEDADESGRILLAVb6
        If GblEsValidoRecordSet(AdoRecordset) Then
            If AdoRecordset.RecordCount(False) = 1 Then
                LLenarControles(AdoRecordset)
                If DispararEntidadSeleccionada Then RaiseEvent EntidadSeleccionada()
                Return Nothing
            Else
                With Propiedades

                    .Alinear = m_Alinear
                    .DosNIveles = m_DosNiveles
                    .LeftUserControl = Me.Left
                    .TopUserControl = Me.Top
                    .usercontrol = Me
                    .EstadoVisible = False
                    .Width = m_WidthGrilla
                    .WidthUserControl = Me.Width
                    .ToolTipText = Me.m_ToolTipTextGrilla
                    .TabIndex = Me.TabIndex
                    .Parent = Me.pubParent
                    .ctlCmd = Me.cmdEntidad
                    .ctlId = Me.txtID
                    .DataSource = AdoRecordset
                    .Font = Me.Font
                End With

                Return CrearYConfigurarGrilla(Propiedades)

            End If
        Else
            Return Nothing
        End If
    End Function



#Region "Propiedades utilizadas para implementar la estructura de FLEXGrid en el Control de Entidad"

    ''' <summary>
    ''' Snapshot of layout and data handed to the grid builders. Parent is the container the grid is
    ''' added to, and TopUserControl and LeftUserControl start in the coordinates of Me.Parent.
    ''' </summary>
    Public Structure PROPIEDADESGRILLAVb6
        Public Alinear As ctlEntidad.EnumAlinearGrilla
        Public DataSource As UnoEEDatos.clsRecordset
        Public EstadoVisible As Boolean
        Public Parent As Object
        Public Width As Integer
        Public ToolTipText As String
        Public ctlCmd As Control
        Public ctlId As Control
        Public LeftUserControl As Integer
        Public WidthUserControl As Integer
        Public usercontrol As Object
        Public TopUserControl As Integer
        Public DosNIveles As Boolean
        Public TabIndex As Short
        Public Font As System.Drawing.Font
    End Structure

    ''' <summary>
    ''' Creates the grid on Propiedades.Parent as read-only, full-row and without headers, hidden
    ''' while it is bound and positioned, then auto-sized and shown. The search buffer is reset for
    ''' the new list, and on error the partly built grid is still returned.
    ''' </summary>
    Public Function CrearYConfigurarGrilla(ByRef Propiedades As PROPIEDADESGRILLAVb6) As UnoeeDataGridView

        On Error GoTo L0

        ModEntidad.pubStrBusca = ""

        ' This local grid shadows the field; the caller assigns the returned grid to
        ' grdListaDinamica.
        Dim grdListaDinamica As UnoeeDataGridView = New UnoeeDataGridView

        Propiedades.Parent.Controls.Add(grdListaDinamica)

        With grdListaDinamica
            .TabStop = False
            .TabIndex = Propiedades.TabIndex + 1
            .RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
            .BringToFront()

            .AllowUserToResizeColumns = False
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
            .Visible = False
        End With

        LLenarGrillaLista(grdListaDinamica, Propiedades)

        With grdListaDinamica

            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            .Visible = True

        End With

L0:

        Return grdListaDinamica

    End Function

    ''' <summary>
    ''' Binds through DataSourceExt, positions the grid, then hides column 0, which holds the Rowid
    ''' under the default NumParametroRowid of 0.
    ''' </summary>
    Public Sub LLenarGrillaLista(ByRef grd As UnoeeDataGridView, ByRef Propiedades As PROPIEDADESGRILLAVb6)

        With grd
            .DataSourceExt = Propiedades.DataSource

            PosicionControlGrilla(grd, Propiedades)

            .Columns(0).Visible = False

        End With

    End Sub
    ''' <summary>
    ''' Converts the control's position into the coordinates of Propiedades.Parent by adding each
    ''' container's offset while walking up. A control at (10, 20) inside a panel at (100, 50) on
    ''' that form gives (110, 70).
    ''' </summary>
    Private Sub PosicionControlGrilla(ByRef grd As UnoeeDataGridView, ByRef Propiedades As PROPIEDADESGRILLAVb6)

        'Posicionamiento de la grilla

        Try

            'Determinación de las posiciones Tops y Lefts generales
            Dim Top As Short = Propiedades.TopUserControl
            Dim Left As Short = Propiedades.LeftUserControl
            Dim newparent As Object = Propiedades.Parent
            Dim Parent As Object = Me.Parent

            While Propiedades.Parent IsNot Parent

                Top = Top + Parent.Top
                Left = Left + Parent.Left
                Parent = Parent.Parent
                Propiedades.LeftUserControl = Left
                Propiedades.TopUserControl = Top

            End While

            With grd

                If Propiedades.Alinear = ctlEntidad.EnumAlinearGrilla.EnumAlinearAlBoton Then
                    .Left = Propiedades.LeftUserControl
                Else
                    .Left = Propiedades.LeftUserControl + Propiedades.ctlId.Left
                End If

                ' Height is one row per record plus 5, at most 102: rows of 22 pixels and 3
                ' records give 71.
                Dim NuevaAltura As Long = (.Rows(0).Height * (Propiedades.DataSource.RecordCount(False) + 0) + 5)
                If NuevaAltura < 102 Then
                    .Height = CInt(NuevaAltura)
                Else
                    .Height = 102

                End If


                'El Width de la grilla debe ser el establecido por la propiedad o el ancho del control usercontrol menos el ancho del CommandButton
                If Propiedades.Width <> 0 Then
                    .Width = Propiedades.Width
                Else
                    .Width = CalcularTamanoGrilla(grd)
                    ' A computed width that runs past the parent's right edge falls back to the
                    ' control's width, less txtID.Left when the grid is aligned to the code.
                    If .Width + .Left > Propiedades.Parent.Width Then
                        .Width = IIf(Propiedades.Alinear = ctlEntidad.EnumAlinearGrilla.EnumAlinearAlBoton, Propiedades.WidthUserControl, Propiedades.WidthUserControl - Propiedades.ctlId.Left)
                    End If
                End If

                'Si no cabe se muestra arriba del control usercontrol
                If (Propiedades.TopUserControl + .Height) > Propiedades.Parent.Height Then
                    ' When the grid does not fit below, a one-level control shows it above, at its
                    ' Top minus txtID.Height minus 80; a two-level control keeps it below.
                    If Propiedades.DosNIveles Then
                        .Top = Propiedades.TopUserControl + Propiedades.ctlId.Height
                    Else
                        .Top = Propiedades.TopUserControl - Propiedades.ctlId.Height - 80
                    End If
                Else
                    .Top = Propiedades.TopUserControl + Propiedades.ctlId.Height
                End If

            End With

        Catch ex As Exception

            Exit Sub

        End Try
    End Sub

    ''' <summary>
    ''' Sums the widths of all columns except the hidden first one and adds 3: columns of 60 and 120
    ''' give 183.
    ''' </summary>
    Private Function CalcularTamanoGrilla(ByRef grd As UnoeeDataGridView) As Long

        Dim i As Integer
        Dim lngAnchoGrilla As Long

        With grd
            For i = 1 To .Columns.Count - 1
                lngAnchoGrilla = lngAnchoGrilla + .Columns(i).Width
            Next
        End With
        Return lngAnchoGrilla + 3

    End Function

    ''' <summary>
    ''' Compares the names of ActiveControl and ctl through GblCadenasIguales; an error, such as
    ''' having no active control, returns False.
    ''' </summary>
    Private Function TieneFoco(ByRef ctl As Object) As Boolean

        Dim Control As Object

        On Error GoTo L0

        Control = ctl.Parent

        TieneFoco = GblCadenasIguales(Me.ActiveControl.Name, CStr(ctl.Name))

L0:

    End Function

#End Region

#Region "Variables internas del usercontrol que se usan para compartir informacion con la UNOEE"
    Public Property PubStrPropAuxiliar() As String
        Get
            PubStrPropAuxiliar = m_StrPropAuxiliar
        End Get
        Set(ByVal Value As String)
            m_StrPropAuxiliar = Value
        End Set
    End Property
    '
    Public Property pubIntOtraCia() As String
        Get
            pubIntOtraCia = CStr(m_IntOtraCia)
        End Get
        Set(ByVal Value As String)
            m_IntOtraCia = CShort(Value)
        End Set
    End Property

    ''' <summary>
    ''' The text is kept in prvStrTooltip in both branches, but it is applied to the control only
    ''' when a tooltip component is passed.
    ''' </summary>
    Public Property ToolTipText(Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(ByVal Value As String)

            If Not pToolTip Is Nothing Then
                prvStrTooltip = Value
                pToolTip.SetToolTip(Me, Value)
            Else
                prvStrTooltip = Value
            End If

        End Set
    End Property

#End Region

    ''' <summary>
    ''' Selects the control and then txtID, so the caret lands in the code box; Focus does the same.
    ''' </summary>
    Public Sub SetFocus()
        Me.Select()
        txtID.Select()
    End Sub
    Public Sub Focus()
        Me.Select()
        txtID.Select()
    End Sub

    ''' <summary>
    ''' Reports only txtID's focus, not the description box or the buttons.
    ''' </summary>
    Public Function ContainFocus() As Boolean
        Return txtID.ContainsFocus
    End Function

    Private Sub ctlEntidadVb6_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown

        ' Mouse events are re-raised with the button and shift codes from ModGenerales and the
        ' pixel coordinates.
        RaiseEvent MouseDown_Vb6(ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)

    End Sub
    Private Sub ctlEntidadVb6_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove

        RaiseEvent MouseMove_Vb6(ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)


    End Sub

    Private Sub ctlEntidadVb6_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp

        RaiseEvent MouseUp_vb6(ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)

    End Sub

    Private Sub ctlEntidadVb6_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown

        RaiseEvent KeyDown_vb6(e.KeyCode, ModGenerales.EquivShiftConstants(Control.ModifierKeys))



    End Sub

    Private Sub ctlEntidadVb6_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress

        ' A handler that sets KeyAscii to 0 drops the key; another value changes the typed character.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        ModGenerales.DevolverKeyAscii(e, KeyAscii)

    End Sub

    Private Sub ctlEntidadVb6_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DoubleClick
        RaiseEvent DblClick_vb6()
    End Sub

    ''' <summary>
    ''' Escape in the ID box gets the same handling as in the grid: the grid's Leave and LostFocus
    ''' are detached before focus moves, then the grid is closed. Tab and Enter take no action here.
    ''' </summary>
    Private Sub txtID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtID.KeyDown

        On Error GoTo L0

        prvBlnEjecutoLostFocus = False

        Select Case e.KeyCode
            Case Is = System.Windows.Forms.Keys.Tab
                'predeterver d ebe colocarlo segun el captur
            Case Is = System.Windows.Forms.Keys.Enter

            Case Is = System.Windows.Forms.Keys.Escape
                If Not GblEsBlanco(txtID.Text) And GblEsBlanco(txtDesc.Text) Then
                    RemoveHandler grdListaDinamica.Leave, AddressOf grdListaDinamica_Leave
                    RemoveHandler grdListaDinamica.LostFocus, AddressOf grdListaDinamica_LostFocus

                    txtID.Focus()
                Else
                    If Not GblEsBlanco(txtDesc.Text) And GblEsBlanco(txtID.Text) Then
                        txtDesc.Focus()

                    End If
                End If
                RemoverGrillaDinamica()
        End Select

L0:
    End Sub

    ''' <summary>
    ''' Marks the grid as visited, which enables the first acceptance branch of
    ''' grdListaDinamica_Leave.
    ''' </summary>
    Private Sub grdListaDinamica_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdListaDinamica.Validated

        prvBlnCountListVisual = True

    End Sub

    ''' <summary>
    ''' ID lookup run from txtID_LostFocus or the control's Leave. With ForzarExista, an edited
    ''' non-blank code is searched through the grid when the list button is shown, or through
    ''' DisplayGrillaForma with query type 1 otherwise. Without ForzarExista, it asks with query
    ''' type 2. LostFocusId fires unless an error skips it, and L0 restores the cursor either way.
    ''' </summary>
    Private Function ValidarYSeleccionarEntidad()

        Dim rec As UnoEEDatos.clsRecordset
        Dim bln As Boolean

        On Error GoTo L0

        GblIconWaitExt()

        bln = True

        RaiseEvent ControlActivo(bln)

        If bln Then

            If Me.ForzarExista Then

                If prvBlnHayCambio And Not GblEsBlanco(Me.ID) Then

                    If cmdLista.Visible Then

                        If Not prvGrdListaVisible Then

                            If Not GblExisteModalCargadaDiferenteAParent(Me.ParentForm) Then

                                RepairParent()
                                RaiseEvent ConsultarEntidad(CShort(0))

                                ' Set before DisplayGrillaLista, so the focus moves it causes do
                                ' not start another lookup.
                                prvBlnEjecutoBucarEntidad = True

                                DisplayGrillaLista(AdoRecordset)
                                prvBlnCountListVisual = False
                                prvGrdListaSeleccionada = True
                                grdListaDinamica.Focus()

                            End If
                        Else
                            ' With the grid already open, its current row is accepted and the grid
                            ' is closed if only one row is visible; with no valid data behind the
                            ' grid, EntidadNoExiste is raised and focus stays in txtID.
                            rec = grdListaDinamica.DataSourceExt
                            If GblEsValidoRecordSet(rec) Then
                                LLenarControles(rec)

                                If grdListaDinamica.Rows.GetRowCount(DataGridViewElementStates.Visible) = 1 Then RemoverGrillaDinamica()

                                If DispararEntidadSeleccionada Then RaiseEvent EntidadSeleccionada()

                            Else
                                prvPerdioFocoControl = True
                                RaiseEvent EntidadNoExiste()
                                txtID.Focus()
                                prvPerdioFocoControl = False
                            End If
                        End If
                    Else
                        RepairParent()
                        RaiseEvent ConsultarEntidad(CShort(1))
                        prvBlnEjecutoBucarEntidad = True
                        DisplayGrillaForma()
                    End If

                    ' An unknown code is cleared and focus stays in txtID. A found code with an
                    ' empty, visible description also keeps focus in txtID unless the list is in
                    ' use. Otherwise TAB moves on from the list button or the description box when
                    ' either still has focus.
                    If prvNoExisteEntidad Then
                        txtID.Text() = ""
                        GblColocarFocoControl(Me.txtID)
                        prvNoExisteEntidad = False
                    Else
                        If GblEsBlanco(Desc) And m_VisibleDesc Then

                            If Not cmdLista.Visible Then
                                GblColocarFocoControl(Me.txtID)
                            End If

                        Else

                            If cmdLista.Visible And cmdLista.Focused Then
                                If Not GblColocarFocoControl(txtDesc) Then System.Windows.Forms.SendKeys.Send("{TAB}")

                            End If

                            If txtDesc.Visible And txtDesc.Focused Then
                                System.Windows.Forms.SendKeys.Send("{TAB}")

                            End If
                        End If
                    End If
                End If
            Else

                If prvBlnHayCambio And Not GblEsBlanco(Me.ID) Then
                    RepairParent()
                    RaiseEvent ConsultarEntidad(CShort(2))
                    DisplayGrillaForma()

                End If
            End If
        End If

        RaiseEvent LostFocusId()

L0:
        prvBlnEjecutoIdLostFocus = False
        rec = Nothing
        GblIconDefaultExt()
    End Function

    ''' <summary>
    ''' Escape is handled as in txtID_KeyDown. For any other key, while no grid is open, TAB is sent
    ''' once the code reaches MaxLength; with 3, the third character moves focus on and
    ''' txtID_LostFocus starts the lookup.
    ''' </summary>
    Private Sub txtID_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtID.KeyUp

        On Error GoTo L0

        prvBlnEjecutoLostFocus = False

        Select Case e.KeyCode
            Case Is = System.Windows.Forms.Keys.Tab
                'predeterver d ebe colocarlo segun el captur
            Case Is = System.Windows.Forms.Keys.Enter

            Case Is = System.Windows.Forms.Keys.Escape
                If Not GblEsBlanco(txtID.Text) And GblEsBlanco(txtDesc.Text) Then
                    RemoveHandler grdListaDinamica.Leave, AddressOf grdListaDinamica_Leave
                    RemoveHandler grdListaDinamica.LostFocus, AddressOf grdListaDinamica_LostFocus

                    txtID.Focus()
                Else
                    If Not GblEsBlanco(txtDesc.Text) And GblEsBlanco(txtID.Text) Then
                        txtDesc.Focus()

                    End If
                End If
                RemoverGrillaDinamica()
            Case Else
                'si después de teclear no esta visible la lista se conocera cuando alcanza el limite del texto
                'y mueve el foco de la entdiad.
                If Not prvGrdListaVisible Then
                    If txtID.MaxLength > 0 And Len(txtID.Text) = txtID.MaxLength Then
                        SendKeys.SendWait("{TAB}")
                    End If
                End If
        End Select

L0:

    End Sub

    ''' <summary>
    ''' Falls back to the parent form as the grid container. It is called before most
    ''' ConsultarEntidad raises, so the host handler and the grid code find a container in
    ''' pubParent.
    ''' </summary>
    Private Sub RepairParent()
        Try
            If pubParent Is Nothing Then
                pubParent = Me.ParentForm
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Grid alignment read by PosicionControlGrilla to choose the grid's left edge.
    ''' </summary>
    Public Enum EnumAlinearGrilla As Integer
        EnumAlinearAlBoton = 1
        EnumAlinearAlCodigo = 2
    End Enum

    ''' <summary>
    ''' Selector for ObtenerControl; any other value returns Nothing.
    ''' </summary>
    Public Enum EnumControlEntidad As Integer
        EnumControlEntidadBoton = 1
        EnumControlEntidadTextID = 2
        EnumControlEntidadTextDesc = 3
        EnumControlEntidadCmdLista = 4
    End Enum

    ''' <summary>
    ''' Passed as is to frmEntidadVb6.OrdenaColumna for the picker's initial sort.
    ''' </summary>
    Public Enum EnumOrdenInicial As Integer
        EnumOrdenDefault = 0
        EnumOrdenSpAsc = 1
        EnumOrdenSpDesc = 2
        EnumOrdenRecordsetAsc = 3
        EnumOrdenRecordsetDesc = 4
    End Enum
End Class
