' Adds an Estilo property whose setter stores the chosen style, then passes this control and that
' value to EstiloControl.
Option Explicit On 
Option Strict On



Public Class UnoEEHScrollBar

    'Definicion de la propiedad propiedad Estilo
    Public prvEnumEstilo As clsGeneral.pubEnumEstilo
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
