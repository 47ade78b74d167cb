''' <summary>
''' A TableLayoutPanel that carries a help context number and a style value, passing each newly set
''' style to EstiloControl together with the panel itself.
''' </summary>
Public Class UnoeeTableLayoutPanel
    Inherits System.Windows.Forms.TableLayoutPanel

    Public Property HelpContextId As Integer
    Dim prvEnumEstilo As clsGeneral.pubEnumEstilo
    Public Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Return prvEnumEstilo
        End Get
        Set(ByVal Value As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = Value
            EstiloControl(Me, Value)
        End Set
    End Property
End Class
