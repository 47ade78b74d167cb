Partial Class UnoEEFlexGrid
    Inherits C1.Win.C1FlexGrid.C1FlexGrid

    'Requerido por el Diseñador de Windows.Forms
    Private components As System.ComponentModel.IContainer

    'UPGRADE_WARNING: El método Dispose tiene un nuevo comportamiento. Haga clic aquí para obtener más información: 1DBAC65F-EEEC-47BD-8CF2-852080AF0E87
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'NOTA: el Diseñador de Windows.Forms requiere el siguiente procedimiento
    'Puede modificarse usando el Diseñador de Windows.Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

End Class
