''' <summary>
''' A text box with a HelpContextId, an Estilo passed to EstiloControl when set, and arrow-key
''' handling in its KeyDown handler.
''' </summary>
Public Class UnoEETextBox
    Inherits System.Windows.Forms.TextBox

    Public Property HelpContextId As Integer
    ''' <summary>
    ''' Both navigation flags default to True and are passed to NavegarUPDown on every KeyDown while
    ''' the box is single-line.
    ''' </summary>
    Public Property NavegarKeyUP As Boolean = True
    Public Property NavegarKeyDown As Boolean = True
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

    Private Sub UnoEETextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Arriba/abajo pasan al control anterior/siguiente en un TextBox de una sola línea.
        If Not Multiline Then NavegarUPDown(e, NavegarKeyUP, NavegarKeyDown)
    End Sub
End Class
