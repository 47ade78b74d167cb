' Wraps a currency lookup child (entMoneda) with a base-rate box, a local-rate box, a rate-type
' combo and a rate-date picker, and keeps their enabled state, operator signs and layout
' consistent with one another. The host calls Inicializar with the local and base currency ids,
' may supply rate types through PubRecTiposCambio, and then reads TasaBase, TasaLocal and
' pubstrIdTipoCambio. Events from the lookup are re-raised to the host. Selecting, clearing or
' retyping a currency runs HabilitarControles, which compares the chosen id with the stored local
' and base ids. Ticking the rates box or changing the date raises LeerTasas, so the host can push
' fresh rates back through TasaBase and TasaLocal.
Imports MeltaVik.clsGeneral
Imports UNOEEGeneral.clsGenerales
Imports UNOEEDatos
Imports System.Windows.Forms

Public Class ctlEntidadMoneda

    ''' <summary>
    ''' Gates whether the user may tick chkTasas; the EditarTasas setter and HabilitarControles copy
    ''' it into chkTasas.Enabled.
    ''' </summary>
    Private m_BlnEditarTasas As Boolean
    ''' <summary>
    ''' Gates the two rate boxes; HabilitarControles only opens them when this is True and chkTasas
    ''' is checked.
    ''' </summary>
    Private m_BlnHabilitarTasas As Boolean
    ''' <summary>
    ''' Local and base currency ids are compared case-insensitively with the chosen id in
    ''' HabilitarControles; Inicializar fills the format and decimal fields beside them.
    ''' </summary>
    Private m_StrIdMonedaLocal As String
    Private m_StrFormatoMonedaLocal As String
    Private m_IntDecimalesMonedaLocal As Short
    Private m_StrIdMonedaBase As String
    Private m_StrFormatoMonedaBase As String
    Private m_IntDecimalesMonedaBase As Short
    Private m_StrIdMonedaASugerir As String

    ''' <summary>
    ''' Last rate values, kept in step with the input boxes by their Change handlers and by the
    ''' TasaBase and TasaLocal setters; both start at 1 in UserControl_InitProperties.
    ''' </summary>
    Private m_DblTasaBase As Double
    Private m_DblTasaLocal As Double
    ''' <summary>
    ''' Conversion indicators for the local and base currency: 1 (ConstIntIndicadorMultiplica) means
    ''' multiply and any other value is treated as divide when HabilitarControles picks the operator
    ''' signs.
    ''' </summary>
    Private m_IntIndicadorConversionLocal As Short
    Private m_IntIndicadorConversionBase As Short
    Private m_FntFont As Font
    Private m_RecRecordset As clsRecordset

    Private m_IntValorDefectoCheck As CheckState
    Private m_BlnEnabled As Boolean
    Private m_LngHelpContextIdCommand As Integer
    Private m_LngHelpContextIdTxtId As Integer
    Private m_LngHelpContextIdLista As Integer
    Private m_LngHelpContextIdGrilla As Integer
    Private m_LngWidthCommand As Integer
    Private m_LngLeftId As Integer
    Private m_LngWidthValores As Integer
    Private m_LngWidthtxtID As Integer
    Private m_StrCaptionCommand As String
    ''' <summary>
    ''' Spacing added when the LeftId setter computes the width of entMoneda.
    ''' </summary>
    Private Const ConstIntDistanciaEntreControles As Short = 1

    Public Event Click()
    ''' <summary>
    ''' Passes the lookup child itself ByRef, so the host handler can work with it directly.
    ''' </summary>
    Public Event ConsultarEntidad(ByRef TipoDeConsulta As Short, ByRef ctlentidad As Object)
    Public Event ControlActivo(ByRef CausesValidation As Boolean)
    Public Event ChangeId()
    Public Event ChangeDesc()
    Public Event DblClick()
    Public Event EntidadNoExiste()
    Public Event EntidadSeleccionada()
    Public Event LostFocusId()
    Public Event LostFocusDesc()
    Public Event LimpioEntidad()
    Public Event LeerTasas()

    Public Shadows Event KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Shadows Event KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Shadows Event KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Public Shadows Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Shadows Event MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Shadows Event MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    ''' <summary>
    ''' Selectors for ObtenerControl, which hands back the matching child control for each value.
    ''' </summary>
    Public Enum EnumControlEntidadMoneda
        EnumControlEntidadMonedaEntidad = 1
        EnumControlEntidadMonedaGTBase = 2
        EnumControlEntidadMonedaGTLocal = 3
        EnumControlEntidadMonedaCboTipo = 4
        EnumControlEntidadMonedaDtpFecTasa = 5
    End Enum

    ''' <summary>
    ''' pubEnumModoTP switches to the compact two-row layout through pubIntModo; normal mode leaves
    ''' the layout as it is.
    ''' </summary>
    Public Enum pubEnumModo
        pubEnumModoNormal = 0
        pubEnumModoTP = 1
    End Enum

    ''' <summary>
    ''' Signs shown beside the rate boxes; indicator 1 maps to the multiply sign and 0 to the divide
    ''' sign. ConstDblTasaBase and ConstDblTasaLocal give the starting rate of 1.
    ''' </summary>
    Private Const ConstStrMultiplica As String = "*"
    Private Const ConstStrDivide As String = "/"
    Private Const ConstIntIndicadorMultiplica As Short = 1
    Private Const ConstIntIndicadorDivide As Short = 0
    Private Const ConstDblTasaBase As Short = 1
    Private Const ConstDblTasaLocal As Short = 1
    Private Const m_def_HelpContexIdTasaBase As Short = 0
    Private Const m_def_HelpContexIdTasaLocal As Short = 0
    Private Const m_def_ToolTipTextTasaBase As String = ""
    Private Const m_def_ToolTipTextTasaLocal As String = ""

    Private m_HelpContexIdTasaBase As Integer
    Private m_HelpContexIdTasaLocal As Integer
    Private m_ToolTipTextTasaBase As String
    Private m_ToolTipTextTasaLocal As String
    ''' <summary>
    ''' Conversion indicator of the document. Inicializar sets it to divide and
    ''' IndicadorConversionMonDocto changes it. ColocarBaseOperacion uses it to pick the base sign,
    ''' and a value of -1 makes it set only the local sign.
    ''' </summary>
    Private prvintIndicadorConversionDocto As Short

    Private prvIntModo As pubEnumModo
    Private prvstrIdTipoCambio As String
    'Indica los tipos de cambio disponibles en el parametro local
    'Recordset de la consulta de Tipos cambio
    Private prvRecTipoCambio As clsRecordset
    ''' <summary>
    ''' Date last pushed through PubFechaTasaCambio, which also writes it into the picker.
    ''' </summary>
    Private prvDtmFecTasaCambio As Date
    ''' <summary>
    ''' Enable switches for the rate-type combo and the rate-date picker; HabilitarControles
    ''' combines them with the local rate box's enabled state. The visibility flag drives
    ''' MostrarFechaTipoCambio.
    ''' </summary>
    Private prvBlnHabTipoCambio As Boolean
    Private prvBlnHabFecTipoCambio As Boolean
    Private prvBlnMostrarFecTipoCambio As Boolean
    ''' <summary>
    ''' Date the picker returns to when the rates box is unticked; Inicializar supplies it.
    ''' </summary>
    Private prvDtmFechaDefecto As Date
    Private prvStrTipoCambioAnterior As String
    Private prvStrTipoCambioNuevo As String
    ''' <summary>
    ''' Picker value captured on focus and on leaving focus; comparing the two decides whether the
    ''' rates must be reread.
    ''' </summary>
    Private prvDtmFechaTasaAnterior As Date
    Private prvDtmFechaTasaNueva As Date

    ''' <summary>
    ''' Raised when a rate caption is clicked while its box is editable, telling the host which rate
    ''' to reload.
    ''' </summary>
    Public Event LeerTasasFecha(ByRef pvintTipoTasa As pubEnumTipoTasa)
    Public Enum pubEnumTipoTasa
        pubEnumTipoTasaBase = 0
        pubEnumTipoTasaLocal = 1
    End Enum

    ''' <summary>
    ''' Help id of the rate box that last got focus, copied in by the GotFocus handlers.
    ''' </summary>
    Private prvHelpContextId As Integer
    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short

    ''' <summary>
    ''' Guards UserControl_Resize. New clears it and UserControl_InitProperties sets it again, so
    ''' the resize only runs once defaults exist.
    ''' </summary>
    Private prvBlnEjecutarResize As Boolean


    ''' <summary>
    ''' Decides, from the chosen currency, which inputs are editable and which operator signs show.
    ''' There are three cases. The local currency, a blank id or a forced clear locks everything and
    ''' resets the local rate to 1. The base currency locks the base rate and leaves only the local
    ''' rate open. Any other currency opens both rates. blnVRespetarValores keeps the current local
    ''' rate instead of resetting it.
    ''' </summary>
    Private Sub HabilitarControles(Optional ByRef blnVRespetarValores As Boolean = False, Optional ByRef blnVForzarLimpiar As Boolean = False)
        'Habilitación de controles

        Dim blnVConsulta As Boolean
        blnVConsulta = True

        ' blnVConsulta is always True, so the test reduces to the condition in parentheses.
        ' StrComp with vbTextCompare makes the id match case-insensitive, so "abc" equals "ABC".
        If blnVConsulta = (StrComp(m_StrIdMonedaLocal, Me.entMoneda.ID, vbTextCompare) = 0 Or GblEsBlanco(Me.entMoneda.ID) Or blnVForzarLimpiar) Then
            ' Nothing to convert, so the check box, both rates, the combo and the picker are all
            ' locked.
            Me.chkTasas.Enabled = False

            Me.ctlValorBase.Enabled = False
            If Not blnVRespetarValores Then
            End If
            Me.lblBaseOperacion.Text = ConstStrMultiplica

            Me.ctlValorLocal.Enabled = False
            If Not blnVRespetarValores Then
                ' The local rate falls back to 1 unless the caller asked to keep the current
                ' values.
                Me.ctlValorLocal.Value = 1
            End If
            Me.lblLocalOperacion.Text = ConstStrMultiplica
            ' Colocar los defectos

            Me.cboTipoCambio.Enabled = False
            Me.dtpFechaTipoCambio.Enabled = False
        Else
            ' The chosen currency is the base currency, so only the local rate applies and the
            ' base box stays locked.
            If blnVConsulta = (StrComp(Me.m_StrIdMonedaBase, Me.entMoneda.ID, vbTextCompare) = 0) Then
                Me.chkTasas.Enabled = m_BlnEditarTasas
                Me.ctlValorBase.Enabled = False '''Para cuando sea base No se pide Tasa Base 
                lblBaseOperacion.Text = ConstStrMultiplica

                Me.ctlValorLocal.Enabled = Me.m_BlnHabilitarTasas And Me.chkTasas.CheckState = CheckState.Checked
                If Not blnVRespetarValores Then
                    Me.ctlValorLocal.Value = 1
                End If
                Me.lblIdMonedaLocal.Text = m_StrIdMonedaLocal
                ' The local sign is the inverse of the local indicator here: indicator 1 shows "/"
                ' and any other value shows "*".
                If Me.m_IntIndicadorConversionLocal <> ConstIntIndicadorMultiplica Then
                    lblLocalOperacion.Text = ConstStrMultiplica
                Else
                    lblLocalOperacion.Text = ConstStrDivide
                End If

                ' In this branch the date picker follows PubBlnHabTipoCambio rather than
                ' PubBlnHabFecTipoCambio.
                Me.cboTipoCambio.Enabled = Me.ctlValorLocal.Enabled And prvBlnHabTipoCambio
                Me.dtpFechaTipoCambio.Enabled = Me.ctlValorLocal.Enabled And prvBlnHabTipoCambio

            Else
                ' A currency that is neither local nor base opens both rates together, when
                ' allowed and checked.
                Me.chkTasas.Enabled = m_BlnEditarTasas
                Me.ctlValorBase.Enabled = Me.m_BlnHabilitarTasas And Me.chkTasas.CheckState = CheckState.Checked
                Me.ctlValorLocal.Enabled = Me.m_BlnHabilitarTasas And Me.chkTasas.CheckState = CheckState.Checked
                ' The base sign follows the base indicator: 1 gives "*" and anything else gives
                ' "/". ColocarBaseOperacion at the end may replace it.
                If Me.m_IntIndicadorConversionBase = ConstIntIndicadorMultiplica Then
                    lblBaseOperacion.Text = ConstStrMultiplica
                Else
                    lblBaseOperacion.Text = ConstStrDivide
                End If
                Me.lblIdMonedaBase.Text = m_StrIdMonedaBase

                ' When the local and base currency are the same, the local sign follows the
                ' document indicator. Otherwise it is the inverse of the local indicator, so local
                ' indicator 1 shows "/".
                If StrComp(m_StrIdMonedaBase, m_StrIdMonedaLocal, vbTextCompare) = 0 Then
                    If prvintIndicadorConversionDocto = ConstIntIndicadorMultiplica Then
                        lblLocalOperacion.Text = ConstStrMultiplica
                    Else
                        lblLocalOperacion.Text = ConstStrDivide
                    End If
                Else
                    If Me.m_IntIndicadorConversionLocal = ConstIntIndicadorMultiplica Then
                        lblLocalOperacion.Text = ConstStrDivide
                    Else
                        lblLocalOperacion.Text = ConstStrMultiplica
                    End If
                End If
                Me.lblIdMonedaLocal.Text = m_StrIdMonedaLocal

                ' The combo and picker only open when the local rate is open and their own
                ' switches are on.
                Me.cboTipoCambio.Enabled = Me.ctlValorLocal.Enabled And prvBlnHabTipoCambio
                Me.dtpFechaTipoCambio.Enabled = Me.ctlValorLocal.Enabled And prvBlnHabFecTipoCambio

            End If
        End If

        ' Runs last, so the base sign it writes from the document indicator overrides whatever the
        ' branches above set. With indicator -1 it instead forces the local sign to "*".
        ColocarBaseOperacion()

    End Sub
    ''' <summary>
    ''' Handles the user toggling the rates box. Unchecked wipes both rates to 0, locks every rate
    ''' input and restores the default rate type and date. Checked opens the boxes, lets
    ''' HabilitarControles narrow them down by currency, then raises LeerTasas so the host can load
    ''' the latest rates.
    ''' </summary>
    Private Sub chkTasas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTasas.Click
        ' CBool of a CheckState is True for Checked and Indeterminate; the Select below overrides
        ' this for the Checked and Unchecked cases.
        Me.ctlValorBase.Enabled = CBool(chkTasas.CheckState)
        Me.ctlValorLocal.Enabled = CBool(chkTasas.CheckState)

        Select Case chkTasas.CheckState
            Case CheckState.Unchecked
                Me.ctlValorBase.Value = 0
                Me.ctlValorLocal.Value = 0
                Me.ctlValorBase.Enabled = False
                Me.ctlValorLocal.Enabled = False
                Me.cboTipoCambio.Enabled = False
                Me.dtpFechaTipoCambio.Enabled = False
                DefectoCboTipoCambio()
                Me.dtpFechaTipoCambio.Value = prvDtmFechaDefecto


            Case CheckState.Checked
                Me.ctlValorBase.Enabled = True
                Me.ctlValorLocal.Enabled = True

                ' Runs before LeerTasas, so the host sees the final enabled state when it pushes
                ' new rates.
                HabilitarControles()
                ' Lanzar evento para que traiga las tasas del ultimo dia
                RaiseEvent LeerTasas()


        End Select
    End Sub
    ''' <summary>
    ''' Points the control's HelpContextId at the base box's help id while that box has focus.
    ''' </summary>
    Private Sub ctlValorBase_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ctlValorBase.GotFocus
        HelpContextId = ctlValorBase.HelpContextId
    End Sub
    ''' <summary>
    ''' Paired with dtpFechaTipoCambio_LostFocus to detect a real change of day.
    ''' </summary>
    Private Sub dtpFechaTipoCambio_GotFocus(sender As Object, e As EventArgs) Handles dtpFechaTipoCambio.GotFocus
        ' Guarda la fecha anterior
        prvDtmFechaTasaAnterior = dtpFechaTipoCambio.Value
    End Sub
    ''' <summary>
    ''' Writes the picker date back through PubFechaTasaCambio and keeps it as the new value to
    ''' compare.
    ''' </summary>
    Private Sub dtpFechaTipoCambio_LostFocus(sender As Object, e As EventArgs) Handles dtpFechaTipoCambio.LostFocus
        ' Si cambió la fecha volver a calcular las tasas
        PubFechaTasaCambio = dtpFechaTipoCambio.Value
        prvDtmFechaTasaNueva = dtpFechaTipoCambio.Value
        ' The day difference converts to Boolean, so any nonzero value counts as True. Moving the
        ' picker on by one day (difference 1) raises LeerTasas, while staying on the same day
        ' (difference 0) does not.
        If DateDiff("d", prvDtmFechaTasaAnterior, prvDtmFechaTasaNueva) Then
            RaiseEvent LeerTasas()
        End If
    End Sub

    ''' <summary>
    ''' A new id resets the rate-type combo to its default entry.
    ''' </summary>
    Private Sub entMoneda_ChangeId() Handles entMoneda.ChangeId
        DefectoCboTipoCambio()
    End Sub
    Private Sub entMoneda_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles entMoneda.Click
        RaiseEvent Click()
    End Sub
    ''' <summary>
    ''' Forwards the query request together with the lookup child, so the host can fill it.
    ''' </summary>
    Private Sub entMoneda_ConsultarEntidad(ByRef TipoDeConsulta As Short) Handles entMoneda.ConsultarEntidad
        RaiseEvent ConsultarEntidad(TipoDeConsulta, entMoneda)
    End Sub
    Private Sub entMoneda_ControlActivo(ByRef CausesValidation As Boolean) Handles entMoneda.ControlActivo
        RaiseEvent ControlActivo(CausesValidation)
    End Sub
    Private Sub entMoneda_DblClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles entMoneda.DblClick
        RaiseEvent DblClick()
    End Sub
    Private Sub entMoneda_EntidadNoExiste() Handles entMoneda.EntidadNoExiste
        RaiseEvent EntidadNoExiste()
    End Sub
    ''' <summary>
    ''' Enabling is recalculated before the host hears of the selection, so host handlers see the
    ''' final state.
    ''' </summary>
    Private Sub entMoneda_EntidadSeleccionada() Handles entMoneda.EntidadSeleccionada
        HabilitarControles()

        RaiseEvent EntidadSeleccionada()
    End Sub
    ''' <summary>
    ''' A forced clear locks all rate inputs even though the stored ids are unchanged.
    ''' </summary>
    Private Sub entMoneda_LimpioEntidad() Handles entMoneda.LimpioEntidad
        HabilitarControles(blnVForzarLimpiar:=True)

        RaiseEvent LimpioEntidad()
    End Sub
    Private Sub entMoneda_LostFocusDesc() Handles entMoneda.LostFocusDesc
        RaiseEvent LostFocusDesc()
    End Sub
    Private Sub entMoneda_LostFocusId() Handles entMoneda.LostFocusId
        RaiseEvent LostFocusId()
    End Sub

    ''' <summary>
    ''' Keeps m_DblTasaBase equal to what the box shows, rounded to the box's decimal count, with a
    ''' negative count treated as 0.
    ''' </summary>
    Private Sub ctlValorbase_Change() Handles ctlValorBase.Change
        m_DblTasaBase = RoundUnoEE(ctlValorBase.Value, IIf(ctlValorBase.NumeroDecimales < 0, 0, ctlValorBase.NumeroDecimales))
    End Sub
    ''' <summary>
    ''' Same as the base handler, but for the local rate.
    ''' </summary>
    Private Sub ctlValorLocal_Change() Handles ctlValorLocal.Change
        m_DblTasaLocal = RoundUnoEE(ctlValorLocal.Value, IIf(ctlValorLocal.NumeroDecimales < 0, 0, ctlValorLocal.NumeroDecimales))
    End Sub
    Private Sub ctlValorLocal_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ctlValorLocal.GotFocus
        HelpContextId = ctlValorLocal.HelpContextId
    End Sub
    ''' <summary>
    ''' Clicking the caption only asks for a rate when that box is editable.
    ''' </summary>
    Private Sub lblBase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblBase.Click
        If Me.ctlValorBase.Enabled Then
            RaiseEvent LeerTasasFecha(pubEnumTipoTasa.pubEnumTipoTasaBase)
        End If
    End Sub
    ''' <summary>
    ''' Same rule as lblBase_Click, for the local rate.
    ''' </summary>
    Private Sub lblLocal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblLocal.Click
        If Me.ctlValorLocal.Enabled Then
            RaiseEvent LeerTasasFecha(pubEnumTipoTasa.pubEnumTipoTasaLocal)
        End If

    End Sub
    ''' <summary>
    ''' Clicks and double clicks on the container surface are re-raised the same way as those of the
    ''' lookup child.
    ''' </summary>
    Private Sub cmdEntidadMoneda_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Click
        RaiseEvent Click()
    End Sub
    Private Sub cmdEntidadMoneda_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        RaiseEvent DblClick()
    End Sub

    ''' <summary>
    ''' Order matters here. Child controls must exist before UserControl_InitProperties writes the
    ''' picker date and labels. Defaults must be set before UserControl_ReadProperties reads
    ''' properties back to decide what to keep.
    ''' </summary>
    Public Sub New()
        MyBase.new()

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        prvBlnEjecutarResize = False

        'Inicializar Propiedades al cargar control.
        UserControl_InitProperties()
        'Leer las propiedades desde el Archivo de Propiedades.
        UserControl_ReadProperties()
    End Sub
    ''' <summary>
    ''' Shared with entMoneda, so the lookup uses the same recordset.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Property AdoRecordset() As clsRecordset
        Get
            AdoRecordset = m_RecRecordset
        End Get
        Set(ByVal Value As clsRecordset)
            m_RecRecordset = Value
            Me.entMoneda.AdoRecordset = m_RecRecordset
        End Set
    End Property
    ''' <summary>
    ''' Changing the document indicator refreshes the operator signs at once.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public WriteOnly Property IndicadorConversionMonDocto() As Short
        Set(ByVal Value As Short)
            prvintIndicadorConversionDocto = Value
            ColocarBaseOperacion()
        End Set
    End Property
    Public Property EditarTasas() As Boolean
        Get
            EditarTasas = m_BlnEditarTasas
        End Get
        Set(ByVal Value As Boolean)
            ' After the check box changes, the container's own Enabled is recomputed as the OR of
            ' its main children, so it stays enabled while any of them is.
            m_BlnEditarTasas = Value
            chkTasas.Enabled = m_BlnEditarTasas
            MyBase.Enabled = EnabledUserControl()
        End Set
    End Property

    Public Overrides Property Font() As System.Drawing.Font
        Get
            Font = MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            ' Propagates the font to the lookup, the check box, the captions and the rate boxes.
            MyBase.Font = Value
            Me.entMoneda.Font = Value
            Me.chkTasas.Font = Value
            Me.lblBase.Font = Value
            Me.lblBaseOperacion.Font = Value
            Me.ctlValorBase.Font = Value
            Me.lblIdMonedaBase.Font = Value
            Me.lblLocal.Font = Value
            Me.lblLocalOperacion.Font = Value
            Me.ctlValorLocal.Font = Value
            Me.lblIdMonedaLocal.Font = Value
        End Set
    End Property
    ''' <summary>
    ''' Turning rates on still respects chkTasas. Unchecked wipes and locks them as chkTasas_Click
    ''' does, but without raising LeerTasas; checked hands over to HabilitarControles. Turning rates
    ''' off just locks both boxes.
    ''' </summary>
    Public Property HabilitarTasas() As Boolean
        Get
            HabilitarTasas = m_BlnHabilitarTasas
        End Get
        Set(ByVal Value As Boolean)
            m_BlnHabilitarTasas = Value

            Me.ctlValorBase.Enabled = Value
            Me.ctlValorLocal.Enabled = Value
            If Value Then
                Select Case chkTasas.CheckState
                    Case CheckState.Unchecked
                        Me.ctlValorBase.Value = 0
                        Me.ctlValorLocal.Value = 0
                        Me.ctlValorBase.Enabled = False
                        Me.ctlValorLocal.Enabled = False
                        Me.cboTipoCambio.Enabled = False
                        Me.dtpFechaTipoCambio.Enabled = False
                        Me.dtpFechaTipoCambio.Value = prvDtmFechaDefecto.Date
                        DefectoCboTipoCambio()
                    Case CheckState.Checked
                        Me.ctlValorBase.Enabled = True
                        Me.ctlValorLocal.Enabled = True
                        HabilitarControles()
                End Select
            End If
            MyBase.Enabled = EnabledUserControl()
        End Set
    End Property
    Public Property IdMoneda() As String
        Get
            IdMoneda = Trim(entMoneda.ID)
        End Get
        Set(ByVal Value As String)
            ' Setting the id fills the lookup from its data, then re-evaluates enabling while
            ' keeping the current rate values.
            entMoneda.ID = Value
            entMoneda.LlenarAutomaticamente()
            HabilitarControles(True)
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property IdMonedaLocal() As String
        Get
            IdMonedaLocal = m_StrIdMonedaLocal
        End Get
        Set(ByVal Value As String)
            ' Only stores the id. HabilitarControles compares against it on its next run, so set
            ' it before IdMoneda.
            m_StrIdMonedaLocal = Value
        End Set
    End Property
    Public Property IdMonedaBase() As String
        Get
            IdMonedaBase = m_StrIdMonedaBase
        End Get
        Set(ByVal Value As String)
            ' Only stores the id, which HabilitarControles reads on its next run.
            m_StrIdMonedaBase = Value
        End Set
    End Property
    Public Property IdMonedaASugerir() As String
        Get
            IdMonedaASugerir = m_StrIdMonedaASugerir
        End Get
        Set(ByVal Value As String)
            m_StrIdMonedaASugerir = Value
        End Set
    End Property
    Public Property IndicadorConversionLocal() As Short
        Get
            IndicadorConversionLocal = m_IntIndicadorConversionLocal
        End Get
        Set(ByVal Value As Short)
            ' Read by HabilitarControles on its next run; setting it does not refresh the signs.
            m_IntIndicadorConversionLocal = Value
        End Set
    End Property
    Public Property IndicadorConversionBase() As Short
        Get
            IndicadorConversionBase = m_IntIndicadorConversionBase
        End Get
        Set(ByVal Value As Short)
            ' Read by HabilitarControles on its next run; setting it does not refresh the signs.
            m_IntIndicadorConversionBase = Value
        End Set
    End Property
    ''' <summary>
    ''' Values at or below 0 are stored as 0, so -5 becomes 0. The box then shows the stored rate
    ''' rounded to its decimal count.
    ''' </summary>
    Public Property TasaBase() As Double
        Get
            TasaBase = m_DblTasaBase
        End Get
        Set(ByVal Value As Double)
            '''Validar Value, si es menor o igual a 0 => 0
            If Value <= 0 Then
                m_DblTasaBase = 0
            Else
                m_DblTasaBase = Value
            End If
            Me.ctlValorBase.Value = RoundUnoEE(m_DblTasaBase, IIf(ctlValorBase.NumeroDecimales < 0, 0, ctlValorBase.NumeroDecimales))
        End Set
    End Property
    ''' <summary>
    ''' Same clamping as TasaBase: values at or below 0 are stored as 0.
    ''' </summary>
    Public Property TasaLocal() As Double
        Get
            TasaLocal = m_DblTasaLocal
        End Get
        Set(ByVal Value As Double)
            '''Validar Value, si es menor o igual a 0 => 0
            If Value <= 0 Then
                m_DblTasaLocal = 0
            Else
                m_DblTasaLocal = Value
            End If
            Me.ctlValorLocal.Value = RoundUnoEE(m_DblTasaLocal, IIf(ctlValorLocal.NumeroDecimales < 0, 0, ctlValorLocal.NumeroDecimales))
        End Set
    End Property
    ''' <summary>
    ''' Reads the box directly rather than the cached rate field.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property ValorBase() As Decimal
        Get
            ValorBase = RoundUnoEE(ctlValorBase.Value, IIf(ctlValorBase.NumeroDecimales < 0, 0, ctlValorBase.NumeroDecimales))
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property ValorLocal() As Decimal
        Get
            ValorLocal = RoundUnoEE(ctlValorLocal.Value, IIf(ctlValorLocal.NumeroDecimales < 0, 0, ctlValorLocal.NumeroDecimales))
        End Get
    End Property
    ''' <summary>
    ''' Getters reread the value from entMoneda, so the field mirrors the child.
    ''' </summary>
    Public Property HelpContextIdCommand() As Integer
        Get
            m_LngHelpContextIdCommand = entMoneda.HelpContextIdCommand
            HelpContextIdCommand = m_LngHelpContextIdCommand
        End Get
        Set(ByVal Value As Integer)
            m_LngHelpContextIdCommand = Value
            entMoneda.HelpContextIdCommand = m_LngHelpContextIdCommand
        End Set
    End Property
    Public Property HelpContextIdTxtId() As Integer
        Get
            m_LngHelpContextIdTxtId = entMoneda.HelpContextIdTxtId
            HelpContextIdTxtId = m_LngHelpContextIdTxtId
        End Get
        Set(ByVal Value As Integer)
            m_LngHelpContextIdTxtId = Value
            entMoneda.HelpContextIdTxtId = m_LngHelpContextIdTxtId
        End Set
    End Property
    Public Property HelpContextIdLista() As Integer
        Get
            m_LngHelpContextIdLista = entMoneda.HelpContextIdLista
            HelpContextIdLista = m_LngHelpContextIdLista
        End Get
        Set(ByVal Value As Integer)
            m_LngHelpContextIdLista = Value
            entMoneda.HelpContextIdLista = m_LngHelpContextIdLista
        End Set
    End Property
    Public Property HelpContextIdGrilla() As Integer
        Get
            m_LngHelpContextIdGrilla = entMoneda.HelpContextIdGrilla
            HelpContextIdGrilla = m_LngHelpContextIdGrilla
        End Get
        Set(ByVal Value As Integer)
            m_LngHelpContextIdGrilla = Value
            entMoneda.HelpContextIdGrilla = m_LngHelpContextIdGrilla
        End Set
    End Property
    ''' <summary>
    ''' Sets where the id text box starts inside the lookup, then lays out every control from left
    ''' to right, each starting where the previous one ends. The operator labels overlap their
    ''' captions by 2.
    ''' </summary>
    Public Property LeftId() As Short
        Get
            LeftId = entMoneda.LeftId
            m_LngLeftId = LeftId
        End Get
        Set(ByVal Value As Short)
            m_LngLeftId = Value
            entMoneda.LeftId = m_LngLeftId

            ' The lookup width covers LeftId, the id box, the list button, the spacing and 1 more.
            ' For example, LeftId 84, id box 34 and list button 20 give 84+34+20+1+1 = 140, so
            ' chkTasas starts at 141.
            Me.entMoneda.Width = entMoneda.LeftId + entMoneda.WidthtxtId + entMoneda.ObtenerControl(ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadCmdLista).Width + ConstIntDistanciaEntreControles + 1
            Me.chkTasas.Left = entMoneda.Width + 1

            Me.lblBase.Left = chkTasas.Left + chkTasas.Width

            Me.lblBaseOperacion.Left = lblBase.Left + lblBase.Width - 2
            Me.ctlValorBase.Left = lblBaseOperacion.Left + lblBaseOperacion.Width
            Me.lblIdMonedaBase.Left = Me.ctlValorBase.Left + Me.ctlValorBase.Width
            Me.lblLocal.Left = Me.lblIdMonedaBase.Left + Me.lblIdMonedaBase.Width
            Me.lblLocalOperacion.Left = Me.lblLocal.Left + Me.lblLocal.Width - 2
            Me.ctlValorLocal.Left = lblLocalOperacion.Left + lblLocalOperacion.Width
            Me.lblIdMonedaLocal.Left = Me.ctlValorLocal.Left + Me.ctlValorLocal.Width

            Me.lblTipo.Left = lblIdMonedaLocal.Left + lblIdMonedaLocal.Width
            Me.cboTipoCambio.Left = lblTipo.Left + Me.lblTipo.Width
            Me.lblFecha.Left = Me.cboTipoCambio.Left + Me.cboTipoCambio.Width
            Me.dtpFechaTipoCambio.Left = Me.lblFecha.Left + Me.lblFecha.Width

        End Set
    End Property
    Public Property WidthCommand() As Integer
        Get
            m_LngWidthCommand = entMoneda.WidthCommand
            WidthCommand = m_LngWidthCommand
        End Get
        Set(ByVal Value As Integer)
            m_LngWidthCommand = Value
            entMoneda.WidthCommand = m_LngWidthCommand
            ' Moving the command button moves the id box. With the lookup at Left 0 and a button
            ' width of 80, LeftId becomes 84, which re-lays out everything.
            Me.LeftId = entMoneda.Left + entMoneda.WidthCommand + 4
        End Set
    End Property
    Public Property WidthtxtId() As Integer
        Get
            m_LngWidthtxtID = entMoneda.WidthtxtId
            WidthtxtId = m_LngWidthtxtID
        End Get
        Set(ByVal Value As Integer)
            m_LngWidthtxtID = Value
            entMoneda.WidthtxtId = m_LngWidthtxtID
            ' Reassigning the current value reruns the LeftId layout with the new id width.
            LeftId = LeftId
        End Set
    End Property
    ''' <summary>
    ''' Both rate boxes share one width. The controls to the right of the base box are shifted to
    ''' match, starting from the base box's current Left.
    ''' </summary>
    Public Property WidthValores() As Integer
        Get
            m_LngWidthValores = ctlValorBase.Width
            WidthValores = m_LngWidthValores
        End Get
        Set(ByVal Value As Integer)
            m_LngWidthValores = Value
            ctlValorBase.Width = m_LngWidthValores
            Me.ctlValorLocal.Width = m_LngWidthValores

            Me.lblIdMonedaBase.Left = Me.ctlValorBase.Left + Me.ctlValorBase.Width
            Me.lblLocal.Left = Me.lblIdMonedaBase.Left + Me.lblIdMonedaBase.Width
            Me.lblLocalOperacion.Left = Me.lblLocal.Left + Me.lblLocal.Width - 2
            Me.ctlValorLocal.Left = lblLocalOperacion.Left + lblLocalOperacion.Width
            Me.lblIdMonedaLocal.Left = Me.ctlValorLocal.Left + Me.ctlValorLocal.Width

            Me.lblTipo.Left = lblIdMonedaLocal.Left + lblIdMonedaLocal.Width
            Me.cboTipoCambio.Left = lblTipo.Left + Me.lblTipo.Width
            Me.lblFecha.Left = Me.cboTipoCambio.Left + Me.cboTipoCambio.Width
            Me.dtpFechaTipoCambio.Left = Me.lblFecha.Left + Me.lblFecha.Width

        End Set
    End Property
    ''' <summary>
    ''' The getter reports the OR of the main children rather than a stored flag. Setting False
    ''' locks every child; setting True re-enables the lookup and lets HabilitarControles decide the
    ''' rest.
    ''' </summary>
    Overloads Property Enabled() As Boolean
        Get
            Enabled = EnabledUserControl()
        End Get
        Set(ByVal Value As Boolean)
            m_BlnEnabled = Value
            MyBase.Enabled = Value
            entMoneda.Enabled = Value
            If Not Value Then
                Me.ctlValorBase.Enabled = Value
                Me.ctlValorLocal.Enabled = Value
                Me.chkTasas.Enabled = Value
                Me.cboTipoCambio.Enabled = Value
                Me.dtpFechaTipoCambio.Enabled = Value
            Else
                HabilitarControles()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Check state applied by Clear and at load time.
    ''' </summary>
    Public Property ValorDefectoCheck() As CheckState
        Get
            ValorDefectoCheck = m_IntValorDefectoCheck
        End Get
        Set(ByVal Value As CheckState)
            m_IntValorDefectoCheck = Value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public Property pubParent() As Object
        Get
            pubParent = entMoneda.pubParent
        End Get
        Set(ByVal Value As Object)
            entMoneda.pubParent = Value
        End Set
    End Property
    Public Property CaptionCommand() As String
        Get
            m_StrCaptionCommand = entMoneda.CaptionCommand
            CaptionCommand = m_StrCaptionCommand
        End Get
        Set(ByVal Value As String)
            m_StrCaptionCommand = Value
            entMoneda.CaptionCommand = Value
        End Set
    End Property
    Public Property HelpContexIdTasaBase As Integer
        Get
            m_HelpContexIdTasaBase = Me.ctlValorBase.HelpContextId
            HelpContexIdTasaBase = m_HelpContexIdTasaBase
        End Get
        Set(value As Integer)
            m_HelpContexIdTasaBase = value
            Me.ctlValorBase.HelpContextId = value
            Me.ctlValorBase.WhatsThisHelpID = value
        End Set
    End Property
    Public Property HelpContexIdTasaLocal As Integer
        Get
            m_HelpContexIdTasaLocal = Me.ctlValorLocal.HelpContextId
            HelpContexIdTasaLocal = m_HelpContexIdTasaLocal
        End Get
        Set(value As Integer)
            m_HelpContexIdTasaLocal = value
            Me.ctlValorLocal.HelpContextId = value
            Me.ctlValorLocal.WhatsThisHelpID = value
        End Set
    End Property
    Public Property ToolTipTextTasaBase As String
        Get
            m_ToolTipTextTasaBase = Me.ToolTip1.GetToolTip(Me.ctlValorBase)
            ToolTipTextTasaBase = m_ToolTipTextTasaBase
        End Get
        Set(value As String)
            m_ToolTipTextTasaBase = value
            Me.ToolTip1.SetToolTip(Me.ctlValorBase, value)
        End Set
    End Property
    Public Property ToolTipTextTasaLocal As String
        Get
            m_ToolTipTextTasaLocal = Me.ToolTip1.GetToolTip(Me.ctlValorLocal)
            ToolTipTextTasaLocal = m_ToolTipTextTasaLocal
        End Get
        Set(value As String)
            m_ToolTipTextTasaLocal = value
            Me.ToolTip1.SetToolTip(Me.ctlValorLocal, value)
        End Set
    End Property
    Public Property ToolTipTextCommand() As String
        Get
            ToolTipTextCommand = entMoneda.ToolTipTextCommand
        End Get
        Set(ByVal Value As String)
            entMoneda.ToolTipTextCommand = Value
        End Set
    End Property
    Public Property ToolTipTextTxtID() As String
        Get
            ToolTipTextTxtID = entMoneda.ToolTipTextTxtID
        End Get
        Set(ByVal Value As String)
            entMoneda.ToolTipTextTxtID = Value
        End Set
    End Property
    Public Property ToolTipTextLista() As String
        Get
            ToolTipTextLista = entMoneda.ToolTipTextLista
        End Get
        Set(ByVal Value As String)
            entMoneda.ToolTipTextLista = Value
        End Set
    End Property
    Public Property ToolTipTextGrilla() As String
        Get
            ToolTipTextGrilla = entMoneda.ToolTipTextGrilla
        End Get
        Set(ByVal Value As String)
            entMoneda.ToolTipTextGrilla = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads and writes chkTasas directly, without going through HabilitarControles.
    ''' </summary>
    Public Property ValorCheck() As CheckState
        Get
            ValorCheck = Me.chkTasas.CheckState
        End Get
        Set(ByVal Value As CheckState)
            Me.chkTasas.CheckState = Value
        End Set
    End Property

    Public Property TipoDeEntidad() As Short
        Get
            TipoDeEntidad = entMoneda.TipoDeEntidad
        End Get
        Set(ByVal Value As Short)
            entMoneda.TipoDeEntidad = Value
        End Set
    End Property
    ''' <summary>
    ''' Toggles only the lookup child while restoring the container's earlier overall state, so
    ''' locking the id box alone does not disable the rest.
    ''' </summary>
    Public Property HabilitarIdMoneda() As Boolean
        Get
            HabilitarIdMoneda = entMoneda.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Dim blnVEnabledControl As Boolean
            blnVEnabledControl = Me.Enabled
            entMoneda.Enabled = Value
            MyBase.Enabled = blnVEnabledControl
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the combo's text. The setter records the preferred rate type and refills
    ''' the combo, which then selects it when present.
    ''' </summary>
    Public Property pubstrIdTipoCambio() As String
        Get
            pubstrIdTipoCambio = cboTipoCambio.Text
        End Get
        Set(ByVal Value As String)
            prvstrIdTipoCambio = Value
            LlenarCboTipoCambio()
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public WriteOnly Property pubIntModo() As pubEnumModo
        Set(ByVal Value As pubEnumModo)
            ' Compact mode hides the lookup, the check box and the type caption, and rearranges
            ' the rates into two rows; normal mode changes nothing here.
            If Value = pubEnumModo.pubEnumModoTP Then
                Me.entMoneda.Visible = False
                Me.chkTasas.Visible = False
                Me.lblTipo.Visible = False
                UserControl_Resize()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Updated by the rate boxes' GotFocus handlers.
    ''' </summary>
    Public Property HelpContextId() As Integer
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(ByVal Value As Integer)
            prvHelpContextId = Value
        End Set
    End Property

    Public Property WhatsThisHelpID() As Long
        Get
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Property Index() As Short
        Get
            Index = prvIntIndex
        End Get
        Set(ByVal Value As Short)
            prvIntIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets starting values, with errors ignored. PubFechaTasaCambio puts today in the picker, and
    ''' PubBlnMostrarFecTipoCambio False hides the date caption and picker. The currency labels get
    ''' initial texts until Inicializar writes the real ids.
    ''' </summary>
    Private Sub UserControl_InitProperties()
        On Error Resume Next
        m_DblTasaBase = ConstDblTasaBase
        m_DblTasaLocal = ConstDblTasaLocal
        Me.lblIdMonedaLocal.Text = "COP"
        Me.lblIdMonedaBase.Text = "WWW"
        m_HelpContexIdTasaBase = m_def_HelpContexIdTasaBase
        m_HelpContexIdTasaLocal = m_def_HelpContexIdTasaLocal
        m_ToolTipTextTasaBase = m_def_ToolTipTextTasaBase
        m_ToolTipTextTasaLocal = m_def_ToolTipTextTasaLocal
        PubFechaTasaCambio = Today
        PubBlnMostrarFecTipoCambio = False
        PubBlnHabFecTipoCambio = False
        PubBlnHabTipoCambio = False
        ' Enables UserControl_Resize from here on.
        prvBlnEjecutarResize = True
    End Sub

    Private Sub ctlEntidadMoneda_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    End Sub
    Private Sub ctlEntidadMoneda_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    End Sub
    Private Sub ctlEntidadMoneda_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
    End Sub
    Private Sub ctlEntidadMoneda_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
    End Sub
    Private Sub ctlEntidadMoneda_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
    End Sub
    Private Sub ctlEntidadMoneda_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
    End Sub

    ''' <summary>
    ''' Applies defaults by reading each property back and keeping non-zero or true values. Errors
    ''' are skipped, so while Parent is still Nothing, as in the constructor, each font line fails
    ''' and is passed over.
    ''' </summary>
    Private Sub UserControl_ReadProperties()
        On Error Resume Next
        ' Both IIf branches give True, so this assigns True, which runs HabilitarControles through
        ' the Enabled setter.
        Enabled = IIf(Enabled, Enabled, True)
        Me.TabStop = IIf(Me.TabStop, Me.TabStop, True)
        entMoneda.Font = Me.Parent.Font
        chkTasas.Font = Me.Parent.Font
        ctlValorBase.Font = Me.Parent.Font
        ctlValorLocal.Font = Me.Parent.Font
        lblBase.Font = Me.Parent.Font
        lblBase.Font = Me.Parent.Font
        lblBaseOperacion.Font = Me.Parent.Font
        lblIdMonedaBase.Font = Me.Parent.Font
        lblLocal.Font = Me.Parent.Font
        lblLocalOperacion.Font = Me.Parent.Font
        lblIdMonedaLocal.Font = Me.Parent.Font
        lblTipo.Font = Me.Parent.Font
        lblFecha.Font = Me.Parent.Font
        cboTipoCambio.Font = Me.Parent.Font
        dtpFechaTipoCambio.Font = Me.Parent.Font
        m_BlnEditarTasas = IIf(EditarTasas, EditarTasas, True)
        m_BlnHabilitarTasas = IIf(HabilitarTasas, HabilitarTasas, True)
        Enabled = IIf(Enabled, Enabled, True)
        HelpContextIdCommand = IIf(HelpContextIdCommand <> 0, HelpContextIdCommand, 0)
        HelpContextIdTxtId = IIf(HelpContextIdTxtId <> 0, HelpContextIdTxtId, 0)
        HelpContextIdLista = IIf(HelpContextIdLista <> 0, HelpContextIdLista, 0)
        HelpContextIdGrilla = IIf(HelpContextIdGrilla <> 0, HelpContextIdGrilla, 0)
        ' A zero rate falls back to 1, and the TasaBase setter then writes it into the box.
        TasaBase = IIf(TasaBase <> 0, TasaBase, 1)
        TasaLocal = IIf(TasaLocal <> 0, TasaLocal, 1)
        CaptionCommand = IIf(CaptionCommand, CaptionCommand, "Moneda ...")
        ' Each width setter also reruns the layout through LeftId, so these defaults position
        ' every child.
        WidthCommand = IIf(WidthCommand <> 0, WidthCommand, 80)
        WidthtxtId = IIf(WidthtxtId <> 0, WidthtxtId, 34.33)
        LeftId = IIf(LeftId <> 0, LeftId, 84)
        WidthValores = IIf(WidthValores <> 0, WidthValores, 1515)
        ValorDefectoCheck = IIf(ValorDefectoCheck, ValorDefectoCheck, CheckState.Checked)
        ' The check box starts from the default check state.
        chkTasas.Checked = ValorDefectoCheck
        HelpContexIdTasaBase = IIf(HelpContexIdTasaBase <> 0, HelpContexIdTasaBase, m_def_HelpContexIdTasaBase)
        HelpContexIdTasaLocal = IIf(HelpContexIdTasaLocal <> 0, HelpContexIdTasaLocal, m_def_HelpContexIdTasaLocal)
        ToolTipTextTasaBase = IIf(ToolTipTextTasaBase, ToolTipTextTasaBase, m_def_ToolTipTextTasaBase)
        ToolTipTextTasaLocal = IIf(ToolTipTextTasaLocal, ToolTipTextTasaLocal, m_def_ToolTipTextTasaLocal)
        entMoneda.ToolTipTextCommand = IIf(ToolTipTextCommand, ToolTipTextCommand, "Trae todas las monedas")
        entMoneda.ToolTipTextTxtID = IIf(ToolTipTextTxtID, ToolTipTextTxtID, "Código de la moneda")
        entMoneda.ToolTipTextLista = IIf(ToolTipTextLista, ToolTipTextLista, "Trae una lista de las monedas")
        entMoneda.ToolTipTextGrilla = IIf(ToolTipTextGrilla, ToolTipTextGrilla, "Lista de monedas")
        entMoneda.TipoDeEntidad = IIf(TipoDeEntidad <> 0, TipoDeEntidad, "TipoDeEntidad")
        entMoneda.Enabled = IIf(HabilitarIdMoneda, HabilitarIdMoneda, True)
    End Sub

    ''' <summary>
    ''' Returns to the empty state: clears the lookup, restores the default check state, zeroes both
    ''' rates and reselects the default rate type.
    ''' </summary>
    Public Sub Clear()
        entMoneda.Clear()
        chkTasas.CheckState = ValorDefectoCheck
        ctlValorBase.Value = 0
        ctlValorLocal.Value = 0
        DefectoCboTipoCambio()
    End Sub
    ''' <summary>
    ''' Host setup call. Stores the local and base ids shown beside the rates, gives both rate boxes
    ''' a four-decimal format, resets the document indicator to divide, and sets the default date
    ''' and the preferred rate type, which refills the combo. Call it before a currency is chosen,
    ''' so HabilitarControles compares against the right ids.
    ''' </summary>
    Public Sub Inicializar(ByRef obVParent As Object, ByRef strVIdMonedaLocal As String, ByRef strVSimboloLocal As String, ByRef strVFormatoLocal As String, ByRef intVDecimalesLocal As Short, ByRef strVIdMonedaBase As String, ByRef strVSimboloBase As String, ByRef strVFormatoBase As String, ByRef intVDecimalesBase As Short, Optional ByRef pvstrIdTipoCambio As String = "", Optional ByVal pvDtmFechaDefecto As Date = #12:00:00 AM#)
        pubParent = obVParent

        ' IdMoneda Local
        IdMonedaLocal = strVIdMonedaLocal
        m_StrFormatoMonedaLocal = strVFormatoLocal
        m_IntDecimalesMonedaLocal = intVDecimalesLocal
        Me.lblIdMonedaLocal.Text = strVIdMonedaLocal
        FormatearCtlCantidad(Me.ctlValorLocal, "###,###,##0.0000", 4, 0, "")


        ' IdMoneda Base
        IdMonedaBase = strVIdMonedaBase
        Me.lblIdMonedaBase.Text = m_StrIdMonedaBase
        m_StrFormatoMonedaBase = strVFormatoBase
        m_IntDecimalesMonedaBase = intVDecimalesBase
        FormatearCtlCantidad(Me.ctlValorBase, "###,###,##0.0000", 4, 0, "")

        ' With divide, ColocarBaseOperacion shows "/" for the base until
        ' IndicadorConversionMonDocto changes it.
        prvintIndicadorConversionDocto = ConstIntIndicadorDivide
        pubstrIdTipoCambio = pvstrIdTipoCambio
        prvDtmFechaDefecto = pvDtmFechaDefecto

    End Sub
    ''' <summary>
    ''' Returns major.minor.revision of the running application's version, or Nothing if reading it
    ''' fails.
    ''' </summary>
    Public Function ObtenerVersion() As String
        On Error GoTo L0
        ObtenerVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
        Exit Function
L0:
    End Function
    ''' <summary>
    ''' Selector values outside the enum give Nothing.
    ''' </summary>
    Public Function ObtenerControl(ByRef intControl As EnumControlEntidadMoneda) As Object
        Select Case intControl
            Case EnumControlEntidadMoneda.EnumControlEntidadMonedaEntidad
                ObtenerControl = entMoneda
            Case EnumControlEntidadMoneda.EnumControlEntidadMonedaGTBase
                ObtenerControl = Me.ctlValorBase
            Case EnumControlEntidadMoneda.EnumControlEntidadMonedaGTLocal
                ObtenerControl = Me.ctlValorLocal
            Case EnumControlEntidadMoneda.EnumControlEntidadMonedaCboTipo
                Return Me.cboTipoCambio
            Case EnumControlEntidadMoneda.EnumControlEntidadMonedaDtpFecTasa
                Return Me.dtpFechaTipoCambio
            Case Else
                ObtenerControl = Nothing
        End Select
    End Function
    ''' <summary>
    ''' The combo and picker are not part of this test.
    ''' </summary>
    Private Function EnabledUserControl() As Boolean
        EnabledUserControl = entMoneda.Enabled _
                             Or chkTasas.Enabled _
                             Or ctlValorBase.Enabled _
                             Or ctlValorLocal.Enabled
    End Function
    ''' <summary>
    ''' Indicator -1 only forces the local sign to "*" and leaves the base sign as it is. Indicator
    ''' 1 sets the base sign to "*", and any other value sets it to "/".
    ''' </summary>
    Private Sub ColocarBaseOperacion()
        ' Mostrar el simbolo de la base y de la local
        Select Case Me.prvintIndicadorConversionDocto
            Case -1
                lblLocalOperacion.Text = ConstStrMultiplica
                Exit Sub
        End Select
        If prvintIndicadorConversionDocto = ConstIntIndicadorMultiplica Then
            lblBaseOperacion.Text = ConstStrMultiplica
        Else
            lblBaseOperacion.Text = ConstStrDivide
        End If
    End Sub
    ''' <summary>
    ''' Compact layout for pubIntModo. It doubles the height and shrinks the width by the widths of
    ''' the lookup, the check box and the type and date controls, plus 180. It then moves the base
    ''' rate row to the lookup's Left and places the local rate row under it at the same Left
    ''' positions.
    ''' </summary>
    Private Sub UserControl_Resize()
        If prvBlnEjecutarResize Then
            Me.Height = Me.Height * 2
            Me.Width = Me.Width - (entMoneda.Width _
                                   + Me.chkTasas.Width _
                                   + Me.lblTipo.Width _
                                   + Me.lblTipo.Width _
                                   + Me.cboTipoCambio.Width _
                                   + Me.lblFecha.Width _
                                   + Me.dtpFechaTipoCambio.Width) _
                               + 180
            lblBase.Left = entMoneda.Left
            lblBaseOperacion.Left = lblBase.Left + lblBase.Width - 2
            ctlValorBase.Left = lblBaseOperacion.Left + lblBaseOperacion.Width
            lblIdMonedaBase.Left = ctlValorBase.Left + ctlValorBase.Width

            ' The type and date controls are placed after the local currency label before that
            ' label is moved below, so they keep its earlier position.
            lblTipo.Left = lblIdMonedaLocal.Left + lblIdMonedaLocal.Width
            cboTipoCambio.Left = lblTipo.Left + Me.lblTipo.Width
            lblFecha.Left = cboTipoCambio.Left + cboTipoCambio.Width
            dtpFechaTipoCambio.Left = lblFecha.Left + lblFecha.Width

            lblLocal.Left = lblBase.Left
            lblLocalOperacion.Left = lblBaseOperacion.Left
            ctlValorLocal.Left = ctlValorBase.Left
            lblIdMonedaLocal.Left = lblIdMonedaBase.Left
            lblLocal.Top = lblBase.Top + lblBase.Height
            lblLocalOperacion.Top = lblLocal.Top
            ctlValorLocal.Top = lblLocal.Top
            lblIdMonedaLocal.Top = lblLocal.Top
        End If
    End Sub

    ''' <summary>
    ''' Supplying rate types refills the combo and reselects the default entry; the property is
    ''' hidden from the designer.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property PubRecTiposCambio() As clsRecordset
        Get
            PubRecTiposCambio = prvRecTipoCambio
        End Get
        Set(ByVal Value As clsRecordset)
            prvRecTipoCambio = Value
            LlenarCboTipoCambio()
        End Set
    End Property

    ''' <summary>
    ''' The setter writes the date into the picker, and the picker's LostFocus handler writes it
    ''' back here.
    ''' </summary>
    Public Property PubFechaTasaCambio() As Date
        Get
            PubFechaTasaCambio = prvDtmFecTasaCambio
        End Get
        Set(ByVal Value As Date)
            prvDtmFecTasaCambio = Value
            dtpFechaTipoCambio.Value = prvDtmFecTasaCambio
        End Set
    End Property

    ''' <summary>
    ''' Read by HabilitarControles: it gates the combo in both currency cases, and also the date
    ''' picker when the chosen currency is the base currency.
    ''' </summary>
    Public Property PubBlnHabTipoCambio() As Boolean
        Get
            PubBlnHabTipoCambio = prvBlnHabTipoCambio
        End Get
        Set(ByVal Value As Boolean)
            prvBlnHabTipoCambio = Value
        End Set
    End Property
    ''' <summary>
    ''' Gates the date picker only when the chosen currency is neither local nor base.
    ''' </summary>
    Public Property PubBlnHabFecTipoCambio() As Boolean
        Get
            PubBlnHabFecTipoCambio = prvBlnHabFecTipoCambio
        End Get
        Set(ByVal Value As Boolean)
            prvBlnHabFecTipoCambio = Value
        End Set
    End Property
    ''' <summary>
    ''' Also shows or hides the date caption and picker.
    ''' </summary>
    Public Property PubBlnMostrarFecTipoCambio() As Boolean
        Get
            PubBlnMostrarFecTipoCambio = prvBlnMostrarFecTipoCambio
        End Get
        Set(ByVal Value As Boolean)
            prvBlnMostrarFecTipoCambio = Value
            MostrarFechaTipoCambio(Value)
        End Set
    End Property

    Private Sub LlenarCboTipoCambio()
        ' Objetivo: Llenar el Control cboTipoCambio con los tipos que fueron importados al control 
        ' en la propiedad PubRecTipoCambio
        cboTipoCambio.Clear()
        ' With no valid recordset, the preferred id alone becomes the only entry, unless it is
        ' Nothing.
        If GblEsValidoRecordSet(prvRecTipoCambio) Then
            prvRecTipoCambio.MoveFirst()
            Do While Not prvRecTipoCambio.EOF
                ' Each row contributes its f_id column as one entry.
                cboTipoCambio.AddItem(LeerDatoADOExt(prvRecTipoCambio, "f_id"))
                prvRecTipoCambio.MoveNext()
            Loop
        Else
            If prvstrIdTipoCambio IsNot Nothing Then
                cboTipoCambio.AddItem(prvstrIdTipoCambio, 0)
            End If
        End If
        ' Runs after every refill, so a selection always follows a non-empty list.
        DefectoCboTipoCambio()
    End Sub
    ''' <summary>
    ''' Selects the entry equal to the preferred rate type, or the first entry when none matches; an
    ''' empty list is left alone. For example, entries A, B, C with B preferred selects index 1,
    ''' while preferred Z selects index 0.
    ''' </summary>
    Private Sub DefectoCboTipoCambio()
        Dim IntVOrden As Integer
        If cboTipoCambio.Items.Count <= 0 Then Exit Sub
        If cboTipoCambio.Items.Count > 1 Then
            For IntVOrden = 0 To cboTipoCambio.Items.Count - 1
                If prvstrIdTipoCambio = cboTipoCambio.Items.Item(IntVOrden) Then
                    cboTipoCambio.ListIndex = IntVOrden
                    Exit Sub
                End If
            Next
            cboTipoCambio.ListIndex = 0
        Else
            ' With a single entry it is selected without comparing.
            cboTipoCambio.ListIndex = 0
        End If
    End Sub
    Private Sub MostrarFechaTipoCambio(ByVal pvBlnMostrar As Boolean)
        Me.lblFecha.Visible = pvBlnMostrar
        Me.dtpFechaTipoCambio.Visible = pvBlnMostrar
    End Sub

End Class
