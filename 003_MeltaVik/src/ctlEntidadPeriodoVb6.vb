' A user control pairs a masked text box for typing an entity identifier with a button that asks
' for a lookup, and it leaves the lookup itself to the host. It raises ConsultarEntidad with a
' query type and then reads pubRecEntidad, which a handler must set. DisplayControl then reports a
' missing entity, fills the box from a single record, or opens a selection dialog when there are
' several records. Every event is raised twice, once plain and once carrying Index for control
' arrays. The flags prvBlnHayCambio and prvHayCambioClick separate typed text from filled text,
' and they decide whether leaving the box queries and whether LimpioEntidad fires.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports UnoEE
Imports DevExpress.XtraGrid.Views.Grid


Public Class ctlEntidadPeriodoVb6
    Implements IControlVb6

    ''' <summary>
    ''' These defaults are assigned by UserControl_InitProperties and are used as fallbacks by
    ''' UserControl_ReadProperties.
    ''' </summary>
    Private Const m_def_ForzarExista As Boolean = True
    Private Const m_def_DispararLimpioEntidad As Boolean = True
    Private Const m_def_DispararEntidadSeleccionada As Boolean = True
    Private Const m_def_NumParametroId As Short = 1
    Private Const m_def_LeftId As Short = 80
    Private Const m_def_OrdenInicial As Short = 0
    Private Const m_def_widthCommand As Short = 80
    Private Const m_def_widthtxtId As Short = 80
    Private Const m_def_MaxLengthtxtId As Short = 7
    Private Const m_def_Titulo As String = "Consulta"

    ''' <summary>
    ''' A ConsultarEntidad handler is expected to assign this. DisplayControl validates it with
    ''' GblEsValidoRecordSet, counts its records, and reads field m_NumParametroId. Only the
    ''' multi-record dialog path sets it back to Nothing.
    ''' </summary>
    Public pubRecEntidad As UnoEEDatos.clsRecordset

    ''' <summary>
    ''' True when the text is treated as typed by the user since the last fill. The ID setter clears
    ''' it, TextChanged sets it again, and mskPeriodo_Leave queries only while it is True.
    ''' </summary>
    Dim prvBlnHayCambio As Boolean
    ''' <summary>
    ''' Set by DisplayControl when pubRecEntidad is not a valid recordset. mskPeriodo_Leave uses it
    ''' to put focus back in the box and then resets it.
    ''' </summary>
    Dim prvNoExisteEntidad As Boolean
    ''' <summary>
    ''' True only while code writes a filled value into the box, so that TextChanged does not raise
    ''' LimpioEntidad for it.
    ''' </summary>
    Dim prvHayCambioClick As Boolean

    ''' <summary>
    ''' Receives the HelpContextId of whichever child control last got focus.
    ''' </summary>
    Dim prvHelpContextId As Integer
    Dim prvLngIDAyuda As Long
    Dim prvIntIndex As Short

    Public Event Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Public Event Click_vb6()
    Public Event DblClick_vb6()
    Public Event LostFocusId()
    Public Event LimpioEntidad()
    Public Event EntidadNoExiste()
    Public Event EntidadSeleccionada()
    ''' <summary>
    ''' TipoDeConsulta is 0 from the button when ForzarExista is set and from CargarUnicaEntidad. It
    ''' is 1 from the button without ForzarExista and from Leave with ForzarExista. It is 2 from
    ''' Leave without ForzarExista and from LlenarAutomaticamente.
    ''' </summary>
    Public Event ConsultarEntidad(ByRef TipoDeConsulta As Short)
    ''' <summary>
    ''' Raised with True on leaving the text box; a handler that sets it to False skips the lookup
    ''' entirely.
    ''' </summary>
    Public Event ControlActivo(ByRef CausesValidation As Boolean)
    Public Event ChangeId()
    Public Event Cancelar()
    ''' <summary>
    ''' e.Cancel is passed ByRef from Validating, so a handler that sets Cancel stops validation of
    ''' this control.
    ''' </summary>
    Public Event Validate_vb6(ByRef Cancel As Boolean)
    'Paso 2 de NET: Se reemplazan los parámetros de eventos con byref, para luego poder accesarlos si se realizan cambios. Lo anterior
    'es para evitar que en VB.Net se pasen por ByVal y los cambios en estos parámetros se pierdan al regresar del evento
    Public Event ClickArray_vb6(ByRef Index As Short)
    Public Event DblClickArray_vb6(ByRef Index As Short)
    Public Event LostFocusIdArray_vb6(ByRef Index As Short)
    Public Event LimpioEntidadArray_vb6(ByRef Index As Short)
    Public Event EntidadNoExisteArray_vb6(ByRef Index As Short)
    Public Event EntidadSeleccionadaArray_vb6(ByRef Index As Short)
    Public Event ConsultarEntidadArray_vb6(ByRef Index As Short, ByRef TipoDeConsulta As Short)
    Public Event ControlActivoArray_vb6(ByRef Index As Short, ByRef CausesValidation As Boolean)
    Public Event ChangeIdArray_vb6(ByRef Index As Short)
    Public Event CancelarArray_vb6(ByRef Index As Short)

    ''' <summary>
    ''' Together with the Leave handler below, this keeps the button a tab stop only while focus is
    ''' inside this control.
    ''' </summary>
    Private Sub cmdEntidadPeriodo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Enter
        cmdEntidad.TabStop = True
    End Sub

    Private Sub cmdEntidadPeriodo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Leave
        cmdEntidad.TabStop = False
    End Sub

    ''' <summary>
    ''' InitProperties runs before ReadProperties, so any value ReadProperties resolves replaces the
    ''' InitProperties default.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Starting True means the first edit by the user does not pass through the LimpioEntidad
        ' branch of TextChanged, since nothing has been filled yet.
        prvBlnHayCambio = True
        UserControl_InitProperties()
        UserControl_ReadProperties()

    End Sub

    Private Sub UserControl_InitProperties()

        ' During construction the control has no Parent, so the Parent.Font lines fail. Resume
        ' Next skips them and the remaining defaults are still assigned.
        On Error Resume Next

        mskPeriodo.Font = Me.Parent.Font
        MyBase.Font = Me.Parent.Font
        cmdEntidad.Font = Me.Parent.Font
        m_Titulo = m_def_Titulo
        cmdEntidad.Width = m_def_widthCommand
        mskPeriodo.Width = m_def_widthtxtId
        mskPeriodo.AutoSize = False
        m_OrdenInicial = m_def_OrdenInicial
        m_LeftId = m_def_LeftId
        m_NumParametroId = m_def_NumParametroId
        m_DispararEntidadSeleccionada = m_def_DispararEntidadSeleccionada
        m_DispararLimpioEntidad = m_def_DispararLimpioEntidad
        m_ForzarExista = m_def_ForzarExista

    End Sub

    Private Sub UserControl_ReadProperties()

        ' Each IIf keeps the current property value when it converts to True and otherwise uses
        ' the default. A line whose value cannot convert is skipped by Resume Next.
        On Error Resume Next

        m_Titulo = IIf(Titulo, Titulo, m_def_Titulo)
        m_TipoDeEntidad = IIf(TipoDeEntidad, TipoDeEntidad, 0)
        ' Both branches yield True, so this line leaves the control enabled whatever Enabled held
        ' before.
        Enabled = IIf(Enabled, Enabled, True)
        TabStop = IIf(TabStop, TabStop, True)

        cmdEntidad.Font = Me.Parent.Font
        cmdEntidad.Text = IIf(CaptionCommand, CaptionCommand, "...")
        cmdEntidad.Width = IIf(WidthCommand, WidthCommand, m_def_widthCommand)
        cmdEntidad.HelpContextId = IIf(HelpContextIdCommand, HelpContextIdCommand, 0)
        cmdEntidad.Enabled = IIf(Enabled, Enabled, True)


        mskPeriodo.Font = Me.Parent.Font
        mskPeriodo.Width = IIf(WidthtxtId, WidthtxtId, m_def_widthtxtId)
        mskPeriodo.HelpContextId = IIf(HelpContextIdTxtId, HelpContextIdTxtId, 0)
        mskPeriodo.Enabled = IIf(Enabled, Enabled, True)
        ' When LeftId is 0 the text box keeps its designer Left.
        mskPeriodo.Left = IIf(LeftId, LeftId, mskPeriodo.Left)


        m_OrdenInicial = IIf(OrdenInicial, OrdenInicial, 0)
        m_LeftId = IIf(LeftId, LeftId, m_def_LeftId)
        m_NumParametroId = IIf(NumParametroId, NumParametroId, m_def_NumParametroId)
        m_DispararEntidadSeleccionada = IIf(DispararEntidadSeleccionada, DispararEntidadSeleccionada, m_def_DispararEntidadSeleccionada)
        m_DispararLimpioEntidad = IIf(DispararLimpioEntidad, DispararLimpioEntidad, m_def_DispararLimpioEntidad)
        m_ForzarExista = IIf(ForzarExista, ForzarExista, m_def_ForzarExista)

    End Sub
    Private Sub cmdEntidadPeriodo_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

        UserControl_Resize()

    End Sub

    ''' <summary>
    ''' Keeps the text box filling the space from its Left to the control's right edge.
    ''' </summary>
    Private Sub UserControl_Resize()

        'Salvar todo esto contra un evento de algun control
        'en el ucontrol
        On Error Resume Next

        ' The height is one pixel less than the control. For the width, take a control 200 wide
        ' with the box at Left 80 and Width 80: 80 + (200 - 160) = 120, so the box ends at 200.
        mskPeriodo.Height = Me.Height - 1
        mskPeriodo.Width = mskPeriodo.Width + (Me.Width - (mskPeriodo.Left + mskPeriodo.Width))

    End Sub

    ''' <summary>
    ''' The setter pushes one font to the base control, the button and the text box.
    ''' </summary>
    Public Overloads Property Font As Font Implements IControlVb6.Font
        Get
            Font = MyBase.Font
        End Get
        Set(ByVal Value As Font)
            MyBase.Font = Value
            cmdEntidad.Font = Value
            mskPeriodo.Font = Value
        End Set
    End Property

    Public Property ToolTipTextCommand() As String
        Get
            ToolTipTextCommand = ToolTip.GetToolTip(cmdEntidad)
        End Get
        Set(ByVal Value As String)
            ToolTip.SetToolTip(cmdEntidad, Value)
        End Set
    End Property

    Public Property ToolTipTextTxtID() As String
        Get
            ToolTipTextTxtID = ToolTip.GetToolTip(mskPeriodo)
        End Get
        Set(ByVal Value As String)
            ToolTip.SetToolTip(mskPeriodo, Value)
        End Set
    End Property

    Public Property MaxLengthtxtId() As Integer
        Get
            MaxLengthtxtId = mskPeriodo.MaxLength
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Resize runs after the change so the text box refits the space left next to the button.
    ''' </summary>
    Public Property WidthCommand() As Integer
        Get
            WidthCommand = cmdEntidad.Width()
        End Get
        Set(ByVal Value As Integer)
            cmdEntidad.Width = Value
            UserControl_Resize()
        End Set
    End Property

    ''' <summary>
    ''' The Resize call recomputes the width as the control width minus Left. With Left 80 and a
    ''' control 200 wide, setting 50 still ends at 120.
    ''' </summary>
    Public Property WidthtxtId() As Integer
        Get
            WidthtxtId = mskPeriodo.Width
        End Get
        Set(ByVal Value As Integer)
            mskPeriodo.Width = Value
            UserControl_Resize()
        End Set
    End Property

    Public Property HelpContextIdCommand() As Integer
        Get
            HelpContextIdCommand = cmdEntidad.HelpContextId
        End Get
        Set(ByVal Value As Integer)
            cmdEntidad.HelpContextId = Value
        End Set
    End Property

    Public Property HelpContextIdTxtId() As Integer
        Get
            HelpContextIdTxtId = CType(mskPeriodo.HelpContextId, Integer)
        End Get
        Set(ByVal Value As Integer)
            mskPeriodo.HelpContextId = Value
        End Set
    End Property

    Public Overloads Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
            cmdEntidad.Enabled = value
            mskPeriodo.Enabled = value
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

    Private m_Titulo As String
    Public Property Titulo() As String
        Get
            Titulo = m_Titulo
        End Get
        Set(ByVal value As String)
            m_Titulo = value
        End Set
    End Property

    Private m_Font As Font

    ''' <summary>
    ''' The getter trims. The setter clears prvBlnHayCambio first, so when the text actually
    ''' changes, TextChanged sets it back to True and can raise LimpioEntidad. Callers that fill the
    ''' box clear it again afterwards.
    ''' </summary>
    <Browsable(False)> Public Property ID() As String
        Get
            ID = Trim(mskPeriodo.Text)
        End Get
        Set(ByVal value As String)
            prvBlnHayCambio = False
            mskPeriodo.Text = value
        End Set
    End Property

    Private m_TipoDeEntidad As Short
    Public Property TipoDeEntidad() As Short
        Get
            TipoDeEntidad = m_TipoDeEntidad
        End Get
        Set(ByVal value As Short)
            m_TipoDeEntidad = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to the selection dialog as the initial sort for column 1.
    ''' </summary>
    Private m_OrdenInicial As ctlEntidadVb6.EnumOrdenInicial
    Public Property OrdenInicial() As ctlEntidadVb6.EnumOrdenInicial
        Get
            OrdenInicial = m_OrdenInicial
        End Get
        Set(ByVal value As ctlEntidadVb6.EnumOrdenInicial)
            m_OrdenInicial = value
        End Set
    End Property

    Public Property CaptionCommand() As String
        Get
            CaptionCommand = cmdEntidad.Text
        End Get
        Set(ByVal value As String)
            cmdEntidad.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The getter reads the text box position, not m_LeftId.
    ''' </summary>
    Private m_LeftId As Short
    Public Property LeftId() As Short
        Get
            LeftId = CType(mskPeriodo.Left, Short)
        End Get
        Set(ByVal value As Short)
            m_LeftId = value
            mskPeriodo.Left = value
            UserControl_Resize()
        End Set
    End Property

    ''' <summary>
    ''' Field index used to read the identifier from pubRecEntidad; it is also handed to the
    ''' selection dialog.
    ''' </summary>
    Private m_NumParametroId As Short
    Public Property NumParametroId() As Short
        Get
            NumParametroId = m_NumParametroId
        End Get
        Set(ByVal value As Short)
            m_NumParametroId = value
        End Set
    End Property

    ''' <summary>
    ''' LLenarControles sets this to False while it fills and restores it afterwards. DisplayControl
    ''' reads it beforehand.
    ''' </summary>
    Private m_DispararEntidadSeleccionada As Boolean
    <Browsable(False)> Public Property DispararEntidadSeleccionada() As Boolean
        Get
            DispararEntidadSeleccionada = m_DispararEntidadSeleccionada
        End Get
        Set(ByVal value As Boolean)
            m_DispararEntidadSeleccionada = value
        End Set
    End Property

    Private m_DispararLimpioEntidad As Boolean
    <Browsable(False)> Public Property DispararLimpioEntidad() As Boolean
        Get
            DispararLimpioEntidad = m_DispararLimpioEntidad
        End Get
        Set(ByVal value As Boolean)
            m_DispararLimpioEntidad = value
        End Set
    End Property

    ''' <summary>
    ''' Chooses which query types the button and Leave send; with it set, Leave also returns focus
    ''' when the entity is missing.
    ''' </summary>
    Private m_ForzarExista As Boolean
    <Browsable(False)> Public Property ForzarExista() As Boolean
        Get
            ForzarExista = m_ForzarExista
        End Get
        Set(ByVal value As Boolean)
            m_ForzarExista = value
        End Set
    End Property

    Public Overloads Property HelpContextId() As Long
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(ByVal value As Long)
            prvHelpContextId = value
        End Set
    End Property

    Public Overloads Property WhatsThisHelpID() As Long
        Get
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    ''' <summary>
    ''' Passed as the first argument of every Array event.
    ''' </summary>
    Public Overloads Property Index() As Short
        Get
            Index = prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Private Sub mskPeriodo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskPeriodo.Enter
        HelpContextId = mskPeriodo.HelpContextId
    End Sub

    ''' <summary>
    ''' The typed character is replaced by whatever ModEntidad.EsNumero returns for it.
    ''' </summary>
    Private Sub mskPeriodo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles mskPeriodo.KeyPress
        eventArgs.KeyChar = ModEntidad.EsNumero(eventArgs.KeyChar)

    End Sub

    Private Sub cmdEntidad_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEntidad.Enter
        HelpContextId = cmdEntidad.HelpContextId
    End Sub

    Private Sub mskPeriodo_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskPeriodo.TextChanged

        ' While the shared pubBlnEjecutarChangeMasked flag is True, text changes raise nothing and
        ' prvBlnHayCambio is not touched.
        If Not pubBlnEjecutarChangeMasked Then

            ' Only the first change after a code fill passes through here. LimpioEntidad is
            ' skipped while prvHayCambioClick marks a fill in progress, or when
            ' DispararLimpioEntidad is False.
            If Not prvBlnHayCambio Then
                prvBlnHayCambio = True
                If Not prvHayCambioClick And DispararLimpioEntidad Then
                    RaiseEvent LimpioEntidad()
                    RaiseEvent LimpioEntidadArray_vb6(Me.Index)
                End If
            End If
            RaiseEvent ChangeId()
            RaiseEvent ChangeIdArray_vb6(Me.Index)
        End If

    End Sub

    ''' <summary>
    ''' Leaving the box queries only if the host allows validation, the text counts as changed, and
    ''' ID is not blank. The query type depends on ForzarExista.
    ''' </summary>
    Private Sub mskPeriodo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mskPeriodo.Leave

        Dim CausesValidation As Boolean

        On Error GoTo SALIR

        CausesValidation = True

        RaiseEvent ControlActivo(CausesValidation)
        RaiseEvent ControlActivoArray_vb6(Me.Index, CausesValidation)

        If CausesValidation Then
            If ForzarExista Then
                If prvBlnHayCambio And Not UnoEEGeneral.clsGenerales.GblEsBlanco(ID) Then
                    RaiseEvent ConsultarEntidad(1)
                    RaiseEvent ConsultarEntidadArray_vb6(Me.Index, 1)
                    DisplayControl()

                    ' With ForzarExista, an entity that does not exist sends focus back to the
                    ' text box, and the flag is reset for the next attempt.
                    If Me.prvNoExisteEntidad Then
                        mskPeriodo.Focus()
                        Me.prvNoExisteEntidad = False
                    End If
                End If
            Else
                If prvBlnHayCambio And Not UnoEEGeneral.clsGenerales.GblEsBlanco(ID) Then
                    RaiseEvent ConsultarEntidad(2)
                    RaiseEvent ConsultarEntidadArray_vb6(Me.Index, 2)
                    DisplayControl()
                End If
            End If
        End If

' Reached after normal completion and after any error above, so LostFocusId is raised in both
' cases.
SALIR:
        RaiseEvent LostFocusId()
        RaiseEvent LostFocusIdArray_vb6(Me.Index)

    End Sub

    ''' <summary>
    ''' The three click events go out before the query, so click handlers run before
    ''' ConsultarEntidad handlers.
    ''' </summary>
    Private Sub cmdEntidad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEntidad.Click
        RaiseEvent Click(eventSender, eventArgs)
        RaiseEvent Click_vb6()
        RaiseEvent ClickArray_vb6(Me.Index)

        If ForzarExista Then
            RaiseEvent ConsultarEntidad(0)
            RaiseEvent ConsultarEntidadArray_vb6(Me.Index, 0)
        Else
            RaiseEvent ConsultarEntidad(1)
            RaiseEvent ConsultarEntidadArray_vb6(Me.Index, 1)
        End If

        DisplayControl()
        ' Cleared also when nothing was filled, so the next Leave does not query the typed value.
        prvBlnHayCambio = False

    End Sub

    ''' <summary>
    ''' Forwards WinForms validation to Validate_vb6 and reports any Cancel change back through
    ''' e.Cancel.
    ''' </summary>
    Private Sub ctlEntidadPeriodoVb6_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Validating
        RaiseEvent Validate_vb6(e.Cancel)
    End Sub
    ''' <summary>
    ''' Goes through the ID setter, so emptying a non-empty box can raise LimpioEntidad and leaves
    ''' prvBlnHayCambio True.
    ''' </summary>
    Public Sub Clear()
        ID = ""
    End Sub

    ''' <summary>
    ''' Queries with type 0 and fills the box only when exactly one record comes back. It opens no
    ''' dialog, raises no EntidadSeleccionada, and leaves pubRecEntidad set. Errors are ignored.
    ''' </summary>
    Public Sub CargarUnicaEntidad()
        On Error Resume Next

        RaiseEvent ConsultarEntidad(0)
        RaiseEvent ConsultarEntidadArray_vb6(Me.Index, 0)

        If UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(Me.pubRecEntidad) Then
            If Me.pubRecEntidad.RecordCount = 1 Then
                ID = Me.pubRecEntidad.Fields(m_NumParametroId).Value
                ' Reset after the ID setter's TextChanged marked the text as changed, so a later
                ' Leave does not query it again.
                prvBlnHayCambio = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Does nothing for blank text. Otherwise it queries with type 2 and runs the normal display,
    ''' which may raise EntidadNoExiste or open the dialog for several records.
    ''' </summary>
    Public Sub LlenarAutomaticamente()

        If UnoEEGeneral.clsGenerales.GblEsBlanco(mskPeriodo.Text) Then Exit Sub

        RaiseEvent ConsultarEntidad(2)
        RaiseEvent ConsultarEntidadArray_vb6(Index, 2)

        ' This keeps the fill from raising LimpioEntidad, and is reset after the lookup.
        prvHayCambioClick = True
        DisplayControl()
        prvHayCambioClick = False

        ' Clearing the flag after the fill keeps the next Leave from querying the filled value
        ' again.
        prvBlnHayCambio = False

    End Sub

    Public Function ObtenerVersion() As String
        On Error GoTo SALIR
        ObtenerVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
SALIR:
    End Function


    ''' <summary>
    ''' Any other enum value returns Nothing.
    ''' </summary>
    Public Function ObtenerControl(ByRef intControl As ctlEntidadVb6.EnumControlEntidad) As Object

        Select Case intControl
            Case ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadBoton
                ObtenerControl = cmdEntidad
            Case ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadTextID
                ObtenerControl = mskPeriodo
        End Select

    End Function

    ''' <summary>
    ''' Decides the outcome of a lookup from pubRecEntidad. An invalid recordset raises
    ''' EntidadNoExiste, one record is filled directly, and more records open a modal selection
    ''' dialog.
    ''' </summary>
    Private Sub DisplayControl()

        Dim blnDispParaEntidadSeleccionada As Boolean
        Dim fm As frmEntidadVb6

        On Error Resume Next

        If Not UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(pubRecEntidad) Then

            Me.prvNoExisteEntidad = True

            RaiseEvent EntidadNoExiste()
            RaiseEvent EntidadNoExisteArray_vb6(Me.Index)

        Else
            Me.prvNoExisteEntidad = False
            ' This is captured before LLenarControles runs, because that routine sets the property
            ' to False while it fills. The host's setting at entry therefore decides whether
            ' EntidadSeleccionada is raised.
            blnDispParaEntidadSeleccionada = Me.DispararEntidadSeleccionada

            If pubRecEntidad.RecordCount = 1 Then
                Call LLenarControles()

                If blnDispParaEntidadSeleccionada Then
                    RaiseEvent EntidadSeleccionada()
                    RaiseEvent EntidadSeleccionadaArray_vb6(Me.Index)
                End If
            Else
                ' The dialog receives the recordset, the title, the field index and the initial
                ' sort before it is shown modally over the parent form.
                fm = New frmEntidadVb6
                fm.pubAdoRecordset = Me.pubRecEntidad

                ' An empty title is replaced by one TituloForma derives from the button caption,
                ' and that title is stored for later calls.
                If StrComp(m_Titulo, "") = 0 Then
                    m_Titulo = TituloForma(cmdEntidad.Text)
                End If

                fm.Text = m_Titulo
                fm.pubIntNumParametroId = m_NumParametroId
                fm.CargarTDBGrid()
                fm.OrdenaColumna(1, OrdenInicial)
                fm.ShowDialog(Me.ParentForm)

                ' A False pubBlnAceptarCancelar is treated as a choice and fills the box; True
                ' raises Cancelar instead.
                If Not fm.pubBlnAceptarCancelar Then

                    Call LLenarControles()

                    If blnDispParaEntidadSeleccionada Then
                        RaiseEvent EntidadSeleccionada()
                        RaiseEvent EntidadSeleccionadaArray_vb6(Me.Index)
                    End If

                Else

                    RaiseEvent Cancelar()
                    RaiseEvent CancelarArray_vb6(Me.Index)

                End If

                fm.Close()
                fm.Dispose()
                fm = Nothing

                ' Only this dialog path drops the recordset; the single-record path leaves it
                ' assigned.
                Me.pubRecEntidad = Nothing

            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes field m_NumParametroId of the current record into the box as a code fill, with
    ''' EntidadSeleccionada raising switched off for the duration.
    ''' </summary>
    Private Sub LLenarControles()

        Dim blnDispararAnterior As Boolean = Me.DispararEntidadSeleccionada
        Me.DispararEntidadSeleccionada = False
        ' Clear runs before prvHayCambioClick is set, so emptying a non-empty box can still raise
        ' LimpioEntidad, while the assignment below cannot.
        Call Clear()

        prvHayCambioClick = True
        ID = Trim(pubRecEntidad.Fields(m_NumParametroId).Value)
        ' The filled value counts as unchanged, so leaving the box again does not query it.
        prvBlnHayCambio = False
        prvHayCambioClick = False

        Me.DispararEntidadSeleccionada = blnDispararAnterior
    End Sub

    ''' <summary>
    ''' Auto-advances focus by sending Tab, skipped for the Tab, Enter and Escape keys. With
    ''' MaxLength 7, releasing any other key when the text is 6 characters long moves focus on.
    ''' </summary>
    Private Sub mskPeriodo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mskPeriodo.KeyUp
        On Error GoTo SALIR

        Select Case e.KeyCode
            Case Keys.Tab
            Case Keys.Enter
            Case Keys.Escape
            Case Else
                If mskPeriodo.MaxLength > 0 And Len(mskPeriodo.Text) = mskPeriodo.MaxLength - 1 Then
                    SendKeys.SendWait("{TAB}")
                End If
        End Select

SALIR:

    End Sub


    ''' <summary>
    ''' Exposes Width in twips through the ModGenerales conversions. The property is hidden from the
    ''' designer and is not serialized.
    ''' </summary>
    <Browsable(False)> _
<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property WidthVb6() As Single
        'UPGRADE_NOTE: Width se actualizó a WidthVb6.
        Get
            WidthVb6 = ModGenerales.PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        'UPGRADE_NOTE: Width se actualizó a WidthVb6.
        Set(ByVal value As Single)
            Me.Width = ModGenerales.TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    <Browsable(False)> _
<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property HeightVb6() As Single
        'UPGRADE_NOTE: Height se actualizó a HeightVb6.
        Get
            HeightVb6 = ModGenerales.PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        'UPGRADE_NOTE: Height se actualizó a HeightVb6.
        Set(ByVal value As Single)
            Me.Height = ModGenerales.TwipsToPixelsYVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    <Browsable(False)> _
<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property LeftVb6() As Single
        'UPGRADE_NOTE: Left se actualizó a LeftVb6.
        Get
            LeftVb6 = ModGenerales.PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        'UPGRADE_NOTE: Left se actualizó a LeftVb6.
        Set(ByVal value As Single)
            Me.Left = ModGenerales.TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <Browsable(False)> _
<DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property TopVb6() As Single
        'UPGRADE_NOTE: Top se actualizó a TopVb6.
        Get
            ' Top, unlike the other three, goes through the DeducirTamanoPropiedad helpers in both
            ' directions.
            TopVb6 = ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        'UPGRADE_NOTE: Top se actualizó a TopVb6.
        Set(ByVal value As Single)
            Me.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property


    ''' <summary>
    ''' Exposes the color as an OLE integer: the getter uses ColorTranslator.ToOle, and the setter
    ''' converts back through ModGenerales.ColorTranslatorVB6.
    ''' </summary>
    Public Overloads Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            BackColor = System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            ForeColor = System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property
End Class
