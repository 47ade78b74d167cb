''' <summary>
''' Reports the running assembly's version as a three-part string and hands out new clsMathParser
''' instances.
''' </summary>
Public Class Application
    Public Shared Function ObtenerVersion() As String
        Dim ObjVers As Version
        Dim intMajor As Integer
        Dim intMenor As Integer
        Dim intRevision As Integer
        Dim strCadena As String

        ObjVers = Reflection.Assembly.GetExecutingAssembly().GetName().Version
        intMajor = ObjVers.Major
        intMenor = ObjVers.Minor
        intRevision = ObjVers.Build
        strCadena = intMajor & "." & intMenor & "." & intRevision

        ObtenerVersion = strCadena
    End Function

    Public Function CrearParser() As clsMathParser
        ' Each call makes a fresh instance; none is cached or shared.
        CrearParser = New clsMathParser
    End Function

End Class
