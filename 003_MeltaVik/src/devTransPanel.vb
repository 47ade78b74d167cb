''' <summary>
''' Panel whose background is always transparent: the BackColor override replaces any assigned
''' colour with Color.Transparent before passing it to the base. Estilo stores the style value and
''' also passes the panel to EstiloControl.
''' </summary>
Public Class devTransPanel
    Inherits System.Windows.Forms.Panel

    Sub New()
        InitializeComponent()
    End Sub
    Private prvHelpContextId As Integer
    Private prvEnumEstilo As clsGeneral.pubEnumEstilo

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

    Public Property HelpContextId() As Integer
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Integer)
            prvHelpContextId = value
        End Set
    End Property
    Public Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Return prvEnumEstilo
        End Get
        Set(ByVal value As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = value
            ' Runs on every assignment, even when the value equals the current one.
            EstiloControl(Me, value)
        End Set
    End Property
    Public Overrides Property BackColor As Drawing.Color
        Get
            Return MyBase.BackColor
        End Get
        Set(value As Drawing.Color)
            ' Example: assigning Color.White stores Color.Transparent, so reading BackColor never
            ' returns White.
            If value <> Color.Transparent Then
                value = Color.Transparent
            End If
            MyBase.BackColor = value
        End Set
    End Property
End Class
