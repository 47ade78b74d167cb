''' <summary>
''' Está clase se creó con el fin de reescribir las clases de Devexpress y
''' adaptarlas a las propiedades de los controles de .net
''' para mantener cierta estandarización en los formularios.
''' </summary>
Public Class devCheckBox

    ''' <summary>
    ''' Same shape as the structure on devButton but declared separately, so the two structure types
    ''' are distinct and not interchangeable.
    ''' </summary>
    Public Structure stcFlatApparecen
        Dim BorderSize As Integer
        Dim BorderColor As Color
        Dim CheckedBackColor As Color
        Dim MouseDownBackColor As Color
        Dim MouseOverBackColor As Color
    End Structure

    Private prvShtIntEstilo As Short
    ''' <summary>
    ''' HelpContextId is Short on this control, while the button declares it Integer.
    ''' </summary>
    Private prvShtHelpContextId As Short

    Public FlatAppearance As stcFlatApparecen

    Private prvFlatStyle As Short

    ''' <summary>
    ''' Flags handed to NavegarUPDown on every key press; this class acts on them nowhere else.
    ''' </summary>
    Private prvBlnNavegarKeyUP As Boolean
    Private prvBlnNavegarKeyDown As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property NavegarKeyUP() As Boolean
        Get
            Return prvBlnNavegarKeyUP
        End Get
        Set(ByVal Value As Boolean)
            prvBlnNavegarKeyUP = Value
        End Set
    End Property

    Public Property NavegarKeyDown() As Boolean
        Get
            Return prvBlnNavegarKeyDown
        End Get
        Set(ByVal Value As Boolean)
            prvBlnNavegarKeyDown = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs on each KeyDown of this control whatever the handler's name, and reads both flags at
    ''' that moment, so changing NavegarKeyUP or NavegarKeyDown takes effect on the next key press.
    ''' </summary>
    Private Sub UnoEETextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles Me.KeyDown
        NavegarUPDown(e, prvBlnNavegarKeyUP, prvBlnNavegarKeyDown)
    End Sub

    Public Property FlatStyle() As Short
        Get
            Return prvFlatStyle
        End Get
        Set(ByVal Value As Short)
            prvFlatStyle = Value
        End Set
    End Property

    Public Property Estilo() As Short
        Get
            Return prvShtIntEstilo
        End Get
        Set(ByVal Value As Short)
            prvShtIntEstilo = Value
        End Set
    End Property

    Public Property HelpContextId() As Short
        Get
            Return prvShtHelpContextId
        End Get
        Set(ByVal Value As Short)
            prvShtHelpContextId = Value
        End Set
    End Property


End Class
