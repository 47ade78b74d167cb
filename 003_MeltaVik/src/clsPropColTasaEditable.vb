''' <summary>
''' Field for field the same as clsPropColNumeroEditable, a separate class holding alias, Double
''' bounds, decimal count and decimals flag.
''' </summary>
Public Class clsPropColTasaEditable
    Public pubStrAliasColumna As String
    Public pubDblValorMinimo As Double
    Public pubDblValorMaximo As Double
    Public pubIntNroDecimales As Int32
    Public pubBlnPermiteCambiarDecimales As Boolean
End Class
