' Stand-in for DevExpress.XtraPrinting.PrintingSystem (third-party printing engine, not available here): the
' library only imports it (Imports DevExpress.XtraPrinting.PrintingSystem), so it is an empty component.
Namespace DevExpress.XtraPrinting

    Public Class PrintingSystem
        Inherits System.ComponentModel.Component
    End Class

End Namespace
