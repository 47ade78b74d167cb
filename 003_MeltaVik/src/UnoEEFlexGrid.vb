' Grid with a style property applied through EstiloControl and a Clone that builds a new grid
' bound to the same data source.
Imports clsGeneral.ClsConstantes

Public Class UnoEEFlexGrid
    Implements ICloneable

    Public Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Estilo = Me.prvEnumEstilo
        End Get
        Set(ByVal Value As clsGeneral.pubEnumEstilo)
            Me.prvEnumEstilo = Value
            EstiloControl(Me, Value)
        End Set
    End Property

#Region "Variables Generales de Clase"

    Dim prvEnumEstilo As clsGeneral.pubEnumEstilo
#End Region

    Public Function Clone() As Object Implements ICloneable.Clone
        Dim gridClone As UnoEEFlexGrid
        ' Create is overridable, so a derived grid can make Clone return its own type.
        gridClone = Create()
        ' Only the DataSource is carried over; Estilo and other settings keep the new grid's
        ' defaults.
        gridClone.DataSource = DataSource
        Return gridClone
    End Function
    Protected Overridable Function Create() As UnoEEFlexGrid
        Return New UnoEEFlexGrid
    End Function
End Class
