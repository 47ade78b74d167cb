' Stand-in for DevExpress.XtraEditors.TextEdit and MemoEdit (third-party suite, not available here): a TextBox
' whose settings (MaxLength, PasswordChar, ScrollBars, appearance) are reached through Properties.
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Class TextEdit
        Inherits TextBox

        Private ReadOnly prvProperties As RepositoryItemTextEdit

        Public Sub New()
            prvProperties = CrearPropiedades()
            prvProperties.OwnerEdit = Me
        End Sub

        Protected Overridable Function CrearPropiedades() As RepositoryItemTextEdit
            Return New RepositoryItemTextEdit()
        End Function

        Public ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return prvProperties
            End Get
        End Property
    End Class

    Public Class MemoEdit
        Inherits TextEdit

        Public Sub New()
            MyBase.Multiline = True
            MyBase.ScrollBars = ScrollBars.Vertical
            MyBase.AcceptsReturn = True
        End Sub

        Protected Overrides Function CrearPropiedades() As RepositoryItemTextEdit
            Return New RepositoryItemMemoEdit()
        End Function

        Public Shadows ReadOnly Property Properties As RepositoryItemMemoEdit
            Get
                Return DirectCast(MyBase.Properties, RepositoryItemMemoEdit)
            End Get
        End Property
    End Class

End Namespace
