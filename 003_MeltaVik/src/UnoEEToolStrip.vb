''' <summary>
''' Tool strip that paints through UnoeeToolstripRender and applies its Estilo through EstiloControl
''' when that property is set.
''' </summary>
Public Class UnoEEToolStrip
    Inherits System.Windows.Forms.ToolStrip
    Private prvHelpContextId As Integer
    Private prvEnumEstilo As clsGeneral.pubEnumEstilo

    Public Sub New()
        MyBase.New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        Me.RenderMode = ToolStripRenderMode.Professional
        ' Assigning a renderer switches RenderMode to Custom, so this renderer replaces the
        ' Professional setting from here on.
        Me.Renderer = New UnoeeToolstripRender()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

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
