''' <summary>
''' Field for field the same as clsPropColCantidadEditable: alias, Double bounds, decimal count and
''' a flag for changing decimals.
''' </summary>
Public Class clsPropColNumeroEditable
    Public pubStrAliasColumna As String
    Public pubDblValorMinimo As Double
    Public pubDblValorMaximo As Double
    Public pubIntNroDecimales As Int32
    Public pubBlnPermiteCambiarDecimales As Boolean
End Class
