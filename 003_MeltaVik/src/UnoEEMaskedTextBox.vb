''' <summary>
''' A masked text box with a HelpContextId and an Estilo passed to EstiloControl when set, which can
''' also be created inside a component container.
''' </summary>
Public Class UnoEEMaskedTextBox
    Inherits System.Windows.Forms.MaskedTextBox

    Public Sub New()
    End Sub

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()
        ' A Nothing container is accepted and only skips the registration.
        If container IsNot Nothing Then container.Add(Me)
    End Sub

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
