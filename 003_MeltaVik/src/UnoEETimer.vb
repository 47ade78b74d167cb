Public Class UnoEETimer
    Inherits System.Windows.Forms.Timer

    ''' <summary>
    ''' Un Timer no es un control: el estilo sólo se guarda.
    ''' </summary>
    Public Property Estilo As clsGeneral.pubEnumEstilo
End Class
