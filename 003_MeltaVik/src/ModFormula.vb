' Fetches strings from the control's resource manager by numeric id and wraps plain text
' replacement.
Imports System.Reflection
Module ModFormula

    Public Function LeerRecursoCadena(ByVal nVId As Long) As String
        ' Errors raised by the resource lookup jump to the fallback below instead of reaching the
        ' caller.
        On Error GoTo L0
        LeerRecursoCadena = CStr(LoadResString(nVId))
        Exit Function
L0:
        ' The fallback appends the id to resource 0's text, so a failed id 12 yields that text
        ' followed by "12".
        LeerRecursoCadena = CStr(LoadResString(0) & nVId)
    End Function

    Public Function ReemplazarCadenaEnTexto(ByVal strVTexto As String, ByVal strVCadenaAReemplazar As String, ByVal strVCadenaReemplazarPor As String) As String
        Return Replace(strVTexto, strVCadenaAReemplazar, strVCadenaReemplazarPor)
    End Function


    Private Function LoadResString(ByRef vIntRecurso As Object) As Object
        ' Builds the key as "str" followed by the id, so 7 looks up "str7".
        Return My.ctlFormulaResource.ctlFormulaResource.ResourceManager.GetString(String.Concat("str", vIntRecurso))
    End Function

End Module
