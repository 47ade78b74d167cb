' The example's start: one host form with the library's controls.
Module Programa
    Sub Main()
        System.Windows.Forms.Application.EnableVisualStyles()
        System.Windows.Forms.Application.Run(New frmEjemplo())
    End Sub
End Module
