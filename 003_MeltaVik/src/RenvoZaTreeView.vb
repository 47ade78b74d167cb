' Shows a flat list of items of any type as a tree and looks items up by integer id. LoadItems
' fills a dictionary from id to node, keeping each item in the node's Tag and its id as text in
' the node's Name, and the Get methods read through that dictionary. LoadItems must therefore run
' first, and any id it did not load throws on lookup.
Imports System.Runtime.InteropServices
Public Class RenvoZaTreeView
    Inherits TreeView

    Private prvHelpContextId As String

    Private prvEnumEstilo As clsGeneral.pubEnumEstilo

    Private ReadOnly prvObjtreeNodes As New Dictionary(Of Integer, TreeNode)


    '<-------- Constantes --------->
    Const TVM_SETEXTENDEDSTYLE As Integer = 4396
    Const TVM_GETEXTENDEDSTYLE As Integer = 4397
    Const TVS_EX_DOUBLEBUFFER As Integer = 4

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Asks the native tree view to double-buffer its drawing; doing it here sets the style again
    ''' whenever the window handle is recreated.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(e As System.EventArgs)
        SendMessage(Me.Handle, TVM_SETEXTENDEDSTYLE, CType(TVS_EX_DOUBLEBUFFER, IntPtr), CType(TVS_EX_DOUBLEBUFFER, IntPtr))
        MyBase.OnHandleCreated(e)
    End Sub

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from scratch in two passes: first every item gets a node, then each node
    ''' is attached to its parent, so items may arrive in any order. A duplicate id throws in
    ''' Dictionary.Add, and a parent id missing from the list throws in GetNode.
    ''' </summary>
    Public Sub LoadItems(Of T)(pvIEitems As IEnumerable(Of T), pvgetId As Func(Of T, Integer), pvgetParentId As Func(Of T, Integer?), pvgetDisplayName As Func(Of T, String), pvgetPrivilegio As Func(Of T, Integer?))
        Nodes.Clear()
        prvObjtreeNodes.Clear()

        'tengo q recorrer
        For Each ObjItemOfTreeview As T In pvIEitems
            Dim pvIntGetId As Integer = pvgetId(ObjItemOfTreeview)
            Dim pvStrGetText As String = pvgetDisplayName(ObjItemOfTreeview)
            ' A missing privilege counts as zero, so only a nonzero value checks the box, e.g. 5
            ' gives checked and Nothing gives unchecked.
            Dim pvBlnPrivilegio As Boolean = pvgetPrivilegio(ObjItemOfTreeview).GetValueOrDefault() <> 0
            Dim pvObjNode = New TreeNode With {.Name = pvIntGetId.ToString(), .Text = pvStrGetText, .Tag = ObjItemOfTreeview, .Checked = pvBlnPrivilegio}
            prvObjtreeNodes.Add(pvgetId(ObjItemOfTreeview), pvObjNode)
        Next

        For Each key As Integer In prvObjtreeNodes.Keys
            Dim pvObjtreeNode = GetNode(key)
            Dim pvItemTreeview = CType(pvObjtreeNode.Tag, T)
            Dim pvIntParentId As Integer? = Nothing
            ' An InvalidOperationException from the parent selector, such as reading Value on an
            ' empty Nullable, is taken as no parent and the node becomes a root; any other
            ' exception is rethrown.
            Try
                pvIntParentId = pvgetParentId(pvItemTreeview)
            Catch ex As Exception
                If Not ex.GetType().ToString().Equals("System.InvalidOperationException") Then
                    Throw ex
                End If
            End Try

            If pvIntParentId.HasValue Then
                Dim pvObjParent As TreeNode = GetNode(pvIntParentId.Value)
                pvObjParent.Nodes.Add(pvObjtreeNode)
            Else
                Nodes.Add(pvObjtreeNode)
            End If
        Next
        ' An empty item list leaves no root node to expand.
        If Nodes.Count > 0 Then Nodes(0).Expand()
    End Sub

    Public Function GetNode(ByVal pvIntid As Integer) As TreeNode
        Return prvObjtreeNodes(pvIntid)
    End Function

    ''' <summary>
    ''' Casts every loaded node's Tag to T and wraps the result as an in-memory query.
    ''' </summary>
    Public Function GetItems(Of T)() As IQueryable(Of T)
        Return prvObjtreeNodes.Values.Select(Function(x) CType(x.Tag, T)).AsQueryable
    End Function

    Public Function GetItem(Of T)(ByVal pvIntid As Integer) As T
        Return GetNode(pvIntid).Tag
    End Function

    ''' <summary>
    ''' Returns the item of the node's parent, or Nothing when the node is a root.
    ''' </summary>
    Public Function GetParent(Of T As Class)(ByVal pvIntid As Integer) As T
        Dim treenodeParent As TreeNode = (GetNode(pvIntid).Parent)
        If treenodeParent IsNot Nothing Then
            Return CType(treenodeParent.Tag, T)
        Else
            Dim pvObtT As T
            Return pvObtT
        End If
    End Function

    ''' <summary>
    ''' Collects items depth-first, each child followed by its own descendants. A limit of Nothing
    ''' means no limit, 0 or less returns an empty list, and 1 returns only direct children; e.g.
    ''' with limit 2 each child recurses with 1, which adds that child's children and stops there.
    ''' </summary>
    Public Function GetDescendants(Of T)(ByVal pvIntid As Integer, Optional ByVal pvIntdeepLimit As Integer? = Nothing) As List(Of T)
        Dim treeNodepvIntid As TreeNode = GetNode(pvIntid)
        Dim iencumeradorDeTreeNode = treeNodepvIntid.Nodes.GetEnumerator
        Dim pvLstRetorno As New List(Of T)
        If pvIntdeepLimit IsNot Nothing AndAlso pvIntdeepLimit <= 0 Then
            Return pvLstRetorno
        End If
        Do While iencumeradorDeTreeNode.MoveNext
            Dim pvItemActualList = CType(iencumeradorDeTreeNode.Current, TreeNode)
            Dim pvItemTreeView = CType(pvItemActualList.Tag, T)
            pvLstRetorno.Add(pvItemTreeView)
            Dim pvCpm As Integer? = If(pvIntdeepLimit Is Nothing, Nothing, pvIntdeepLimit - 1)

            If pvIntdeepLimit Is Nothing OrElse pvCpm > 0 Then
                Dim pvIntIdActual = Integer.Parse(pvItemActualList.Name)
                Dim pvlstItemTreeView = GetDescendants(Of T)(pvIntIdActual, pvCpm)
                pvLstRetorno.AddRange(pvlstItemTreeView)
            End If
        Loop

        Return pvLstRetorno
    End Function

    Property HelpContextId() As Integer
        Get
            HelpContextId = prvHelpContextId
        End Get
        Set(ByVal Value As Integer)
            prvHelpContextId = Value
        End Set
    End Property

    Public Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Estilo = prvEnumEstilo
        End Get
        Set(ByVal Value As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = Value

            EstiloControl(Me, Value)
        End Set
    End Property


    <DllImport("user32.dll")>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wp As IntPtr, ByVal lp As IntPtr) As IntPtr
    End Function

End Class
