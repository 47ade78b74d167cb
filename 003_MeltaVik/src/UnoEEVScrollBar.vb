Public Class UnoEEVScrollBar
    Inherits Windows.Forms.VScrollBar

    '20/02/2018
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Adding the control to the container makes the container dispose it along with its other
    ''' components.
    ''' </summary>
    Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()
        'Required for Windows.Forms Class Composition Designer support
        If container IsNot Nothing Then
            container.Add(Me)
        End If
    End Sub

    Public Sub New()
        InitializeComponent()

    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'requerido por el Diseñador de Windows Forms , no lo quite o lo altere
    'se puede modificar usando el Diseñador de Windows Forms. Con el código de modificación
    <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub
    Dim prvEnumEstilo As clsGeneral.pubEnumEstilo

    Public Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Estilo = prvEnumEstilo
        End Get
        Set(ByVal Value As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = Value
            ' Setting Estilo reapplies the style to the control at once through EstiloControl.
            EstiloControl(Me, Value)
        End Set
    End Property
End Class
