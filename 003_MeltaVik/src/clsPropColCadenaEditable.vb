''' <summary>
''' Plain holder for an editable column, keyed by alias: minimum and maximum length, and whether
''' spaces are allowed.
''' </summary>
Public Class clsPropColCadenaEditable
    Public pubStrAliasColumna As String
    Public pubLngLongitudMaxima As Long
    Public pubLngLongitudMinima As Long
    Public pubBlnPermiteEspacios As Boolean
End Class
