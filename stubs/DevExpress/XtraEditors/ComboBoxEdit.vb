' Stand-in for DevExpress.XtraEditors.ComboBoxEdit and LookUpEdit (third-party suite, not available here): a
' ComboBox that holds its items (Properties.Items) or data source and its selection.
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Class ComboBoxEdit
        Inherits ComboBox

        Public ReadOnly Property Properties As New RepositoryItemComboBox

        Public Sub New()
            Properties.OwnerEdit = Me
        End Sub
    End Class

    ''' <summary>A drop-down list over a data source (DataSource / DisplayMember / ValueMember of the ComboBox).</summary>
    Public Class LookUpEdit
        Inherits ComboBox

        Public ReadOnly Property Properties As New RepositoryItemLookUpEdit

        Public Sub New()
            Properties.OwnerEdit = Me
            Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        End Sub
    End Class

End Namespace
