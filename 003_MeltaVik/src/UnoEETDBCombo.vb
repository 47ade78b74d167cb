Imports System.ComponentModel

''' <summary>
''' ComboBox from ComponentOne whose look is set through the Estilo property.
''' </summary>
Public Class UnoEETDBCombo
    Inherits C1.Win.C1List.C1Combo
    Private prvEnumEstilo As clsGeneral.pubEnumEstilo

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' Runs the parameterless constructor first so InitializeComponent has run before the
        ' control joins the container.
        MyClass.New()

        'Requerido para la compatibilidad con el Diseñador de composiciones de clases Windows.Forms
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub

    Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Return prvEnumEstilo
        End Get
        Set(ByVal Value As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = Value
            ' The style is applied on every set, including when the designer restores the
            ' property.
            EstiloControl(Me, Value)
        End Set
    End Property
End Class
