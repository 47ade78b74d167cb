' Designer that limits which resize handles appear on its control at design time, depending on the
' control's AutoSize property.
Imports System.Windows.Forms.Design
Imports System.ComponentModel
Friend Class UnoeeScrollbarControlDesiner
	Inherits ControlDesigner
	Public Overrides ReadOnly Property SelectionRules() As SelectionRules
		Get
			Dim selRules As SelectionRules = MyBase.SelectionRules
			' AutoSize is looked up by name, so a control without it keeps the base rules
			' unchanged.
			Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(Component)("AutoSize")
			If Not pd Is Nothing Then
				Dim autoSize As Boolean = CBool(pd.GetValue(Component))
				If autoSize Then
					' With AutoSize on, only the top and bottom edges can be dragged.
					selRules = SelectionRules.Moveable Or SelectionRules.Visible Or SelectionRules.TopSizeable Or SelectionRules.BottomSizeable
				Else
					selRules = SelectionRules.AllSizeable Or SelectionRules.Moveable Or SelectionRules.Visible
				End If
			End If
			Return selRules
		End Get
	End Property
End Class
