' Adds an Estilo property to a toolbox-visible control; setting it stores the value and passes
' this control and the value to EstiloControl.
Option Explicit On
Option Strict On


Imports C1.Win.C1Command
Imports System.ComponentModel

<ToolboxItem(True)> _
Public Class UnoEEOutBar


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
