' Implements a navigation bar user control, a caption box with first, previous, next and last
' buttons, that drives a clsRecordset and keeps data-bound controls on the parent form in step
' with its current record. Assigning Recordset walks the parent form's control tree, registers
' each control whose DataSourceVb6 equals this control's Name in prvArrObj, hands it the
' recordset, and then copies the current record into those controls. Each button click raises
' WillMove, and a handler can cancel the move through the ByRef status. The click then moves the
' recordset with the navigation flags set and the MoverPosicion handler detached, refreshes the
' registered controls, and raises completion events. Moves made elsewhere reach this control
' through the recordset's MoverPosicion event, which triggers the same refresh, and errors in
' navigation and refresh are reported through AdodcError rather than thrown.
Option Explicit On
Imports System.Windows.Forms
Imports C1.Win.C1Sizer
Imports System.ComponentModel
Imports System.Reflection
Imports UnoEEDatos
Imports UnoEEGeneral


Partial Public Class ctlAdodc
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' These enumerations use the same names and numeric values as the ADO and ADO data control
    ''' constants, so numbers written against those constants mean the same here.
    ''' </summary>
    Public Enum EOFActionEnum
        adDoMoveLast = 0
        adStayEOF = 1
        adDoAddNew = 2
    End Enum
    Public Enum BOFActionEnum
        adDoMoveFirst = 0
        adStayBOF = 1
    End Enum

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum CursorTypeEnum
        adOpenKeyset = 1
        adOpenDynamic = 2
        adOpenStatic = 3
    End Enum

    Public Enum EventStatusEnum
        adStatusOK = 1
        adStatusErrorsOccurred = 2
        adStatusCantDeny = 3
        adStatusCancel = 4
        adStatusUnwantedEvent = 5
    End Enum

    Public Enum EventReasonEnum
        adRsnAddNew = 1
        adRsnDelete = 2
        adRsnUpdate = 3
        adRsnUndoUpdate = 4
        adRsnUndoAddNew = 5
        adRsnUndoDelete = 6
        adRsnRequery = 7
        adRsnResynch = 8
        adRsnClose = 9
        adRsnMove = 10
        adRsnFirstChange = 11
        adRsnMoveFirst = 12
        adRsnMoveNext = 13
        adRsnMovePrevious = 14
        adRsnMoveLast = 15
    End Enum


    Public Enum CommandTypeEnum
        adCmdText = 1
        adCmdTable = 2
        adCmdStoredProc = 4
        adCmdUnknown = 8
    End Enum

    Public Enum LockTypeEnum
        adLockUnspecified = -1
        adLockReadOnly = 1
        adLockPessimistic = 2
        adLockOptimistic = 3
        adLockBatchOptimistic = 4
    End Enum

    Public Enum OrientationEnum
        adHorizontal = 0
        adVertical = 1
    End Enum

    ''' <summary>
    ''' One value per navigation button; each click handler passes its matching value to
    ''' actualizarControles after moving.
    ''' </summary>
    Public Enum PubEnumNav
        pubEnumIndMoveFirst = 1
        pubEnumIndMovePrevious = 2
        pubEnumIndMoveNext = 3
        pubEnumIndMoveLast = 4

    End Enum


    ''' <summary>
    ''' Raised after the matching button's click whenever WillMove was not cancelled and no error
    ''' occurred, whether or not the recordset actually moved.
    ''' </summary>
    Public Event IrAPrimero(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event IrASiguiente(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event IrAUltimo(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event IrAAnterior(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Handlers can veto a button move by setting adStatus to anything other than adStatusOK; the
    ''' click handler then skips the move and raises none of the following events.
    ''' </summary>
    Public Event WillMove(ByVal adReason As EventReasonEnum, ByRef adStatus As EventStatusEnum, ByVal pRecordset As clsRecordset)
    ''' <summary>
    ''' Raised at the end of every uncancelled button move, and also from each click's error path,
    ''' where pError carries the caught error.
    ''' </summary>
    Public Event MoveComplete(ByVal adReason As EventReasonEnum, ByVal pError As Object, ByRef adStatus As EventStatusEnum, ByVal pRecordset As clsRecordset)
    ''' <summary>
    ''' Each error handler in this class raises this event with fCancelDisplay passed as the literal
    ''' True, so a handler's change to that ByRef argument is not seen by the code that raised it.
    ''' </summary>
    Public Event AdodcError(ByVal ErrorNumber As Integer, ByRef Description As String, ByVal Scode As Integer, ByVal Source As String, ByVal HelpFile As String, ByVal HelpContext As Integer, ByRef fCancelDisplay As Boolean)
    ''' <summary>
    ''' Raised only after a button actually moved the recordset, always with a record count of 1.
    ''' </summary>
    Public Event RecordChangeComplete(ByVal adReason As EventReasonEnum, ByVal cRecords As Integer, ByVal pError As Object, ByRef adStatus As EventStatusEnum, ByVal pRecordset As clsRecordset)

    ''' <summary>
    ''' The recordset being navigated. Because it is WithEvents and MoverPosicion uses a Handles
    ''' clause, assigning this field wires that handler to the new recordset; the click handlers
    ''' also detach and reattach it around their own moves.
    ''' </summary>
    Private WithEvents prvObjRecordset As clsRecordset

    ''' <summary>
    ''' Appearance values are kept here because the shadowing properties below apply them only to
    ''' txtCaption; until set, the getters return the type defaults, Color.Empty for colors and
    ''' Nothing for the font.
    ''' </summary>
    Private prvObjBackColor As Color
    Private prvObjForeColor As System.Drawing.Color
    Private prvBlnEnabled As Boolean
    Private prvObjFont As Font
    Private prvObjBorderStyle As System.Windows.Forms.BorderStyle

    Private prvStrTextoTooltip As String
    Private prvStrTituloToolTip As String

    ''' <summary>
    ''' Connection and cursor settings are held as plain values; setting one only stores it and does
    ''' not open or reconfigure the recordset.
    ''' </summary>
    Private prvIntBOFAction As BOFActionEnum
    Private prvIntCacheSize As Integer
    Private prvIntCommandTimeout As Integer
    Private prvIntCommandType As CommandTypeEnum
    Private prvStrConnectionString As String
    Private prvIntConnectionTimeout As Integer
    Private prvIntCursorLocation As CursorLocationEnum
    Private prvIntCursorType As CursorTypeEnum
    Private prvIntEOFAction As EOFActionEnum
    Private prvIntLockType As LockTypeEnum
    Private prvIntMaxRecords As Integer
    Private prvIntMode As Integer
    Private prvIntOrientation As OrientationEnum
    Private prvStrPassword As String
    Private prvStrUserName As String
    ''' <summary>
    ''' Bound controls found by AsignaDataSource, keyed by control Name so repeated Recordset
    ''' assignments don't add the same control twice; actualizarControles refreshes each entry.
    ''' </summary>
    Private prvArrObj As New Dictionary(Of String, Object)

    Public WithEvents rstAdodc As clsRecordset

    ''' <summary>
    ''' InitializeComponent must run first because InitProperties sets Enabled, which touches the
    ''' caption box and buttons that InitializeComponent creates.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitProperties()
    End Sub
#Disable Warning IDE1006 ' Estilos de nombres
    Private Sub InitProperties()
#Enable Warning IDE1006 ' Estilos de nombres
        ' Defaults are a client-side static cursor with optimistic locking and an unknown command
        ' type. Enabled goes through the shadowing property below, so the caption and all four
        ' buttons start enabled.
        CommandType = CommandTypeEnum.adCmdUnknown
        CursorLocation = CursorLocationEnum.adUseClient
        CursorType = CursorTypeEnum.adOpenStatic
        LockType = LockTypeEnum.adLockOptimistic
        Orientation = OrientationEnum.adHorizontal
        Enabled = True
    End Sub

    ''' <summary>
    ''' Declared with Overloads, these appearance properties hide the UserControl versions when used
    ''' through this type; each stores the value and applies it to txtCaption only, leaving the
    ''' buttons unchanged.
    ''' </summary>
    Public Overloads Property BackColor() As Color
        Get
            Return prvObjBackColor
        End Get
        Set(ByVal Value As Color)
            prvObjBackColor = Value
            txtCaption.BackColor = prvObjBackColor
        End Set
    End Property
    Public Overloads Property ForeColor() As Color
        Get
            Return prvObjForeColor
        End Get
        Set(ByVal Value As Color)
            prvObjForeColor = Value
            txtCaption.ForeColor = prvObjForeColor
        End Set
    End Property
    ''' <summary>
    ''' This hides the base Enabled, so the control itself is not disabled. Instead the caption and
    ''' the four buttons are switched together, which also stops clicks from reaching the navigation
    ''' handlers.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get
            Return prvBlnEnabled
        End Get
        Set(ByVal Value As Boolean)
            prvBlnEnabled = Value
            txtCaption.Enabled = prvBlnEnabled
            btnAnterior.Enabled = prvBlnEnabled
            btnPrimero.Enabled = prvBlnEnabled
            btnSiguiente.Enabled = prvBlnEnabled
            btnUltimo.Enabled = prvBlnEnabled
        End Set
    End Property
    Public Overloads Property Font() As Drawing.Font
        Get
            Return prvObjFont
        End Get
        Set(ByVal Value As Drawing.Font)
            prvObjFont = Value
            txtCaption.Font = prvObjFont
        End Set
    End Property

    ''' <summary>
    ''' Border style is read from and written to txtCaption directly, with no backing field.
    ''' </summary>
    Public Overloads Property Appearance() As BorderStyle
        Get
            Return txtCaption.BorderStyle
        End Get
        Set(ByVal Value As BorderStyle)
            txtCaption.BorderStyle = Value
        End Set
    End Property

    Public Property BOFAction() As BOFActionEnum
        Get
            Return prvIntBOFAction
        End Get
        Set(ByVal Value As BOFActionEnum)
            prvIntBOFAction = Value
        End Set
    End Property
    Public Property CacheSize() As Integer
        Get
            Return prvIntCacheSize
        End Get
        Set(ByVal Value As Integer)
            prvIntCacheSize = Value
        End Set
    End Property

    ''' <summary>
    ''' The caption shown beside the buttons, held only in txtCaption's own Text.
    ''' </summary>
    Public Overloads Property Text() As String
        Get
            Return txtCaption.Text
        End Get
        Set(ByVal Value As String)
            txtCaption.Text = Value
        End Set
    End Property


    Public Property CommandTimeout() As Integer
        Get
            Return prvIntCommandTimeout
        End Get
        Set(ByVal Value As Integer)
            prvIntCommandTimeout = Value
        End Set
    End Property

    Public Property CommandType() As CommandTypeEnum
        Get
            Return prvIntCommandType
        End Get
        Set(ByVal Value As CommandTypeEnum)
            prvIntCommandType = Value
        End Set
    End Property
    Public Property ConnectionString() As String
        Get
            Return prvStrConnectionString
        End Get
        Set(ByVal Value As String)
            prvStrConnectionString = Value
        End Set
    End Property
    Public Property ConnectionTimeout() As Integer
        Get
            Return prvIntConnectionTimeout
        End Get
        Set(ByVal Value As Integer)
            prvIntConnectionTimeout = Value
        End Set
    End Property

    Public Property CursorLocation() As CursorLocationEnum
        Get
            Return prvIntCursorLocation
        End Get
        Set(ByVal Value As CursorLocationEnum)
            prvIntCursorLocation = Value
        End Set
    End Property

    Public Property CursorType() As CursorTypeEnum
        Get
            Return prvIntCursorType
        End Get
        Set(ByVal Value As CursorTypeEnum)
            prvIntCursorType = Value
        End Set
    End Property

    Public Property EOFAction() As EOFActionEnum
        Get
            Return prvIntEOFAction
        End Get
        Set(ByVal Value As EOFActionEnum)
            prvIntEOFAction = Value
        End Set
    End Property
    Public Property LockType() As LockTypeEnum
        Get
            Return prvIntLockType
        End Get
        Set(ByVal Value As LockTypeEnum)
            prvIntLockType = Value
        End Set
    End Property
    Public Property MaxRecords() As Integer
        Get
            Return prvIntMaxRecords
        End Get
        Set(ByVal Value As Integer)
            prvIntMaxRecords = Value
        End Set
    End Property
    Public Property Mode() As Integer
        Get
            Return prvIntMode
        End Get
        Set(ByVal Value As Integer)
            prvIntMode = Value
        End Set
    End Property

    Public Property Orientation() As OrientationEnum
        Get
            Return prvIntOrientation
        End Get
        Set(ByVal Value As OrientationEnum)
            prvIntOrientation = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return prvStrPassword
        End Get
        Set(ByVal Value As String)
            prvStrPassword = Value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return prvStrUserName
        End Get
        Set(ByVal Value As String)
            prvStrUserName = Value
        End Set
    End Property
    ''' <summary>
    ''' Accepts Object but casts to clsRecordset, so any other type raises InvalidCastException from
    ''' the setter, while Nothing is accepted. Every assignment, even of the same recordset, reruns
    ''' cargaDatosControles to rebind and refresh the form's controls.
    ''' </summary>
    Public Property Recordset() As Object
        Get
            Return prvObjRecordset
        End Get
        Set(ByVal Value As Object)
            prvObjRecordset = CType(Value, clsRecordset)
            cargaDatosControles()
        End Set
    End Property
    ''' <summary>
    ''' Each tooltip lives in the ToolTipCtlAdodc component, attached to one child control, so there
    ''' is no backing field; this one targets the caption box and the following four target one
    ''' button each.
    ''' </summary>
    Public Overloads Property ToolTipText() As String
        Get
            Return ToolTipCtlAdodc.GetToolTip(txtCaption)
        End Get
        Set(ByVal Value As String)
            ToolTipCtlAdodc.SetToolTip(txtCaption, Value)
        End Set
    End Property

    Public Property ToolTipTextBtnPrimero() As String
        Get
            Return ToolTipCtlAdodc.GetToolTip(btnPrimero)
        End Get
        Set(ByVal Value As String)
            ToolTipCtlAdodc.SetToolTip(btnPrimero, Value)
        End Set
    End Property

    Public Property ToolTipTextBtnAnterior() As String
        Get
            Return ToolTipCtlAdodc.GetToolTip(btnAnterior)
        End Get
        Set(ByVal Value As String)
            ToolTipCtlAdodc.SetToolTip(btnAnterior, Value)
        End Set
    End Property

    Public Property ToolTipTextBtnSiguiente() As String
        Get
            Return ToolTipCtlAdodc.GetToolTip(btnSiguiente)
        End Get
        Set(ByVal Value As String)
            ToolTipCtlAdodc.SetToolTip(btnSiguiente, Value)
        End Set
    End Property
    Public Property ToolTipTextBtnUltimo() As String
        Get
            Return ToolTipCtlAdodc.GetToolTip(btnUltimo)
        End Get
        Set(ByVal Value As String)
            ToolTipCtlAdodc.SetToolTip(btnUltimo, Value)
        End Set
    End Property


    ''' <summary>
    ''' After a button's move fails: clears the navigation flags and joins MoverPosicion again, as
    ''' the move would have done on success.
    ''' </summary>
    Private Sub ReanudarNavegacion()
        prvObjRecordset.PubBlnDesdeCtlAdodcPorNavegacion = False
        prvObjRecordset.PubBlnDesdeCtlAdodc = False
        AddHandler prvObjRecordset.MoverPosicion, AddressOf MoverPosicion
    End Sub

    ''' <summary>
    ''' Moves to the first record. All four buttons share the same sequence: WillMove, a veto check,
    ''' a recordset validity check, the move with MoverPosicion detached and the navigation flags
    ''' set, RecordChangeComplete, a control refresh, reattaching the handler, and finally the
    ''' button's own event and MoveComplete.
    ''' </summary>
    Private Sub btnPrimero_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrimero.Click
        On Error GoTo Err
        ' Starts as OK; a WillMove handler can change it through the ByRef parameter.
        Dim adStatus As EventStatusEnum = EventStatusEnum.adStatusOK
        ' True only while MoverPosicion is detached, so the error path knows whether
        ' ReanudarNavegacion must undo the detach and the flags.
        Dim pvBlnSinManejador As Boolean = False

        RaiseEvent WillMove(EventReasonEnum.adRsnMoveFirst, adStatus, prvObjRecordset)
        If adStatus = EventStatusEnum.adStatusOK Then
            If clsGenerales.GblEsValidoRecordSet(prvObjRecordset) Then
                ' Detached so that any MoverPosicion the recordset raises during this move is not
                ' handled a second time; the refresh is done explicitly below.
                RemoveHandler prvObjRecordset.MoverPosicion, AddressOf MoverPosicion
                pvBlnSinManejador = True
                ' Both flags are set around the move so the recordset can tell the call comes from
                ' this control's navigation. They are cleared straight after so later moves by
                ' other code are not taken for it.
                prvObjRecordset.PubBlnDesdeCtlAdodc = True
                prvObjRecordset.PubBlnDesdeCtlAdodcPorNavegacion = True
                ' No position check here, since moving to the first record is valid from any
                ' position.
                prvObjRecordset.MoveFirst(pubblnDesdeCtlAdodc:=True)
                prvObjRecordset.PubBlnDesdeCtlAdodcPorNavegacion = False
                prvObjRecordset.PubBlnDesdeCtlAdodc = False

                ' Err() passes the current error object, which on this path holds no error (Number
                ' 0).
                RaiseEvent RecordChangeComplete(EventReasonEnum.adRsnMoveFirst, 1, Err(), adStatus, prvObjRecordset)
                actualizarControles(PubEnumNav.pubEnumIndMoveFirst)

                AddHandler prvObjRecordset.MoverPosicion, AddressOf MoverPosicion
                pvBlnSinManejador = False
            End If
            ' Raised even when the recordset is not valid, as long as WillMove was not cancelled.
            RaiseEvent IrAPrimero(sender, e)
            RaiseEvent MoveComplete(EventReasonEnum.adRsnMoveFirst, Err(), adStatus, prvObjRecordset)
        End If
        Exit Sub

Err:
        ' If the move failed after the detach, the handler and flags are restored first; then
        ' MoveComplete and AdodcError carry the caught error.
        If pvBlnSinManejador Then ReanudarNavegacion()
        RaiseEvent MoveComplete(EventReasonEnum.adRsnMoveFirst, Err(), adStatus, prvObjRecordset)
        RaiseEvent AdodcError(Err.Number, Err.Description, Err.LastDllError, Err.Source, Err.HelpFile, Err.HelpContext, True)
    End Sub

    ''' <summary>
    ''' Same sequence as btnPrimero_Click, moving one record back.
    ''' </summary>
    Private Sub btnAnterior_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnterior.Click
        On Error GoTo Err
        Dim adStatus As EventStatusEnum = EventStatusEnum.adStatusOK
        Dim pvBlnSinManejador As Boolean = False

        RaiseEvent WillMove(EventReasonEnum.adRsnMovePrevious, adStatus, prvObjRecordset)
        If adStatus = EventStatusEnum.adStatusOK Then
            If clsGenerales.GblEsValidoRecordSet(prvObjRecordset) Then
                ' AbsolutePosition is 1-based. At position 1 nothing moves, yet IrAAnterior and
                ' MoveComplete are still raised; at position 3 the move goes to 2.
                If prvObjRecordset.AbsolutePosition > 1 Then
                    RemoveHandler prvObjRecordset.MoverPosicion, AddressOf MoverPosicion
                    pvBlnSinManejador = True
                    prvObjRecordset.PubBlnDesdeCtlAdodc = True
                    prvObjRecordset.PubBlnDesdeCtlAdodcPorNavegacion = True
                    prvObjRecordset.MovePrevious()
                    prvObjRecordset.PubBlnDesdeCtlAdodcPorNavegacion = False
                    prvObjRecordset.PubBlnDesdeCtlAdodc = False
                    RaiseEvent RecordChangeComplete(EventReasonEnum.adRsnMovePrevious, 1, Err(), adStatus, prvObjRecordset)
                    actualizarControles(PubEnumNav.pubEnumIndMovePrevious)

                    AddHandler prvObjRecordset.MoverPosicion, AddressOf MoverPosicion
                    pvBlnSinManejador = False
                End If
            End If
            RaiseEvent IrAAnterior(sender, e)
            RaiseEvent MoveComplete(EventReasonEnum.adRsnMovePrevious, Err(), adStatus, prvObjRecordset)
        End If
        Exit Sub

Err:
        If pvBlnSinManejador Then ReanudarNavegacion()
        RaiseEvent MoveComplete(EventReasonEnum.adRsnMovePrevious, Err(), adStatus, prvObjRecordset)
        RaiseEvent AdodcError(Err.Number, Err.Description, Err.LastDllError, Err.Source, Err.HelpFile, Err.HelpContext, True)
    End Sub

    ''' <summary>
    ''' Same sequence as btnPrimero_Click, moving one record forward.
    ''' </summary>
    Private Sub btnSiguiente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSiguiente.Click
        On Error GoTo Err
        Dim adStatus As EventStatusEnum = EventStatusEnum.adStatusOK
        Dim pvBlnSinManejador As Boolean = False

        RaiseEvent WillMove(EventReasonEnum.adRsnMoveNext, adStatus, prvObjRecordset)

        If adStatus = EventStatusEnum.adStatusOK Then
            If clsGenerales.GblEsValidoRecordSet(prvObjRecordset) Then
                ' Moves only while another record follows. With RecordCount 5, position 4 goes to
                ' 5, while at 5 the recordset stays put and only the trailing events are raised.
                If prvObjRecordset.AbsolutePosition < prvObjRecordset.RecordCount Then
                    RemoveHandler prvObjRecordset.MoverPosicion, AddressOf MoverPosicion
                    pvBlnSinManejador = True
                    prvObjRecordset.PubBlnDesdeCtlAdodc = True
                    prvObjRecordset.PubBlnDesdeCtlAdodcPorNavegacion = True
                    prvObjRecordset.MoveNext()
                    prvObjRecordset.PubBlnDesdeCtlAdodcPorNavegacion = False
                    prvObjRecordset.PubBlnDesdeCtlAdodc = False
                    RaiseEvent RecordChangeComplete(EventReasonEnum.adRsnMoveNext, 1, Err(), adStatus, prvObjRecordset)
                    actualizarControles(PubEnumNav.pubEnumIndMoveNext)

                    AddHandler prvObjRecordset.MoverPosicion, AddressOf MoverPosicion
                    pvBlnSinManejador = False
                End If
            End If
            RaiseEvent IrASiguiente(sender, e)
            RaiseEvent MoveComplete(EventReasonEnum.adRsnMoveNext, Err(), adStatus, prvObjRecordset)
        End If

        Exit Sub

Err:
        If pvBlnSinManejador Then ReanudarNavegacion()
        RaiseEvent MoveComplete(EventReasonEnum.adRsnMoveNext, Err(), adStatus, prvObjRecordset)
        RaiseEvent AdodcError(Err.Number, Err.Description, Err.LastDllError, Err.Source, Err.HelpFile, Err.HelpContext, True)
    End Sub

    ''' <summary>
    ''' Same sequence as btnPrimero_Click, moving to the last record; like MoveFirst it needs no
    ''' position check.
    ''' </summary>
    Private Sub btnUltimo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUltimo.Click
        On Error GoTo Err
        Dim adStatus As EventStatusEnum = EventStatusEnum.adStatusOK
        Dim pvBlnSinManejador As Boolean = False

        RaiseEvent WillMove(EventReasonEnum.adRsnMoveLast, adStatus, prvObjRecordset)

        If adStatus = EventStatusEnum.adStatusOK Then
            If clsGenerales.GblEsValidoRecordSet(prvObjRecordset) Then
                RemoveHandler prvObjRecordset.MoverPosicion, AddressOf MoverPosicion
                pvBlnSinManejador = True
                prvObjRecordset.PubBlnDesdeCtlAdodc = True
                prvObjRecordset.PubBlnDesdeCtlAdodcPorNavegacion = True
                prvObjRecordset.MoveLast()
                prvObjRecordset.PubBlnDesdeCtlAdodcPorNavegacion = False
                prvObjRecordset.PubBlnDesdeCtlAdodc = False
                RaiseEvent RecordChangeComplete(EventReasonEnum.adRsnMoveLast, 1, Err(), adStatus, prvObjRecordset)

                actualizarControles(PubEnumNav.pubEnumIndMoveLast)

                AddHandler prvObjRecordset.MoverPosicion, AddressOf MoverPosicion
                pvBlnSinManejador = False

            End If
            RaiseEvent IrAUltimo(sender, e)
            RaiseEvent MoveComplete(EventReasonEnum.adRsnMoveLast, Err(), adStatus, prvObjRecordset)
        End If
        Exit Sub

Err:
        If pvBlnSinManejador Then ReanudarNavegacion()
        RaiseEvent MoveComplete(EventReasonEnum.adRsnMoveLast, Err(), adStatus, prvObjRecordset)
        RaiseEvent AdodcError(Err.Number, Err.Description, Err.LastDllError, Err.Source, Err.HelpFile, Err.HelpContext, True)
    End Sub
    ''' <summary>
    ''' Handles position changes the recordset reports when it is moved outside these buttons,
    ''' keeping the bound controls in step.
    ''' </summary>
    Private Sub MoverPosicion() Handles prvObjRecordset.MoverPosicion
        Dim adStatus As EventStatusEnum = EventStatusEnum.adStatusOK


        ' Detached during its own work so a move started by a WillMove handler or by the refresh
        ' cannot re-enter this handler; it is reattached at the end.
        RemoveHandler prvObjRecordset.MoverPosicion, AddressOf MoverPosicion
        ' Uses the generic adRsnMove reason for any outside move.
        RaiseEvent WillMove(EventReasonEnum.adRsnMove, adStatus, prvObjRecordset)
        actualizarControles(PubEnumNav.pubEnumIndMoveFirst)
        RaiseEvent MoveComplete(EventReasonEnum.adRsnMove, Err(), adStatus, prvObjRecordset)
        AddHandler prvObjRecordset.MoverPosicion, AddressOf MoverPosicion
    End Sub

    ''' <summary>
    ''' Copies the current record into every control in prvArrObj whose DataSourceVb6 equals this
    ''' control's Name. Controls are reached late-bound and matched by exact type name, so each
    ''' branch relies on that type exposing the members it touches. An error in any control jumps to
    ''' the handler and ends the pass, so controls later in the dictionary are not refreshed that
    ''' time.
    ''' </summary>
    Private Sub actualizarControles(Optional ByVal pvIndNav As Integer = PubEnumNav.pubEnumIndMoveFirst)
        Dim objControl As Object
        Dim pvBlnTemp As Boolean
        On Error GoTo Err
        If prvArrObj Is Nothing = False Then
            With prvArrObj.GetEnumerator()
                While .MoveNext
                    objControl = .Current.Value
                    ' The grid's Row is zero-based while AbsolutePosition is 1-based, so record 3
                    ' selects row 2. pubblnDesdeRecordset is set to True only for the assignment
                    ' and then put back to its prior value.
                    If clsGenerales.GblCadenasIguales(objControl.GetType.Name, "UnoEETrueDbGridVb6") Then
                        If clsGenerales.GblCadenasIguales(CStr(objControl.DataSourceVb6), Me.Name.ToString) Then
                            pvBlnTemp = CBool(objControl.pubblnDesdeRecordset)
                            objControl.pubblnDesdeRecordset = True
                            ' Row is written only when it differs from the target.
                            If Not objControl.Row = prvObjRecordset.AbsolutePosition - 1 Then
                                objControl.Row = prvObjRecordset.AbsolutePosition - 1
                            End If
                            objControl.pubblnDesdeRecordset = pvBlnTemp
                        End If
                    End If
                    ' The flex grid takes AbsolutePosition unchanged, so record 3 selects row 3,
                    ' unlike the zero-based offset used for the other grid.
                    If clsGenerales.GblCadenasIguales(objControl.GetType.Name, "UnoEEFlexGridVb6") Then
                        If clsGenerales.GblCadenasIguales(CStr(objControl.DataSourceVb6), Me.Name.ToString) Then
                            objControl.Row = prvObjRecordset.AbsolutePosition
                        End If
                    End If

                    ' Text boxes and labels are checked by reflection for both DataSourceVb6 and
                    ' DataField before late-bound access. A blank DataField skips the control, and
                    ' a null field clears the text.
                    If clsGenerales.GblCadenasIguales(objControl.GetType.Name, "UnoEETextBoxVb6") Or clsGenerales.GblCadenasIguales(objControl.GetType.Name, "UnoEELabelVb6") Then
                        If Not objControl.GetType().GetProperty("DataSourceVb6") Is Nothing And Not objControl.GetType().GetProperty("DataField") Is Nothing Then
                            If clsGenerales.GblCadenasIguales(CStr(objControl.DataSourceVb6), Me.Name.ToString) Then
                                If Not clsGenerales.GblEsBlanco(objControl.DataField.ToString) Then
                                    If IsDBNull(prvObjRecordset.Fields(objControl.DataField.ToString).Value) Then
                                        objControl.text = ""
                                    Else
                                        ' The field value is assigned late-bound, leaving the
                                        ' conversion to text to the runtime.
                                        objControl.text = prvObjRecordset.Fields(objControl.DataField.ToString).Value

                                    End If

                                End If
                            End If
                        End If
                    End If

                    If clsGenerales.GblCadenasIguales(objControl.GetType.Name, "UnoEECheckBoxVb6") Then
                        If Not objControl.GetType().GetProperty("DataSourceVb6") Is Nothing And Not objControl.GetType().GetProperty("DataField") Is Nothing Then
                            If clsGenerales.GblCadenasIguales(CStr(objControl.DataSourceVb6), Me.Name.ToString) Then
                                If Not clsGenerales.GblEsBlanco(objControl.DataField.ToString) Then
                                    ' The field value is assigned unconverted, so a non-boolean
                                    ' value raises an error and ends up in AdodcError. A null field
                                    ' leaves the box unchecked.
                                    If IsDBNull(prvObjRecordset.Fields(objControl.DataField.ToString).Value) Then
                                        objControl.Checked = False
                                    Else
                                        objControl.Checked = prvObjRecordset.Fields(objControl.DataField.ToString).Value
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' Combo, list and checked-list boxes select by value: the field value goes
                    ' straight into SelectedValue with no null check.
                    If clsGenerales.GblCadenasIguales(objControl.GetType.Name, "UnoEEComboBoxVb6") Then
                        If Not objControl.GetType().GetProperty("DataSourceVb6") Is Nothing And Not objControl.GetType().GetProperty("DataField") Is Nothing Then
                            If clsGenerales.GblCadenasIguales(CStr(objControl.DataSourceVb6), Me.Name.ToString) Then
                                If Not clsGenerales.GblEsBlanco(objControl.DataField.ToString) Then
                                    objControl.SelectedValue = prvObjRecordset.Fields(objControl.DataField.ToString).Value
                                End If
                            End If
                        End If
                    End If

                    If clsGenerales.GblCadenasIguales(objControl.GetType.Name, "UnoEEListBoxVb6") Then
                        If Not objControl.GetType().GetProperty("DataSourceVb6") Is Nothing And Not objControl.GetType().GetProperty("DataField") Is Nothing Then
                            If clsGenerales.GblCadenasIguales(CStr(objControl.DataSourceVb6), Me.Name.ToString) Then
                                If Not clsGenerales.GblEsBlanco(objControl.DataField.ToString) Then
                                    objControl.SelectedValue = prvObjRecordset.Fields(objControl.DataField.ToString).Value
                                End If
                            End If
                        End If
                    End If
                    If clsGenerales.GblCadenasIguales(objControl.GetType.Name, "UnoEECheckedListBoxVb6") Then
                        If Not objControl.GetType().GetProperty("DataSourceVb6") Is Nothing And Not objControl.GetType().GetProperty("DataField") Is Nothing Then
                            If clsGenerales.GblCadenasIguales(CStr(objControl.DataSourceVb6), Me.Name.ToString) Then
                                If Not clsGenerales.GblEsBlanco(objControl.DataField.ToString) Then
                                    objControl.SelectedValue = prvObjRecordset.Fields(objControl.DataField.ToString).Value
                                End If
                            End If
                        End If
                    End If
                    ' Masked text boxes follow the same rule as text boxes, with a null field
                    ' giving an empty Text.
                    If clsGenerales.GblCadenasIguales(objControl.GetType.Name, "UnoEEMaskedTextBoxVb6") Then
                        If Not objControl.GetType().GetProperty("DataSourceVb6") Is Nothing And Not objControl.GetType().GetProperty("DataField") Is Nothing Then
                            If clsGenerales.GblCadenasIguales(CStr(objControl.DataSourceVb6), Me.Name.ToString) Then
                                If Not clsGenerales.GblEsBlanco(objControl.DataField.ToString) Then
                                    If IsDBNull(prvObjRecordset.Fields(objControl.DataField.ToString).Value) Then
                                        objControl.Text = ""
                                    Else
                                        objControl.Text = prvObjRecordset.Fields(objControl.DataField.ToString).Value
                                    End If
                                End If
                            End If
                        End If
                    End If

                    If clsGenerales.GblCadenasIguales(objControl.GetType.Name, "UnoEEDateTimePickerVb6") Then
                        If Not objControl.GetType().GetProperty("DataSourceVb6") Is Nothing And Not objControl.GetType().GetProperty("DataField") Is Nothing Then
                            If clsGenerales.GblCadenasIguales(CStr(objControl.DataSourceVb6), Me.Name.ToString) Then
                                If Not clsGenerales.GblEsBlanco(objControl.DataField.ToString) Then
                                    ' A null date is passed as Nothing, which unchecks the picker
                                    ' and shows its default date.
                                    If IsDBNull(prvObjRecordset.Fields(objControl.DataField.ToString).Value) Then
                                        objControl.Value = Nothing
                                    Else
                                        objControl.Value = prvObjRecordset.Fields(objControl.DataField.ToString).Value
                                    End If
                                End If
                            End If
                        End If
                    End If
                End While
                .Dispose()
            End With
        End If

        Exit Sub
Err:
        ' Reports the failure; any controls not yet reached keep the values they had before this
        ' pass.
        RaiseEvent AdodcError(Err.Number, Err.Description, Err.LastDllError, Err.Source, Err.HelpFile, Err.HelpContext, True)
    End Sub

    ''' <summary>
    ''' Runs on each Recordset assignment. It binds the form's matching controls, then, for a valid
    ''' recordset, makes sure a current record exists before refreshing.
    ''' </summary>
    Private Sub cargaDatosControles()
        Dim pvLng As Object
        On Error GoTo Err

        ' ParentForm is Nothing until this control sits on a form; the late-bound walk then fails
        ' and the error surfaces through AdodcError.
        pvLng = AsignaDataSource(Me.ParentForm, prvObjRecordset)

        If clsGenerales.GblEsValidoRecordSet(prvObjRecordset) Then
            ' A recordset positioned before the first or after the last record has no current row
            ' to show, so it is moved to the first record before the refresh.
            If prvObjRecordset.EOF Or prvObjRecordset.BOF Then
                prvObjRecordset.MoveFirst(pubblnDesdeCtlAdodc:=True)
            End If

            actualizarControles(PubEnumNav.pubEnumIndMoveFirst)
        End If
        Exit Sub

Err:
        RaiseEvent AdodcError(Err.Number, Err.Description, Err.LastDllError, Err.Source, Err.HelpFile, Err.HelpContext, True)

    End Sub

    ''' <summary>
    ''' Gives callers the caption box itself.
    ''' </summary>
    Public Function ObtenerControl() As Object
        Return Me.txtCaption
    End Function

    ''' <summary>
    ''' Syncs only the direct children of the given container, without recursion: each matching true
    ''' DB grid gets Row set to AbsolutePosition - 1. The container is returned unchanged, and an
    ''' empty Controls collection simply returns it.
    ''' </summary>
    Public Function ObtenerControl(ByVal pvControl As Object) As Object
        Dim i As Integer
        If pvControl.Controls.count > 0 Then
            For i = 0 To (pvControl.Controls.Count - 1)
                Dim objControl As Object = pvControl.Controls(i)
                If clsGenerales.GblCadenasIguales(objControl.GetType.Name, "UnoEETrueDbGridVb6") Then
                    If clsGenerales.GblCadenasIguales(CStr(objControl.DataSourceVb6), Me.Name.ToString) Then
                        objControl.Row = prvObjRecordset.AbsolutePosition - 1
                    End If
                End If
            Next
        Else
        End If
        Return pvControl
    End Function

    ''' <summary>
    ''' Recursive walk over the whole control tree under pControlPadre. A control qualifies when it
    ''' exposes DataSourceVb6 and that value, trimmed, equals this control's Name; it is then
    ''' registered in prvArrObj and given the recordset as DataSource. Every call ends by returning
    ''' Nothing, so the early return after the recursive call is not taken and every nested
    ''' container is visited.
    ''' </summary>
    Private Function AsignaDataSource(ByVal pControlPadre As Object, ByVal pvObjRecordset As Object) As Object
        For Each objcontrol As Object In pControlPadre.Controls
            Dim objeTipo As Type = objcontrol.GetType
            Dim objProperty As PropertyInfo
            objProperty = objeTipo.GetProperty("DataSourceVb6")
            If Not objProperty Is Nothing Then
                ' CStr turns a Nothing DataSourceVb6 into an empty string, so unset controls
                ' simply don't match.
                If clsGenerales.GblCadenasIguales(Trim(CStr(objcontrol.DataSourceVb6)), Me.Name.ToString) Then
                    If prvArrObj.ContainsKey(CStr(objcontrol.Name)) = False Then
                        prvArrObj.Add(CStr(objcontrol.Name), objcontrol)
                    End If
                    ' DataSource is reassigned on every walk, even for controls already
                    ' registered, so a newly assigned recordset reaches all of them.
                    objcontrol.DataSource = pvObjRecordset
                    If clsGenerales.GblEsBlanco(CStr(objcontrol.DataSourceVb6)) Then
                        objcontrol.DataSourceVb6 = Me.Name.ToString
                    End If
                End If
            End If
            Dim objControlAux As Control
            objControlAux = CType(AsignaDataSource(objcontrol, pvObjRecordset), Control)
            If Not objControlAux Is Nothing Then
                Return objControlAux
            End If
        Next

        Return Nothing
    End Function
End Class
