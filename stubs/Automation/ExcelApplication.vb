' Stand-in for the spreadsheet program's automation server "Excel.Application" (a host program, not
' available here). VB's CreateObject("Excel.Application") finds this class by its full name, as long as
' Stubs.Automation.dll lies beside the calling assembly (MeltaVik.dll) or in the program's base directory.
' Path and Visible hold values; Workbooks.Open checks that the file exists and keeps it as the open workbook.
' Quit closes the workbooks it keeps.
Namespace Excel

    Public Class Application
        ''' <summary>The program's folder (there is no spreadsheet install here).</summary>
        Public Property Path As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As New Workbooks

        ''' <summary>Ends the automation server: its workbooks are closed.</summary>
        Public Sub Quit()
            Workbooks.pubLstArchivos.Clear()
        End Sub
    End Class

    Public Class Workbooks
        Public ReadOnly Property pubLstArchivos As New List(Of String)

        ''' <summary>Opens (keeps) the workbook file; a missing file throws, as the program does.</summary>
        Public Function Open(ByVal Filename As String) As Boolean
            If Not IO.File.Exists(Filename) Then Throw New IO.FileNotFoundException("No se encontró el libro.", Filename)
            pubLstArchivos.Add(Filename)
            Return True
        End Function
    End Class

End Namespace
