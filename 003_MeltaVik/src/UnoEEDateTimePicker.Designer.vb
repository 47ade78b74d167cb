<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class UnoEEDateTimePicker
	Inherits System.Windows.Forms.DateTimePicker
	
	'UPGRADE_WARNING: El método Dispose tiene un nuevo comportamiento. Haga clic aquí para obtener más información: 1DBAC65F-EEEC-47BD-8CF2-852080AF0E87
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		components = New System.ComponentModel.Container
        Me.MinDate = New Date(1899, 12, 30)
    End Sub

End Class
