' Stand-in for the Windows Script Host's automation server "wscript.shell" (not available here). VB's
' CreateObject("wscript.shell") finds this class by its full name (WScript.Shell, any case), as long as
' Stubs.Automation.dll lies beside the calling assembly (MeltaVik.dll) or in the program's base directory.
' SendKeys hands the keys on to System.Windows.Forms.SendKeys, so they reach the focused control.
Namespace WScript

    Public Class Shell
        Public Sub SendKeys(ByVal Keys As String, Optional ByVal Wait As Boolean = False)
            If Wait Then
                System.Windows.Forms.SendKeys.SendWait(Keys)
            Else
                System.Windows.Forms.SendKeys.Send(Keys)
            End If
        End Sub
    End Class

End Namespace
