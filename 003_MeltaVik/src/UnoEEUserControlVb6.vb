Imports System.Drawing
Imports System.ComponentModel
Imports UnoEEDatos
Imports UnoEEGeneral
Imports System.Windows.Forms
Imports System.Reflection

<Serializable()> Partial Public Class UnoEEUserControlVb6
    Implements IControlVb6

#Region "Eventos"
    Public Event Click_vb6()
    Public Event EnterFocus_vb6()
    Public Event GotFocus_vb6()
    Public Event Hide_vb6()
    Public Event InitProperties_vb6()
    Public Event Initialize_vb6()
    Public Event KeyDown_vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Public Event KeyPress_vb6(ByRef KeyAscii As Short)
    Public Event KeyUp_vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Public Event MouseMove_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event Paint_vb6()
    Public Event ReadProperties_vb6()
    Public Event Resize_vb6()
    Public Event Show_vb6()
    Public Event Terminate_vb6()
    Public Event WriteProperties_vb6()

    ' Eventos nuevos que contrarrestran la pérdida de eventos usuales por causa de la conversión forzada
    ' Eventos VB6 a NET
    Public Event ObjectEvent_vb6(ByRef Info As UnoEEGeneral.clsEventInfo)
#End Region

#Region "Manejo de Eventos"

    Private Sub UnoEEUserControlVb6_Click(sender As Object, e As EventArgs) Handles Me.Click
        RaiseEvent Click_vb6()
    End Sub

    Private Sub UnoEEUserControlVb6_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        RaiseEvent EnterFocus_vb6()
        ' This flag is never reset in this class, so once the control has had focus, every later
        ' hide raises Hide_vb6.
        prvBlnVisibilidad = True
    End Sub

    Private Sub UnoEEUserControlVb6_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged

        If sender.Visible = True Then
            RaiseEvent Show_vb6()
        ElseIf prvBlnVisibilidad Then
            RaiseEvent Hide_vb6()
        End If
    End Sub

    Private Sub UnoEEUserControlVb6_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        Finalize()
    End Sub

    Private Sub UnoEEUserControlVb6_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyCode and Shift are converted temporaries, so changes a handler makes to them never
        ' reach e.
        RaiseEvent KeyDown_vb6(e.KeyCode, ModGenerales.EquivShiftConstants(Control.ModifierKeys))
    End Sub

    Private Sub UnoEEUserControlVb6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' A handler that sets KeyAscii to 0 drops the key; another value changes the typed character.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        ModGenerales.DevolverKeyAscii(e, KeyAscii)
    End Sub

    Private Sub UnoEEUserControlVb6_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        RaiseEvent KeyUp_vb6(e.KeyCode, ModGenerales.EquivShiftConstants(Control.ModifierKeys))
    End Sub

    Private Sub UnoEEUserControlVb6_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove

        ' X and Y are the mouse position in pixels, not converted to twips as LeftVb6 and TopVb6
        ' are.
        RaiseEvent MouseMove_vb6(ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub UnoEEUserControlVb6_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        RaiseEvent Paint_vb6()
    End Sub

    'Descripcion: Habilita o desahabilita la propiedad de disparar el evento resize
    Public Sub HabilitarDispararResize(blnAddHandle As Boolean)
        If blnAddHandle Then
            AddHandler Me.Resize, AddressOf UnoEEUserControlVb6_Resize
        Else
            RemoveHandler Me.Resize, AddressOf UnoEEUserControlVb6_Resize
        End If
    End Sub
    ''' <summary>
    ''' The Handles clause already subscribes this method. Each HabilitarDispararResize(True) adds
    ''' one more subscription, so Resize_vb6 is raised once per subscription, and each False removes
    ''' one, including the one from the Handles clause.
    ''' </summary>
    Private Sub UnoEEUserControlVb6_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' An exception from a Resize_vb6 handler is dropped here, and handlers after the failing
        ' one are not run for that resize.
        On Error Resume Next
        RaiseEvent Resize_vb6()
    End Sub

    Private Sub UnoEEUserControlVb6_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        RaiseEvent GotFocus_vb6()
    End Sub
#End Region


#Region "Propiedades"
    'Descripcion: Botón que se ejecuta cuando se presiona ENTER
    Private prvButtonAccept As IButtonControl
    ''' <summary>
    ''' Only stored here; it reaches the form when asignarPropiedadesParentForm runs.
    ''' </summary>
    Public Property AcceptButton() As IButtonControl
        Get
            Return prvButtonAccept
        End Get
        Set(ByVal Value As IButtonControl)
            prvButtonAccept = Value
        End Set
    End Property
    'Descripcion: Botón que se ejecuta cuando se presiona esc
    Private prvButtonCancel As IButtonControl
    Public Property CancelButton() As IButtonControl
        Get
            Return prvButtonCancel
        End Get
        Set(ByVal Value As IButtonControl)
            prvButtonCancel = Value
        End Set
    End Property
    <Browsable(False),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property LeftVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(ByVal Value As Single)
            Me.Left = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
    <Browsable(False),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6() As Single
        Get
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal Value As Single)
            Me.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property
    <Browsable(False),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property WidthVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(ByVal Value As Single)
            Me.Width = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property
    <Browsable(False),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property HeightVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(ByVal Value As Single)
            Me.Height = ModGenerales.TwipsToPixelsYVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property
    ' Para compensar la caida de ActiveControl en el EEUserControl
    <Browsable(False),
    DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads ReadOnly Property ActiveControl As Object
        Get
            Return MyBase.ActiveControl
        End Get
    End Property
    ' Para compensar la caida de ParentForm en el EEUserControl
    Public Overloads ReadOnly Property ParentForm As Object
        Get
            Return MyBase.ParentForm
        End Get
    End Property
    Public Overloads Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' Returns the OLE colour with red in the low byte, for example pure red gives 255 and
            ' pure blue gives 16711680 (&HFF0000).
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property
    Public Overloads Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property
    Public Overloads Property Font() As Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property
    ' Para versión monitor
    Public Overloads Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property
    'Descripcion: Representa un tag momentaneo que se asigna a un control y que es especial para 
    'ser utilizado como llave para saber que ayuda se debe mostar
    Private prvLngIDAyuda As Long
    Public Overloads Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 0 until assigned.
    ''' </summary>
    Private prvIntIndex As Short
    'Descripcion: Indica si el control hace parte de un conjunto de controles
    'Descripcion: Asigna la propiedad Index el control en tiempo de ejecución

    Public Overloads Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property
    Private prvLngHelpContextId As Long
    Public Overloads Property HelpContextId() As Long
        Get
            Return prvLngHelpContextId
        End Get
        Set(ByVal value As Long)
            prvLngHelpContextId = value
        End Set
    End Property


    Private prvcolControles As SortedList
    <Browsable(False)>
    Public ReadOnly Property ControlsVb6() As SortedList
        Get
            ' The list is rebuilt on every read. A list obtained earlier is not updated when
            ' controls are added or removed.
            prvcolControles = ModGenerales.ObtenerTodosControles(Me, Nothing)
            Return prvcolControles
        End Get
    End Property

    Public Property AutoRedraw As Boolean
        Get

        End Get
        Set(value As Boolean)

        End Set
    End Property

    Public ReadOnly Property Extender As Object
        Get
            Return Me.Parent
        End Get
    End Property

    Public ReadOnly Property hWnd As Integer
        Get
            ' Reading Handle creates the window handle if it does not exist yet.
            Return Me.Handle
        End Get
    End Property

    Private prvBlnVisibilidad As Boolean
    Private Const prvIntTabHeight As Short = 375
    <DefaultValue(True)>
    Public Overloads Property Visible As Boolean
        Get
            Return DeducirPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadVisible, prvblnVisible)
        End Get
        Set(value As Boolean)
            ' The requested value is kept apart from MyBase.Visible, which reads False while any
            ' parent is hidden.
            prvblnVisible = value
            MyBase.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at True to match DefaultValue(True), so the designer does not write the default out.
    ''' </summary>
    Private prvblnVisible As Boolean = True

    '############################# Control con compatibilidad VB6 #############################

    Public Sub asignarPropiedadesParentForm()
        'Asigna propiedades heredadas del formulario contenedor, solo si no se ha definido ya la propiedad
        'en el control
        If Not IsNothing(prvButtonAccept) Then MyBase.ParentForm.AcceptButton = prvButtonAccept
        ' A button left as Nothing keeps the form's current one. MyBase.ParentForm must not be
        ' Nothing when either button has been set.
        If Not IsNothing(prvButtonCancel) Then MyBase.ParentForm.CancelButton = prvButtonCancel
    End Sub

    ''' <summary>
    ''' Dispara el evento del objeto correspondiente al control, en su versión .NET con el objeto de EventInfo en formato .NET
    ''' </summary>
    ''' <param name="pvControl">Referencia de control que contiene metodo RaiseEventVb6</param>
    ''' <param name="pvStrNombreEvento">Nombre del evento de referencia VB6</param>
    ''' <param name="prObjParametro0">Puede ser nothing; contiene el valor del parámetro de referencia vb6 en la posición 0</param>
    ''' <param name="prObjParametro1">Puede ser nothing; contiene el valor del parámetro de referencia vb6 en la posición 1</param>
    ''' <param name="prObjParametro2">Puede ser nothing; contiene el valor del parámetro de referencia vb6 en la posición 2</param>
    ''' <param name="prObjParametro3">Puede ser nothing; contiene el valor del parámetro de referencia vb6 en la posición 3</param>
    Public Sub RaiseEventExtVb6(pvControl As Object, pvStrNombreEvento As String, Optional ByRef prObjParametro0 As Object = Nothing,
                                Optional ByRef prObjParametro1 As Object = Nothing, Optional ByRef prObjParametro2 As Object = Nothing,
                                Optional ByRef prObjParametro3 As Object = Nothing)

        Dim objInfo As clsEventInfo

        ' At most four by-reference parameters are carried; any that are omitted stay Nothing.
        objInfo = UnoEEGeneral.Application.CrearEventInfo(pvControl, pvStrNombreEvento, prObjParametro0, prObjParametro1, prObjParametro2, prObjParametro3)
        RaiseEvent ObjectEvent_vb6(objInfo)
        ' Runs only after every ObjectEvent_vb6 handler has returned, so values the handlers left
        ' in Info can go back through the four ByRef arguments to the caller. Moving it before
        ' RaiseEvent would hand back the values as they came in.
        objInfo.SincronizarParametrosPorReferencia(prObjParametro0, prObjParametro1, prObjParametro2, prObjParametro3)
    End Sub
#End Region

    'Descripcion: Se usa cuando se disparar el efecto del rezise desde programacion

    Public Sub DispararResizeVb6()
        ' Like the Resize handler, this drops any exception from Resize_vb6 handlers.
        On Error Resume Next
        RaiseEvent Resize_vb6()
    End Sub


End Class
