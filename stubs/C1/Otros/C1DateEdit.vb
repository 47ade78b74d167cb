' Stand-in for C1.Win.C1Input.C1DateEdit (third-party date editor, not available here): a C1TextBox whose
' value is a Date (or DBNull when empty), parsed from typed text by the box's culture and shown with the
' display/edit custom formats (short date when none is set).
Imports System.Globalization

Namespace C1.Win.C1Input

    Public Class C1DateEdit
        Inherits C1TextBox

        Public Sub New()
            EmptyAsNull = True
        End Sub

        Protected Overrides Function InterpretarTexto(ByVal pvStrTexto As String, ByRef prObjValor As Object) As Boolean
            Dim datValor As Date
            If Not Date.TryParse(pvStrTexto, CultureInfo, DateTimeStyles.AllowWhiteSpaces, datValor) Then Return False
            prObjValor = datValor
            Return True
        End Function

        Protected Overrides Function ConvertirValor(ByVal pvObjValor As Object, ByRef prObjValor As Object) As Boolean
            If TypeOf pvObjValor Is Date Then
                prObjValor = pvObjValor
                Return True
            End If
            Return MyBase.ConvertirValor(pvObjValor, prObjValor)
        End Function

        Protected Overrides Function FormatearValor(ByVal pvObjValor As Object, ByVal pvStrPatron As String) As String
            Return CDate(pvObjValor).ToString(If(pvStrPatron, "d"), CultureInfo)
        End Function

    End Class

End Namespace
