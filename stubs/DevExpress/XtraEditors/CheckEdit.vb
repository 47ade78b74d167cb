' Stand-in for DevExpress.XtraEditors.CheckEdit and RadioGroup (third-party suite, not available here): a
' CheckBox that holds its checked state, and the panel a radio group sits on.
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Class CheckEdit
        Inherits CheckBox

        Public ReadOnly Property Properties As New RepositoryItemCheckEdit

        Public Sub New()
            Properties.OwnerEdit = Me
        End Sub
    End Class

    ''' <summary>The panel the radio options sit on.</summary>
    Public Class RadioGroup
        Inherits Panel
    End Class

End Namespace
