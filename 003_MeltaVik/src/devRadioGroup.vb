''' <summary>
''' DevExpress radio group extended with three Int16 properties, Estilo, HelpContextId and
''' FlatStyle. Each is a plain read-write wrapper over a private field, and the constructor only
''' runs designer initialization.
''' </summary>
Public Class devRadioGroup
    Inherits DevExpress.XtraEditors.RadioGroup

    Private prvShtIntEstilo As Int16
    Private prvShtHelpContextId As Int16
    Private prvFlatStyle As Int16
    Public Property Estilo() As Int16
        Get
            Estilo = prvShtIntEstilo
        End Get
        Set(ByVal Value As Int16)
            prvShtIntEstilo = Value
        End Set
    End Property

    Public Property HelpContextId() As Int16
        Get
            HelpContextId = prvShtHelpContextId
        End Get
        Set(ByVal Value As Int16)
            prvShtHelpContextId = Value
        End Set
    End Property

    Public Property FlatStyle() As Int16
        Get
            FlatStyle = prvFlatStyle
        End Get
        Set(ByVal Value As Int16)
            prvFlatStyle = Value
        End Set
    End Property


    Public Sub New()
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub
End Class
