''' <summary>
''' Holds enumerations for a visual style, a kind of property and whether an operation reads or
''' writes. Ninguno and each "Ninguno" member have the value zero.
''' </summary>
Public Class clsGeneral
    Public Enum pubEnumEstilo
        Ninguno = 0
        UnoEE = 1
        PDV = 2
        WINRT = 3
        Teclado = 4
        VB6 = 5
        RenvoZa = 6
    End Enum

    Public Enum pubEnumTipoPropiedad
        pubEnumTipoPropiedadNinguno
        pubEnumTipoPropiedadTop
        pubEnumTipoPropiedadVisible
        pubEnumTipoPropiedadContainer
    End Enum

    Public Enum pubEnumTipoOperacion
        pubEnumTipoOperacionGet
        pubEnumTipoOperacionSet
    End Enum
End Class
