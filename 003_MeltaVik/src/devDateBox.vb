''' <summary>
''' Exposes the DevExpress editor's DateTime under the name Value, shadowing the inherited member,
''' so code using a Value date property reads and writes the editor's date directly. Estilo and
''' HelpContextId are only stored.
''' </summary>
Public Class devDateBox

#Region "Nuevo"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

    Private prvShtIntEstilo As Short
    Private prvShtHelpContextId As Short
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

    Public Shadows Property Value() As DateTime
        Get
            Return MyBase.DateTime
        End Get
        Set(ByVal Value As DateTime)
            MyBase.DateTime = Value
        End Set
    End Property


End Class
