''' <summary>
''' Holds a two-value border style enumeration: no border, or three-dimensional.
''' </summary>
Public Class clsGeneralDX
    Public Enum pubEnumBorderStyle
        None = 0
        Fixed3D = 1
    End Enum
End Class
