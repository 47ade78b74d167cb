' Implements a Windows Forms lookup control for vehicles: a caption button, an id text box and a
' description text box that can be searched in four modes (vehicle, plate, serial, chassis). The
' current mode is never stored; it is read back from the button caption by ModoEntidad, so every
' mode switch works by rewriting cmdEntidad.Text and txtID.MaxLength. A lookup raises
' ConsultarEntidad so the host can load pubRecEntidad, then DisplayControl or DisplayGrillaForma
' either fills the boxes from a single row or shows a pick dialog for several rows. The boxes are
' filled by LLenarControles, and the selection or cancellation is reported back through events.
' The flags prvBlnHayCambio, prvHayCambioClick and prvIntControlInicial link the text-change,
' focus and lookup handlers, so the order in which they are set matters.
Imports MeltaVik.ModEntidad
Imports UnoEEDatos
Imports UnoEEGeneral

Partial Public Class ctlEntidadVehiculo
        Inherits System.Windows.Forms.UserControl

        ''' <summary>
        ''' Result set for the current lookup. The host's ConsultarEntidad handler runs
        ''' synchronously inside RaiseEvent, so whatever it stores here is what the next validity
        ''' check reads. DisplayControl sets this field back to Nothing after use, so every lookup
        ''' needs a fresh result.
        ''' </summary>
        Public pubRecEntidad As UnoEEDatos.clsRecordset
        Public pubRecEntidadPlan As UnoEEDatos.clsRecordset
        ''' <summary>
        ''' External pick form, used by DisplayControl when m_UsarFormaExterna is on. DisplayControl
        ''' closes it and sets it to Nothing once it has been handled.
        ''' </summary>
        Public pubFrm As Form
        ''' <summary>
        ''' Edit-tracking flag. False means the boxes hold a value that was filled in or loaded. The
        ''' next text change in either box is then treated as a new entry: it clears the other box
        ''' and Rowid and may raise LimpioEntidad. True means the user has typed something that has
        ''' not been looked up yet, which lets the LostFocus handlers start a lookup.
        ''' </summary>
        Private prvBlnHayCambio As Boolean
        Private prvNoExisteEntidad As Boolean
        ''' <summary>
        ''' Set True while the boxes are filled by code (LLenarControles, LlenarAutomaticamente), so
        ''' the TextChanged handlers do not raise LimpioEntidad for changes the control made itself.
        ''' </summary>
        Private prvHayCambioClick As Boolean
        Private prvHelpContextId As Integer
        Private prvlngIDayuda As Long
        Private prvIntIndex As Short
        Private prvBlnEjecutarResize As Boolean
        ''' <summary>
        ''' Set True while txtID_LostFocus runs a lookup, so that txtID_GotFocus does not start a
        ''' second lookup if txtID regains focus before the first one ends.
        ''' </summary>
        Private prvBlnEjecutoBucarEntidad As Boolean

        'Seleccion del tipo de Entidad
        Private Enum EnumVehiculoControl
            ''' <summary>
            ''' Which part of the control started the pending lookup. Any nonzero value counts as
            ''' True in the "If prvIntControlInicial Then" tests of the GotFocus handlers.
            ''' </summary>
            EnumVehiculoControlNada = 0
            EnumVehiculoControlCmd = 1
            EnumVehiculoControlId = 2
            EnumVehiculoControlDesc = 3
        End Enum
        ''' <summary>
        ''' Set by cmdEntidad_Click (Cmd) or by the LostFocus handlers (Id, Desc) and reset to Nada
        ''' after each lookup. A value left by txtID_LostFocus lets the next GotFocus run the
        ''' search.
        ''' </summary>
        Private prvIntControlInicial As EnumVehiculoControl
        ''' <summary>
        ''' Written by LeerDatosVehiculo: False when the lookup came from the caption button, True
        ''' otherwise. It is not read in this class.
        ''' </summary>
        Public pubBlnConTab As Boolean

        Dim prvGrdListaVisible As Boolean
        Dim prvPerdioFocoControl As Boolean

        'Enumracion para la entidad a tratar
        'Entidades
        Public Enum EnumVehiculoEntidad
            ''' <summary>
            ''' The numeric values are also matched against KeyChar in UserControl_KeyPress. They
            ''' are the ASCII control codes of Ctrl+V, Ctrl+M, Ctrl+S and Ctrl+C, so those key
            ''' combinations switch the mode. ModoEntidad returns EnumVehiculoNinguno when the
            ''' caption matches no mode.
            ''' </summary>
            EnumVehiculoNinguno = 0
            EnumVehiculo = 22
            EnumMatricula = 13
            EnumSerie = 19
            EnumChasis = 3
        End Enum

#Region "declaraciones por defecto"
        'Propiedades con sus valores por defecto
        'Valores por defecto
        Private Const m_def_Vehiculo = "&Vehiculo ..."
        ''' <summary>
        ''' Captions for each mode. ModoEntidad and cmdCambiarEntidad_Click compare the trimmed
        ''' button text with these exact strings, ampersand included, so changing one also changes
        ''' how that mode is recognized.
        ''' </summary>
        Private Const m_def_Matricula = "&Matricula ..."
        Private Const m_def_Serie = "&Serie ..."
        Private Const m_def_Chasis = "&Chasis ..."
        Private Const m_def_EntidadDefault As Integer = 0
        ''' <summary>
        ''' Maximum id length applied to txtID whenever the matching mode becomes active, for
        ''' example 7 characters in vehicle mode and 10 in plate mode.
        ''' </summary>
        Private Const m_def_MaxLengtVehiculo = 7
        Private Const m_def_MaxLengtMatricula = 10
        Private Const m_def_MaxLengtSerie = 50
        Private Const m_def_MaxLengtChasis = 50
        Private Const m_def_EnabledModoVehiculo = True
        Private Const m_def_EnabledModoMatricula = True
        Private Const m_def_EnabledModoSerie = True
        Private Const m_def_EnabledModoChasis = True
        ''' <summary>
        ''' When True, a lookup shows the grid or fills from a single row. When False,
        ''' txtID_LostFocus and cmdEntidad_Click only raise ConsultarEntidad and pass the result
        ''' straight to DisplayControl.
        ''' </summary>
        Private Const m_def_ForzarExista = True
        'GENERALES name de controles
        Private Const m_def_HelpContexIdCmdCambiarEnt = 0
        Private Const m_def_WidthCmdCambiarEnt = 22
        Private Const m_def_LeftCmdCambiarEnt = 116
        'Variables miembro
        Private m_EntidadDefault As EnumVehiculoEntidad
        'Variables miembro de modo de entidad
        Private m_EnabledModoVehiculo As Boolean
        Private m_EnabledModoMatricula As Boolean
        Private m_EnabledModoSerie As Boolean
        Private m_EnabledModoChasis As Boolean
        'Property Variables:
        Private m_LeftCmdCambiarEnt As Long
        Private m_ForzarExista As Boolean

        'agregado 14/03/05
        Private Const m_def_DispararLimpioEntidad = True
        Private Const m_def_DispararEntidadSeleccionada = True
        Private Const m_def_DosNiveles = False
        ''' <summary>
        ''' Field indexes into pubRecEntidad used by LLenarControles and CargarUnicaEntidad: rowid
        ''' from column 0, id from column 1 and description from column 2 by default. A negative
        ''' rowid index makes Rowid 0.
        ''' </summary>
        Private Const m_def_NumParametroRowid As Integer = 0 'Por default el Rowid siempre es el primer parametro
        Private Const m_def_NumParametroId As Integer = 1 'Por default el Id siempre es el primer parametro
        Private Const m_def_NumParametroDesc As Integer = 2

        Private Const m_def_LeftId As Integer = 84
        Private Const m_def_LeftDesc = 137
        Private Const m_def_OrdenInicial As Integer = 0
        Private Const m_def_widthCommand As Integer = 116
        Private Const m_def_widthtxtId As Integer = 150
        Private Const m_def_MaxLengthtxtId As Integer = 20
        Private Const m_def_MaxLengthtxtDesc As Integer = 40
        '
        Private Const m_def_Caption = "&Vehiculo ..."
        Private Const m_def_Titulo As String = "Consulta"
        Private Const m_def_VisibleDesc As Boolean = False '
        Private Const m_def_UsarFormaExterna As Boolean = False
        'Variables Miembros
        'agregado 14/03/05 desde aqui
        Private m_DosNiveles As Boolean
        Private m_NumParametroRowid As Integer
        Private m_NumParametroId As Integer
        Private m_NumParametroDesc As Integer
        Private m_LeftId As Integer
        Private m_LeftDesc As Integer
        Private m_OrdenInicial As ctlEntidadVb6.EnumOrdenInicial
        Private m_Titulo As String
        Private m_Font As Font
        Private m_TipoDeEntidad As Integer
        Private m_VisibleDesc As Boolean
        Private m_Rowid As Long
        Private m_UsarFormaExterna As Boolean

        ''' <summary>
        ''' When False, the TextChanged handlers do not raise LimpioEntidad. The matching flag below
        ''' controls whether EntidadSeleccionada is raised after a fill.
        ''' </summary>
        Private m_DispararLimpioEntidad As Boolean
        Private m_DispararEntidadSeleccionada As Boolean

#End Region

#Region "Eventos"
        'Eventos
        Shadows Event Click()
        Event DblClick()
        Event LostFocusId()
        Event LostFocusDesc()
        Event LimpioEntidad()
        Event EntidadNoExiste()
        ''' <summary>
        ''' Raised after a row is loaded into the boxes, with the mode that was active during the
        ''' lookup, either directly from a single row or after the user confirms the grid dialog.
        ''' </summary>
        Event EntidadSeleccionada(ByRef ModoEntidad As EnumVehiculoEntidad)
        ''' <summary>
        ''' Request for data. TipoDeConsulta carries an EnumTipoDeConsulta value (LeerTodos,
        ''' LeerPorLike or LeerCorto). The handler is expected to set pubRecEntidad (and pubFrm for
        ''' the external form) before returning, because the control reads them right afterwards.
        ''' </summary>
        Event ConsultarEntidad(ByRef TipoDeConsulta As Integer, ByRef ModoEntidad As EnumVehiculoEntidad)
        ''' <summary>
        ''' Raised on leaving txtID or txtDesc with CausesValidation set to True. A handler that
        ''' sets it to False stops the lookup for that focus change, but LostFocusId or
        ''' LostFocusDesc is still raised.
        ''' </summary>
        Event ControlActivo(ByRef CausesValidation As Boolean)
        'Agregado para que cuando se cambie de modo entidad se haga la consulta automarticamente
        Event CambioModoEntidad(ByRef ModoAnterior As EnumVehiculoEntidad, ByRef ModoActual As EnumVehiculoEntidad)
        ''' <summary>
        ''' Raised from both TextChanged handlers after their own work, including changes the
        ''' control makes itself when it fills or clears the boxes.
        ''' </summary>
        Event ChangeId()
        Event ChangeDesc()

        Shadows Event KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Shadows Event KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Shadows Event KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Shadows Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Shadows Event MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Shadows Event MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Event Cancelar()
        ''' <summary>
        ''' Declared for use with an external form. No code in this class raises it.
        ''' </summary>
        Event LlamarFormaExterna(ByVal rstDatos As UnoEEDatos.clsRecordset, ByVal rstPlanes As UnoEEDatos.clsRecordset, ByVal lngRowid As Long, ByVal strReferencia As String)

#End Region

        Private Enum EnumTipoDeConsulta
            ''' <summary>
            ''' Query kinds passed through ConsultarEntidad. LeerTodos is used for an empty search
            ''' started from the button or by CargarUnicaEntidad. LeerPorLike is used for searches
            ''' on a partial value. LeerCorto is used for exact lookups from LostFocus without
            ''' ForzarExista and from LlenarAutomaticamente.
            ''' </summary>
            EnumLeerTodos = 0
            EnumLeerPorLike = 1
            EnumLeerCorto = 2
        End Enum

#Region "Codigo del usercontrol"

        ''' <summary>
        ''' Construction order matters. Resize handling stays off until UserControl_InitProperties
        ''' has set every default, and only then does UserControl_ReadProperties reconcile the
        ''' property values with those defaults.
        ''' </summary>
        Public Sub New()
            InitializeComponent()
            ' Keeps the Resize events raised by InitializeComponent from stretching child controls
            ' before the widths and positions are set.
            prvBlnEjecutarResize = False
            UserControl_Initialize()
            UserControl_InitProperties()
            UserControl_ReadProperties()
        End Sub

        Private Sub UserControl_Initialize()
            ' Starting with True means the first DosNIveles or MoverDescripcion call may
            ' reposition txtDesc, and typing does not count as editing a loaded value.
            prvBlnHayCambio = True
            prvIntControlInicial = EnumVehiculoControl.EnumVehiculoControlNada
        End Sub

        Private Sub UserControl_InitProperties()
            ' Errors from any single assignment are skipped so the remaining defaults still get
            ' applied. Setting CaptionCommand to the default caption puts the control in vehicle
            ' mode, because that caption equals m_def_Vehiculo.
            On Error Resume Next
            'Predeterminados
            m_Titulo = m_def_Titulo
            m_VisibleDesc = m_def_VisibleDesc
            CaptionCommand = m_def_Caption
            cmdEntidad.Width = m_def_widthCommand
            txtID.Width = m_def_widthtxtId
            txtID.MaxLength = m_def_MaxLengthtxtId
            txtDesc.MaxLength = m_def_MaxLengthtxtDesc
            m_OrdenInicial = m_def_OrdenInicial
            m_LeftId = m_def_LeftId
            m_LeftDesc = m_def_LeftDesc
            m_NumParametroRowid = m_def_NumParametroRowid
            m_NumParametroId = m_def_NumParametroId
            m_NumParametroDesc = m_def_NumParametroDesc
            m_DosNiveles = m_def_DosNiveles
            m_DispararEntidadSeleccionada = m_def_DispararEntidadSeleccionada
            m_DispararLimpioEntidad = m_def_DispararLimpioEntidad

            m_ForzarExista = m_def_ForzarExista
            cmdCambiarEntidad.Width = m_def_WidthCmdCambiarEnt
            m_LeftCmdCambiarEnt = m_def_LeftCmdCambiarEnt
            m_EnabledModoVehiculo = m_def_EnabledModoVehiculo
            m_EnabledModoMatricula = m_def_EnabledModoMatricula
            m_EnabledModoSerie = m_def_EnabledModoSerie
            m_EnabledModoChasis = m_def_EnabledModoChasis

            m_EntidadDefault = m_def_EntidadDefault
            m_UsarFormaExterna = m_def_UsarFormaExterna

            ' Resize handling is turned on only after the defaults are in place, so the first real
            ' Resize sees the final widths.
            prvBlnEjecutarResize = True
        End Sub


        ''' <summary>
        ''' Shows the result of a search started from a focus change. It always uses the built-in
        ''' grid form, never pubFrm, and unlike DisplayControl it leaves pubRecEntidad set after
        ''' use.
        ''' </summary>
        Private Sub DisplayGrillaForma()
            On Error Resume Next
            Dim DispararEntidadSeleccionada As Boolean
            Dim frmEntidad As frmEntidadVb6
            ' No usable result set: mark the entity as missing, which LeerDatosVehiculo checks to
            ' decide where focus goes, and tell the host.
            If clsGenerales.GblEsValidoRecordSet(pubRecEntidad) = False Then
                prvNoExisteEntidad = True
                RaiseEvent EntidadNoExiste()
            Else
                prvNoExisteEntidad = False
                ' Copied first because LLenarControles switches the property off while it runs.
                DispararEntidadSeleccionada = Me.DispararEntidadSeleccionada
                ' Exactly one row means nothing needs choosing, so it is loaded without showing
                ' any dialog.
                If pubRecEntidad.RecordCount(False) = 1 Then
                    LLenarControles()
                    If DispararEntidadSeleccionada Then
                        RaiseEvent EntidadSeleccionada(ModoEntidad)
                    End If
                Else
                    ' Several rows: the grid form is given the same recordset and the id column
                    ' index. Its caption comes from m_Titulo, or from TituloForma applied to the
                    ' button text when m_Titulo is empty.
                    frmEntidad = New frmEntidadVb6
                    frmEntidad.pubAdoRecordset = pubRecEntidad
                    If StrComp(m_Titulo, "", CompareMethod.Binary) = 0 Then
                        m_Titulo = TituloForma(cmdEntidad.Text)
                    End If
                    frmEntidad.Text = m_Titulo
                    frmEntidad.pubIntNumParametroId = m_NumParametroId
                    frmEntidad.CargarTDBGrid()
                    ' The grid is sorted on column 1 in the direction given by OrdenInicial before
                    ' it is shown.
                    frmEntidad.OrdenaColumna(1, OrdenInicial)
                    frmEntidad.ShowDialog()
                    ' pubBlnAceptarCancelar False means the user confirmed a row. The form's
                    ' current row is then read from the shared recordset by LLenarControles. True
                    ' means the dialog was cancelled, which raises Cancelar.
                    If Not frmEntidad.pubBlnAceptarCancelar Then
                        LLenarControles()
                        If DispararEntidadSeleccionada Then
                            RaiseEvent EntidadSeleccionada(ModoEntidad)
                        End If
                    Else
                        RaiseEvent Cancelar()
                    End If
                    frmEntidad.Close()
                    frmEntidad.Dispose()
                    frmEntidad = Nothing
                End If
            End If
        End Sub


        ''' <summary>
        ''' Focus arriving at the control turns tab stops back on for both buttons. txtID_LostFocus
        ''' turns them off before a lookup.
        ''' </summary>
        Private Sub UserControl_EnterFocus()
            cmdEntidad.TabStop = True
            cmdCambiarEntidad.TabStop = True
        End Sub


        Private Sub UserControl_ExitFocus()
        End Sub


        Private Sub UserControl_ReadProperties()
            On Error Resume Next

            ' Each line keeps the current property value when it converts to True or is nonzero,
            ' and otherwise uses the default. IIf evaluates both branches and any line that raises
            ' is skipped under On Error Resume Next. For example, WidthCommand at 116 stays 116,
            ' while a Boolean property that is False here takes its default, so ForzarExista comes
            ' out True.
            m_Titulo = IIf(Me.Titulo, Me.Titulo, m_def_Titulo)
            m_TipoDeEntidad = IIf(Me.TipoDeEntidad, Me.TipoDeEntidad, 0)

            Me.Enabled = IIf(Me.Enabled, Me.Enabled, True)
            Me.TabStop = IIf(Me.TabStop, Me.TabStop, True)


            cmdEntidad.Text = IIf(Me.CaptionCommand, Me.CaptionCommand, m_def_Caption)
            ToolTipTextCommand = IIf(ToolTipTextCommand, ToolTipTextCommand, "")
            cmdEntidad.Width = IIf(Me.WidthCommand, Me.WidthCommand, m_def_widthCommand)
            cmdEntidad.HelpContextId = IIf(Me.HelpContextIdCommand, Me.HelpContextIdCommand, 0)
            cmdEntidad.Enabled = IIf(Me.Enabled, Me.Enabled, True)
            ToolTipTextTxtID = IIf(ToolTipTextTxtID, ToolTipTextTxtID, "")
            txtID.MaxLength = IIf(Me.MaxLengthtxtId, Me.MaxLengthtxtId, m_def_MaxLengthtxtId)
            txtID.Width = IIf(Me.WidthtxtId, Me.WidthtxtId, m_def_widthtxtId)
            txtID.HelpContextId = IIf(Me.HelpContextIdTxtId, Me.HelpContextIdTxtId, 0)
            txtID.Enabled = IIf(Me.Enabled, Me.Enabled, True)
            ToolTipTexttxtDesc = IIf(ToolTipTexttxtDesc, ToolTipTexttxtDesc, "")
            txtDesc.MaxLength = IIf(Me.MaxLengthtxtDesc, Me.MaxLengthtxtDesc, m_def_MaxLengthtxtDesc)

            txtDesc.HelpContextId = IIf(Me.HelpContextIdTxtDesc, Me.HelpContextIdTxtDesc, 0)
            txtDesc.Enabled = IIf(Me.Enabled, Me.Enabled, True)
            m_VisibleDesc = IIf(Me.VisibleDesc, Me.VisibleDesc, m_def_VisibleDesc)
            txtDesc.Visible = m_VisibleDesc

            m_OrdenInicial = IIf(Me.OrdenInicial, Me.OrdenInicial, 0)
            txtID.Left = IIf(Me.LeftId, Me.LeftId, Me.txtID.Left)
            txtDesc.Left = IIf(Me.LeftDesc, Me.LeftDesc, Me.txtDesc.Left)
            m_LeftId = IIf(Me.LeftId, Me.LeftId, m_def_LeftId)
            m_LeftDesc = IIf(Me.LeftDesc, Me.LeftDesc, m_def_LeftDesc)
            m_NumParametroRowid = IIf(Me.NumParametroRowid, Me.NumParametroRowid, m_def_NumParametroRowid)
            m_NumParametroId = IIf(Me.NumParametroId, Me.NumParametroId, m_def_NumParametroId)
            m_NumParametroDesc = IIf(Me.NumParametroDesc, Me.NumParametroDesc, m_def_NumParametroDesc)
            m_DosNiveles = IIf(Me.DosNIveles, Me.DosNIveles, m_def_DosNiveles)
            ' The flag is lowered around MoverDescripcion so that the single-level branch does not
            ' move txtDesc and lblDesc away from their designer positions. It is raised again
            ' afterwards so typing behaves as after construction.
            prvBlnHayCambio = False
            MoverDescripcion(m_DosNiveles)
            prvBlnHayCambio = True
            lblDesc.Text = IIf(Me.TituloLbl, Me.TituloLbl, "Descripción:")
            m_DispararEntidadSeleccionada = IIf(Me.DispararEntidadSeleccionada, Me.DispararEntidadSeleccionada, m_def_DispararEntidadSeleccionada)
            m_DispararLimpioEntidad = IIf(Me.DispararLimpioEntidad, Me.DispararLimpioEntidad, m_def_DispararLimpioEntidad)
            m_ForzarExista = IIf(Me.ForzarExista, Me.ForzarExista, m_def_ForzarExista)
            cmdCambiarEntidad.Width = IIf(Me.WidthCmdCambiarEnt, Me.WidthCmdCambiarEnt, m_def_WidthCmdCambiarEnt)
            m_LeftCmdCambiarEnt = IIf(Me.LeftCmdCambiarEnt, Me.LeftCmdCambiarEnt, m_def_LeftCmdCambiarEnt)
            cmdCambiarEntidad.Left = IIf(Me.LeftCmdCambiarEnt, Me.LeftCmdCambiarEnt, cmdCambiarEntidad.Left)
            ToolTipTextCmdCambiarEnt = IIf(ToolTipTextCmdCambiarEnt, ToolTipTextCmdCambiarEnt, "")
            cmdCambiarEntidad.HelpContextId = IIf(Me.HelpContexIdCmdCambiarEnt, Me.HelpContexIdCmdCambiarEnt, m_def_HelpContexIdCmdCambiarEnt)
            m_EnabledModoVehiculo = IIf(Me.EnabledModoVehiculo, Me.EnabledModoVehiculo, m_def_EnabledModoVehiculo)
            m_EnabledModoMatricula = IIf(Me.EnabledModoMatricula, Me.EnabledModoMatricula, m_def_EnabledModoMatricula)
            m_EnabledModoSerie = IIf(Me.EnabledModoSerie, Me.EnabledModoSerie, m_def_EnabledModoSerie)
            m_EnabledModoChasis = IIf(Me.EnabledModoChasis, Me.EnabledModoChasis, m_def_EnabledModoChasis)
            m_EntidadDefault = IIf(Me.EntidadDefault, Me.EntidadDefault, m_def_EntidadDefault)
            m_UsarFormaExterna = IIf(Me.UsarFormaExterna, Me.UsarFormaExterna, m_def_UsarFormaExterna)
        End Sub

        Private Sub cmlEntidadVehiculo_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
            Call UserControl_Resize()
        End Sub

        ''' <summary>
        ''' Public so the width and position setters can call it directly. It does nothing until the
        ''' constructor has finished applying the defaults.
        ''' </summary>
        Public Sub UserControl_Resize()
            On Error Resume Next
            If prvBlnEjecutarResize = True Then
                ' Stretches txtDesc to the right edge of the control. The new width equals
                ' Me.Width - txtDesc.Left; for example, with a width of 400 and txtDesc.Left of
                ' 137 the box becomes 263 wide.
                txtDesc.Width = txtDesc.Width + (Me.Width - (txtDesc.Left + txtDesc.Width))
                If Me.DosNIveles = False Then
                    cmdEntidad.Height = Me.Height
                    txtID.Height = Me.Height
                    txtDesc.Height = Me.Height
                    cmdCambiarEntidad.Height = Me.Height
                Else
                    ' In two-level mode the control's height follows the bottom of txtDesc instead
                    ' of the child heights following the control. Each pass computes the same
                    ' value from txtDesc, so repeated Resize events leave it unchanged.
                    Me.Height = Me.txtDesc.Top + Me.txtDesc.Height + 2.66
                End If
            End If
        End Sub


        ''' <summary>
        ''' Shared by the KeyPress handlers of both text boxes. A recognized Ctrl shortcut rewrites
        ''' the caption and MaxLength. Comparing ModoEntidad before and after detects a real change,
        ''' which clears the boxes and raises CambioModoEntidad. A shortcut for a disabled mode, or
        ''' for the mode already active, changes nothing. The tooltips are not refreshed here.
        ''' </summary>
        Private Sub UserControl_KeyPress(e As System.Windows.Forms.KeyPressEventArgs)
            Dim ModoEntidadAnterior As EnumVehiculoEntidad
            Dim ModoEntidadActual As EnumVehiculoEntidad

            'RESOLVER el modo de entidad
            ModoEntidadAnterior = ModoEntidad()
            ' KeyChar arrives as a control character when Ctrl is held, for example Ctrl+S gives
            ' 19, which selects serial mode.
            Select Case Convert.ToInt32(e.KeyChar)
                Case EnumVehiculoEntidad.EnumVehiculo
                    If m_EnabledModoVehiculo Then
                        cmdEntidad.Text = m_def_Vehiculo
                        txtID.MaxLength = m_def_MaxLengtVehiculo
                    End If
                Case EnumVehiculoEntidad.EnumMatricula
                    ' Enter gives 13 too, so only Ctrl+M switches to plate mode.
                    If m_EnabledModoMatricula And (Control.ModifierKeys And Keys.Control) = Keys.Control Then
                        cmdEntidad.Text = m_def_Matricula
                        txtID.MaxLength = m_def_MaxLengtMatricula
                    End If
                Case EnumVehiculoEntidad.EnumSerie
                    If m_EnabledModoSerie Then
                        cmdEntidad.Text = m_def_Serie
                        txtID.MaxLength = m_def_MaxLengtSerie
                    End If
                Case EnumVehiculoEntidad.EnumChasis
                    If m_EnabledModoChasis Then
                        cmdEntidad.Text = m_def_Chasis
                        txtID.MaxLength = m_def_MaxLengtChasis
                    End If
            End Select
            ModoEntidadActual = ModoEntidad()

            ' Clear runs before the event so the host sees empty boxes under the new mode.
            ' Otherwise an id typed for one mode would stay in place for the next.
            If ModoEntidadAnterior <> ModoEntidadActual Then
                Clear()
                RaiseEvent CambioModoEntidad(ModoEntidadAnterior, ModoEntidadActual)
            End If
        End Sub


        ''' <summary>
        ''' Setting the font passes it on to the caption button and both text boxes.
        ''' cmdCambiarEntidad and lblDesc are not updated.
        ''' </summary>
        Public Overrides Property Font() As System.Drawing.Font
            Get
                Font = MyBase.Font
            End Get
            Set(value As System.Drawing.Font)
                MyBase.Font = value
                cmdEntidad.Font = value
                txtID.Font = value
                txtDesc.Font = value
            End Set
        End Property


        Public Property ToolTipTextCommand() As String
            Get
                ToolTipTextCommand = TooltipCtlEntidadVehiculo.GetToolTip(cmdEntidad)
            End Get
            Set(value As String)
                TooltipCtlEntidadVehiculo.SetToolTip(cmdEntidad, value)
            End Set
        End Property
        Public Property ToolTipTextTxtID() As String
            Get
                ToolTipTextTxtID = TooltipCtlEntidadVehiculo.GetToolTip(txtID)
            End Get
            Set(value As String)
                TooltipCtlEntidadVehiculo.SetToolTip(txtID, value)
            End Set
        End Property

        Public Property ToolTipTexttxtDesc() As String
            Get
                ToolTipTexttxtDesc = TooltipCtlEntidadVehiculo.GetToolTip(txtDesc)
            End Get
            Set(value As String)
                TooltipCtlEntidadVehiculo.SetToolTip(txtDesc, value)
            End Set
        End Property

        Public Property KeyInterval() As Integer
            Get
            End Get
            Set(value As Integer)
            End Set
        End Property

        Public Property MaxLengthtxtId() As Integer
            Get
                MaxLengthtxtId = txtID.MaxLength
            End Get
            Set(value As Integer)
                txtID.MaxLength = value
            End Set
        End Property


        Public Property MaxLengthtxtDesc() As Integer
            Get
                MaxLengthtxtDesc = txtDesc.MaxLength
            End Get
            Set(value As Integer)
                txtDesc.MaxLength = value
            End Set
        End Property


        Public Property WidthCommand() As Integer
            Get
                WidthCommand = Me.cmdEntidad.Width
            End Get
            Set(value As Integer)
                cmdEntidad.Width = value
                UserControl_Resize()
            End Set
        End Property

        Public Property WidthtxtId() As Integer
            Get
                WidthtxtId = txtID.Width
            End Get
            Set(value As Integer)
                txtID.Width = value
                UserControl_Resize()
            End Set
        End Property
        Public Property HelpContextIdCommand() As Integer
            Get
                HelpContextIdCommand = cmdEntidad.HelpContextId
            End Get
            Set(value As Integer)
                cmdEntidad.HelpContextId = value
            End Set
        End Property
        Public Property HelpContextIdTxtId() As Integer
            Get
                HelpContextIdTxtId = txtID.HelpContextId
            End Get
            Set(value As Integer)
                txtID.HelpContextId = value
            End Set
        End Property
        Public Property HelpContextIdTxtDesc() As Integer
            Get
                HelpContextIdTxtDesc = txtDesc.HelpContextId
            End Get
            Set(value As Integer)
                txtDesc.HelpContextId = value
            End Set
        End Property
        ''' <summary>
        ''' Shadows the base Enabled so the button and both text boxes are switched along with the
        ''' control. cmdCambiarEntidad is not switched.
        ''' </summary>
        Public Shadows Property Enabled() As Boolean
            Get
                Enabled = MyBase.Enabled
            End Get
            Set(value As Boolean)
                MyBase.Enabled = value
                cmdEntidad.Enabled = value
                txtID.Enabled = value
                txtDesc.Enabled = value
            End Set
        End Property
        Public Shadows Property TabStop() As Boolean
            Get
                TabStop = MyBase.TabStop
            End Get
            Set(value As Boolean)
                MyBase.TabStop = value
            End Set
        End Property
        Public Property Titulo() As String
            Get
                Titulo = m_Titulo
            End Get
            Set(value As String)
                m_Titulo = value
            End Set
        End Property
        ''' <summary>
        ''' Reading trims the text. Writing lowers prvBlnHayCambio first, so the txtID_TextChanged
        ''' raised by a changed value clears txtDesc and Rowid and may raise LimpioEntidad. The
        ''' change handler leaves the flag True afterwards.
        ''' </summary>
        Public Property ID() As String
            Set(value As String)
                prvBlnHayCambio = False
                txtID.Text = value
            End Set
            Get
                ID = Trim(txtID.Text)
            End Get
        End Property
        ''' <summary>
        ''' Unlike ID, the text is set before the flag is lowered. txtDesc_TextChanged therefore
        ''' runs with the previous flag value, and the flag is left False so the next user edit in
        ''' either box counts as a new entry.
        ''' </summary>
        Public Property Desc() As String
            Set(value As String)
                txtDesc.Text = value
                prvBlnHayCambio = False
            End Set
            Get
                Desc = txtDesc.Text
            End Get
        End Property

        ''' <summary>
        ''' Rowid is zeroed by both TextChanged handlers whenever they treat a change as a new
        ''' entry, so it must be assigned after ID and Desc.
        ''' </summary>
        Public Property Rowid() As Integer
            Set(value As Integer)
                m_Rowid = value
            End Set
            Get
                Rowid = m_Rowid
            End Get
        End Property
        Public Property TipoDeEntidad() As Short
            Get
                TipoDeEntidad = m_TipoDeEntidad
            End Get
            Set(value As Short)
                m_TipoDeEntidad = value
            End Set
        End Property
        'pubOrdenInicial
        Public Property OrdenInicial() As ctlEntidadVb6.EnumOrdenInicial
            Get
                OrdenInicial = m_OrdenInicial
            End Get
            Set(value As ctlEntidadVb6.EnumOrdenInicial)
                m_OrdenInicial = value
            End Set
        End Property

        Public Property CaptionCommand() As String
            Set(value As String)
                cmdEntidad.Text = value
            End Set
            Get
                CaptionCommand = cmdEntidad.Text
            End Get
        End Property
        ''' <summary>
        ''' Toggling visibility also re-stretches txtDesc. Whether txtDesc is visible decides
        ''' whether txtID_LostFocus searches at once or leaves the search to the next GotFocus, and
        ''' whether LeerDatosVehiculo moves focus on with Tab.
        ''' </summary>
        Public Property VisibleDesc() As Boolean
            Get
                VisibleDesc = m_VisibleDesc
            End Get
            Set(value As Boolean)
                m_VisibleDesc = value
                txtDesc.Visible = value
                UserControl_Resize()
            End Set
        End Property
        Public Property LeftId() As Short
            Get
                LeftId = txtID.Left
            End Get
            Set(value As Short)
                m_LeftId = value
                txtID.Left = value
                UserControl_Resize()
            End Set
        End Property
        Public Property LeftDesc() As Short
            Get
                LeftDesc = txtDesc.Left
            End Get
            Set(value As Short)
                m_LeftDesc = value
                txtDesc.Left = value
                UserControl_Resize()
            End Set
        End Property

        Public Property NumParametroRowid() As Short
            Get
                NumParametroRowid = m_NumParametroRowid
            End Get
            Set(value As Short)
                m_NumParametroRowid = value
            End Set
        End Property
        Public Property NumParametroId() As Short
            Get
                NumParametroId = m_NumParametroId
            End Get
            Set(value As Short)
                m_NumParametroId = value
            End Set
        End Property
        Public Property NumParametroDesc() As Short
            Get
                NumParametroDesc = m_NumParametroDesc
            End Get
            Set(value As Short)
                m_NumParametroDesc = value
            End Set
        End Property


        ''' <summary>
        ''' Switches between putting txtDesc beside txtID and putting it below with lblDesc.
        ''' MoverDescripcion does the layout using the current prvBlnHayCambio.
        ''' </summary>
        Public Property DosNIveles() As Boolean
            Get
                DosNIveles = m_DosNiveles
            End Get
            Set(value As Boolean)
                m_DosNiveles = value
                MoverDescripcion(m_DosNiveles)
            End Set
        End Property

        Public Property TituloLbl() As String
            Get
                TituloLbl = lblDesc.Text
            End Get
            Set(value As String)
                lblDesc.Text = value
            End Set
        End Property

        ''' <summary>
        ''' LLenarControles turns this off temporarily and restores it. That is why DisplayControl
        ''' and DisplayGrillaForma read it before filling.
        ''' </summary>
        Public Property DispararEntidadSeleccionada() As Boolean
            Get
                DispararEntidadSeleccionada = m_DispararEntidadSeleccionada
            End Get
            Set(value As Boolean)
                m_DispararEntidadSeleccionada = value
            End Set
        End Property
        Public Property DispararLimpioEntidad() As Boolean
            Get
                DispararLimpioEntidad = m_DispararLimpioEntidad
            End Get
            Set(value As Boolean)
                m_DispararLimpioEntidad = value
            End Set
        End Property

        Public Property WidthCmdCambiarEnt() As Integer
            Get
                WidthCmdCambiarEnt = cmdCambiarEntidad.Width
            End Get
            Set(value As Integer)
                cmdCambiarEntidad.Width = value
                UserControl_Resize()
            End Set
        End Property

        Public Property LeftCmdCambiarEnt() As Integer
            Get
                LeftCmdCambiarEnt = cmdCambiarEntidad.Left
            End Get
            Set(value As Integer)
                m_LeftCmdCambiarEnt = value
                cmdCambiarEntidad.Left = m_LeftCmdCambiarEnt
                UserControl_Resize()
            End Set
        End Property

        Public Property ToolTipTextCmdCambiarEnt() As String
            Get
                ToolTipTextCmdCambiarEnt = TooltipCtlEntidadVehiculo.GetToolTip(cmdCambiarEntidad)
            End Get
            Set(value As String)
                TooltipCtlEntidadVehiculo.SetToolTip(cmdCambiarEntidad, value)
            End Set
        End Property
        Public Property HelpContexIdCmdCambiarEnt() As Integer
            Get
                HelpContexIdCmdCambiarEnt = cmdCambiarEntidad.HelpContextId
            End Get
            Set(value As Integer)
                cmdCambiarEntidad.HelpContextId = value
            End Set
        End Property
        Public Property ForzarExista() As Boolean
            Get
                ForzarExista = m_ForzarExista
            End Get
            Set(value As Boolean)
                m_ForzarExista = value
            End Set
        End Property

        'Propiedades de modo de entidad
        Public Property EnabledModoVehiculo() As Boolean
            Get
                EnabledModoVehiculo = m_EnabledModoVehiculo
            End Get
            Set(value As Boolean)
                m_EnabledModoVehiculo = value
            End Set
        End Property
        Public Property EnabledModoMatricula() As Boolean
            Get
                EnabledModoMatricula = m_EnabledModoMatricula
            End Get
            Set(value As Boolean)
                m_EnabledModoMatricula = value
            End Set
        End Property
        Public Property EnabledModoSerie() As Boolean
            Get
                EnabledModoSerie = m_EnabledModoSerie
            End Get
            Set(value As Boolean)
                m_EnabledModoSerie = value
            End Set
        End Property
        Public Property EnabledModoChasis() As Boolean
            Get
                EnabledModoChasis = m_EnabledModoChasis
            End Get
            Set(value As Boolean)
                m_EnabledModoChasis = value
            End Set
        End Property

        ''' <summary>
        ''' Besides storing the value, applies the mode's caption and MaxLength, but only when that
        ''' mode is enabled. EnumVehiculoNinguno is treated as vehicle mode. A disabled mode leaves
        ''' the current caption unchanged. RegresarModoDefault reuses this setter.
        ''' </summary>
        Public Property EntidadDefault() As EnumVehiculoEntidad
            Get
                EntidadDefault = m_EntidadDefault
            End Get
            Set(value As EnumVehiculoEntidad)
                m_EntidadDefault = value
                Select Case m_EntidadDefault
                    Case EnumVehiculoEntidad.EnumVehiculo, EnumVehiculoEntidad.EnumVehiculoNinguno
                        If m_EnabledModoVehiculo Then
                            cmdEntidad.Text = m_def_Vehiculo
                            txtID.MaxLength = m_def_MaxLengtVehiculo
                        End If
                    Case EnumVehiculoEntidad.EnumMatricula
                        If m_EnabledModoMatricula Then
                            cmdEntidad.Text = m_def_Matricula
                            txtID.MaxLength = m_def_MaxLengtMatricula
                        End If
                    Case EnumVehiculoEntidad.EnumSerie
                        If m_EnabledModoSerie Then
                            cmdEntidad.Text = m_def_Serie
                            txtID.MaxLength = m_def_MaxLengtSerie
                        End If
                    Case EnumVehiculoEntidad.EnumChasis
                        If m_EnabledModoChasis Then
                            cmdEntidad.Text = m_def_Chasis
                            txtID.MaxLength = m_def_MaxLengtChasis
                        End If
                End Select
            End Set
        End Property

        Private Property UsarFormaExterna() As Boolean
            Get
                UsarFormaExterna = m_UsarFormaExterna
            End Get
            Set(value As Boolean)
                m_UsarFormaExterna = value
            End Set
        End Property



#End Region


        ''' <summary>
        ''' Cycles the mode Vehiculo→Matricula→Serie→Chasis→Vehiculo, skipping disabled modes. For
        ''' example, in vehicle mode with plates disabled and serials enabled it goes to serial
        ''' mode. If no other mode is enabled, or the caption matches no mode, the caption stays and
        ''' no event is raised.
        ''' </summary>
        Private Sub cmdCambiarEntidad_Click(sender As System.Object, e As System.EventArgs) Handles cmdCambiarEntidad.Click
            Dim ModoEntidadPrevio As EnumVehiculoEntidad
            Dim ModoEntidadActual As EnumVehiculoEntidad

            prvIntControlInicial = EnumVehiculoControl.EnumVehiculoControlNada
            'RESOLVER el modo de entidad
            ModoEntidadPrevio = ModoEntidad()
            Select Case Trim(cmdEntidad.Text)
                Case m_def_Vehiculo
                    If m_EnabledModoMatricula Then
                        cmdEntidad.Text = m_def_Matricula
                        txtID.MaxLength = m_def_MaxLengtMatricula
                    ElseIf m_EnabledModoSerie Then
                        cmdEntidad.Text = m_def_Serie
                        txtID.MaxLength = m_def_MaxLengtSerie
                    ElseIf m_EnabledModoChasis Then
                        cmdEntidad.Text = m_def_Chasis
                        txtID.MaxLength = m_def_MaxLengtChasis
                    End If
                Case m_def_Matricula
                    If m_EnabledModoSerie Then
                        cmdEntidad.Text = m_def_Serie
                        txtID.MaxLength = m_def_MaxLengtSerie
                    ElseIf m_EnabledModoChasis Then
                        cmdEntidad.Text = m_def_Chasis
                        txtID.MaxLength = m_def_MaxLengtChasis
                    ElseIf m_EnabledModoVehiculo Then
                        cmdEntidad.Text = m_def_Vehiculo
                        txtID.MaxLength = m_def_MaxLengtVehiculo
                    End If
                Case m_def_Serie
                    If m_EnabledModoChasis Then
                        cmdEntidad.Text = m_def_Chasis
                        txtID.MaxLength = m_def_MaxLengtChasis
                    ElseIf m_EnabledModoVehiculo Then
                        cmdEntidad.Text = m_def_Vehiculo
                        txtID.MaxLength = m_def_MaxLengtVehiculo
                    ElseIf m_EnabledModoMatricula Then
                        cmdEntidad.Text = m_def_Matricula
                        txtID.MaxLength = m_def_MaxLengtMatricula
                    End If
                Case m_def_Chasis
                    If m_EnabledModoVehiculo Then
                        cmdEntidad.Text = m_def_Vehiculo
                        txtID.MaxLength = m_def_MaxLengtVehiculo
                    ElseIf m_EnabledModoMatricula Then
                        cmdEntidad.Text = m_def_Matricula
                        txtID.MaxLength = m_def_MaxLengtMatricula
                    ElseIf m_EnabledModoSerie Then
                        cmdEntidad.Text = m_def_Serie
                        txtID.MaxLength = m_def_MaxLengtSerie
                    End If
            End Select
            ' Reassigns the caption to itself. After the switch, the tooltips are rebuilt for the
            ' new mode, and ModoEntidad is compared before and after the switch to decide whether
            ' to clear the boxes and raise CambioModoEntidad.
            CaptionCommand = cmdEntidad.Text
            ModoEntidadActual = ModoEntidad()
            ColocarToolTipText(ModoEntidad)
            If ModoEntidadPrevio <> ModoEntidadActual Then
                Clear()
                RaiseEvent CambioModoEntidad(ModoEntidadPrevio, ModoEntidadActual)
            End If
        End Sub

        Private Sub txtDesc_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtDesc.GotFocus
            HelpContextId = txtDesc.HelpContextId
            ' When txtID_LostFocus or txtDesc_LostFocus has left a pending lookup (Id or Desc) and
            ' focus moves to txtDesc, the search runs now, after focus has left txtID.
            If prvIntControlInicial Then LeerDatosVehiculo()
        End Sub

        Private Sub txtID_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtID.GotFocus
            HelpContextId = txtID.HelpContextId
            ' Runs a lookup left pending by txtDesc_LostFocus. It is skipped while txtID_LostFocus
            ' already has one running.
            If prvBlnEjecutoBucarEntidad = False And prvIntControlInicial Then LeerDatosVehiculo()
        End Sub

        Private Sub txtID_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtID.KeyPress
            If ModoEntidad() = EnumVehiculoEntidad.EnumVehiculo Then

            End If
            UserControl_KeyPress(e)
        End Sub

        Private Sub cmdEntidad_GotFocus()
            HelpContextId = cmdEntidad.HelpContextId
        End Sub

        Public Property HelpContextId() As Integer
            Get
                Return prvHelpContextId
            End Get
            Set(value As Integer)
                prvHelpContextId = value
            End Set
        End Property

        Public Property WhatsThisHelpID() As Long
            Get
                Return prvlngIDayuda
            End Get
            Set(value As Long)
                prvlngIDayuda = value
            End Set
        End Property

        Public Property Index() As Short
            Get
                Return prvIntIndex
            End Get
            Set(value As Short)
                prvIntIndex = value
            End Set
        End Property

        Private Sub txtDesc_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesc.KeyPress
            UserControl_KeyPress(e)
        End Sub

        ''' <summary>
        ''' A change while the flag is False is the first edit after a fill. It clears txtID and
        ''' Rowid, raising LimpioEntidad unless the change comes from code. In that case the id box
        ''' is emptied while its flag is already True, so it does not clear txtDesc back. Other
        ''' changes may raise EntidadSeleccionada.
        ''' </summary>
        Private Sub txtDesc_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDesc.TextChanged
            If prvBlnHayCambio = False Then
                prvBlnHayCambio = True
                txtID.Text = ""
                Rowid = 0
                If Not prvHayCambioClick And DispararLimpioEntidad Then
                    RaiseEvent LimpioEntidad()
                End If
            Else
                ' With both boxes non-blank this reports a selection on every description change.
                ' LLenarControles turns DispararEntidadSeleccionada off so its own Desc assignment
                ' does not trigger this.
                If Not clsGenerales.GblEsBlanco(txtID.Text) And Not clsGenerales.GblEsBlanco(txtDesc.Text) Then
                    If DispararEntidadSeleccionada Then
                        RaiseEvent EntidadSeleccionada(ModoEntidad)
                    End If
                End If
            End If
            RaiseEvent ChangeDesc()
        End Sub

        Private Sub txtDesc_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtDesc.LostFocus
            On Error GoTo salir
            'He ignorado lo que ocurre con la propiedad causesValidation en el comportamiento de lostfocus. No se provoca la ejecucion del codigo hasta que no se da valor a causes Validation a True.
            prvIntControlInicial = EnumVehiculoControl.EnumVehiculoControlNada
            ' Defaults to True. The ControlActivo handler may set it to False to skip the lookup.
            Dim CausesValidation As Boolean = True
            RaiseEvent ControlActivo(CausesValidation)
            ' Only a description the user changed and left non-blank marks a pending Desc lookup.
            ' The search itself runs when txtID or txtDesc next gets focus.
            If CausesValidation Then
                If prvBlnHayCambio And Not clsGenerales.GblEsBlanco(Desc) Then
                    prvIntControlInicial = EnumVehiculoControl.EnumVehiculoControlDesc
                End If
            End If
salir:
            RaiseEvent LostFocusDesc()
        End Sub

        ''' <summary>
        ''' The first change after a fill empties txtDesc and Rowid. Clearing txtDesc runs
        ''' txtDesc_TextChanged with the flag already True, so it does not clear txtID in return.
        ''' </summary>
        Private Sub txtID_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtID.TextChanged
            If prvBlnHayCambio = False Then
                prvBlnHayCambio = True
                txtDesc.Text = ""
                Rowid = 0
                If Not prvHayCambioClick And DispararLimpioEntidad Then
                    RaiseEvent LimpioEntidad()
                End If
            End If
            RaiseEvent ChangeId()
        End Sub
        Private Sub txtID_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtID.LostFocus
            On Error GoTo salir
            'He ignorado lo que ocurre con la propiedad causesValidation en el comportamiento de lostfocus. No se provoca la ejecucion del codigo hasta que no se da valor a causes Validation a True.
            prvIntControlInicial = EnumVehiculoControl.EnumVehiculoControlNada
            ' Same veto through ControlActivo as in txtDesc_LostFocus. Any error jumps to salir so
            ' LostFocusId is still raised.
            Dim CausesValidation As Boolean = True
            RaiseEvent ControlActivo(CausesValidation)
            If CausesValidation Then
                ' With ForzarExista, a changed non-blank id marks a pending Id lookup. Without it,
                ' the host runs an exact LeerCorto query and DisplayControl shows or fills the
                ' result directly.
                If ForzarExista Then
                    If prvBlnEjecutoBucarEntidad = False Then
                        If prvBlnHayCambio And Not clsGenerales.GblEsBlanco(ID) Then
                            prvIntControlInicial = EnumVehiculoControl.EnumVehiculoControlId
                            ' With txtDesc hidden there is no later GotFocus in this control to
                            ' run the pending lookup, so it runs here. The buttons lose their tab
                            ' stops and prvBlnEjecutoBucarEntidad guards against re-entry. With
                            ' txtDesc visible the Id mark stays for txtDesc_GotFocus.
                            If txtDesc.Visible = False Then
                                cmdEntidad.TabStop = False
                                cmdCambiarEntidad.TabStop = False
                                prvBlnEjecutoBucarEntidad = True
                                If prvIntControlInicial Then LeerDatosVehiculo()
                                prvIntControlInicial = EnumVehiculoControl.EnumVehiculoControlNada
                            End If
                        End If
                    End If
                Else
                    If prvBlnHayCambio And Not clsGenerales.GblEsBlanco(ID) Then
                        RaiseEvent ConsultarEntidad(EnumTipoDeConsulta.EnumLeerCorto, ModoEntidad)
                        DisplayControl(EnumTipoDeConsulta.EnumLeerCorto)
                    End If
                End If
                ' Cleared whenever validation proceeds, including after a lookup that was only
                ' marked, so the next focus change can search again.
                prvBlnEjecutoBucarEntidad = False
            End If
salir:
            RaiseEvent LostFocusId()
        End Sub


        Private Sub cmdEntidad_Click(sender As System.Object, e As System.EventArgs) Handles cmdEntidad.Click
            prvIntControlInicial = EnumVehiculoControl.EnumVehiculoControlCmd
            'La forma va a determinar si buscar o no al presionar
            If ForzarExista Then
                ' Starts the search from the button. LeerDatosVehiculo picks LeerTodos or
                ' LeerPorLike depending on whether the boxes are empty. Without ForzarExista, the
                ' host's partial-match result goes straight to DisplayControl.
                LeerDatosVehiculo()
            Else
                RaiseEvent ConsultarEntidad(EnumTipoDeConsulta.EnumLeerPorLike, ModoEntidad)
                DisplayControl(EnumTipoDeConsulta.EnumLeerPorLike)
            End If
        End Sub
#Region "Codigo para mover"
        'Determinar "ModoEntidad"
        Public Function ModoEntidad() As EnumVehiculoEntidad 'A partir del caption
            ' Mode is derived from the trimmed caption alone. A caption that matches none of the
            ' four strings, for example one set through CaptionCommand, yields the default
            ' EnumVehiculoNinguno.
            Select Case Trim(cmdEntidad.Text)
                Case m_def_Vehiculo
                    ModoEntidad = EnumVehiculoEntidad.EnumVehiculo
                Case m_def_Matricula
                    ModoEntidad = EnumVehiculoEntidad.EnumMatricula
                Case m_def_Serie
                    ModoEntidad = EnumVehiculoEntidad.EnumSerie
                Case m_def_Chasis
                    ModoEntidad = EnumVehiculoEntidad.EnumChasis
            End Select
        End Function

        'METODO CLEAR
        Public Sub Clear()
            ' Setting ID to an empty string clears txtDesc as well when the id text actually
            ' changes, and Desc = "" leaves prvBlnHayCambio False. The next user edit is therefore
            ' treated as a new entry.
            ID = ""
            Desc = ""
            Rowid = 0
        End Sub

        'Cargar los datos automaticamente
        Public Sub CargarUnicaEntidad()
            ' Loads the boxes only when a LeerTodos query returns exactly one row. With zero or
            ' several rows, or an invalid recordset, the boxes are left untouched.
            On Error Resume Next
            RaiseEvent ConsultarEntidad(EnumTipoDeConsulta.EnumLeerTodos, ModoEntidad)
            If clsGenerales.GblEsValidoRecordSet(pubRecEntidad) Then
                If pubRecEntidad.RecordCount(False) = 1 Then
                    Clear()
                    ID = pubRecEntidad.Fields(m_NumParametroId).Value
                    Rowid = IIf(m_NumParametroRowid < 0, 0, pubRecEntidad.Fields(m_NumParametroRowid).Value)
                    Desc = pubRecEntidad.Fields(m_NumParametroDesc).Value
                    ' When both boxes end non-blank, the Desc assignment above goes through
                    ' txtDesc_TextChanged with the flag True and may raise EntidadSeleccionada,
                    ' since this method does not switch it off. The final False makes the loaded
                    ' values count as a fill.
                    prvBlnHayCambio = False
                End If
            End If
        End Sub

        ''' <summary>
        ''' True places txtDesc under txtID, aligned with it, and places lblDesc at the button's
        ''' left beside it. The height ends as txtID.Height + 3.33 + txtDesc.Height, rounded to an
        ''' Integer: two boxes 20 high give 43. False restores the single row only when
        ''' prvBlnHayCambio is True, then sets the height to txtID's.
        ''' </summary>
        Private Sub MoverDescripcion(ByVal blnEstado As Boolean)
            If blnEstado = True Then
                Me.Height = Me.Height + Me.txtID.Height + 6.66
                txtDesc.Left = txtID.Left
                txtDesc.Top = txtID.Top + txtDesc.Height + 5
                lblDesc.Left = cmdEntidad.Left
                lblDesc.Top = txtDesc.Top + 2
                Me.Height = txtID.Height + 3.33 + txtDesc.Height
            Else
                If prvBlnHayCambio Then
                    lblDesc.Left = cmdEntidad.Left
                    lblDesc.Top = cmdEntidad.Top
                    ' Puts txtDesc one pixel right of txtID. For example, txtID at 84 with width
                    ' 150 puts txtDesc at 235.
                    txtDesc.Left = txtID.Left + txtID.Width + 1
                    txtDesc.Top = 0
                End If
                Me.Height = txtID.Height
            End If
        End Sub

        'Cargar los datos automaticamente
        Public Sub LlenarAutomaticamente()
            ' Nothing to look up when both boxes are blank and there is no Rowid.
            If clsGenerales.GblEsBlanco(txtID.Text) And clsGenerales.GblEsBlanco(txtDesc.Text) And Rowid = 0 Then Exit Sub
            RaiseEvent ConsultarEntidad(EnumTipoDeConsulta.EnumLeerCorto, ModoEntidad)
            ' Suppresses LimpioEntidad while the fields are filled. It is set back to False once
            ' the fill is done, whether or not anything was filled.
            prvHayCambioClick = True
            DisplayControl(EnumTipoDeConsulta.EnumLeerCorto)
            prvHayCambioClick = False
            prvBlnHayCambio = False
        End Sub


        Public Function ObtenerVersion() As String
            On Error GoTo ERR_Renamed

            ObtenerVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
            Exit Function
ERR_Renamed:
        End Function


        ''' <summary>
        ''' Gives the host direct access to the button or one of the text boxes. Values not listed
        ''' return Nothing.
        ''' </summary>
        Public Function ObtenerControl(ByVal intControl As ctlEntidadVb6.EnumControlEntidad) As Object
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
        ''' Presents the result of a host query. With no valid recordset it reports EntidadNoExiste.
        ''' One row is loaded directly. With several rows, pubFrm is used in vehicle or plate mode
        ''' when m_UsarFormaExterna is on, and the grid dialog is used otherwise. pubRecEntidad is
        ''' set to Nothing at the end so a later call cannot reuse an old result. Errors are skipped
        ''' by On Error Resume Next.
        ''' </summary>
        Private Sub DisplayControl(ByVal TipoDeConsulta As Integer)
            On Error Resume Next
            Dim DispararEntidadSeleccionada As Boolean
            Dim frmEntidad As frmEntidadVb6
            If clsGenerales.GblEsValidoRecordSet(pubRecEntidad) = False Then
                prvNoExisteEntidad = True
                ' pubFrm is closed here even when nothing was found, so an external form prepared
                ' by the host is not left open.
                If m_UsarFormaExterna And (ModoEntidad() = EnumVehiculoEntidad.EnumVehiculo Or ModoEntidad() = EnumVehiculoEntidad.EnumMatricula) Then
                    pubFrm.Close()
                    pubFrm = Nothing
                End If
                RaiseEvent EntidadNoExiste()
            Else
                prvNoExisteEntidad = False
                ' Captured before LLenarControles, which switches the property off while it runs.
                ' The snapshot decides whether EntidadSeleccionada is raised.
                DispararEntidadSeleccionada = Me.DispararEntidadSeleccionada
                If pubRecEntidad.RecordCount(False) = 1 Then
                    LLenarControles()
                    pubFrm.Close()
                    pubFrm = Nothing
                    If DispararEntidadSeleccionada Then
                        RaiseEvent EntidadSeleccionada(ModoEntidad)
                    End If
                Else
                    ' After the external form closes, the selection is judged by the boxes
                    ' themselves. In vehicle mode a Rowid of 0, and in plate mode an empty id,
                    ' means nothing was chosen and raises Cancelar.
                    If m_UsarFormaExterna And (ModoEntidad() = EnumVehiculoEntidad.EnumVehiculo Or ModoEntidad() = EnumVehiculoEntidad.EnumMatricula) Then
                        pubFrm.ShowDialog()
                        pubFrm.Close()
                        pubFrm = Nothing
                        If (ModoEntidad() = EnumVehiculoEntidad.EnumVehiculo And Rowid = 0) Or (ModoEntidad() = EnumVehiculoEntidad.EnumMatricula And Len(Trim(ID)) = 0) Then
                            RaiseEvent Cancelar()
                        End If
                    Else
                        frmEntidad = New frmEntidadVb6
                        frmEntidad.pubAdoRecordset = pubRecEntidad
                        If StrComp(m_Titulo, "", CompareMethod.Binary) = 0 Then
                            m_Titulo = TituloForma(cmdEntidad.Text)
                        End If
                        frmEntidad.Text = m_Titulo
                        frmEntidad.pubIntNumParametroId = m_NumParametroId
                        frmEntidad.CargarTDBGrid()
                        frmEntidad.OrdenaColumna(1, OrdenInicial)
                        frmEntidad.ShowDialog()
                        ' pubBlnAceptarCancelar False is a confirmed row, loaded from the shared
                        ' recordset. True raises Cancelar and leaves the boxes as they were.
                        If Not frmEntidad.pubBlnAceptarCancelar Then
                            LLenarControles()
                            If DispararEntidadSeleccionada Then
                                RaiseEvent EntidadSeleccionada(ModoEntidad)
                            End If
                        Else
                            RaiseEvent Cancelar()
                        End If
                        frmEntidad.Close()
                        frmEntidad.Dispose()
                        frmEntidad = Nothing
                    End If
                End If
                ' Cleared only on the valid-recordset path.
                pubRecEntidad = Nothing
            End If


        End Sub

        Private Sub LLenarControles()
            ' The property is switched off so that the Desc assignment below cannot raise
            ' EntidadSeleccionada through txtDesc_TextChanged. The host's value is restored at the
            ' end.
            Dim blnDispararPrevio As Boolean = DispararEntidadSeleccionada
            DispararEntidadSeleccionada = False
            Clear()
            prvHayCambioClick = True
            ' ID is assigned first: its change handler empties txtDesc and Rowid, with
            ' LimpioEntidad held back by prvHayCambioClick. Desc then refills the description,
            ' with a DBNull value turned into an empty string. Rowid comes last so the change
            ' handlers cannot zero it again.
            ID = Trim(pubRecEntidad.Fields(m_NumParametroId).Value)
            Desc = Trim(IIf(IsDBNull(pubRecEntidad.Fields(m_NumParametroDesc).Value), "", pubRecEntidad.Fields(m_NumParametroDesc).Value))
            ' A negative rowid index means the recordset has no rowid column, so Rowid stays 0.
            If m_NumParametroRowid < 0 Then
                Rowid = 0
            Else
                Rowid = pubRecEntidad.Fields(m_NumParametroRowid).Value
            End If
            prvHayCambioClick = False
            DispararEntidadSeleccionada = blnDispararPrevio
        End Sub

        ''' <summary>
        ''' Rebuilds the tooltips of the button and id box from resource strings: a prefix for the
        ''' given mode followed by the names of all enabled modes joined with ", ". The description
        ''' box gets an empty tooltip. This is called only when cmdCambiarEntidad switches modes.
        ''' </summary>
        Private Sub ColocarToolTipText(ByVal ModoEntidad As EnumVehiculoEntidad)
            Dim prvTipCtlTextCommand As String = ""
            Dim prvTipCtlTextId As String = ""
            Dim prvTipCtlTextDesc As String
            Dim prvTipCtlTextMam As String
            prvTipCtlTextDesc = ""

            prvTipCtlTextMam = ""
            ' Each enabled mode adds ", " plus its name. When vehicle mode is disabled, the list
            ' therefore starts with a separator.
            If m_EnabledModoVehiculo Then
                prvTipCtlTextMam = ModEntidad.LoadResString(114)
            End If
            If m_EnabledModoMatricula Then
                prvTipCtlTextMam = prvTipCtlTextMam & ", " & ModEntidad.LoadResString(115)
            End If
            If m_EnabledModoSerie Then
                prvTipCtlTextMam = prvTipCtlTextMam & ", " & ModEntidad.LoadResString(116)
            End If
            If m_EnabledModoChasis Then
                prvTipCtlTextMam = prvTipCtlTextMam & ", " & ModEntidad.LoadResString(117)
            End If

            Select Case ModoEntidad
                Case EnumVehiculoEntidad.EnumVehiculo
                    prvTipCtlTextCommand = ModEntidad.LoadResString(110) & " " & prvTipCtlTextMam
                    prvTipCtlTextId = ModEntidad.LoadResString(110) & " " & prvTipCtlTextMam
                    prvTipCtlTextDesc = ""
                Case EnumVehiculoEntidad.EnumMatricula
                    prvTipCtlTextCommand = ModEntidad.LoadResString(111) & " " & prvTipCtlTextMam
                    prvTipCtlTextId = ModEntidad.LoadResString(111) & " " & prvTipCtlTextMam
                    prvTipCtlTextDesc = ""
                Case EnumVehiculoEntidad.EnumSerie
                    prvTipCtlTextCommand = ModEntidad.LoadResString(112) & " " & prvTipCtlTextMam
                    prvTipCtlTextId = ModEntidad.LoadResString(112) & " " & prvTipCtlTextMam
                    prvTipCtlTextDesc = ""
                Case EnumVehiculoEntidad.EnumChasis
                    prvTipCtlTextCommand = ModEntidad.LoadResString(113) & " " & prvTipCtlTextMam
                    prvTipCtlTextId = ModEntidad.LoadResString(113) & " " & prvTipCtlTextMam
                    prvTipCtlTextDesc = ""
            End Select
            TooltipCtlEntidadVehiculo.SetToolTip(cmdEntidad, prvTipCtlTextCommand)
            TooltipCtlEntidadVehiculo.SetToolTip(txtID, prvTipCtlTextId)
            TooltipCtlEntidadVehiculo.SetToolTip(txtDesc, prvTipCtlTextDesc)
        End Sub

        ''' <summary>
        ''' Returns to the configured default mode only when one is set (nonzero). It clears the
        ''' boxes and goes through the EntidadDefault setter, which does not raise
        ''' CambioModoEntidad.
        ''' </summary>
        Public Sub RegresarModoDefault()
            If m_EntidadDefault Then
                Clear()
                EntidadDefault = m_EntidadDefault
            End If
        End Sub

        ''' <summary>
        ''' Runs a lookup and then decides where focus goes. Button-started searches go through
        ''' DisplayControl. Searches started by a focus change raise LeerPorLike and go through
        ''' DisplayGrillaForma. prvIntControlInicial is reset to Nada afterwards so the GotFocus
        ''' handlers do not repeat the search.
        ''' </summary>
        Private Sub LeerDatosVehiculo()
            'Tengo que volver a dejar el control activo, despues que se realize la lectura da el foco al proximo control activo
            If prvIntControlInicial = EnumVehiculoControl.EnumVehiculoControlCmd Then
                pubBlnConTab = False
            Else
                pubBlnConTab = True
            End If
            ' An empty search from the button lists everything only when the description box is
            ' visible. Otherwise the current text is used as a partial match.
            If prvIntControlInicial = EnumVehiculoControl.EnumVehiculoControlCmd Then
                prvIntControlInicial = EnumVehiculoControl.EnumVehiculoControlNada
                If clsGenerales.GblEsBlanco(ID) And clsGenerales.GblEsBlanco(Desc) And m_VisibleDesc Then
                    RaiseEvent ConsultarEntidad(EnumTipoDeConsulta.EnumLeerTodos, ModoEntidad)
                    DisplayControl(EnumTipoDeConsulta.EnumLeerTodos)
                Else
                    RaiseEvent ConsultarEntidad(EnumTipoDeConsulta.EnumLeerPorLike, ModoEntidad)
                    DisplayControl(EnumTipoDeConsulta.EnumLeerPorLike)
                End If
            Else
                RaiseEvent ConsultarEntidad(EnumTipoDeConsulta.EnumLeerPorLike, ModoEntidad)
                DisplayGrillaForma()
            End If
            prvIntControlInicial = EnumVehiculoControl.EnumVehiculoControlNada
            ' When nothing was found, focus goes back to txtID so the value can be corrected, and
            ' the flag set by the display methods is reset for the next lookup.
            If prvNoExisteEntidad Then
                'Cuando la busqueda es por comando y no se encuentra , sospecho que el usuario quiere crearla

                If clsGenerales.GblEsBlanco(Desc) And m_VisibleDesc Then
                    txtID.Focus()
                Else
                    txtID.Focus()
                End If
                prvNoExisteEntidad = False
            Else
                ' A found row with an empty description, while the box is visible, leaves focus on
                ' txtID.
                If clsGenerales.GblEsBlanco(Desc) And m_VisibleDesc Then
                    txtID.Focus()
                Else
                    ' A found row with an empty id and a visible description focuses txtID and
                    ' passes vbTab to NuestroSendKeys. When the description is hidden, the flag is
                    ' only lowered so the value counts as a fill.
                    If clsGenerales.GblEsBlanco(ID) Then
                        If txtDesc.Visible Then
                            txtID.Focus()
                            Call NuestroSendKeys(vbTab, True)
                        Else
                            prvBlnHayCambio = False
                        End If
                    Else
                        ' A found id keeps focus on txtID. Lowering the flag marks the value as
                        ' filled, so leaving the box does not search again.
                        txtID.Focus()
                        prvBlnHayCambio = False
                    End If
                End If
            End If
            prvIntControlInicial = EnumVehiculoControl.EnumVehiculoControlNada
        End Sub

#End Region

    End Class
