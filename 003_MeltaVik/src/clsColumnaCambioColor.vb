''' <summary>
''' Describes one column by name, visibility and position, and collapses a raw data-type code into a
''' two-value text-or-number kind that callers read back as an Integer.
''' </summary>
Public Class clsColumnaCambioColor
    Public pubStrNombreColumna As String
    Public pubBlnVisible As Boolean
    Public pubIntNumeroColumna As Integer
    Private prvIntTipoDatoColumna As PubEnumTipoDatoColumna

    Public Enum PubEnumTipoDatoColumna As Integer
        PubEnumTipoDatoColumnaTexto = 0
        PubEnumTipoDatoColumnaNumero = 1
    End Enum

    ''' <summary>
    ''' Codes outside both lists leave the stored kind unchanged, so a new instance stays Texto (0);
    ''' for example, code 9 keeps whatever kind was set before.
    ''' </summary>
    Public Sub AsignarTipoColumna(ByVal pvIntTipoColSinNormalizar As PubEnumTipoDatoColumna)
        Select Case pvIntTipoColSinNormalizar
            Case 1, 2, 8, 12, 13
                prvIntTipoDatoColumna = PubEnumTipoDatoColumna.PubEnumTipoDatoColumnaTexto
            Case 3, 4, 5, 6, 7, 14, 15, 16, 17
                prvIntTipoDatoColumna = PubEnumTipoDatoColumna.PubEnumTipoDatoColumnaNumero
        End Select
    End Sub

    Public ReadOnly Property PubIntTipoDatoColumna() As Integer
        Get
            Try
                PubIntTipoDatoColumna = prvIntTipoDatoColumna
            Catch ex As Exception
                PubIntTipoDatoColumna = 0
            End Try
        End Get
    End Property
End Class
