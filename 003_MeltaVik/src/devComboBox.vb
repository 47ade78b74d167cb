' Lets a DevExpress combo editor be bound to a DataTable the way a WinForms ComboBox is. Assigning
' DataSource clears Properties.Items and refills it, one item per row in row order, from the
' DisplayMember column, or column 0 when that name is blank. SelectedValue relies on item index
' equal to row index: the getter reads the ValueMember column, or column 0, of the selected row,
' and the setter searches the rows for a match. DisplayMember must be set before DataSource,
' because changing it later does not rebuild the items.
Imports DevExpress.XtraEditors.Repository
Imports UnoEEGeneral
Imports DevExpress.XtraEditors.Controls
Imports System.Windows.Forms
''' <summary>
''' Esta clase envuelve el combobox de devexpress.
''' Devexpress impementa el control LookupEdit que es una lista desplegable
''' de ItemsComboboxy el comobo editable que integra cada marca.
''' </summary>
Public Class devComboBox

    Private prvDataSource As DataTable
    Private prvStrDisplayMember As String
    Private prvStrValueMember As String

    Private prvShtIntEstilo As Short
    Private prvShtHelpContextId As Short

    Private prvFlatStyle As Short
    Public Property ItemHeight() As Integer
        Get
            Return Properties.DropDownItemHeight
        End Get
        Set(ByVal Value As Integer)
            Properties.DropDownItemHeight = Value
        End Set
    End Property

    ''' <summary>
    ''' Example: with item 2 selected and ValueMember "Id" the getter returns Rows(2)("Id"); with
    ''' nothing selected, index -1, it returns Nothing, and when the table fails the check it falls
    ''' back to SelectedItem.
    ''' </summary>
    Public Property SelectedValue() As Object
        Get
            If Not SelectedIndex < 0 Then
                If clsGenerales.GblEsValidoDataTable(prvDataSource) Then
                    If Not clsGenerales.GblEsBlanco(prvStrValueMember) Then
                        Return prvDataSource.Rows(SelectedIndex)(prvStrValueMember)
                    Else
                        Return prvDataSource.Rows(SelectedIndex)(0)
                    End If
                Else
                    Return SelectedItem
                End If
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Object)
            ' The setter selects the row whose ValueMember value matches; without a valid table it
            ' selects by displayed item.
            If clsGenerales.GblEsValidoDataTable(prvDataSource) Then
                Dim intI As Integer
                ' Starts at -1 so a value found in no row clears the selection; when values
                ' repeat, the first matching row wins.
                Dim intIndice As Integer = -1
                For intI = 0 To prvDataSource.Rows.Count - 1
                    Dim objValor As Object
                    If Not clsGenerales.GblEsBlanco(prvStrValueMember) Then
                        objValor = prvDataSource.Rows(intI)(prvStrValueMember)
                    Else
                        objValor = prvDataSource.Rows(intI)(0)
                    End If
                    ' Object.Equals also compares the boxed types, so an Integer 5 does not match
                    ' a Long 5 stored in the column.
                    If Object.Equals(objValor, value) Then
                        intIndice = intI
                        Exit For
                    End If
                Next
                SelectedIndex = intIndice
            Else
                SelectedItem = value
            End If
        End Set
    End Property

    Public Shadows Property DropDownStyle() As System.Windows.Forms.ComboBoxStyle

        Get
            Return InferirEstiloDropDown()
        End Get
        Set(ByVal Value As System.Windows.Forms.ComboBoxStyle)
            AsignarEstiloDropDown(Value)
        End Set
    End Property

    Public Property Estilo() As Short
        Get
            Return prvShtIntEstilo
        End Get
        Set(ByVal Value As Short)
            prvShtIntEstilo = Value
        End Set
    End Property

    Public Property HelpContextId() As Short
        Get
            Return prvShtHelpContextId
        End Get
        Set(ByVal Value As Short)
            prvShtHelpContextId = Value
        End Set
    End Property


    Public Property FlatStyle() As Short
        Get
            Return prvFlatStyle
        End Get
        Set(ByVal Value As Short)
            prvFlatStyle = Value
        End Set
    End Property

    Public Property DataSource() As DataTable
        Get
            Return prvDataSource
        End Get

        Set(ByVal Value As DataTable)
            prvDataSource = Value
            ConstruirItems()
        End Set
    End Property

    ''' <summary>
    ''' Builds the list in row order so that item i stands for Rows(i), the pairing SelectedValue
    ''' depends on; rows added to the table later are not picked up until DataSource is assigned
    ''' again.
    ''' </summary>
    Private Sub ConstruirItems()
        ' When the table fails the check, the current items are cleared and the list stays empty.
        Properties.Items.Clear()
        If clsGenerales.GblEsValidoDataTable(prvDataSource) Then
            ' With a Short counter the loop bound Rows.Count - 1 has to fit in a Short, at most
            ' 32767.
            Dim shtIntI As Short
            For shtIntI = 0 To prvDataSource.Rows.Count - 1
                If Not clsGenerales.GblEsBlanco(prvStrDisplayMember) Then
                    Properties.Items.Add(prvDataSource.Rows(shtIntI).Item(prvStrDisplayMember))
                Else
                    Properties.Items.Add(prvDataSource.Rows(shtIntI).Item(0))
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Only stored; SelectedValue reads it on every access, so unlike DisplayMember it can be
    ''' changed at any time.
    ''' </summary>
    Public Property ValueMember() As String
        Get
            Return prvStrValueMember
        End Get
        Set(ByVal Value As String)
            prvStrValueMember = Value
        End Set
    End Property
    Public Property DisplayMember() As String
        Get
            Return prvStrDisplayMember
        End Get
        Set(ByVal Value As String)
            prvStrDisplayMember = Value
        End Set
    End Property

    ''' <summary>
    ''' HideTextEditor maps to DropDownList, DisableTextEditor to Simple and Standard to DropDown,
    ''' mirroring AsignarEstiloDropDown so all three round-trip; any other style returns the default
    ''' 0, which is ComboBoxStyle.Simple. The cast requires Properties to be a
    ''' RepositoryItemButtonEdit or derive from it.
    ''' </summary>
    Private Function InferirEstiloDropDown() As System.Windows.Forms.ComboBoxStyle
        Select Case CType(Properties, RepositoryItemButtonEdit).TextEditStyle
            Case TextEditStyles.HideTextEditor
                InferirEstiloDropDown = ComboBoxStyle.DropDownList
            Case TextEditStyles.DisableTextEditor
                InferirEstiloDropDown = ComboBoxStyle.Simple
            Case TextEditStyles.Standard
                InferirEstiloDropDown = ComboBoxStyle.DropDown
        End Select
    End Function

    Private Sub AsignarEstiloDropDown(ByVal pvDrEstilo As System.Windows.Forms.ComboBoxStyle)
        Select Case pvDrEstilo
            Case ComboBoxStyle.DropDown
                CType(Properties, RepositoryItemButtonEdit).TextEditStyle = TextEditStyles.Standard
            Case ComboBoxStyle.Simple
                CType(Properties, RepositoryItemButtonEdit).TextEditStyle = TextEditStyles.DisableTextEditor
            Case ComboBoxStyle.DropDownList
                CType(Properties, RepositoryItemButtonEdit).TextEditStyle = TextEditStyles.HideTextEditor
        End Select
    End Sub

    ''' <summary>
    ''' Member names start as empty strings, so item text and values come from column 0 until names
    ''' are assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        prvStrValueMember = String.Empty
        prvStrDisplayMember = String.Empty
    End Sub


End Class
