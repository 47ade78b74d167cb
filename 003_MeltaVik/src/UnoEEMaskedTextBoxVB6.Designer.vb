<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class UnoEEMaskedTextBoxVb6

    'Control reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de controles
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de controles requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de controles.
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

End Class
