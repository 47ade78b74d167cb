''' <summary>
''' Plain holder for an editable column, keyed by alias: Double minimum and maximum, a decimal
''' count, and whether decimals may be changed.
''' </summary>
Public Class clsPropColCantidadEditable
    Public pubStrAliasColumna As String
    Public pubDblValorMinimo As Double
    Public pubDblValorMaximo As Double
    Public pubIntNroDecimales As Int32
    Public pubBlnPermiteCambiarDecimales As Boolean
End Class
