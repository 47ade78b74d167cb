Public Class clsGenericControl
    ''' <summary>
    ''' Fondo de una etiqueta al estilo VB6: transparente (0) u opaco (1).
    ''' </summary>
    Public Enum pubEnumBackStyle
        Transparent = 0
        Opaque = 1
    End Enum
End Class
