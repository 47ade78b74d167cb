' Stand-in for DevExpress.XtraEditors.CheckEdit and RadioGroup (third-party suite, not available here): a
' CheckBox that holds its checked state, and a panel of radio buttons built from its items.
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Class CheckEdit
        Inherits CheckBox

        Public ReadOnly Property Properties As New RepositoryItemCheckEdit

        Public Sub New()
            Properties.OwnerEdit = Me
        End Sub
    End Class

    Public Class RadioGroupItem
        Public Sub New(value As Object, description As String)
            Me.Value = value
            Me.Description = description
        End Sub

        Public Property Value As Object
        Public Property Description As String
    End Class

    ''' <summary>A panel holding one RadioButton per item; SelectedIndex is the checked one.</summary>
    Public Class RadioGroup
        Inherits Panel

        Private ReadOnly prvItems As New List(Of RadioGroupItem)
        Private prvSelectedIndex As Integer = -1

        Public Event SelectedIndexChanged As EventHandler

        Public Sub Add(item As RadioGroupItem)
            prvItems.Add(item)
            Dim rb As New RadioButton With {.Text = item.Description, .AutoSize = True, .Tag = prvItems.Count - 1}
            rb.Location = New Point(4, 4 + (prvItems.Count - 1) * 22)
            AddHandler rb.CheckedChanged, Sub(s As Object, e As EventArgs)
                                              If DirectCast(s, RadioButton).Checked Then SelectedIndex = CInt(DirectCast(s, RadioButton).Tag)
                                          End Sub
            Controls.Add(rb)
        End Sub

        Public ReadOnly Property Items As IList(Of RadioGroupItem)
            Get
                Return prvItems.AsReadOnly()
            End Get
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return prvSelectedIndex
            End Get
            Set(value As Integer)
                If value = prvSelectedIndex Then Return
                prvSelectedIndex = value
                For Each rb As RadioButton In Controls.OfType(Of RadioButton)()
                    rb.Checked = (CInt(rb.Tag) = value)
                Next
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
            End Set
        End Property

    End Class

End Namespace
