''' <summary>
''' Stores Estilo, HelpContextId and FlatStyle as given without applying them, and forwards
''' ItemHeight straight to Properties.DropDownItemHeight, so item height lives only in the
''' DevExpress settings and every read reflects the current value there. The constructor runs
''' InitializeComponent first and then sets the display and value member names to empty strings.
''' </summary>
Public Class devDataComboBox

    Private prvDataSource As DataTable
    Private prvStrDisplayMember As String
    Private prvStrValueMember As String

    Private prvShtIntEstilo As Short
    Private prvShtHelpContextId As Short

    Private prvFlatStyle As Short
    Public Property ItemHeight() As Integer
        Get
            Return Properties.DropDownItemHeight
        End Get
        Set(ByVal Value As Integer)
            Properties.DropDownItemHeight = Value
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


    Public Property FlatStyle() As Short
        Get
            Return prvFlatStyle
        End Get
        Set(ByVal Value As Short)
            prvFlatStyle = Value
        End Set
    End Property

#Region "Nuevo"
    Public Sub New()
        InitializeComponent()
        prvStrValueMember = String.Empty
        prvStrDisplayMember = String.Empty
    End Sub


#End Region


End Class
