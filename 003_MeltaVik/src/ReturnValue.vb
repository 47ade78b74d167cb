''' <summary>
''' Guarda un valor que los manejadores de un evento leen y cambian (p. ej. Cancel de BandOpen_vb6).
''' </summary>
Public Class ReturnValue(Of T)
    Public Sub New(ByVal pvValor As T)
        Value = pvValor
    End Sub

    Public Property Value As T
End Class
