Public Class UnoEECheckBox
    Inherits System.Windows.Forms.CheckBox
    Private prvBlnNavegarKeyUP As Boolean = True
    Private prvBlnNavegarKeyDown As Boolean = True
    Private prvHelpContextId As Integer
    Private prvEnumEstilo As clsGeneral.pubEnumEstilo
    ''' <summary>
    ''' Shadows the base KeyDown, so Handles Me.KeyDown and any handler on this type receive only
    ''' what ProcessCmdKey raises.
    ''' </summary>
    Public Shadows Event KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    Public Sub New()
        MyBase.New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub


    Property NavegarKeyUP() As Boolean
        Get
            Return prvBlnNavegarKeyUP
        End Get
        Set(ByVal Value As Boolean)
            prvBlnNavegarKeyUP = Value
        End Set
    End Property

    ''' <summary>
    ''' Focus navigation runs only when this event is raised, which happens from ProcessCmdKey.
    ''' </summary>
    Private Sub UnoEETextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        NavegarUPDown(e, prvBlnNavegarKeyUP, prvBlnNavegarKeyDown)
        ' An arrow that NavegarUPDown already turned into a Tab is handled, so it does not move
        ' the focus a second time.
        If (e.KeyCode = Keys.Down And prvBlnNavegarKeyDown) Or (e.KeyCode = Keys.Up And prvBlnNavegarKeyUP) Then e.Handled = True
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Every command key is raised as KeyDown. A key the handlers mark as handled is consumed;
        ' any other key goes on to the base command key handling.
        Dim e As New KeyEventArgs(keyData)
        RaiseEvent KeyDown(Me, e)
        If e.Handled Then
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Property NavegarKeyDown() As Boolean
        Get
            Return prvBlnNavegarKeyDown
        End Get
        Set(ByVal Value As Boolean)
            prvBlnNavegarKeyDown = Value
        End Set
    End Property

    Property HelpContextId() As Integer
        Get
            Return Me.prvHelpContextId
        End Get
        Set(ByVal Value As Integer)
            prvHelpContextId = Value
        End Set
    End Property

    Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Return prvEnumEstilo
        End Get
        Set(ByVal Value As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = Value
            EstiloControl(Me, Value)
        End Set
    End Property
End Class
