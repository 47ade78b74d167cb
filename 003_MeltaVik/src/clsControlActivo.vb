''' <summary>
''' Holds a control with its events, a node identifier string and a refresh flag.
''' </summary>
Public Class clsControlActivo

    Public WithEvents pubCtlActivo As Control
    Public pubStrIdNodo As String
    Public pubCtlBlnRefrescar As Boolean

End Class
