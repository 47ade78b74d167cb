' Adds an Estilo property whose setter keeps the value, then passes this control and the value to
' EstiloControl.
Option Explicit On
Option Strict On



Public Class UnoEERichTextBox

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
