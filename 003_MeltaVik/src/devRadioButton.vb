Public Class devRadioButton
    Inherits DevExpress.XtraEditors.CheckEdit

    ''' <summary>
    ''' Estilo, HelpContextId and FlatStyle are only stored; nothing in this class reads them.
    ''' </summary>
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
        Me.Properties.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)

    End Sub
    Private Sub devRadioButton_StyleChanged(sender As Object, e As EventArgs) Handles Me.StyleChanged
        '-- Para que se encargue de esto el estilo de DevExpress
        Me.Properties.CheckStyle = CType(-1, DevExpress.XtraEditors.Controls.CheckStyles)
    End Sub
End Class
