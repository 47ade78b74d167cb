' Composite entity picker: a command button, code and description text boxes, a list button and a
' search button that look up a record in a result set the host supplies. Each lookup raises
' ConsultarEntidad with a query type, the host loads AdoRecordset in its handler, and the control
' then takes one of three routes: it loads a single row straight into ID, Desc and Rowid, opens
' frmEntidadPDV modally to choose among several rows, or places a grid on pubParent that narrows
' as the user types. prvBlnHayCambio tells typed text apart from loaded values and decides whether
' leaving a box triggers a lookup. prvGrdListaVisible, prvPerdioFocoControl and prvBlnLostFocus
' coordinate focus between the boxes, the grid and the dialog. pubParent and the NumParametro
' field indexes must be set before a lookup, and results are reported through EntidadSeleccionada,
' EntidadNoExiste, LimpioEntidad and Cancelar, the first three with a _sender twin.
Option Strict Off
Option Explicit On
Imports MeltaVik.clsGeneral
Imports UnoEEGeneral.clsGenerales
Imports System.Windows.Forms
Imports DevExpress.XtraEditors

Public Class ctlEntidad

#Region "'Eventos de la entidad'"

    ''' <summary>
    ''' Raised by both cmdEntidad and btnBuscar clicks, before the wait icon is shown and the query
    ''' starts.
    ''' </summary>
    Public Event Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Public Event LostFocusId(ByVal sender As Object, ByVal e As EventArgs)
    Public Event LostFocusDesc(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised when DispararLimpioEntidad is True, from the reset branch of either TextChanged
    ''' handler, after the other box and Rowid have been cleared. That branch runs when the text
    ''' changes while prvBlnHayCambio is False, which includes writes through ID. It is suppressed
    ''' while prvHayCambioClick is set.
    ''' </summary>
    Public Event LimpioEntidad()
    Public Event LimpioEntidad_sender(ByVal Sender As ctlEntidad)
    Public Event EntidadNoExiste()
    Public Event EntidadNoExiste_sender(ByVal Sender As ctlEntidad)
    Public Event EntidadSeleccionada()
    Public Event EntidadSeleccionada_sender(ByVal Sender As ctlEntidad)
    ''' <summary>
    ''' The host is expected to load AdoRecordset inside the handler, since every raise is followed
    ''' at once by code that reads it. Type 0 precedes list lookups, forced queries and
    ''' CargarUnicaEntidad. Type 1 precedes the modal dialog when the list button is hidden or
    ''' ForzarExista is False. Type 2 comes from LlenarAutomaticamente or from a code edit with
    ''' ForzarExista False.
    ''' </summary>
    Public Event ConsultarEntidad(ByVal TipoDeConsulta As Integer)
    Public Event ConsultarEntidad_sender(ByVal Sender As ctlEntidad, ByVal TipoDeConsulta As Integer)
    ''' <summary>
    ''' Passed ByRef and preset to True. A handler that sets it to False makes the lost-focus
    ''' handlers skip the lookup, but they still raise LostFocusId or LostFocusDesc.
    ''' </summary>
    Public Event ControlActivo(ByRef CausesValidation As Boolean)
    Public Event ChangeId(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Public Event ChangeDesc(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Public Event KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
    Public Event KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
    Public Event KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
    Public Event MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Event Cancelar()

#End Region

#Region "'Enumeraciones'"

    ''' <summary>
    ''' Copied into the grid settings as Alinear.
    ''' </summary>
    Enum EnumAlinearGrilla
        EnumAlinearNinguno = 0
        EnumAlinearAlBoton = 1
        EnumAlinearAlCodigo = 2
    End Enum
    ''' <summary>
    ''' Selector for ObtenerControl.
    ''' </summary>
    Enum EnumControlEntidad
        EnumControlEntidadBoton = 1
        EnumControlEntidadTextID = 2
        EnumControlEntidadTextDesc = 3
        EnumControlEntidadCmdLista = 4
    End Enum
    ''' <summary>
    ''' Passed unchanged to frmEntidadPDV as the initial order of its grid.
    ''' </summary>
    Enum EnumOrdenInicial
        EnumOrdenDefault = 0
        EnumOrdenSpAsc = 1
        EnumOrdenSpDesc = 2
        EnumOrdenRecordsetAsc = 3
        EnumOrdenRecordsetDesc = 4
    End Enum

#End Region

    ''' <summary>
    ''' Result set of the last ConsultarEntidad query. DisplayGrillaLista filters it in place, and
    ''' DisplayGrillaForma sets it to Nothing after the multi-row dialog, so each lookup needs a
    ''' fresh query.
    ''' </summary>
    Public AdoRecordset As UnoEEDatos.clsRecordset
    ''' <summary>
    ''' Container that receives the dynamic grid. RemoverGrillaDinamica removes the grid from its
    ''' Controls, so it must be set before any list is shown.
    ''' </summary>
    Public pubParent As Object
    ''' <summary>
    ''' Replaced by each CrearGrdListaDinamica call, which may return Nothing. While the user types,
    ''' LLenarGrdListaDinamica refills it in place.
    ''' </summary>
    Private WithEvents grdListaDinamica As New UnoeeDataGridView

    ''' <summary>
    ''' True while the text boxes hold user typing that still needs a lookup. False once they hold a
    ''' value written through ID or Desc or a completed selection. While it is False, the next
    ''' TextChanged in either box clears the other box and Rowid.
    ''' </summary>
    Private prvBlnHayCambio As Boolean
    ''' <summary>
    ''' Set by the Display routines when no valid result came back. The lost-focus handlers read it
    ''' to put focus back, then reset it.
    ''' </summary>
    Private prvNoExisteEntidad As Boolean
    ''' <summary>
    ''' While True, text clears made by the control itself do not raise LimpioEntidad.
    ''' </summary>
    Private prvHayCambioClick As Boolean
    ''' <summary>
    ''' True while grdListaDinamica is on pubParent. Typing then refilters the grid instead of
    ''' waiting for lost focus.
    ''' </summary>
    Private prvGrdListaVisible As Boolean
    ''' <summary>
    ''' Set around focus moves the control makes itself, so the next Leave only resets it instead of
    ''' removing the grid.
    ''' </summary>
    Private prvPerdioFocoControl As Boolean
    Private prvIntOtraCia As Int32
    Private prvEnumAlinear As EnumAlinearGrilla
    Private prvStrToolTipTextGrilla As String
    Private prvIntWidthGrilla As Int32
    Private prvIntHelpContextIdGrilla As Int32
    Private prvBlnForzarExista As Boolean
    Private prvBlnDispararLimpioEntidad As Boolean
    Private prvBlnDispararEntidadSeleccionada As Boolean
    Private prvBlnDosNiveles As Boolean
    Private prvShtNumParametroRowid As Int16
    Private prvShtNumParametroId As Int16
    Private prvShtNumParametroDesc As Int16
    Private m_OrdenInicial As EnumOrdenInicial
    Private prvStrTitulo As String
    Private prvShtTipoDeEntidad As Int16
    Private prvIntRowid As Int32
    Private prvStrPropAuxiliar As String
    Private prvEnumEstilo As pubEnumEstilo
    ''' <summary>
    ''' Set while frmEntidadPDV is shown modally. The next LostFocus of either text box consumes it
    ''' and skips its lookup.
    ''' </summary>
    Private prvBlnLostFocus As Boolean
    Private prvBlnNavegarKeyUP As Boolean
    Private prvBlnNavegarKeyDown As Boolean

    Public Sub New()



        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Makes the command button as tall as the whole control.
        Me.HeightCommand = Me.Height
        ' Defaults: text counts as changed, arrow navigation is on both ways, and lookups go
        ' through the ForzarExista paths.
        prvBlnHayCambio = True
        prvBlnNavegarKeyUP = True
        prvBlnNavegarKeyDown = True
        prvBlnForzarExista = True
        'Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Stretches txtDesc to the right edge, leaving a 10-pixel gap before btnBuscar when it is
    ''' visible. For example, btnBuscar.Left 300 and txtDesc.Left 150 give a width of 140.
    ''' </summary>
    Private Sub cmdEntidad1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        prvBlnHayCambio = True
        If Me.VisibleBuscar = True Then
            txtDesc.Width = btnBuscar.Left - txtDesc.Left - 10
        Else
            txtDesc.Width = (Me.Width) - txtDesc.Left
        End If

    End Sub

    Private Sub cmdEntidad1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        RaiseEvent KeyPress(sender, e)
    End Sub

    Private Sub cmdEntidad1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        RaiseEvent KeyUp(sender, e)
    End Sub

    Private Sub cmdEntidad1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        RaiseEvent MouseMove(sender, e)
    End Sub

    Private Sub cmdEntidad1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        RaiseEvent MouseUp(sender, e)
    End Sub

    ''' <summary>
    ''' Same layout as Load. It is also run directly by the width, left and visibility setters, and
    ''' it puts picMarco one pixel right of txtID. Errors during layout are ignored.
    ''' </summary>
    Private Sub cmdEntidad1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        On Error Resume Next

        If Me.VisibleBuscar = True Then
            txtDesc.Width = btnBuscar.Left - txtDesc.Left - 10
        Else
            txtDesc.Width = (Me.Width) - txtDesc.Left
        End If
        If Me.VisibleLista = True Then
            picMarco.Left = txtID.Left + txtID.Width + 1
        End If
    End Sub

    ''' <summary>
    ''' When the control is left with no child active and no self-made focus move pending, any open
    ''' grid is closed. A pending move flagged in prvPerdioFocoControl is consumed instead.
    ''' </summary>
    Private Sub cmdEntidad1_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Leave
        On Error Resume Next

        If prvPerdioFocoControl = False Then
            If Me.ActiveControl Is Nothing Then
                Call RemoverGrillaDinamica()
            End If
        Else
            prvPerdioFocoControl = False
        End If

    End Sub

    ''' <summary>
    ''' The setter passes the font to the button, both text boxes and btnBuscar; the getter reads
    ''' only the base font.
    ''' </summary>
    Public Overrides Property Font() As System.Drawing.Font
        Set(ByVal value As System.Drawing.Font)
            MyBase.Font = value
            cmdEntidad.Font = value
            txtID.Font = value
            txtDesc.Font = value
            btnBuscar.Font = value
        End Set
        Get
            Font = MyBase.Font
        End Get
    End Property

    Public Property ToolTipTextCommand() As String
        Set(ByVal value As String)

            ToolTip1.SetToolTip(cmdEntidad, value)

        End Set
        Get
            ToolTipTextCommand = ToolTip1.GetToolTip(cmdEntidad)
        End Get
    End Property

    Public Property ToolTipTextTxtID() As String
        Set(ByVal value As String)
            ToolTip1.SetToolTip(txtID, value)
        End Set
        Get
            ToolTipTextTxtID = ToolTip1.GetToolTip(txtID)
        End Get
    End Property

    Public Property ToolTipTexttxtDesc() As String
        Set(ByVal value As String)
            ToolTip1.SetToolTip(txtDesc, value)
        End Set
        Get
            ToolTipTexttxtDesc = ToolTip1.GetToolTip(txtDesc)
        End Get
    End Property

    Public Property MaxLengthtxtId() As Integer
        Set(ByVal value As Integer)
            txtID.MaxLength = value
        End Set
        Get
            MaxLengthtxtId = txtID.MaxLength
        End Get
    End Property

    Public Property MaxLengthtxtDesc() As Integer
        Set(ByVal value As Integer)
            txtDesc.MaxLength = value
        End Set
        Get
            MaxLengthtxtDesc = txtDesc.MaxLength
        End Get
    End Property

    Public Property HeightCommand() As Integer
        Set(ByVal value As Integer)
            Me.cmdEntidad.Height = value
        End Set
        Get
            HeightCommand = Me.cmdEntidad.Height
        End Get
    End Property

    ''' <summary>
    ''' Width and position setters rerun the Resize layout so txtDesc and picMarco follow.
    ''' </summary>
    Public Property WidthCommand() As Integer
        Set(ByVal value As Integer)
            Me.cmdEntidad.Width = value
            cmdEntidad1_Resize(Me, New System.EventArgs)
        End Set
        Get
            WidthCommand = Me.cmdEntidad.Width
        End Get
    End Property

    Public Property WidthtxtId() As Integer
        Set(ByVal value As Integer)
            Me.txtID.Width = value
            cmdEntidad1_Resize(Me, New System.EventArgs)
        End Set
        Get
            WidthtxtId = Me.txtID.Width
        End Get
    End Property

    Public Property HelpContextIdCommand() As Integer
        Set(ByVal value As Integer)
            Me.cmdEntidad.HelpContextId = value
        End Set
        Get
            HelpContextIdCommand = Me.cmdEntidad.HelpContextId
        End Get
    End Property

    Public Property HelpContextIdTxtId() As Integer
        Set(ByVal value As Integer)
            Me.txtID.HelpContextId = value
        End Set
        Get
            HelpContextIdTxtId = Me.txtID.HelpContextId
        End Get
    End Property

    Public Property HelpContextIdTxtDesc() As Integer
        Set(ByVal value As Integer)
            Me.txtDesc.HelpContextId = value
        End Set
        Get
            HelpContextIdTxtDesc = Me.txtDesc.HelpContextId
        End Get
    End Property

    ''' <summary>
    ''' Applies the value to the base control and also to cmdEntidad, txtID, cmdLista, lblDesc and
    ''' txtDesc.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
            Me.cmdEntidad.Enabled = value
            Me.txtID.Enabled = value
            Me.cmdLista.Enabled = value
            Me.lblDesc.Enabled = value
            Me.txtDesc.Enabled = value

        End Set
        Get
            Enabled = MyBase.Enabled
        End Get
    End Property

    Public Property Titulo() As String
        Set(ByVal value As String)
            prvStrTitulo = value
        End Set
        Get
            Titulo = prvStrTitulo
        End Get
    End Property

    ''' <summary>
    ''' Clears prvBlnHayCambio before the write, so when the text actually changes txtID_TextChanged
    ''' takes its reset branch. That branch blanks txtDesc, zeroes Rowid and may raise
    ''' LimpioEntidad. The getter trims.
    ''' </summary>
    Public Property ID() As String
        Set(ByVal value As String)
            prvBlnHayCambio = False
            txtID.Text = value
        End Set
        Get
            ID = Trim(txtID.Text)
        End Get
    End Property

    ''' <summary>
    ''' Writes first and clears prvBlnHayCambio afterwards, so the write itself goes through
    ''' txtDesc_TextChanged with whatever flag was already set. The value is then marked as not
    ''' typed.
    ''' </summary>
    Public Property Desc() As String
        Set(ByVal value As String)
            txtDesc.Text = value
            prvBlnHayCambio = False
        End Set
        Get
            Desc = txtDesc.Text
        End Get
    End Property

    ''' <summary>
    ''' Zeroed by the reset branch of either TextChanged handler, so it must be written after ID and
    ''' Desc.
    ''' </summary>
    Public Property Rowid() As Int32
        Set(ByVal value As Int32)
            prvIntRowid = value
        End Set
        Get
            Rowid = prvIntRowid
        End Get
    End Property

    Public Property TipoDeEntidad() As Int16
        Set(ByVal value As Int16)
            prvShtTipoDeEntidad = value
        End Set
        Get
            TipoDeEntidad = prvShtTipoDeEntidad
        End Get
    End Property
    Public Property OrdenInicial() As EnumOrdenInicial
        Set(ByVal value As EnumOrdenInicial)
            m_OrdenInicial = value
        End Set
        Get
            OrdenInicial = m_OrdenInicial
        End Get
    End Property
    Public Property CaptionCommand() As String
        Set(ByVal value As String)
            cmdEntidad.Text = value
        End Set
        Get
            CaptionCommand = cmdEntidad.Text
        End Get
    End Property

    Public Property VisibleDesc() As Boolean
        Set(ByVal value As Boolean)
            Me.txtDesc.Visible = value
            cmdEntidad1_Resize(Me, New System.EventArgs)
        End Set
        Get
            VisibleDesc = Me.txtDesc.Visible
        End Get
    End Property

    Public Property VisibleCommand() As Boolean
        Set(ByVal value As Boolean)
            Me.cmdEntidad.Visible = value
        End Set
        Get
            VisibleCommand = Me.cmdEntidad.Visible
        End Get
    End Property

    Public Property VisibleBuscar() As Boolean
        Set(ByVal value As Boolean)
            Me.btnBuscar.Visible = value
        End Set
        Get
            VisibleBuscar = Me.btnBuscar.Visible
        End Get
    End Property

    Public Property LeftId() As Int16
        Set(ByVal value As Int16)
            txtID.Left = value
            cmdEntidad1_Resize(Me, New System.EventArgs)
        End Set
        Get
            LeftId = txtID.Left
        End Get
    End Property

    Public Property LeftDesc() As Int16
        Set(ByVal value As Int16)
            txtDesc.Left = value
            cmdEntidad1_Resize(Me, New System.EventArgs)
        End Set
        Get
            LeftDesc = txtDesc.Left
        End Get
    End Property

    ''' <summary>
    ''' Field indexes into AdoRecordset for the row key, the code and the description. A negative
    ''' row-key index makes every load set Rowid to 0.
    ''' </summary>
    Public Property NumParametroRowid() As Int16
        Set(ByVal value As Int16)
            prvShtNumParametroRowid = value
        End Set
        Get
            NumParametroRowid = prvShtNumParametroRowid
        End Get
    End Property

    Public Property NumParametroId() As Int16
        Set(ByVal value As Int16)
            prvShtNumParametroId = value
        End Set
        Get
            NumParametroId = prvShtNumParametroId
        End Get
    End Property

    Public Property NumParametroDesc() As Int16
        Set(ByVal value As Int16)
            prvShtNumParametroDesc = value
        End Set
        Get
            NumParametroDesc = prvShtNumParametroDesc
        End Get
    End Property

    ''' <summary>
    ''' Also shows or hides lblDesc.
    ''' </summary>
    Public Property DosNIveles() As Boolean
        Set(ByVal value As Boolean)
            prvBlnDosNiveles = value
            Call MoverDescripcion(prvBlnDosNiveles)
        End Set
        Get
            DosNIveles = prvBlnDosNiveles
        End Get
    End Property

    Public Property TituloLbl() As String
        Set(ByVal value As String)
            lblDesc.Text = value
        End Set
        Get
            TituloLbl = lblDesc.Text
        End Get
    End Property

    Public Property DispararEntidadSeleccionada() As Boolean
        Set(ByVal value As Boolean)
            prvBlnDispararEntidadSeleccionada = value
        End Set
        Get
            DispararEntidadSeleccionada = prvBlnDispararEntidadSeleccionada
        End Get
    End Property

    Public Property DispararLimpioEntidad() As Boolean
        Set(ByVal value As Boolean)
            prvBlnDispararLimpioEntidad = value
        End Set
        Get
            DispararLimpioEntidad = prvBlnDispararLimpioEntidad
        End Get
    End Property

    Public Property ForzarExista() As Boolean
        Set(ByVal value As Boolean)
            prvBlnForzarExista = value
        End Set
        Get
            ForzarExista = prvBlnForzarExista
        End Get
    End Property

    Public Property WidthGrilla() As Int32
        Set(ByVal value As Int32)
            prvIntWidthGrilla = value
        End Set
        Get
            WidthGrilla = prvIntWidthGrilla
        End Get
    End Property

    ''' <summary>
    ''' Also pushed to the current grid. cmdLista_Click and DisplayGrillaLista reapply it to each
    ''' new grid.
    ''' </summary>
    Public Property HelpContextIdGrilla() As Int32
        Set(ByVal value As Int32)
            prvIntHelpContextIdGrilla = value
            If grdListaDinamica IsNot Nothing Then grdListaDinamica.HelpContextId = value
        End Set
        Get
            HelpContextIdGrilla = prvIntHelpContextIdGrilla
        End Get
    End Property

    Public Property ToolTipTextGrilla() As String
        Set(ByVal value As String)
            prvStrToolTipTextGrilla = value
        End Set
        Get
            ToolTipTextGrilla = prvStrToolTipTextGrilla
        End Get
    End Property

    ''' <summary>
    ''' picMarco follows the list button's visibility; the getter reports cmdLista only.
    ''' </summary>
    Public Property VisibleLista() As Boolean
        Set(ByVal value As Boolean)
            Me.cmdLista.Visible = value
            Me.picMarco.Visible = value
        End Set
        Get
            VisibleLista = Me.cmdLista.Visible
        End Get
    End Property

    Public Property HelpContextIdLista() As Int32
        Set(ByVal value As Int32)
            cmdLista.HelpContextId = value
        End Set
        Get
            HelpContextIdLista = cmdLista.HelpContextId
        End Get
    End Property

    Public Property ToolTipTextLista() As String
        Set(ByVal value As String)
            ToolTip1.SetToolTip(cmdLista, value)
        End Set
        Get
            ToolTipTextLista = ToolTip1.GetToolTip(cmdLista)
        End Get
    End Property

    Public Property Alinear() As EnumAlinearGrilla
        Set(ByVal value As EnumAlinearGrilla)
            prvEnumAlinear = value
        End Set
        Get
            Alinear = prvEnumAlinear
        End Get
    End Property

    Public Property PubStrPropAuxiliar() As String
        Set(ByVal value As String)
            prvStrPropAuxiliar = value
        End Set
        Get
            PubStrPropAuxiliar = prvStrPropAuxiliar
        End Get
    End Property

    Public Property pubIntOtraCia() As String
        Set(ByVal value As String)
            prvIntOtraCia = value
        End Set
        Get
            pubIntOtraCia = prvIntOtraCia
        End Get
    End Property

    ''' <summary>
    ''' Only the PDV style recolors the command button. Both text boxes are styled through
    ''' EstiloControl for any value.
    ''' </summary>
    Public Property Estilo() As pubEnumEstilo
        Set(ByVal value As pubEnumEstilo)
            prvEnumEstilo = value
            If Me.Estilo = pubEnumEstilo.PDV Then
                Me.cmdEntidad.BackColor = Color.Transparent
                Me.cmdEntidad.ForeColor = Color.White
                Me.cmdEntidad.FlatAppearance.MouseOverBackColor = Color.Gray
                Me.cmdEntidad.FlatAppearance.MouseDownBackColor = Color.DarkGray
            End If
            Call EstiloControl(txtID, value)
            Call EstiloControl(txtDesc, value)
        End Set
        Get
            Estilo = prvEnumEstilo
        End Get
    End Property

    ''' <summary>
    ''' Forwarded to NavegarUPDown on each key other than F2 in either text box.
    ''' </summary>
    Public Property NavegarKeyUP() As Boolean
        Set(ByVal value As Boolean)
            prvBlnNavegarKeyUP = value
        End Set
        Get
            NavegarKeyUP = prvBlnNavegarKeyUP
        End Get
    End Property

    Public Property NavegarKeyDown() As Boolean
        Set(ByVal value As Boolean)
            prvBlnNavegarKeyDown = value
        End Set
        Get
            NavegarKeyDown = prvBlnNavegarKeyDown
        End Get
    End Property

    ''' <summary>
    ''' While the grid is open with a code typed but no description, focus is sent back to txtID
    ''' with the caret after the trimmed code, so filtering stays on the code.
    ''' </summary>
    Private Sub txtDesc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.GotFocus

        If prvGrdListaVisible = True And GblEsBlanco(txtID.Text) = False And GblEsBlanco(txtDesc.Text) = True Then
            txtID.SelectionStart = Len(Trim(txtID.Text))
            txtID.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Two roles. The first change after a loaded value, while prvBlnHayCambio is False, clears the
    ''' code and Rowid. Otherwise a change that leaves both boxes filled may raise
    ''' EntidadSeleccionada, which LLenarControles turns off during its own writes.
    ''' </summary>
    Private Sub txtDesc_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDesc.TextChanged
        On Error GoTo Err_Renamed
        Dim rstRegistros As UnoEEDatos.clsRecordset
        If Not prvBlnHayCambio Then
            prvBlnHayCambio = True
            txtID.Text = ""
            Me.Rowid = 0
            If prvHayCambioClick = False Then
                If DispararLimpioEntidad = True Then
                    RaiseEvent LimpioEntidad()
                    RaiseEvent LimpioEntidad_sender(Me)
                End If
            End If
        Else
            If Not GblEsBlanco(txtID.Text) And Not GblEsBlanco(txtDesc.Text) Then
                If DispararEntidadSeleccionada = True Then
                    RaiseEvent EntidadSeleccionada()
                    RaiseEvent EntidadSeleccionada_sender(Me)
                End If
            End If
        End If

        ' With the grid open, a clone of AdoRecordset is filtered by the description prefix, so
        ' the original stays unfiltered. Typing O'Ne gives a filter of the form field like
        ' 'O''Ne%', with quotes doubled. Emptying the box shows the whole AdoRecordset again.
        If prvGrdListaVisible Then
            If Not GblEsBlanco(txtDesc.Text) Then
                rstRegistros = AdoRecordset.Clone()
                rstRegistros.Filter = rstRegistros.Fields(prvShtNumParametroDesc).Name & " like '" & Replace(Trim(txtDesc.Text), "'", "''") & "%'"
                Call LLenarGrdListaDinamica(rstRegistros)
                rstRegistros = Nothing
            Else
                Call LLenarGrdListaDinamica(AdoRecordset)
            End If
        End If
        RaiseEvent ChangeDesc(eventSender, eventArgs)

' Any error jumps here and skips ChangeDesc.
Err_Renamed:
    End Sub

    ''' <summary>
    ''' Runs a lookup only when the description was typed and is not blank. With the list button
    ''' visible it either opens a filtered list or, if a grid is already open, takes the grid's
    ''' current row. Without the list button it uses the modal dialog. The flag set by
    ''' DisplayGrillaForma around the dialog makes this handler skip once.
    ''' </summary>
    Private Sub txtDesc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.LostFocus
        On Error GoTo Err_Renamed

        If prvBlnLostFocus = True Then
            prvBlnLostFocus = False
            Exit Sub
        End If
        ' The wait icon is paired with GblIconDefaultExt at the label, which runs on normal and on
        ' error exit alike.
        Call GblIconWaitExt()

        Dim rstRegistros As UnoEEDatos.clsRecordset
        Dim blnCausesValidation As Boolean = True
        RaiseEvent ControlActivo(blnCausesValidation)
        If blnCausesValidation Then

            If prvBlnHayCambio And Not GblEsBlanco(Me.Desc) Then
                If cmdLista.Visible Then
                    If prvGrdListaVisible = False Then
                        RaiseEvent ConsultarEntidad(0)
                        RaiseEvent ConsultarEntidad_sender(Me, 0)
                        Call DisplayGrillaLista(AdoRecordset)
                    Else
                        ' The grid's data source is the filtered clone, so its current row is the
                        ' one that gets loaded.
                        rstRegistros = grdListaDinamica.DataSourceExt
                        If GblEsValidoRecordSet(rstRegistros) Then
                            Call LLenarControles(rstRegistros)
                            If DispararEntidadSeleccionada = True Then
                                RaiseEvent EntidadSeleccionada()
                                RaiseEvent EntidadSeleccionada_sender(Me)
                            End If
                        Else
                            ' prvPerdioFocoControl brackets the refocus so the Leave it causes
                            ' does not remove the grid.
                            prvPerdioFocoControl = True
                            RaiseEvent EntidadNoExiste()
                            RaiseEvent EntidadNoExiste_sender(Me)
                            txtDesc.Focus()
                            prvPerdioFocoControl = False
                        End If
                    End If
                Else
                        RaiseEvent ConsultarEntidad(1)
                        RaiseEvent ConsultarEntidad_sender(Me, 1)
                        Call DisplayGrillaForma()
                End If
                ' After the lookup, a miss returns focus to txtDesc. Otherwise a still-blank code
                ' with the list button hidden also keeps focus in txtDesc, while a filled code
                ' marks the value as unchanged so leaving again won't query.
                If prvNoExisteEntidad Then
                    txtDesc.Focus()
                    prvNoExisteEntidad = False
                Else
                    If GblEsBlanco(Me.ID) Then
                        If cmdLista.Visible = False Then
                            Call GblColocarFocoControl(txtDesc)
                        End If
                    Else
                        prvBlnHayCambio = False
                    End If
                End If
            End If
        End If
        RaiseEvent LostFocusDesc(sender, e)

Err_Renamed:
        rstRegistros = Nothing
        Call GblIconDefaultExt()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Mirror of txtDesc_GotFocus: with the grid open and only a description typed, focus goes back
    ''' to txtDesc.
    ''' </summary>
    Private Sub txtID_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.GotFocus
        If prvGrdListaVisible = True And GblEsBlanco(txtDesc.Text) = False And GblEsBlanco(txtID.Text) = True Then
            txtDesc.SelectionStart = Len(Trim(txtDesc.Text))
            txtDesc.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Works like txtDesc_TextChanged but filters on the code field and never raises
    ''' EntidadSeleccionada.
    ''' </summary>
    Private Sub txtID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtID.TextChanged
        On Error GoTo Err_Renamed
        Dim rstRegistros As UnoEEDatos.clsRecordset
        If Not prvBlnHayCambio Then
            prvBlnHayCambio = True
            txtDesc.Text = ""
            Me.Rowid = 0
            If prvHayCambioClick = False Then
                If DispararLimpioEntidad = True Then
                    RaiseEvent LimpioEntidad()
                    RaiseEvent LimpioEntidad_sender(Me)
                End If
            End If
        End If

        If prvGrdListaVisible Then
            If Not GblEsBlanco(txtID.Text) Then
                rstRegistros = AdoRecordset.Clone()
                rstRegistros.Filter = rstRegistros.Fields(prvShtNumParametroId).Name & " like '" & Replace(Trim(txtID.Text), "'", "''") & "%'"
                Call LLenarGrdListaDinamica(rstRegistros)
                rstRegistros = Nothing
            Else
                Call LLenarGrdListaDinamica(AdoRecordset)
            End If
        End If
        RaiseEvent ChangeId(eventSender, eventArgs)

Err_Renamed:
    End Sub
    ''' <summary>
    ''' With ForzarExista set, the typed code must match a row. It uses query 0 and the list when
    ''' the list button is visible, and query 1 and the modal dialog otherwise. Without
    ''' ForzarExista, any typed code goes to query 2 and the modal path. LostFocusId is raised with
    ''' this control as sender and no event args.
    ''' </summary>
    Private Sub txtID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtID.LostFocus
        On Error GoTo Err_Renamed
        Dim rstRegistros As UnoEEDatos.clsRecordset

        If prvBlnLostFocus = True Then
            prvBlnLostFocus = False
            Exit Sub
        End If
        Call GblIconWaitExt()

        Dim blnCausesValidation As Boolean = True
        RaiseEvent ControlActivo(blnCausesValidation)
        If blnCausesValidation Then
            If Me.ForzarExista = True Then
                If prvBlnHayCambio And Not GblEsBlanco(Me.ID) Then
                    If cmdLista.Visible Then
                        If prvGrdListaVisible = False Then
                            RaiseEvent ConsultarEntidad(0)
                            RaiseEvent ConsultarEntidad_sender(Me, 0)
                            Call DisplayGrillaLista(AdoRecordset)
                        Else
                            rstRegistros = grdListaDinamica.DataSourceExt
                            If GblEsValidoRecordSet(rstRegistros) Then
                                Call LLenarControles(rstRegistros)
                                ' When filtering has narrowed the grid to one row, the grid is
                                ' closed at once; with more rows it stays open after loading the
                                ' current one.
                                If rstRegistros.RecordCount = 1 Then
                                    Call RemoverGrillaDinamica()
                                End If
                                If DispararEntidadSeleccionada = True Then
                                    RaiseEvent EntidadSeleccionada()
                                    RaiseEvent EntidadSeleccionada_sender(Me)
                                End If
                            Else
                                prvPerdioFocoControl = True
                                RaiseEvent EntidadNoExiste()
                                RaiseEvent EntidadNoExiste_sender(Me)
                                txtID.Focus()
                                prvPerdioFocoControl = False
                            End If
                        End If
                    Else
                            RaiseEvent ConsultarEntidad(1)
                            RaiseEvent ConsultarEntidad_sender(Me, 1)
                            Call DisplayGrillaForma()
                    End If


                    ' After the lookup, a miss returns focus to txtID, and so does an empty
                    ' visible description with the list button hidden. Otherwise, focus that
                    ' landed on cmdLista or txtDesc is moved on, to txtDesc or by a Tab keystroke,
                    ' since the description is already filled.
                    If prvNoExisteEntidad Then
                        Call GblColocarFocoControl(txtID)
                        prvNoExisteEntidad = False
                    Else
                        If GblEsBlanco(Me.Desc) And VisibleDesc Then
                            If cmdLista.Visible Then
                            Else

                                Call GblColocarFocoControl(txtID)
                            End If
                        Else
                            If cmdLista.Visible And cmdLista.Focused Then
                                If Not GblColocarFocoControl(txtDesc) Then
                                    SendKeys.Send(Chr(Keys.Tab))
                                End If
                            End If
                            If txtDesc.Visible And txtDesc.Focused Then
                                SendKeys.Send(Chr(Keys.Tab))
                            End If
                        End If
                    End If
                End If
            Else
                If prvBlnHayCambio And Not GblEsBlanco(Me.ID) Then
                    RaiseEvent ConsultarEntidad(2)
                    RaiseEvent ConsultarEntidad_sender(Me, 2)
                    Call DisplayGrillaForma()
                End If
            End If
        End If

        RaiseEvent LostFocusId(Me, Nothing)
Err_Renamed:
        rstRegistros = Nothing
        Call GblIconDefaultExt()
        Exit Sub
    End Sub

    Private Sub cmdEntidad_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEntidad.Enter

    End Sub

    ''' <summary>
    ''' Raises Click first, then runs the full query. Afterwards the boxes count as unchanged, so
    ''' leaving them does not query again. The label restores the icon on error too.
    ''' </summary>
    Private Sub cmdEntidad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEntidad.Click
        On Error GoTo Err_Renamed
        RaiseEvent Click(eventSender, eventArgs)
        Call GblIconWaitExt()
        Call ConsultarTodo()
        prvBlnHayCambio = False

Err_Renamed:
        Call GblIconDefaultExt()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Toggles the list. With a grid open, it loads AdoRecordset's current row and closes the grid.
    ''' Otherwise it queries, with type 0 if ForzarExista is set and type 1 if not, and opens a new
    ''' grid. CrearGrdListaDinamica returns Nothing for a single row, which it has already loaded,
    ''' or for no valid result, which leaves prvGrdListaVisible False.
    ''' </summary>
    Private Sub cmdLista_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLista.Click
        On Error GoTo Err_Renamed
        Call GblIconWaitExt()
        If prvGrdListaVisible = True Then
            Call LLenarControles(AdoRecordset)
            Call RemoverGrillaDinamica()
            If DispararEntidadSeleccionada = True Then
                RaiseEvent EntidadSeleccionada()
                RaiseEvent EntidadSeleccionada_sender(Me)
            End If
        Else
            If Me.ForzarExista = True Then
                RaiseEvent ConsultarEntidad(0)
                RaiseEvent ConsultarEntidad_sender(Me, 0)
            Else
                RaiseEvent ConsultarEntidad(1)
                RaiseEvent ConsultarEntidad_sender(Me, 1)
            End If

            ' Marks the coming focus change as self-made so Leave does not remove the new grid.
            prvPerdioFocoControl = True
            grdListaDinamica = CrearGrdListaDinamica()
            prvGrdListaVisible = IIf(grdListaDinamica Is Nothing, False, True)
            If prvGrdListaVisible Then grdListaDinamica.HelpContextId = prvIntHelpContextIdGrilla
        End If

Err_Renamed:
        Call GblIconDefaultExt()
        Exit Sub
    End Sub

    ''' <summary>
    ''' When focus leaves the grid and no child of this control is active, the grid's current row is
    ''' loaded without raising EntidadSeleccionada, and then the grid is closed.
    ''' </summary>
    Private Sub grdListaDinamica_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdListaDinamica.LostFocus
        On Error GoTo Err_Renamed
        Dim Ados As UnoEEDatos.clsRecordset
        If Me.ActiveControl Is Nothing Then
            Ados = grdListaDinamica.DataSourceExt
            Call LLenarControles(Ados)
            Call RemoverGrillaDinamica()
        End If

Err_Renamed:
        Ados = Nothing
        Exit Sub
    End Sub

    ''' <summary>
    ''' A double-clicked row is loaded, EntidadSeleccionada may be raised, and the grid is closed.
    ''' Errors skip to the cleanup.
    ''' </summary>
    Private Sub grdListaDinamica_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdListaDinamica.CellDoubleClick
        On Error GoTo Err_Renamed
        Dim Ados As UnoEEDatos.clsRecordset

        Ados = grdListaDinamica.DataSourceExt
        Call LLenarControles(Ados)
        If DispararEntidadSeleccionada = True Then
            RaiseEvent EntidadSeleccionada()
            RaiseEvent EntidadSeleccionada_sender(Me)
        End If
        Call RemoverGrillaDinamica()

Err_Renamed:
        Ados = Nothing

    End Sub

    ''' <summary>
    ''' One-shot: clears the shared pubStrBusca and then switches the timer off.
    ''' </summary>
    Private Sub Timer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer.Tick
        pubStrBusca = ""
        Timer.Enabled = False
    End Sub

#Region "'Métodos Públicos'"
    ''' <summary>
    ''' Writes ID, then Desc, then Rowid. This leaves prvBlnHayCambio False, so the next change in
    ''' either box takes the reset branch.
    ''' </summary>
    Public Sub Clear()
        Me.ID = ("")
        Me.Desc = ("")
        Me.Rowid = 0
    End Sub

    ''' <summary>
    ''' Loads the entity only when query 0 returns exactly one row; otherwise the boxes keep their
    ''' text. Errors are ignored.
    ''' </summary>
    Public Sub CargarUnicaEntidad()
        On Error Resume Next
        RaiseEvent ConsultarEntidad(0)
        RaiseEvent ConsultarEntidad_sender(Me, 0)

        If GblEsValidoRecordSet(AdoRecordset) Then
            If AdoRecordset.RecordCount = 1 Then
                Call Me.Clear()
                Me.ID = AdoRecordset.Fields(prvShtNumParametroId).Value
                Me.Rowid = IIf(prvShtNumParametroRowid < 0, 0, AdoRecordset.Fields(prvShtNumParametroRowid).Value)
                Me.Desc = AdoRecordset.Fields(prvShtNumParametroDesc).Value
                prvBlnHayCambio = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the control from values already present (code, description or Rowid) through query
    ''' 2 and the modal path. It does nothing when all three are empty. The values end up marked as
    ''' unchanged.
    ''' </summary>
    Public Sub LlenarAutomaticamente()

        If GblEsBlanco(txtID.Text) And
           GblEsBlanco(txtDesc.Text) And
           Me.Rowid = 0 Then Exit Sub

        RaiseEvent ConsultarEntidad(2)
        RaiseEvent ConsultarEntidad_sender(Me, 2)
        prvHayCambioClick = True
        Call DisplayGrillaForma()
        prvHayCambioClick = False
        prvBlnHayCambio = False
    End Sub

    ''' <summary>
    ''' Major.Minor.Build of the running application. An error returns Nothing.
    ''' </summary>
    Public Function ObtenerVersion() As String
        On Error GoTo Err_Renamed
        ObtenerVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        Exit Function
Err_Renamed:
        Exit Function

    End Function

    ''' <summary>
    ''' Hands a child control to the host. Any other value returns Nothing. The ByRef argument is
    ''' never written.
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
        End Select

    End Function

#End Region

    ''' <summary>
    ''' Resolves AdoRecordset three ways. No valid result raises EntidadNoExiste and sets
    ''' prvNoExisteEntidad. One row is loaded directly. Several rows go to a modal frmEntidadPDV. An
    ''' empty Titulo is derived once from the button caption and kept in prvStrTitulo.
    ''' </summary>
    Private Sub DisplayGrillaForma()
        On Error Resume Next
        Dim blnDispararEntidadSeleccionada As Boolean
        Dim frmEntidad As frmEntidadPDV

        If Not GblEsValidoRecordSet(AdoRecordset) Then
            prvNoExisteEntidad = True
            RaiseEvent EntidadNoExiste()
            RaiseEvent EntidadNoExiste_sender(Me)
            Exit Sub
        End If
        prvNoExisteEntidad = False
        ' Read before LLenarControles, which sets DispararEntidadSeleccionada to False and then
        ' restores it.
        blnDispararEntidadSeleccionada = DispararEntidadSeleccionada
        'Arma la grilla
        If AdoRecordset.recordCount = 1 Then
            Call LLenarControles(AdoRecordset)

            If blnDispararEntidadSeleccionada = True Then
                RaiseEvent EntidadSeleccionada()
                RaiseEvent EntidadSeleccionada_sender(Me)
            End If
        Else
            frmEntidad = New frmEntidadPDV
            frmEntidad.pubAdoRecordset = AdoRecordset
            If StrComp(prvStrTitulo, "") = 0 Then
                prvStrTitulo = TituloForma(cmdEntidad.Text)
            End If
            frmEntidad.Text = prvStrTitulo
            frmEntidad.pubIntNumParametroId = prvShtNumParametroId
            '' Se le manda a frmEntidadPDV el valor de la enumeracion 
            '' para saber cual será el orden inicial de la grilla.
            frmEntidad.pubShtOrdenInicial = OrdenInicial
            ' prvBlnLostFocus makes the text-box LostFocus raised while the dialog takes focus
            ' skip its lookup rather than start another one.
            prvBlnLostFocus = True
            frmEntidad.ShowDialog()
            prvBlnLostFocus = False
            ' On accept, AdoRecordset's current row is loaded; on cancel only Cancelar is raised.
            ' Either way the dialog is disposed and AdoRecordset released, so the next lookup
            ' needs a new ConsultarEntidad.
            If frmEntidad.pubBlnAceptarCancelar = True Then
                Call LLenarControles(AdoRecordset)
                If blnDispararEntidadSeleccionada = True Then
                    RaiseEvent EntidadSeleccionada()
                    RaiseEvent EntidadSeleccionada_sender(Me)
                End If
            Else
                RaiseEvent Cancelar()
            End If
            frmEntidad.Close()
            frmEntidad.Dispose()
            frmEntidad = Nothing
            AdoRecordset = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Filters rec in place by the typed code, or by the description when the code is empty, then
    ''' checks it again. No match raises EntidadNoExiste, one row is loaded, and several open the
    ''' grid. Callers pass AdoRecordset, which CrearGrdListaDinamica reads, so the filter carries
    ''' into the grid. For example, code 12 keeps rows 12, 120 and 1234.
    ''' </summary>
    Private Sub DisplayGrillaLista(ByRef rec As UnoEEDatos.clsRecordset)
        On Error Resume Next

        Dim blnDispararEntidadSeleccionada As Boolean

        If Not GblEsValidoRecordSet(rec) Then
            prvNoExisteEntidad = True
            RaiseEvent EntidadNoExiste()
            RaiseEvent EntidadNoExiste_sender(Me)
            Exit Sub
        End If
        prvNoExisteEntidad = False

        'Arma la grilla
        If txtID.Text <> "" Then
            rec.Filter = rec.Fields(prvShtNumParametroId).Name & " like '" & Replace(Trim(txtID.Text), "'", "''") & "%'"
        ElseIf txtDesc.Text <> "" Then
            rec.Filter = rec.Fields(prvShtNumParametroDesc).Name & " like '" & Replace(Trim(txtDesc.Text), "'", "''") & "%'"
        End If

        blnDispararEntidadSeleccionada = DispararEntidadSeleccionada

        If GblEsValidoRecordSet(rec) Then
            If rec.RecordCount = 1 Then
                Call LLenarControles(rec)
                If blnDispararEntidadSeleccionada = True Then
                    RaiseEvent EntidadSeleccionada()
                    RaiseEvent EntidadSeleccionada_sender(Me)
                End If
            Else
                prvPerdioFocoControl = True
                grdListaDinamica = CrearGrdListaDinamica()
                prvGrdListaVisible = IIf(grdListaDinamica Is Nothing, False, True)
                If prvGrdListaVisible Then grdListaDinamica.HelpContextId = prvIntHelpContextIdGrilla
            End If
        Else
            prvNoExisteEntidad = True
            RaiseEvent EntidadNoExiste()
            RaiseEvent EntidadNoExiste_sender(Me)
        End If

    End Sub

    ''' <summary>
    ''' Loads rec's current row, trimmed. The order matters: the ID write resets txtDesc and Rowid
    ''' through txtID_TextChanged, so Desc must follow ID and Rowid must come last.
    ''' prvHayCambioClick keeps those resets from raising LimpioEntidad. The Desc setter leaves
    ''' prvBlnHayCambio False.
    ''' </summary>
    Private Sub LLenarControles(ByRef rec As UnoEEDatos.clsRecordset)
        On Error Resume Next
        If GblEsValidoRecordSet(rec) Then
            ' Turned off so the Desc write below does not raise EntidadSeleccionada from
            ' txtDesc_TextChanged. It is set back to its previous value afterwards.
            Dim blnDispararAnterior As Boolean = DispararEntidadSeleccionada
            DispararEntidadSeleccionada = False
            prvBlnHayCambio = True
            Call Clear()
            prvHayCambioClick = True
            ID = Trim(rec.Fields(prvShtNumParametroId).Value)
            Desc = Trim(rec.Fields(prvShtNumParametroDesc).Value)
            ' Rowid is 0 when the row-key index is negative.
            Rowid = IIf(prvShtNumParametroRowid < 0, 0, rec.Fields(prvShtNumParametroRowid).Value)
            prvHayCambioClick = False
            DispararEntidadSeleccionada = blnDispararAnterior
        End If
    End Sub

    Private Sub MoverDescripcion(ByRef blnEstado As Boolean)
        lblDesc.Visible = blnEstado
    End Sub

    ''' <summary>
    ''' Only detaches the grid from pubParent; the grid object stays in grdListaDinamica.
    ''' </summary>
    Private Sub RemoverGrillaDinamica()
        If prvGrdListaVisible Then
            pubParent.Controls.Remove(grdListaDinamica)
            prvGrdListaVisible = False
        End If
    End Sub

    ''' <summary>
    ''' Refills the existing grid through LLenarGrillaLista with the current layout and rec. Unlike
    ''' creation, it passes no font or visibility state.
    ''' </summary>
    Private Sub LLenarGrdListaDinamica(ByRef rec As UnoEEDatos.clsRecordset)
        Dim udt As PROPIEDADESGRILLA

        With udt
            .Alinear = prvEnumAlinear
            .DosNIveles = prvBlnDosNiveles
            .LeftUserControl = Me.Left
            .TopUserControl = Me.Top
            .usercontrol = Me
            .Width = prvIntWidthGrilla
            .WidthUserControl = Me.Width
            .ToolTipText = prvStrToolTipTextGrilla
            .TabIndex = Me.TabIndex
            .DataSource = rec
            .ctlCmd = cmdEntidad
            .ctlId = txtID
            .Parent = pubParent
        End With

        Call LLenarGrillaLista(grdListaDinamica, udt)
    End Sub

    ''' <summary>
    ''' For a single row, it loads the row, may raise EntidadSeleccionada and returns Nothing. For
    ''' several rows, it builds the grid settings and returns CrearYConfigurarGrilla's result. With
    ''' no valid recordset it returns Nothing without raising EntidadNoExiste.
    ''' </summary>
    Private Function CrearGrdListaDinamica() As Object
        Dim udt As PROPIEDADESGRILLA

        If GblEsValidoRecordSet(AdoRecordset) Then
            If AdoRecordset.RecordCount = 1 Then
                Call LLenarControles(AdoRecordset)
                CrearGrdListaDinamica = Nothing
                If DispararEntidadSeleccionada = True Then
                    RaiseEvent EntidadSeleccionada()
                    RaiseEvent EntidadSeleccionada_sender(Me)
                End If
                Exit Function
            Else
                With udt
                    .Alinear = prvEnumAlinear
                    .DosNIveles = prvBlnDosNiveles
                    .LeftUserControl = Me.Left
                    .TopUserControl = Me.Top
                    .usercontrol = Me
                    .EstadoVisible = False
                    .Width = prvIntWidthGrilla
                    .WidthUserControl = Me.Width
                    .ToolTipText = prvStrToolTipTextGrilla
                    .TabIndex = Me.TabIndex
                    .Parent = pubParent
                    .ctlCmd = cmdEntidad
                    .ctlId = txtID
                    .DataSource = AdoRecordset
                    .Font = Me.Font
                End With
                Return CrearYConfigurarGrilla(udt)
            End If
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' F2 runs the full query just as the button does. Other keys go to NavegarUPDown with the
    ''' navigation flags. KeyDown is re-raised in every case, after this handling.
    ''' </summary>
    Private Sub txtID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtID.KeyDown

        Select Case e.KeyCode
            Case Keys.F2
                Call Consulta_F2()
            Case Else
                Call NavegarUPDown(e, prvBlnNavegarKeyUP, prvBlnNavegarKeyDown)

        End Select
        RaiseEvent KeyDown(sender, e)
    End Sub

    Private Sub txtDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDesc.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Call Consulta_F2()
            Case Else
                Call NavegarUPDown(e, prvBlnNavegarKeyUP, prvBlnNavegarKeyDown)

        End Select
        RaiseEvent KeyDown(sender, e)

    End Sub

    ''' <summary>
    ''' Clears the boxes and closes an open grid before querying. The result always takes the modal
    ''' path, never the grid.
    ''' </summary>
    Private Sub ConsultarTodo()

        If prvGrdListaVisible = True Then
            Me.Clear()
            Call RemoverGrillaDinamica()
        End If

        If Me.ForzarExista = True Then
            RaiseEvent ConsultarEntidad(0)
            RaiseEvent ConsultarEntidad_sender(Me, 0)
        Else
                RaiseEvent ConsultarEntidad(1)
                RaiseEvent ConsultarEntidad_sender(Me, 1)
        End If

        Call DisplayGrillaForma()

    End Sub

    ''' <summary>
    ''' Wraps ConsultarTodo with the wait icon, restored on error too.
    ''' </summary>
    Private Sub Consulta_F2()
        On Error GoTo Err_Renamed
        Call GblIconWaitExt()

        Call ConsultarTodo()
Err_Renamed:
        Call GblIconDefaultExt()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same sequence as cmdEntidad_Click.
    ''' </summary>
    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click

        On Error GoTo Err_Renamed
        RaiseEvent Click(sender, e)
        Call GblIconWaitExt()
        Call ConsultarTodo()
        prvBlnHayCambio = False

Err_Renamed:
        Call GblIconDefaultExt()


    End Sub

End Class
