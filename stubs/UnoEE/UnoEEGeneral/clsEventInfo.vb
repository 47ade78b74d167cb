' Stand-in for UnoEEGeneral.clsEventInfo and UnoEEGeneral.Application.CrearEventInfo (the maker's
' general-purpose library, not available here): the control, the VB6 event name and up to four by-reference
' parameters of an event raised as ObjectEvent_vb6. Handlers read and change pubArrParametros;
' SincronizarParametrosPorReferencia hands the changed values back to the raiser's ByRef arguments.
Namespace UnoEEGeneral

    Public Class clsEventInfo
        Public ReadOnly pubObjControl As Object
        Public ReadOnly pubStrNombreEvento As String
        Public ReadOnly pubArrParametros As Object()

        Friend Sub New(ByVal pvObjControl As Object, ByVal pvStrNombreEvento As String, ByVal pvObjParametro0 As Object, ByVal pvObjParametro1 As Object, ByVal pvObjParametro2 As Object, ByVal pvObjParametro3 As Object)
            pubObjControl = pvObjControl
            pubStrNombreEvento = pvStrNombreEvento
            pubArrParametros = New Object() {pvObjParametro0, pvObjParametro1, pvObjParametro2, pvObjParametro3}
        End Sub

        Public Sub SincronizarParametrosPorReferencia(ByRef prObjParametro0 As Object, ByRef prObjParametro1 As Object, ByRef prObjParametro2 As Object, ByRef prObjParametro3 As Object)
            prObjParametro0 = pubArrParametros(0)
            prObjParametro1 = pubArrParametros(1)
            prObjParametro2 = pubArrParametros(2)
            prObjParametro3 = pubArrParametros(3)
        End Sub
    End Class

    Public NotInheritable Class Application
        Public Shared Function CrearEventInfo(ByVal pvObjControl As Object, ByVal pvStrNombreEvento As String, Optional ByVal pvObjParametro0 As Object = Nothing, Optional ByVal pvObjParametro1 As Object = Nothing, Optional ByVal pvObjParametro2 As Object = Nothing, Optional ByVal pvObjParametro3 As Object = Nothing) As clsEventInfo
            Return New clsEventInfo(pvObjControl, pvStrNombreEvento, pvObjParametro0, pvObjParametro1, pvObjParametro2, pvObjParametro3)
        End Function
    End Class

End Namespace
