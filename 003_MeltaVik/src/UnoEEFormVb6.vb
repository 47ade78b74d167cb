' Wraps a Windows Forms form so that VB6-style code can keep its event names, properties and
' show/unload calls. Native form events are turned into the *_vb6 events, and some are filtered by
' shared flags. PrvblnDisparoLoad makes Load_vb6 fire at most once, whichever comes first: the
' hWnd getter, Cargar, either Focus overload or the real Load. Closing maps each CloseReason to a
' VB6 unload mode, raises QueryUnload_vb6 and, unless cancelled, unbinds the data controls.
' Positions and sizes are exposed in twips through shared conversion helpers, and memory is
' trimmed after focus, close and dispose.
Option Explicit On
Imports MeltaVik.ModGenerales
Imports UnoEEGeneral

Public Class UnoEEFormVb6
#Region "Declaraciones"
    Inherits UnoEEForm

    ''' <summary>
    ''' Win32 call. Passing -1 for both sizes asks Windows to trim as much of the process working
    ''' set as it can.
    ''' </summary>
    Private Declare Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal hProcess As IntPtr, ByVal dwMinimumWorkingSetSize As Integer, ByVal dwMaximumWorkingSetSize As Integer) As Integer

    ''' <summary>
    ''' WM_SYSCOMMAND carrying SC_CLOSE is the message sent when the window is closed from the X
    ''' button or the system menu.
    ''' </summary>
    Const WM_SYSCOMMAND = &H112
    Const SC_CLOSE = &HF060

    Private prvBlnMDIChild As Boolean
    ''' <summary>
    ''' True only while the Load handler runs, unless a caller sets it through PubBlnModoCarga.
    ''' </summary>
    Private prvBlnModoCarga As Boolean
    Private prvBlnNoDesplegarEnModal As Boolean
    ''' <summary>
    ''' Backing field of PubBlnNoDesplegar (VB names ignore case). While True, the activate and
    ''' deactivate handlers raise nothing.
    ''' </summary>
    Public prvBlnNoDesplegar As Boolean = False

    ''' <summary>
    ''' Holds the last list built by ControlsVb6. It is rebuilt on every read of that property.
    ''' </summary>
    Private prvcolControles As SortedList
    ''' <summary>
    ''' Set by WndProc on an X-button close and consumed by FormClosing, which uses it to tell a
    ''' user close from a close made in code.
    ''' </summary>
    Private blnClickOnXButton As Boolean = False
    ''' <summary>
    ''' One-shot flag: once True, no path raises Load_vb6 again, and Resize starts forwarding
    ''' Resize_vb6.
    ''' </summary>
    Private PrvblnDisparoLoad As Boolean = False
    ''' <summary>
    ''' True only while QueryUnload_vb6 is being raised. It makes the Close overload do nothing, so
    ''' handlers that call Close do not re-enter closing.
    ''' </summary>
    Private prvBlnClose As Boolean = False

    ''' <summary>
    ''' VB6 show modes accepted by the Show overloads and ShowWithOutMDI.
    ''' </summary>
    Enum FormShowConstants
        vbModeless = 0
        vbModal = 1
    End Enum

    ''' <summary>
    ''' Unload modes passed to QueryUnload_vb6. FormClosing never produces vbFormOwner.
    ''' </summary>
    Enum EnumQueryUnloadConstants
        vbFormControlMenu = 0
        vbFormCode = 1
        vbAppWindows = 2
        vbAppTaskManager = 3
        vbFormMDIForm = 4
        vbFormOwner = 5
    End Enum


#End Region

#Region "Manejo de Memoria"
    'Esta función se llama por los eventos que se producen con frecuencia para que se libere la memoria ocupada.
    'Se hace así porque la recolección de memoria con los eventos finalize de las clases no se produce
    'de forma inmediata y pueden pasar varios segundos para que se realice el finalize de una clase.
    Friend Sub ReleaseMemory()
        ' Defaults to 1, so memory is released when the setting is empty or missing.
        Dim intReleaseMemory As Integer = 1
        Try
            ' Any non-empty value goes through CInt. A non-numeric value throws, the exception is
            ' swallowed below, and nothing is released.
            If Not String.IsNullOrEmpty(clsRegistry.QueryValueXMLClient("Interfaz", "ReleaseMemoryForms")) Then
                intReleaseMemory = CInt(clsRegistry.QueryValueXMLClient("Interfaz", "ReleaseMemoryForms"))
            End If
            If intReleaseMemory = 1 Then
                GC.Collect()
                GC.WaitForPendingFinalizers()
                If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                    ' Runs only after a full collection and after pending finalizers have
                    ' finished, so that freed pages can be trimmed.
                    SetProcessWorkingSetSize(Diagnostics.Process.GetCurrentProcess.Handle, -1, -1)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Propiedades"
    Public Overloads Property BorderStyle() As Integer
        Get
            Return Me.FormBorderStyle
        End Get
        Set(ByVal value As Integer)
            Me.FormBorderStyle = value
        End Set
    End Property

    Public Overloads Property Caption() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Reading the handle raises Load_vb6 first if it has not fired yet, so VB6 code that touches
    ''' hWnd before showing still gets its load logic.
    ''' </summary>
    Public ReadOnly Property hWnd As Integer
        Get
            If PrvblnDisparoLoad = False Then
                RaiseEvent Load_vb6()
                PrvblnDisparoLoad = True
            End If
            Return Me.Handle
        End Get
    End Property

    Public Overloads Property Tag() As Object
        Get
            ' Never returns Nothing. An unset Tag reads as an empty string, and the setter stores
            ' the value as text through TagComoTexto.
            Return IIf(IsNothing(MyBase.Tag), String.Empty, MyBase.Tag)
        End Get
        Set(ByVal value As Object)
            MyBase.Tag = ModGenerales.TagComoTexto(value)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property FontSize As Single
        Get
            Return Me.Font.Size
        End Get
    End Property
#End Region

#Region "Eventos Vb6"
    ''' <summary>
    ''' Handlers get ByRef arguments where VB6 did, so changes to KeyAscii, KeyCode, Shift or Cancel
    ''' can flow back to this class.
    ''' </summary>
    Public Event Activate_vb6()
    Public Event Click_vb6()
    Public Event DblClick_vb6()
    Public Event Deactivate_vb6()
    Public Event GotFocus_vb6()
    Public Event Initialize_vb6()
    Public Event KeyDown_vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Public Event KeyPress_vb6(ByRef KeyAscii As Short)
    Public Event KeyUp_vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Public Event Load_vb6()
    Public Event Paint_vb6()
    Public Event QueryUnload_vb6(ByRef Cancel As Short, ByRef UnloadMode As Short)
    Public Event Resize_vb6()
    Public Event Terminate_vb6()
    Public Event Unload_vb6()
#End Region

    ''' <summary>
    ''' Only records the close source. The message is always passed on to the base window procedure.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = WM_SYSCOMMAND And (m.WParam.ToInt32 = SC_CLOSE) Then
            blnClickOnXButton = True
        End If
        MyBase.WndProc(m)
    End Sub

    Private Sub UnoEEFormVb6_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        If Not PubBlnNoDesplegar Then
            PubValidateTxt = False
            If PubBlnNoDesplegarEnModal = False Then
                ' A form that is neither an MDI child nor an MDI container sets this flag on its
                ' first activation. Later activations raise nothing until FormClosing, Closed or
                ' Disposed reset it. MDI children keep it False and raise the event each time.
                PubBlnNoDesplegarEnModal = Not MDIChild And Not Me.IsMdiContainer
                Try
                    ' An MDI child raises Activate_vb6 only when it is its parent's active child.
                    ' A top-level form has no ParentForm, so this line throws and the Catch raises
                    ' the event instead.
                    If Me.ParentForm.ActiveMdiChild.Handle = Me.Handle Then
                        RaiseEvent Activate_vb6()
                    End If
                Catch ex As Exception
                    RaiseEvent Activate_vb6()
                End Try
            End If
        End If
    End Sub

    Private Sub UnoEEFormVb6_Click(sender As Object, e As System.EventArgs) Handles Me.Click
        RaiseEvent Click_vb6()
    End Sub

    Private Sub UnoEEFormVb6_DoubleClick(sender As Object, e As System.EventArgs) Handles Me.DoubleClick
        RaiseEvent DblClick_vb6()
    End Sub

    ''' <summary>
    ''' PubValidateTxt is True while the form is inactive and is set back to False on activation.
    ''' Both changes are skipped when PubBlnNoDesplegar is set.
    ''' </summary>
    Private Sub UnoEEFormVb6_Deactivate(sender As Object, e As System.EventArgs) Handles Me.Deactivate
        If Not PubBlnNoDesplegar Then
            PubValidateTxt = True
            RaiseEvent Deactivate_vb6()
        End If
    End Sub

    Private Sub UnoEEFormVb6_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus
        RaiseEvent GotFocus_vb6()
        ' Called on every GotFocus, so focus changes trigger the memory release whenever the
        ' setting allows it.
        ReleaseMemory()
    End Sub

    Private Sub UnoEEFormVb6_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        RaiseEvent KeyDown_vb6(e.KeyCode, EquivShiftConstants(Control.ModifierKeys))
    End Sub

    Private Sub UnoEEFormVb6_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The character is copied into a Short so that KeyPress_vb6 handlers can replace or clear
        ' it by reference. DevolverKeyAscii then receives the possibly changed value along with e.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        ModGenerales.DevolverKeyAscii(e, KeyAscii)
        'LEO EL TAB PARA SACAR DE LA GRILLA.................
        If CStr(e.KeyChar) = vbTab Then
            'Si encuentra en alguna celda de la grilla, hace un enter en Grid
            'para que quede en el modo navegacion y pueda elegir la proxima celda
            HacerTabularGrilla(Me)
        End If
    End Sub

    Private Sub UnoEEFormVb6_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        RaiseEvent KeyUp_vb6(e.KeyCode, EquivShiftConstants(Control.ModifierKeys))
    End Sub

    Private Sub UnoEEFormVb6_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        prvBlnModoCarga = True
        ' Skipped if hWnd, Cargar or Focus already raised Load_vb6. In that case Resize_vb6 is not
        ' raised here either, and the form is not centred here.
        If PrvblnDisparoLoad = False Then
            RaiseEvent Load_vb6()
            RaiseEvent Resize_vb6()
            If Me.StartPosition = FormStartPosition.CenterScreen Then
                ' Centring goes through CentrarForma rather than being left to the base form.
                CentrarForma(Me)
            End If
            PrvblnDisparoLoad = True
        End If

        prvBlnModoCarga = False
    End Sub

    Private Sub UnoEEFormVb6_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        RaiseEvent Paint_vb6()
    End Sub

    'QueryUnload_vb6: "Producido cuando un formulario se está a punto de descargar." (c) MSDN
    Private Sub UnoEEFormVb6_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' -1 means the close reason has no VB6 equivalent. ApplicationExitCall, FormOwnerClosing
        ' and None stay at -1, so QueryUnload_vb6 is not raised and the controls are not unbound.
        Dim intUnloadMode As Short = -1
        PubBlnNoDesplegarEnModal = False
        Select Case e.CloseReason
            Case CloseReason.UserClosing
                ' Example: clicking X sends SC_CLOSE, so the mode is vbFormControlMenu (0).
                ' Calling Close() in code leaves the flag False, so the mode is vbFormCode (1).
                If blnClickOnXButton Then
                    blnClickOnXButton = False
                    intUnloadMode = EnumQueryUnloadConstants.vbFormControlMenu
                Else
                    intUnloadMode = EnumQueryUnloadConstants.vbFormCode
                End If
            Case CloseReason.TaskManagerClosing
                intUnloadMode = EnumQueryUnloadConstants.vbAppTaskManager
            Case CloseReason.MdiFormClosing
                intUnloadMode = EnumQueryUnloadConstants.vbFormMDIForm
            Case CloseReason.WindowsShutDown
                intUnloadMode = EnumQueryUnloadConstants.vbAppWindows
        End Select
        If intUnloadMode <> -1 Then
            prvBlnClose = True
            ' e.Cancel is passed by reference to a Short. A handler that sets Cancel to any
            ' nonzero value makes e.Cancel True and keeps the form open.
            RaiseEvent QueryUnload_vb6(e.Cancel, intUnloadMode)
            If e.Cancel = False Then
                ' ControlsVb6 yields SortedList entries, and x.value is each entry's control, read
                ' through late binding. Recordsets of ctlAdodcVb6 controls are cleared first, then
                ' the DataSource of UnoEEDataComboVb6 controls, and only when the close goes
                ' ahead.
                For Each ctlControl As Object In ControlsVb6.OfType(Of Object).Where(Function(x) x.value.GetType().Name = "ctlAdodcVb6")
                    ctlControl.value.recordset = Nothing
                Next

                For Each ctlControl As Object In ControlsVb6.OfType(Of Object).Where(Function(x) x.value.GetType().Name = "UnoEEDataComboVb6")
                    ctlControl.value.DataSource = Nothing
                Next
            End If
            prvBlnClose = False
        End If
    End Sub

    ''' <summary>
    ''' The Handles clause already subscribes UnoEEFormVb6_Resize. Each True call adds one more
    ''' subscription and each False call removes one, so calls need to be balanced.
    ''' </summary>
    Public Sub HabilitarDispararResize(blnAddHandle As Boolean)
        If blnAddHandle Then
            AddHandler Resize, AddressOf UnoEEFormVb6_Resize
        Else
            RemoveHandler Resize, AddressOf UnoEEFormVb6_Resize
        End If
    End Sub

    Private Sub UnoEEFormVb6_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Resize events raised while the designer sets the size, before Load_vb6, are not
        ' forwarded.
        If PrvblnDisparoLoad Then
            RaiseEvent Resize_vb6()
        End If
    End Sub

    Private Sub UnoEEFormVb6_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed
        PubBlnNoDesplegarEnModal = False
        ' Unload_vb6 is raised after the window has closed, unlike QueryUnload_vb6, which can
        ' still cancel the close.
        RaiseEvent Unload_vb6()
        ReleaseMemory()
    End Sub

    Private Sub UnoEEFormVb6_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed
        PubBlnNoDesplegarEnModal = False
        Me.Finalize()
        ReleaseMemory()
    End Sub

    Public Property MDIChild As Boolean
        Get
            Return prvBlnMDIChild
        End Get
        Set(value As Boolean)
            prvBlnMDIChild = value
        End Set
    End Property

    ''' <summary>
    ''' Lets VB6-style ActiveForm calls work on both MDI containers and plain forms. It returns the
    ''' form itself when there is no active MDI child.
    ''' </summary>
    Public ReadOnly Property ActiveForm()
        Get
            If Me.ActiveMdiChild Is Nothing Then
                Return Me
            Else
                Return Me.ActiveMdiChild
            End If
        End Get
    End Property

    ''' <summary>
    ''' Shows the form without assigning an MDI parent. Any exception, including an unknown mode, is
    ''' shown in a message box rather than thrown.
    ''' </summary>
    Public Sub ShowWithOutMDI(pvIntModo As FormShowConstants)
        Try
            If pvIntModo = FormShowConstants.vbModeless Then
                ' If Load_vb6 has already been raised (for example by Cargar or hWnd), a modeless
                ' call shows nothing.
                If PrvblnDisparoLoad = False Then
                    Me.Show()
                End If
            ElseIf pvIntModo = FormShowConstants.vbModal Then
                Me.ShowDialog()
            Else
                Throw New System.Exception(String.Format("Error: Enum {0} no pertenece al enum FormShowConstants.", pvIntModo))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' For MDI children the parent is pvObjForm if it is a container, otherwise pvObjForm's own
    ''' MdiParent. If that parent is Nothing, the exception goes to the message box and the form is
    ''' not shown.
    ''' </summary>
    Public Overloads Sub Show(pvObjForm As UnoEEFormVb6, pvIntModo As FormShowConstants)
        Try
            If MDIChild Then
                If pvObjForm.IsMdiContainer = True Then
                    Me.MdiParent = pvObjForm
                Else
                    If pvObjForm.MdiParent.IsMdiContainer = True Then
                        Me.MdiParent = pvObjForm.MdiParent
                    End If
                End If
            End If
            If pvIntModo = FormShowConstants.vbModeless Then
                If PrvblnDisparoLoad = False Then
                    Me.Show()
                End If
            ElseIf pvIntModo = FormShowConstants.vbModal Then
                Me.ShowDialog()
            Else
                Throw New System.Exception(String.Format("Error: Enum {0} no pertenece al enum FormShowConstants.", pvIntModo))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Picks the VB6-like default mode: modeless for MDI children, modal dialog otherwise.
    ''' </summary>
    Public Overloads Sub Show(pvObjForm As UnoEEFormVb6)
        If MDIChild Then
            Show(pvObjForm, FormShowConstants.vbModeless)
        Else
            Show(pvObjForm, FormShowConstants.vbModal)
        End If
    End Sub
    Public Overloads Sub Show(pvObjUserControl As UnoEEUserControlVb6)
        If MDIChild Then
            Show(pvObjUserControl, FormShowConstants.vbModeless)
        Else
            Show(pvObjUserControl, FormShowConstants.vbModal)
        End If
    End Sub
    ''' <summary>
    ''' Same parent lookup as the form overload, but it starts from the user control's ParentForm.
    ''' The modeless branch shows the form even if the load flag is already set.
    ''' </summary>
    Public Overloads Sub Show(pvObjUserControl As UnoEEUserControlVb6, pvIntModo As FormShowConstants)
        Try
            If MDIChild Then
                If pvObjUserControl.ParentForm.IsMdiContainer Then
                    Me.MdiParent = pvObjUserControl.ParentForm
                Else
                    If pvObjUserControl.ParentForm.MdiParent.IsMdiContainer Then
                        Me.MdiParent = pvObjUserControl.ParentForm.MdiParent
                    End If
                End If
            End If
            If pvIntModo = FormShowConstants.vbModeless Then
                Me.Show()
            ElseIf pvIntModo = FormShowConstants.vbModal Then
                Me.ShowDialog()
            Else
                Throw New System.Exception(String.Format("Error: Enum {0} no pertenece al enum FormShowConstants.", pvIntModo))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property PubBlnModoCarga() As Boolean
        Get
            Return prvBlnModoCarga
        End Get
        Set(ByVal value As Boolean)
            prvBlnModoCarga = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property PubBlnNoDesplegarEnModal() As Boolean
        Get
            Return prvBlnNoDesplegarEnModal
        End Get
        Set(ByVal value As Boolean)
            prvBlnNoDesplegarEnModal = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property LeftVb6 As Single
        Get
            ' The getter converts pixels to twips. The setter rounds the twip value to an integer
            ' and converts it back through the shared helpers.
            Return PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(ByVal value As Single)
            Me.Left = TwipsToPixelsXVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6 As Single
        Get
            Return PixelsToTwipsYVb6(Me, Me.Top)
        End Get
        Set(ByVal value As Single)
            Me.Top = TwipsToPixelsYVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property WidthVb6 As Single
        Get
            ' Adds 120 twips to the width when ModificarTamanoRertorno is True. HeightVb6 adds 450
            ' under the same test. The setters do not subtract these amounts.
            If ModificarTamanoRertorno() Then
                Return PixelsToTwipsXVb6(Me, Me.Width) + 120
            Else
                Return PixelsToTwipsXVb6(Me, Me.Width)
            End If
        End Get
        Set(ByVal value As Single)
            ' The width property selector and the current width are passed so the helper can
            ' adjust the result for a width.
            Me.Width = TwipsToPixelsXVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property HeightVb6 As Single
        Get
            If ModificarTamanoRertorno() Then
                Return PixelsToTwipsYVb6(Me, Me.Height) + 450
            Else
                Return PixelsToTwipsYVb6(Me, Me.Height)
            End If
        End Get
        Set(ByVal value As Single)
            Me.Height = TwipsToPixelsYVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property
    Public ReadOnly Property ActiveControl()
        Get
            Return MyBase.ActiveControl
        End Get
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property PubBlnNoDesplegar() As Boolean
        Get
            Return prvBlnNoDesplegar
        End Get
        Set(ByVal value As Boolean)
            prvBlnNoDesplegar = value
        End Set
    End Property

    ''' <summary>
    ''' Raises Load_vb6 without showing the form, and only the first time.
    ''' </summary>
    Public Sub Cargar()
        If PrvblnDisparoLoad = False Then
            RaiseEvent Load_vb6()
            PrvblnDisparoLoad = True
        End If
    End Sub

    <System.ComponentModel.Browsable(False)>
    Public ReadOnly Property ControlsVb6() As SortedList
        Get
            ' Every read walks the form's controls again, so callers that loop should keep the
            ' result rather than read the property repeatedly.
            prvcolControles = ObtenerTodosControles(Me, Nothing)
            Return prvcolControles
        End Get
    End Property

    ''' <summary>
    ''' Accepts VB6 Cls calls but does nothing.
    ''' </summary>
    Public Sub Cls()
    End Sub
    ''' <summary>
    ''' VB6 AutoRedraw is mapped onto double buffering.
    ''' </summary>
    Public Property AutoRedraw() As Boolean
        Get
            Return Me.DoubleBuffered
        End Get
        Set(value As Boolean)
            Me.DoubleBuffered = value
        End Set
    End Property

    Public Sub ForzarRezise()
        RaiseEvent Resize_vb6()
    End Sub

    Public Overloads Sub Close()
        On Error Resume Next
        ' The close is skipped while the form is disposing or while QueryUnload_vb6 is in
        ' progress. On Error Resume Next discards any error from the base Close.
        If Not (Me.Disposing) Then
            If prvBlnClose = False Then
                MyBase.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets code raise the VB6 activate and deactivate events directly, under the same
    ''' PubBlnNoDesplegar check as the native handlers.
    ''' </summary>
    Public Sub Form_Activate()
        If PubBlnNoDesplegar = False Then
            RaiseEvent Activate_vb6()
        End If
    End Sub

    Public Sub Form_DeActivate()
        If PubBlnNoDesplegar = False Then
            RaiseEvent Deactivate_vb6()
        End If
    End Sub

    ''' <summary>
    ''' Works only before Load_vb6 has fired. After that, this overload neither raises events nor
    ''' moves focus.
    ''' </summary>
    Public Overloads Sub Focus()
        If Not Me.PrvblnDisparoLoad Then
            RaiseEvent Load_vb6()
            MyBase.Focus()
            PrvblnDisparoLoad = True
        End If

    End Sub

    ''' <summary>
    ''' The first call raises Load_vb6 and shows the form, as an MDI child or as a modal dialog on
    ''' itself.
    ''' </summary>
    Public Overloads Sub Focus(pvobjParentMDI As Form)
        If Not Me.PrvblnDisparoLoad Then
            RaiseEvent Load_vb6()
            PrvblnDisparoLoad = True
            If Me.MDIChild Then
                If Me.MdiParent Is Nothing Then
                    Me.MdiParent = pvobjParentMDI
                End If
                ' The form is shown directly, using the MdiParent set just above.
                Me.Show()
            Else
                ' The load flag is already set, so the dialog's Load does not raise Load_vb6 again.
                Me.Show(Me, FormShowConstants.vbModal)
            End If
        End If
        ' Runs on every call. After a modal show it runs only once the dialog has closed.
        MyBase.Focus()
    End Sub

    Private Sub UnoEEFormVb6_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub

#Region "Sub Funciones Utilizadas"
    ''' <summary>
    ''' True only for a non-modal MDI child whose type is in the same namespace as its MDI parent's
    ''' type. It tells WidthVb6 and HeightVb6 whether to add their extra amounts.
    ''' </summary>
    Private Function ModificarTamanoRertorno() As Boolean
        Dim pvBlnUtilizarMargen As Boolean = False
        If Me.Modal Then
            pvBlnUtilizarMargen = False
        ElseIf Not Me.MdiParent Is Nothing Then
            Try
                ' A type with a Nothing namespace makes Equals throw. The catch leaves the result
                ' False.
                pvBlnUtilizarMargen = (Me.GetType.Namespace).Equals(Me.MdiParent.GetType.Namespace)
            Catch ex As Exception
                'Las formas .net no tienen namespace
            End Try
        End If

        Return pvBlnUtilizarMargen
    End Function

    ''' <summary>
    ''' Raises QueryUnload_vb6 with Cancel as the literal 0 and mode vbFormMDIForm. A handler's
    ''' Cancel value is discarded and nothing is closed.
    ''' </summary>
    Public Sub DispararQueryUnload()
        RaiseEvent QueryUnload_vb6(0, EnumQueryUnloadConstants.vbFormMDIForm)
    End Sub
#End Region

#Region "Rutinas para hacer navegacion por TAB"
    ''' <summary>
    ''' Follows the ActiveControl chain down through nested containers by recursion until it reaches
    ''' a grid's GridEditor.
    ''' </summary>
    Private Sub HacerTabularGrilla(ByRef prObjControl As Object)
        Try
            With prObjControl
                ' When a control has no ActiveControl, TypeName gives "Nothing". The next level
                ' then throws on Nothing.ActiveControl, and the empty Catch ends the walk quietly.
                If TypeName(.ActiveControl) = "GridEditor" Then
                    ' Acts only in FloatingEditor marquee mode. Focus moves to the next tab stop,
                    ' and moves again if it lands on a UnoEETrueDbGridVb6, so Tab leaves the grid.
                    If .ActiveControl.Parent.FocusedSplit.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.FloatingEditor Then
                        .SelectNextControl(.ActiveControl, True, True, True, True)
                        If TypeName(.ActiveControl) = "UnoEETrueDbGridVb6" Then
                            .SelectNextControl(.ActiveControl, True, True, True, True)
                        End If
                    End If
                Else
                    HacerTabularGrilla(.ActiveControl)
                End If
            End With
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Enum adaptado Vb6"
#End Region

End Class
