''' <summary>
''' Groups font name, size and style flags with two integer colors and Linea as plain public fields,
''' with no behavior.
''' </summary>
Public Class clsPropiedadesFormato
    Public FontName As String
    Public FontBold As Boolean
    Public FontItalic As Boolean
    Public FontSize As Integer
    Public FontStrikethru As Boolean
    Public FontUnderline As Boolean
    Public ForeColor As Integer
    Public Color As Integer
    Public Linea As Integer
End Class
