''' <summary>
''' Plain holder for an editable column, keyed by alias, with earliest and latest allowed dates;
''' unset dates stay at Date.MinValue.
''' </summary>
Public Class clsPropColFechaEditable
    Public pubStrAliasColumna As String
    Public pubDtmFechaMinima As Date
    Public pubDtmFechaMaxima As Date

End Class
