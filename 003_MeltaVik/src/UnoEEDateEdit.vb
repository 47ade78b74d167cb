' Date edit control whose Estilo property both stores a style value and applies it at once through
' EstiloControl, imported from clsGeneral.ClsConstantes.
Imports clsGeneral.ClsConstantes

Public Class UnoEEDateEdit

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New(ByVal container As System.ComponentModel.IContainer)
		' Chaining to the parameterless constructor runs InitializeComponent before the control
		' joins the container.
		MyClass.New()

		'Requerido para admitirlo en el Diseñador de Windows.Forms
		If (container IsNot Nothing) Then
			' Adding to the container ties this component's disposal to its owner.
			container.Add(Me)
		End If

	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()

		'El Diseñador de Windows.Forms requiere esta llamada.
		InitializeComponent()

	End Sub

	#Region "Variables Generales de Clase"

	Private prvEnumEstilo As clsGeneral.pubEnumEstilo
	#End Region

	#Region "Propiedades del Control"

	Public Property Estilo() As clsGeneral.pubEnumEstilo
		Get
			Estilo = Me.prvEnumEstilo
		End Get
		Set(ByVal Value As clsGeneral.pubEnumEstilo)
			Me.prvEnumEstilo = Value
			EstiloControl(Me, Value)
		End Set
	End Property
	#End Region

End Class
