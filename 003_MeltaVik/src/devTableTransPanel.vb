' Panel that keeps a transparent background and re-applies styling whenever Estilo changes.
' Setting Estilo stores the value and then passes the panel itself and that value to
' EstiloControl. HelpContextId is only stored.
Imports UNOEEGeneral.clsGenerales

Public Class devTableTransPanel

#Region "Variables Privadas"
    Private prvHelpContextId As Int32
    Private prvEnumEstilo As clsGeneral.pubEnumEstilo
#End Region

#Region "Propiedades"
    Public Property HelpContextId() As Int32
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(ByVal Value As Int32)
            prvHelpContextId = Value
        End Set
    End Property

    Public Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Estilo = prvEnumEstilo
        End Get
        Set(ByVal value As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = value
            EstiloControl(Me, prvEnumEstilo)
        End Set
    End Property

    Public Overrides Property BackColor() As System.Drawing.Color
        Get
            BackColor = MyBase.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' Any requested color, such as Color.Red, is replaced by Color.Transparent before it
            ' reaches the base, so the background is always transparent.
            If Value <> Color.Transparent Then
                Value = Color.Transparent
            End If
            MyBase.BackColor = Value
        End Set
    End Property
#End Region

#Region "Métodos"
    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub
#End Region

#Region "Eventos"
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

#End Region
End Class
