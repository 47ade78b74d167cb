' Stand-in for UnoEEGeneral.clsRegistry (the maker's general-purpose library, not available here): reads a
' client setting from the XML file ConfiguracionCliente.xml that the host may put beside the program, e.g.
' <Configuracion><Interfaz><ReleaseMemoryForms>5</ReleaseMemoryForms></Interfaz></Configuracion>.
' A missing file, section or key gives "".
Namespace UnoEEGeneral

    Public NotInheritable Class clsRegistry
        Public Shared Function QueryValueXMLClient(ByVal pvStrSeccion As String, ByVal pvStrClave As String) As String
            Dim strArchivo As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ConfiguracionCliente.xml")
            If Not IO.File.Exists(strArchivo) Then Return ""
            Dim objDocumento As New Xml.XmlDocument
            objDocumento.Load(strArchivo)
            Dim objNodo As Xml.XmlNode = objDocumento.DocumentElement.SelectSingleNode(pvStrSeccion & "/" & pvStrClave)
            Return If(objNodo Is Nothing, "", objNodo.InnerText)
        End Function
    End Class

End Namespace
