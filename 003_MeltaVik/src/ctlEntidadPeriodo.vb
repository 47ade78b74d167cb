' Combines a button and a masked text box into a lookup control for an entity ID. When the ID has
' changed and the box loses focus, or the button is clicked, the control raises ConsultarEntidad
' with a query code. The host's handler must fill pubRecEntidad, and DisplayControl then reads it.
' An invalid recordset raises EntidadNoExiste, a single record fills the box directly, and any
' other count opens frmEntidadEstandar so the user can pick a row. The flags prvBlnHayCambio and
' prvHayCambioClick are shared by TextChanged, the ID setter and the fill routines; they decide
' when to query again and when to raise LimpioEntidad.
Option Strict Off
Option Explicit On

Imports MeltaVik.ctlEntidadEstandar
Imports UnoEEGeneral

Partial Public Class ctlEntidadPeriodo

    ''' <summary>
    ''' Filled by the host inside its ConsultarEntidad handler. DisplayControl and
    ''' CargarUnicaEntidad read it right after raising that event, so it must be set before the
    ''' handler returns.
    ''' </summary>
    Public pubRecEntidad As UnoEEDatos.clsRecordset
    
    ''' <summary>
    ''' True when the text has changed since the last fill, which lets mskPeriodo_Leave query again.
    ''' It starts True in the constructor. TextChanged sets it, and the fill paths set it back to
    ''' False after writing the ID.
    ''' </summary>
    Private prvBlnHayCambio As Boolean
    ''' <summary>
    ''' Set by DisplayControl when the recordset is invalid. mskPeriodo_Leave reads it to put the
    ''' focus back in the box and then clears it.
    ''' </summary>
    Private prvNoExisteEntidad As Boolean
    ''' <summary>
    ''' While True, TextChanged skips LimpioEntidad, so a fill done in code does not tell the host
    ''' that its entity was cleared.
    ''' </summary>
    Private prvHayCambioClick As Boolean
    Private prvIntNumErrorNoExiste As Integer
    
    Private prvBlnVisibleCommand As Boolean
    
    ''' <summary>
    ''' Shadows the base Click so the host receives the button's click, raised with the button as
    ''' sender, before the lookup runs.
    ''' </summary>
    Public Shadows Event Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Public Event DblClick()
    Public Event LostFocusId()
    Public Event LimpioEntidad()
    Public Event EntidadNoExiste()
    Public Event EntidadSeleccionada()
    Public Event ConsultarEntidad(ByVal TipoDeConsulta As Integer)
    Public Event ControlActivo(ByRef CausesValidation As Boolean)
    Public Event ChangeId()
    Public Event Cancelar()
    
    'Propiedades de la entidad por defecto
    Private Const m_def_ForzarExista As Boolean = True
    Private Const m_def_DispararLimpioEntidad As Boolean = True
    Private Const m_def_DispararEntidadSeleccionada As Boolean = True
    Private Const m_def_NumParametroId As Integer = 1
    ''' <summary>
    ''' Assigned to the Integer m_LeftId; under Option Strict Off the 84.66 is rounded to 85.
    ''' </summary>
    Private Const m_def_LeftId As Double = 84.66
    Private Const m_def_OrdenInicial As Integer = 0
    
    'Default Property Values:
    Private Const m_def_widthCommand As Integer = 80
    Private Const m_def_widthtxtId As Double = 66.66
    Private Const m_def_MaxLengthtxtId As Integer = 7
    Private Const m_def_Titulo As String = "Consulta"
    
    'Property Variables
    Private m_ForzarExista As Boolean
    Private m_DispararLimpioEntidad As Boolean
    Private m_DispararEntidadSeleccionada As Boolean
    Private m_NumParametroId As Integer
    Private m_LeftId As Integer
    Private m_OrdenInicial As EnumOrdenInicial
    Private m_Titulo As String
    Private m_Font As System.Drawing.Font
    Private m_TipoDeEntidad As Integer
    
    Private prvEnumEstilo As clsGeneral.pubEnumEstilo
    
    Public Overrides Property Font As System.Drawing.Font
        Get
            Font = MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            MyBase.Font = value
            cmdEntidad.Font = value
            mskPeriodo.Font = value
        End Set
    End Property
    
    Public Property ToolTipTextCommand() As String
        Get
            ToolTipTextCommand = ToolTip1.GetToolTip(cmdEntidad)
        End Get
        Set(value As String)
            ToolTip1.SetToolTip(cmdEntidad, value)
        End Set
    End Property
    
    Public Property ToolTipTextTxtID() As String
        Get
            ToolTipTextTxtID = ToolTip1.GetToolTip(mskPeriodo)
        End Get
        Set(value As String)
            ToolTip1.SetToolTip(mskPeriodo, value)
        End Set
    End Property
    
    Public Property MaxLengthtxtId() As Integer
        Get
            MaxLengthtxtId = mskPeriodo.MaxLength
        End Get
        Set(value As Integer)
            mskPeriodo.MaxLength = value
        End Set
    End Property
    
    Public Property WidthCommand() As Integer
        Get
            WidthCommand = cmdEntidad.Width
        End Get
        Set(value As Integer)
            cmdEntidad.Width = value
            ' Running the resize logic again stretches the text box so its right edge meets the
            ' control's right edge.
            Call ctlEntidadPeriodo_Resize(Me, New System.EventArgs)
        End Set
    End Property
    
    Public Property WidthtxtId() As Integer
        Get
            WidthtxtId = mskPeriodo.Width
        End Get
        Set(value As Integer)
            mskPeriodo.Width = value
            Call ctlEntidadPeriodo_Resize(Me, New System.EventArgs)
        End Set
    End Property
    
    ''' <summary>
    ''' Defaults to cmdEntidad. Because it is WithEvents, assigning another control moves the Click
    ''' handler (cmdEntidad_Click) to that control.
    ''' </summary>
    Private WithEvents prvObjControl As Control
    Public Property PubObjControl() As Control
        Get
            PubObjControl = prvObjControl
        End Get
        Set(value As Control)
            prvObjControl = value
            Call ctlEntidadPeriodo_Resize(Me, New System.EventArgs)
        End Set
    End Property
    
    Public Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Estilo = prvEnumEstilo
        End Get
        Set(ByVal Value As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = Value
            cmdEntidad.Estilo = prvEnumEstilo
            mskPeriodo.Estilo = prvEnumEstilo
        End Set
    End Property

    Public Property HelpContextIdCommand() As Integer
        Get
            HelpContextIdCommand = cmdEntidad.HelpContextId
        End Get
        Set(ByVal vnewvalue As Integer)
            cmdEntidad.HelpContextId = vnewvalue
        End Set
    End Property

    Public Property HelpContextIdTxtId() As Integer
        Get
            HelpContextIdTxtId = mskPeriodo.HelpContextId
        End Get
        Set(ByVal vnewvalue As Integer)
            mskPeriodo.HelpContextId = vnewvalue
        End Set
    End Property

    Public Overloads Property Enabled() As Boolean
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(value As Boolean)
            MyBase.Enabled = value
            cmdEntidad.Enabled = value
            mskPeriodo.Enabled = value
        End Set
    End Property

    Public Overloads Property TabStop() As Boolean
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
    ''' The getter trims the text. The setter resets the change flag before writing, so if the text
    ''' really differs, TextChanged marks it as changed again and may raise LimpioEntidad.
    ''' </summary>
    Public Property ID() As String
        Get
            ID = Trim(mskPeriodo.Text)
        End Get
        Set(value As String)
            prvBlnHayCambio = False
            mskPeriodo.Text = value
        End Set
    End Property
    
    ''' <summary>
    ''' The Short value is stored in an Integer field.
    ''' </summary>
    Public Property TipoDeEntidad() As Short
        Get
            TipoDeEntidad = m_TipoDeEntidad
        End Get
        Set(ByVal Value As Short)
            m_TipoDeEntidad = Value
        End Set
    End Property
    
    Public Property OrdenInicial() As EnumOrdenInicial
        Get
            OrdenInicial = m_OrdenInicial
        End Get
        Set(value As EnumOrdenInicial)
            m_OrdenInicial = value
        End Set
    End Property
    
    Public Property CaptionCommand() As String
        Get
            CaptionCommand = cmdEntidad.Text
        End Get
        Set(ByVal Value As String)
            cmdEntidad.Text = Value
        End Set
    End Property
    
    ''' <summary>
    ''' m_LeftId keeps the value. The resize call then widths the text box again, from the new left
    ''' edge out to the control's right edge.
    ''' </summary>
    Public Property LeftId() As Short
        Get
            LeftId = mskPeriodo.Left
        End Get
        Set(ByVal Value As Short)
            m_LeftId = Value
            mskPeriodo.Left = Value
            Call ctlEntidadPeriodo_Resize(Me, New System.EventArgs)
        End Set
    End Property
    
    Public Property NumParametroId() As Short
        Get
            NumParametroId = m_NumParametroId
        End Get
        Set(ByVal Value As Short)
            m_NumParametroId = Value
        End Set
    End Property
    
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
    
    ''' <summary>
    ''' Private, and it defaults to True. It picks the query codes used in mskPeriodo_Leave and
    ''' ConsultarTodo.
    ''' </summary>
    Private Property ForzarExista() As Boolean
        Get
            ForzarExista = m_ForzarExista
        End Get
        Set(value As Boolean)
            m_ForzarExista = value
        End Set
    End Property

    Public Property PubIntNumErrorNoExiste() As Integer
        Get
            PubIntNumErrorNoExiste = prvIntNumErrorNoExiste
        End Get
        Set(value As Integer)
            prvIntNumErrorNoExiste = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        prvObjControl = cmdEntidad
        ' Starting as True means the first non-blank ID the user leaves is looked up, even without
        ' a TextChanged.
        prvBlnHayCambio = True

        m_Titulo = m_def_Titulo
        cmdEntidad.Width = m_def_widthCommand
        ' Resize later overwrites this width to fill whatever space is left.
        mskPeriodo.Width = 67
        mskPeriodo.MaxLength = m_def_MaxLengthtxtId
        'Default Property Values:
        m_OrdenInicial = m_def_OrdenInicial
        m_LeftId = m_def_LeftId
        m_NumParametroId = m_def_NumParametroId
        m_DispararEntidadSeleccionada = m_def_DispararEntidadSeleccionada
        m_DispararLimpioEntidad = m_def_DispararLimpioEntidad
        m_ForzarExista = m_def_ForzarExista
    End Sub
    
    Private Sub ctlEntidadPeriodo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Enter
    End Sub
    
    Private Sub ctlEntidadPeriodo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
    End Sub
    
    ''' <summary>
    ''' sender is late-bound because Option Strict is Off; the property setters pass Me. The width
    ''' grows or shrinks by the gap to the right edge. For example, with Width 200, Left 85 and a
    ''' text width of 67, the new width is 67 + (200 - 152) = 115, ending at 200.
    ''' </summary>
    Private Sub ctlEntidadPeriodo_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        cmdEntidad.Height = sender.Height
        mskPeriodo.Height = sender.Height
        mskPeriodo.Width = mskPeriodo.Width + (sender.Width - (mskPeriodo.Left + mskPeriodo.Width))
    End Sub
    
    Public Property VisibleCommand() As Boolean
        Get
            VisibleCommand = prvBlnVisibleCommand
        End Get
        Set(value As Boolean)
            prvBlnVisibleCommand = value
            cmdEntidad.Visible = value
            Call ctlEntidadPeriodo_Resize(Me, New System.EventArgs)
        End Set
    End Property
    
    Private Sub mskPeriodo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskPeriodo.Enter

    End Sub
    
    ''' <summary>
    ''' The typed key is swapped for the character EsNumero returns, so the filtering rules live in
    ''' that function.
    ''' </summary>
    Private Sub mskPeriodo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mskPeriodo.KeyPress
        ' Acepta solo numeros, punto y borrar
        e.KeyChar = EsNumero(e.KeyChar)
    End Sub
    
    Private Sub cmdEntidad_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEntidad.Enter, prvObjControl.Enter
    End Sub
    
    Private Sub mskPeriodo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskPeriodo.TextChanged
        ' Only the first change after a reset raises LimpioEntidad, and only when no fill in code
        ' is running and the host has not turned it off. ChangeId is raised on every change.
        If Not prvBlnHayCambio Then
            prvBlnHayCambio = True
            If Not prvHayCambioClick And DispararLimpioEntidad Then RaiseEvent LimpioEntidad()
        End If
        RaiseEvent ChangeId()
    End Sub
    
    ''' <summary>
    ''' The host can set the ByRef flag to False in ControlActivo to skip the lookup. When
    ''' ForzarExista is on, query code 1 is used and a missing entity sends the focus back to the
    ''' box; otherwise code 2 is used. Blank or unchanged IDs are never queried. Any error jumps to
    ''' Salir, so LostFocusId is raised on every exit.
    ''' </summary>
    Private Sub mskPeriodo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskPeriodo.Leave
        On Error GoTo Salir
        Dim blnCausesValidation As Boolean = True
        RaiseEvent ControlActivo(blnCausesValidation)
        
        If (blnCausesValidation) Then
            If (ForzarExista) Then
                If prvBlnHayCambio And Not clsGenerales.GblEsBlanco(ID) Then
                    RaiseEvent ConsultarEntidad(1)
                    DisplayControl()
                
                    If prvNoExisteEntidad Then
                        mskPeriodo.Focus()
                        prvNoExisteEntidad = False
                    End If
                End If
            Else
                If prvBlnHayCambio And Not clsGenerales.GblEsBlanco(ID) Then
                    RaiseEvent ConsultarEntidad(2)
                    DisplayControl()
                End If
            End If
        End If
Salir:
        RaiseEvent LostFocusId()
    End Sub
    
    ''' <summary>
    ''' Clearing a non-empty box goes through the ID setter, so it raises LimpioEntidad unless a
    ''' fill in code is running or DispararLimpioEntidad is off.
    ''' </summary>
    Public Sub Clear()
        ID = ""
    End Sub
    
    ''' <summary>
    ''' Bound to prvObjControl, so it follows whatever control PubObjControl holds. The wait cursor
    ''' is put back at Salir even if the lookup fails. The change flag is cleared afterwards, so
    ''' leaving the box does not query again.
    ''' </summary>
    Private Sub cmdEntidad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles prvObjControl.Click
        On Error GoTo Salir
    
        RaiseEvent Click(sender, e)
    
        clsGenerales.GblIconWaitExt()
        Call ConsultarTodo()
        prvBlnHayCambio = False
Salir:
        clsGenerales.GblIconDefaultExt()
    End Sub
    
    ''' <summary>
    ''' Uses code 0 when ForzarExista is on and code 1 otherwise, then shows the result the same way
    ''' as the focus-loss path.
    ''' </summary>
    Private Sub ConsultarTodo()
        If ForzarExista Then
            RaiseEvent ConsultarEntidad(0)
        Else
            RaiseEvent ConsultarEntidad(1)
        End If
        DisplayControl()
    End Sub
    
    ''' <summary>
    ''' Queries with code 0 and fills the ID only when exactly one record comes back. It does not
    ''' call DisplayControl, so no dialog opens and neither EntidadSeleccionada nor EntidadNoExiste
    ''' is raised. Errors are ignored through Resume Next.
    ''' </summary>
    Public Sub CargarUnicaEntidad()
        On Error Resume Next
    
        RaiseEvent ConsultarEntidad(0)

        If clsGenerales.GblEsValidoRecordSet(pubRecEntidad) Then
            If pubRecEntidad.RecordCount = 1 Then
                ID = pubRecEntidad.Fields(m_NumParametroId).Value
                prvBlnHayCambio = False
            End If
        End If
    End Sub
    
    ''' <summary>
    ''' Does nothing for a blank box. The flag set before DisplayControl is still on when
    ''' LLenarControles clears the box, so that clear raises no LimpioEntidad. The last line marks
    ''' the filled ID as unchanged.
    ''' </summary>
    Public Sub LlenarAutomaticamente()
        If clsGenerales.GblEsBlanco(mskPeriodo.Text) Then Exit Sub
        RaiseEvent ConsultarEntidad(2)
        prvHayCambioClick = True
        DisplayControl()
        prvHayCambioClick = False
        prvBlnHayCambio = False
    End Sub
    
    Public Function ObtenerVersion() As String
        Dim strVersion As String
        On Error GoTo Errores
        strVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
        GoTo Salir
Errores:
Salir:
        ObtenerVersion = strVersion
    End Function
    
    ''' <summary>
    ''' Any value other than the two listed cases returns Nothing. The ByRef argument is never
    ''' changed.
    ''' </summary>
    Public Function ObtenerControl(ByRef intControl As ctlEntidadEstandar.EnumControlEntidad) As Object
        Select Case intControl
            Case EnumControlEntidad.EnumControlEntidadBoton
                ObtenerControl = cmdEntidad
            Case EnumControlEntidad.EnumControlEntidadTextID
                ObtenerControl = mskPeriodo
        End Select
    End Function
    
    ''' <summary>
    ''' The flag for EntidadSeleccionada is read before LLenarControles runs, which turns it off for
    ''' a moment and then restores it. When the count is not 1, the dialog shares pubRecEntidad, and
    ''' an accepted choice is filled from that recordset's current record. Resume Next lets the
    ''' cleanup steps still run after a failure.
    ''' </summary>
    Private Sub DisplayControl()
        Dim blnDispararEntidadSeleccionada As Boolean
        Dim frmFormaConsulta As frmEntidadEstandar

        On Error Resume Next
    
        If Not clsGenerales.GblEsValidoRecordSet(pubRecEntidad) Then
            prvNoExisteEntidad = True
            RaiseEvent EntidadNoExiste()
        Else
            prvNoExisteEntidad = False
            blnDispararEntidadSeleccionada = DispararEntidadSeleccionada
            
            If pubRecEntidad.RecordCount = 1 Then
                Call LLenarControles()

                If blnDispararEntidadSeleccionada Then RaiseEvent EntidadSeleccionada()
            Else
                frmFormaConsulta = New frmEntidadEstandar
                frmFormaConsulta.pubAdoRecordset = pubRecEntidad
                ' The title falls back to one built from the button caption only when Titulo has
                ' been set to an empty string, because the constructor sets it to "Consulta".
                If StrComp(m_Titulo, "", vbBinaryCompare) = 0 Then
                    m_Titulo = TituloForma(cmdEntidad.Text)
                End If
                frmFormaConsulta.Text = m_Titulo
                frmFormaConsulta.pubIntNumParametroId = m_NumParametroId
                frmFormaConsulta.pubShtOrdenInicial = OrdenInicial

                ' With a hidden parent form, no dialog is shown and neither EntidadSeleccionada
                ' nor Cancelar is raised, but the form is still closed and disposed.
                If Me.ParentForm.Visible Then
                    frmFormaConsulta.ShowDialog(Me.ParentForm)
                   
                    ' False means the user accepted a row; True leads to Cancelar.
                    If Not frmFormaConsulta.pubBlnAceptarCancelar Then
                        Call LLenarControles()
                        If blnDispararEntidadSeleccionada Then
                            RaiseEvent EntidadSeleccionada()
                        End If
                    Else
                        RaiseEvent Cancelar()
                    End If
                End If
                
                frmFormaConsulta.Close()
                frmFormaConsulta.Dispose()
                frmFormaConsulta = Nothing
            End If
            
        End If
    End Sub
    
    ''' <summary>
    ''' The ID is read from the column m_NumParametroId and trimmed. The Clear call comes before
    ''' prvHayCambioClick is set, so on the focus-loss path clearing an old ID still raises
    ''' LimpioEntidad, while writing the new ID does not. Resume Next makes sure both flags are
    ''' restored even if reading the field fails.
    ''' </summary>
    Private Sub LLenarControles()
        On Error Resume Next
        Dim blnDispararAnterior As Boolean = DispararEntidadSeleccionada
        DispararEntidadSeleccionada = False
                        
        Call Clear()
            
        prvHayCambioClick = True
        ID = Trim(pubRecEntidad.Fields(m_NumParametroId).Value)
        ' The filled value counts as unchanged, so leaving the box again does not query it.
        prvBlnHayCambio = False
                        
        prvHayCambioClick = False
        DispararEntidadSeleccionada = blnDispararAnterior
    End Sub
        
End Class
