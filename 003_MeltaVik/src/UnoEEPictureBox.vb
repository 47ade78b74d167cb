''' <summary>
''' A control that carries an integer HelpContextId and an Estilo property. Setting Estilo stores
''' the value and hands this control and the value to EstiloControl, while OnPaint only defers to
''' the base painting.
''' </summary>
Public Class UnoEEPictureBox
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub
    Dim prvHelpContextId As Integer
    Public Property HelpContextId() As Integer
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal Value As Integer)
            prvHelpContextId = Value
        End Set
    End Property
    'Definicion de la propiedad propiedad Estilo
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
