' Stand-in for DevExpress.XtraEditors.Repository (third-party suite, not available here): the settings object
' ("Properties") of each editor. Each item holds its settings and passes them on to the WinForms control
' that carries the editor (OwnerEdit); a stand-alone item (a grid column's editor) just holds them.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        Friend OwnerEdit As Control

        Public Property Name As String = ""
        Public Property AutoHeight As Boolean = True

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private prvMaxLength As Integer
        Private prvPasswordChar As Char
        Public ReadOnly Property Appearance As New AppearanceObject

        Public Sub New()
            AddHandler Appearance.Changed, AddressOf AplicarApariencia
        End Sub

        Public Property MaxLength As Integer
            Get
                Return prvMaxLength
            End Get
            Set(value As Integer)
                prvMaxLength = value
                ' In DevExpress, a MaxLength of 0 or less means no limit. This stub instead sets a
                ' TextBox back to the WinForms default of 32767 characters.
                If TypeOf OwnerEdit Is TextBoxBase Then DirectCast(OwnerEdit, TextBoxBase).MaxLength = If(value <= 0, 32767, value)
                If TypeOf OwnerEdit Is ComboBox Then DirectCast(OwnerEdit, ComboBox).MaxLength = Math.Max(value, 0)
            End Set
        End Property

        Public Property PasswordChar As Char
            Get
                Return prvPasswordChar
            End Get
            Set(value As Char)
                prvPasswordChar = value
                If TypeOf OwnerEdit Is TextBox Then DirectCast(OwnerEdit, TextBox).PasswordChar = value
            End Set
        End Property

        ''' <summary>Paints the owner editor with this appearance: colours, font and horizontal alignment.</summary>
        Friend Sub AplicarApariencia(sender As Object, e As EventArgs)
            If OwnerEdit Is Nothing Then Return
            Appearance.ApplyTo(OwnerEdit)
            If TypeOf OwnerEdit Is TextBox Then
                Dim txt As TextBox = DirectCast(OwnerEdit, TextBox)
                Select Case Appearance.TextOptions.HAlignment
                    Case HorzAlignment.Center : txt.TextAlign = HorizontalAlignment.Center
                    Case HorzAlignment.Far : txt.TextAlign = HorizontalAlignment.Right
                    Case Else : txt.TextAlign = HorizontalAlignment.Left
                End Select
            End If
        End Sub
    End Class

    Public Class RepositoryItemMemoEdit
        Inherits RepositoryItemTextEdit

        Private prvScrollBars As ScrollBars = ScrollBars.Vertical

        Public Property ScrollBars As ScrollBars
            Get
                Return prvScrollBars
            End Get
            Set(value As ScrollBars)
                prvScrollBars = value
                If TypeOf OwnerEdit Is TextBox Then DirectCast(OwnerEdit, TextBox).ScrollBars = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Private prvStyle As TextEditStyles = TextEditStyles.Standard

        ''' <summary>Standard: the text can be typed; DisableTextEditor / HideTextEditor: only picked from the list.</summary>
        Public Property TextEditStyle As TextEditStyles
            Get
                Return prvStyle
            End Get
            Set(value As TextEditStyles)
                prvStyle = value
                If TypeOf OwnerEdit Is ComboBox Then
                    DirectCast(OwnerEdit, ComboBox).DropDownStyle = If(value = TextEditStyles.Standard, ComboBoxStyle.DropDown, ComboBoxStyle.DropDownList)
                End If
            End Set
        End Property
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemButtonEdit

        ''' <summary>The items of the owner combo box.</summary>
        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                ' Items exist only through the owner ComboBox in this stub, so a stand-alone item
                ' with no OwnerEdit fails here with a null reference, whereas the DevExpress item
                ' keeps its own list. DropDownItemHeight fails the same way.
                Return DirectCast(OwnerEdit, ComboBox).Items
            End Get
        End Property

        Public Property DropDownItemHeight As Integer
            Get
                Return DirectCast(OwnerEdit, ComboBox).ItemHeight
            End Get
            Set(value As Integer)
                If value > 0 Then DirectCast(OwnerEdit, ComboBox).ItemHeight = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemLookUpEdit
        Inherits RepositoryItemButtonEdit

        Public Property DropDownItemHeight As Integer
            Get
                Return DirectCast(OwnerEdit, ComboBox).ItemHeight
            End Get
            Set(value As Integer)
                If value > 0 Then DirectCast(OwnerEdit, ComboBox).ItemHeight = value
            End Set
        End Property
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem

        Public Property CheckStyle As CheckStyles
        Public Property NullStyle As StyleIndeterminate
        ''' <summary>Values the checked / unchecked state stands for in a data cell.</summary>
        Public Property ValueChecked As Object = True
        Public Property ValueUnchecked As Object = False
    End Class

End Namespace
