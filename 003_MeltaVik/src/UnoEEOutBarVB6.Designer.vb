Partial Class UnoEEOutBarVb6

    ''' <summary>
    ''' Variable del diseñador necesaria.
    ''' </summary>
    ''' 
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New(container As System.ComponentModel.IContainer)
        MyClass.New()

        'Necesario para la compatibilidad con el Diseñador de Windows.Forms
        If container IsNot Nothing Then
            container.Add(Me)
        End If
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()

        'Llamada necesaria para el diseñador.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Limpiar los recursos que se estén usando.
    ''' </summary>
    ''' <param name="disposing">true si los recursos administrados se deben eliminar; false en caso contrario.</param>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Necesario para el Diseñador de Windows.Forms

    ''' <summary>
    ''' Método necesario para la compatibilidad con el diseñador
    ''' No se puede modificar el contenido del método con el editor de código.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub
End Class
