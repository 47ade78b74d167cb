''' <summary>
''' Same shape as clsPropColCantidadEditable, but its bounds are Decimal instead of Double; unset
''' fields keep zero or False.
''' </summary>
Public Class clsPropColDineroEditable
    Public pubStrAliasColumna As String
    Public pubDecValorMinimo As Decimal
    Public pubDecValorMaximo As Decimal
    Public pubIntNroDecimales As Int32
    Public pubBlnPermiteCambiarDecimales As Boolean
End Class
