' Wraps a WinForms tree view in a VB6-style interface. Base events are raised again under _vb6
' names, position and size are given in twips through ModGenerales conversions, and nodes are
' clsTreeNodevb6 objects with Key, Image and a tree-wide IndexVb6. Nodes are managed through
' clsNodesVb6, which the constructor creates with parent pointing back at the control, and through
' the control's own Nodes and NodesAll. Numeric lookups walk the tree depth-first comparing
' IndexVb6, while string lookups use Nodes.Find on Name across all levels. Add numbers a new node
' as the total count plus one, and Remove renumbers the remaining nodes in tree order. Option
' Strict Off allows the late-bound calls on Object-typed nodes and parent, and the casts expect
' each node to be a clsTreeNodevb6.
Option Strict Off

Public Class UnoEETreeViewVb6
    ''' <summary>
    ''' These VB6-named events are raised from the matching WinForms handlers below. Node events
    ''' pass the node as clsTreeNodevb6, and mouse events pass translated button and shift codes.
    ''' </summary>
    Public Event Click_vb6()
    Public Event Collapse_vb6(ByVal Node As clsTreeNodevb6)
    Public Event DblClick_vb6()
    Public Event DragDrop_vb6(ByRef Source As Control, ByRef X As Single, ByRef Y As Single)
    Public Event Expand_vb6(ByVal Node As clsTreeNodevb6)
    Public Event MouseDown_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef x As Single, ByRef y As Single)
    Public Event MouseMove_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef x As Single, ByRef y As Single)
    Public Event MouseUp_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef x As Single, ByRef y As Single)
    Public Event NodeCheck_vb6(ByVal Node As clsTreeNodevb6)
    Public Event NodeClick_vb6(ByVal Node As clsTreeNodevb6)
    ''' <summary>
    ''' Only WhatsThisHelpID stores and returns this value; nothing else in the class reads it.
    ''' </summary>
    Private prvIntWhatThisHelp As Int64
    Private prvIntIndex As Short
    Private prvBlnScroll As Boolean
    ''' <summary>
    ''' Every read of NodesAll refills this cache, so it reflects the tree only as of the last read.
    ''' </summary>
    Private prvNodesAll As SortedList
    ''' <summary>
    ''' DropHighlight only stores this node; no code here reads it to change how a node is drawn.
    ''' </summary>
    Private prvDropHigthLight As clsTreeNodevb6
    Private prvStrTooltip As String

    Property Index() As Short
        Get
            Index = Me.prvIntIndex
        End Get
        Set(ByVal Value As Short)
            Me.prvIntIndex = Value
        End Set
    End Property

    Property Scroll() As Boolean
        Get
            Scroll = Me.prvBlnScroll
        End Get
        Set(ByVal Value As Boolean)
            Me.prvBlnScroll = Value
            ' The stored flag and the base Scrollable setting stay in step only when set through
            ' this property, because the getter returns the stored flag.
            Me.Scrollable = Value
        End Set
    End Property

    Property SelectedItem() As TreeNode
        Get
            SelectedItem = Me.SelectedNode
        End Get
        Set(ByVal Value As TreeNode)
            Me.SelectedNode = Value
        End Set
    End Property

    Property HelpContextID() As Integer
        Get
            HelpContextID = MyBase.HelpContextId
        End Get
        Set(ByVal Value As Integer)
            MyBase.HelpContextId = Value
        End Set
    End Property

    Property WhatsThisHelpID() As Int64
        Get
            WhatsThisHelpID = Me.prvIntWhatThisHelp
        End Get
        Set(ByVal Value As Int64)
            Me.prvIntWhatThisHelp = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property DropHighlight() As clsTreeNodevb6
        Get
            Return Me.prvDropHigthLight
        End Get
        Set(ByVal Value As clsTreeNodevb6)
            Me.prvDropHigthLight = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Property ToolTipText(Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        Get
            ToolTipText = Me.prvStrTooltip
        End Get
        Set(ByVal Value As String)
            'Para habilitar que se configure la propiedad Tooltip vía ToolTipText
            If Not IsNothing(pToolTip) Then
                ' With a tooltip component passed as the property argument, as in ToolTipText(tip)
                ' = text, the string is both kept and shown; without it, only the string is kept.
                Me.prvStrTooltip = Value
                pToolTip.SetToolTip(Me, Value)
            Else
                Me.prvStrTooltip = Value
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
        System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Property LeftVb6() As Single
        Get
            ' Left is converted from pixels to twips on read and back to pixels on write.
            LeftVb6 = ModGenerales.PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(ByVal Value As Single)
            Me.Left = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
            System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Property TopVb6() As Single
        Get
            ' Top goes through the property-type helpers instead of the X conversions used by
            ' Left, and the False on set is forwarded as it is.
            TopVb6 = ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal Value As Single)
            Me.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
        System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Property WidthVb6() As Single
        Get
            WidthVb6 = ModGenerales.PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(ByVal Value As Single)
            ' Width and Height pass their property kind and current pixel size to the conversion,
            ' while Left passes the none kind and 0.
            Me.Width = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
        System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Property HeightVb6() As Single
        Get
            HeightVb6 = ModGenerales.PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(ByVal Value As Single)
            Me.Height = ModGenerales.TwipsToPixelsYVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    Property LineStyle() As TreeLineStyleConstants
        Get
            ' Only two styles are distinguished: shown root lines read as tvwRootLines, and
            ' anything else reads as tvwTreeLines.
            If Me.ShowRootLines Then
                LineStyle = TreeLineStyleConstants.tvwRootLines
            Else
                Return TreeLineStyleConstants.tvwTreeLines
            End If
        End Get
        Set(ByVal Value As TreeLineStyleConstants)
            ' Any value other than tvwRootLines, including numbers outside the enum, turns root
            ' lines off.
            If Value.Equals(TreeLineStyleConstants.tvwRootLines) Then
                Me.ShowRootLines = True
            Else
                ShowRootLines = False
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
        System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    ReadOnly Property hWnd() As Int32
        Get
            ' Returns the window handle converted to a 32-bit integer.
            Return Me.Handle.ToInt32
        End Get
    End Property

    Public Sub SetFocus()
        Me.Focus()
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The collection works only through parent, so parent must point at this control before
        ' any Add, Item, Remove or Count call.
        NodesVb6 = New clsNodesVb6
        NodesVb6.parent = Me
    End Sub

    Private Sub UnoEETreeViewVb6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        RaiseEvent Click_vb6()
    End Sub

    Private Sub UnoEETreeViewVb6_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Me.AfterCollapse
        ' Handlers run before the image is restored, so they still see the image applied by
        ' AfterExpand. Passing e.Node as a clsTreeNodevb6 relies on Option Strict Off narrowing.
        RaiseEvent Collapse_vb6(e.Node)

        With CObj(e.Node)
            ' This undoes the switch made in AfterExpand. A numeric Image restores ImageIndex and
            ' SelectedImageIndex, and a string Image restores the keys, but only when ImageKey
            ' differs from it.
            If Not (.Image Is Nothing OrElse TypeOf .Image Is String) Then
                e.Node.ImageIndex = .Image
                e.Node.SelectedImageIndex = .Image
            ElseIf Not (e.Node.ImageKey = .Image) Then
                e.Node.ImageKey = .Image
                e.Node.SelectedImageKey = .Image
            End If
        End With
    End Sub

    Private Sub UnoEETreeViewVb6_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        RaiseEvent DblClick_vb6()
    End Sub

    Private Sub UnoEETreeViewVb6_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Me.AfterExpand
        ' Handlers run before the expanded image is applied. The CType requires the node to be a
        ' clsTreeNodevb6.
        RaiseEvent Expand_vb6(CType(e.Node, clsTreeNodevb6))

        With CObj(e.Node)
            If TypeOf (e.Node) Is clsTreeNodevb6 Then
                ' ExpandedImage is used only as a key and replaces ImageKey and SelectedImageKey;
                ' AfterCollapse later restores the value from Image. An unset ExpandedImage leaves
                ' the image unchanged.
                If Not .ExpandedImage Is Nothing Then
                    e.Node.ImageKey = .ExpandedImage
                    e.Node.SelectedImageKey = .ExpandedImage
                End If
            End If
        End With
    End Sub

    Private Sub UnoEETreeViewVb6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Button and Shift are translated by ModGenerales helpers, and Shift comes from
        ' Control.ModifierKeys at the time the handler runs. X and Y are passed as the event's
        ' pixel coordinates, not twips.
        RaiseEvent MouseDown_vb6(ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub UnoEETreeViewVb6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        RaiseEvent MouseUp_vb6(ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub UnoEETreeViewVb6_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Me.AfterCheck
        'Validar si es un usuario click
        If e.Action = TreeViewAction.ByMouse Or _
          e.Action = TreeViewAction.ByKeyboard Then
            ' Setting Checked from code reports TreeViewAction.Unknown and raises nothing, so code
            ' that sets checks inside a NodeCheck_vb6 handler does not raise the event again.
            RaiseEvent NodeCheck_vb6(CType(e.Node, clsTreeNodevb6))
        End If
    End Sub

    Private Sub UnoEETreeViewVb6_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles Me.NodeMouseClick
        ' The event is raised before the node is selected, so handlers that read SelectedNode or
        ' SelectedItem still get the previous selection. Any mouse button triggers both the event
        ' and the selection.
        RaiseEvent NodeClick_vb6(CType(e.Node, clsTreeNodevb6))
        Me.SelectedNode = e.Node
    End Sub

    ReadOnly Property NodesAll() As ICollection
        Get
            ' The list is rebuilt on each read, and the values come out ordered by IndexVb6
            ' because that is the SortedList key.
            Me.prvNodesAll = ObtenerTodosNodes(Me)
            NodesAll = Me.prvNodesAll.Values
        End Get
    End Property

    '*****************************************************************************************************************
    '*****************************************************************************************************************
    Overloads ReadOnly Property Nodes(ByVal Index) As clsTreeNodevb6
        Get
            ' When nothing matches, this new empty node is returned rather than Nothing.
            Dim _graNodeTmp As New clsTreeNodevb6
            Dim _pvgraNode As Object
            Dim _blnSalir As Boolean = False

            ' IsNumeric also accepts numeric strings, so a key such as "12" is looked up as an
            ' IndexVb6, not as a Name. The numeric branch returns the first depth-first match, and
            ' the other branch returns the first node, at any level, whose Name equals the key.
            If IsNumeric(Index) Then
                For I As Integer = 0 To MyBase.Nodes.Count() - 1
                    ExisteNodo(MyBase.Nodes(I), Index, _blnSalir, _graNodeTmp)
                    If _blnSalir Then Exit For
                Next
            Else
                If MyBase.Nodes.Find(Index, True).Length > 0 Then
                    _pvgraNode = MyBase.Nodes.Find(Index, True)
                    _graNodeTmp = _pvgraNode(0)
                End If
            End If
            Return _graNodeTmp
        End Get
    End Property

    Public Sub ExisteNodo(ByVal pvNodes As Object, _
                           ByVal pvIntIndex As Integer, _
                           ByRef pvBlnSalir As Boolean, _
                           ByRef pvNode As clsTreeNodevb6)
        ' The ByRef flag is shared by every level of the recursion, so once one branch finds the
        ' match, all pending calls return at once.
        If pvBlnSalir Then Exit Sub

        ' This is a late-bound access, so every node visited must expose IndexVb6.
        If pvNodes.IndexVb6 = pvIntIndex Then
            pvNode = CType(pvNodes, clsTreeNodevb6)
            pvBlnSalir = True
            Exit Sub
        Else
            If pvNodes.Nodes.count > 0 Then
                For _intCuentaTmp As Integer = 0 To pvNodes.Nodes.Count() - 1
                    ExisteNodo(pvNodes.Nodes.Item(_intCuentaTmp), pvIntIndex, pvBlnSalir, pvNode)
                    If pvBlnSalir Then Exit Sub
                Next
            End If
        End If
    End Sub

    Private prvNodesVb6 As clsNodesVb6
    <System.ComponentModel.Browsable(False), _
        System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property NodesVb6() As clsNodesVb6
        Get
            Return Me.prvNodesVb6
        End Get
        Set(ByVal Value As clsNodesVb6)
            Me.prvNodesVb6 = Value
        End Set
    End Property

    Public ReadOnly Property NodeVb6(ByVal index As Object) As Object
        Get
            ' This resolves to the indexed Nodes property above, so a miss also returns an empty
            ' node here.
            Return Nodes(index)
        End Get
    End Property

    Public Overloads Function ObtenerTodosNodes(ByVal pvobjcontenedor As Object, _
                    Optional ByRef pvlstNodosAll As Object = Nothing) As SortedList
        Dim _lstNodosAll As New SortedList,
            _graNodoObjeto As clsTreeNodevb6

        ' A call with only the container starts a new list, and recursive calls pass the same list
        ' down so every level adds to one SortedList.
        If IsNothing(pvlstNodosAll) Then
            _lstNodosAll = New SortedList
        Else
            _lstNodosAll = pvlstNodosAll
        End If
        For Each _graNodoObjeto In pvobjcontenedor.Nodes
            ' The key is IndexVb6, read through the Index property, so two nodes with the same
            ' IndexVb6 make Add throw ArgumentException. The typed loop variable casts each child
            ' to clsTreeNodevb6.
            _lstNodosAll.Add(_graNodoObjeto.Index, _graNodoObjeto)

            ' Example: root A(1) with child B(2), followed by root C(3), gives keys 1, 2 and 3 in
            ' that order, whatever order the nodes were inserted in.
            If _graNodoObjeto.GetNodeCount(True) > 0 Then
                _lstNodosAll = ObtenerTodosNodes(_graNodoObjeto, _lstNodosAll)
            End If
        Next
        Return _lstNodosAll
    End Function

    Private Sub UnoEETreeViewVb6_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        RaiseEvent MouseMove_vb6(ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub UnoEETreeViewVb6_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        ' Source receives sender, which is this control, and X and Y come from DragEventArgs in
        ' screen coordinates.
        RaiseEvent DragDrop_vb6(sender, e.X, e.Y)
    End Sub

    '*****************************************************************************************************************
    '*****************************************************************************************************************
    Enum TreeLineStyleConstants
        tvwTreeLines = 0
        tvwRootLines = 1
    End Enum

    Enum TreeRelationshipConstants
        ''' <summary>
        ''' These numbers match the relationship codes 0 to 4 that Add normalizes.
        ''' </summary>
        tvwChild = 4
        tvwFirst = 0
        tvwLast = 1
        tvwNext = 2
        tvwPrevious = 3
    End Enum

    ''' <summary>
    ''' Node type that the control's casts expect. Key is stored in Name, which Nodes.Find searches,
    ''' and IndexVb6 is a tree-wide number kept separate from the sibling position exposed by
    ''' IndexVbnet.
    ''' </summary>
    Public Class clsTreeNodevb6
        Inherits TreeNode

        Property Key() As String
            Get
                Key = Name
            End Get
            Set(ByVal Value As String)
                Name = Value
            End Set
        End Property

        Private prvObjImage As Object
        Property Image() As Object
            Get
                Return prvObjImage
            End Get
            Set(ByVal Value As Object)
                ' A String sets the image keys, and any other value is assigned to the image
                ' indexes through late conversion. Nothing fails at GetType. The raw value is kept
                ' so AfterCollapse can apply it again.
                If Value.GetType.Name = "String" Then
                    Me.ImageKey = CStr(Value)
                    Me.SelectedImageKey = CStr(Value)
                Else
                    Me.ImageIndex = Value
                    Me.SelectedImageIndex = Value
                End If
                Me.prvObjImage = Value
            End Set
        End Property

        Property Expanded() As Boolean
            Get
                Expanded = IsExpanded()
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    Expand()
                Else
                    ' Collapse(True) collapses only this node; its descendants keep their own
                    ' expanded state.
                    Collapse(True)
                End If
            End Set
        End Property

        ReadOnly Property Children() As Integer
            Get
                Return Nodes.Count()
            End Get
        End Property

        ReadOnly Property Child() As clsTreeNodevb6
            Get
                ' Returns Nothing when there are no children, and the cast fails if the first
                ' child is not a clsTreeNodevb6.
                Return CType(FirstNode(), clsTreeNodevb6)
            End Get
        End Property

        Property Selected() As Boolean
            Get
                Selected = IsSelected()
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    TreeView.SelectedNode = Me
                Else
                    ' Setting False clears the tree's selection only when this node is the
                    ' selected one.
                    If TreeView.SelectedNode Is Me Then TreeView.SelectedNode = Nothing
                End If
            End Set
        End Property

        ''' <summary>
        ''' The property is untyped, so calls through it are late-bound. It is Nothing while the
        ''' node is outside a tree, and Selected and FirstSibling then fail.
        ''' </summary>
        ReadOnly Property TreeView()
            Get
                Return MyBase.TreeView()
            End Get
        End Property

        Private prvStrExpandedImage As String
        ''' <summary>
        ''' The type is Object but the value is stored as a String, so a non-string value is
        ''' converted on assignment.
        ''' </summary>
        Property [ExpandedImage]() As Object
            Get
                [ExpandedImage] = Me.prvStrExpandedImage
            End Get
            Set(ByVal Value As Object)
                Me.prvStrExpandedImage = Value
            End Set
        End Property

        ''' <summary>
        ''' Position among siblings; Add uses it to place tvwNext and tvwPrevious inserts.
        ''' </summary>
        ReadOnly Property IndexVbnet() As Integer
            Get
                Return MyBase.Index
            End Get
        End Property

        ''' <summary>
        ''' Through a clsTreeNodevb6 reference, Index returns the tree-wide IndexVb6 instead of the
        ''' base sibling position.
        ''' </summary>
        ReadOnly Property Index() As Integer
            Get
                Index = IndexVb6
            End Get
        End Property

        ''' <summary>
        ''' A 1-based number set by Add and renumbered in tree order by Remove; numeric lookups and
        ''' NodesAll key on it.
        ''' </summary>
        Property IndexVb6() As Integer
            Get
                Return prvIntIndexVb6
            End Get
            Set(ByVal Value As Integer)
                prvIntIndexVb6 = Value
            End Set
        End Property
        Private prvIntIndexVb6 As Integer

        ReadOnly Property FirstSibling() As clsTreeNodevb6
            Get
                ' A top-level node returns the tree's first root, and a deeper node returns its
                ' parent's first child, which may be the node itself.
                If Me.Level = 0 Then
                    FirstSibling = Me.TreeView.Nodes(0)
                Else
                    FirstSibling = CType(Me.Parent.FirstNode(), clsTreeNodevb6)
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Collection wrapper that works on the node collection of parent, the owning control, entirely
    ''' through late binding.
    ''' </summary>
    Public Class clsNodesVb6
        Inherits clsTreeNodevb6

        Private _parent As Object
        Public Property parent() As Object
            Get
                parent = _parent
            End Get
            Set(ByVal Value As Object)
                _parent = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the new node. The relationship defaults to 1, which is tvwLast, and with no
        ''' relative the node goes to the top level.
        ''' </summary>
        Function Add(Optional ByVal pvStrRelative As Object = Nothing, _
                    Optional ByVal pvEnumRelationship As Object = 1, _
                    Optional ByVal Key As String = "", _
                    Optional ByVal Text As String = "", _
                    Optional ByVal pvStrImage As String = "", _
                    Optional ByVal pvStrSelectedImage As String = "") As Windows.Forms.TreeNode
            Dim _intNumError As Integer
            Dim _intContNodos As Integer = 0,
                _blnExisteNodo As Boolean = False,
                _pvNode As New clsTreeNodevb6,
                _pvobjNodo As Object,
                _pvgraNode As Object

            Try
                If Not IsNothing(pvStrRelative) Then
                    ' An empty-string relative is rejected with error 35602, while Nothing means a
                    ' top-level insert.
                    If pvStrRelative.Equals("") Then
                        _intNumError = 35602
                        Throw New Exception("Error: Argumento no es valido.")
                    End If
                End If

                'Validar que el pvStrKey no este duplicado en el arbol
                If Not Key.Equals("") Then
                    ' Find with True searches every level, so a key must be unique across the
                    ' whole tree, not just among siblings. An empty key skips this check.
                    If parent.Nodes.Find(Key, True).Length > 0 Then
                        _intNumError = 9
                        Throw New Exception("Error: pvStrKey duplicado, name del nodo ya existe.")
                    End If
                End If

                'Obtener indice para el nodo
                _pvNode.IndexVb6 = parent.GetNodeCount(True) + 1
                ' The IndexVb6 set just above is the total node count plus one, so it follows
                ' creation order, not position. For example, with 4 nodes in the tree, a node
                ' inserted as tvwFirst still gets 5.
                _pvNode.Text = Text
                _pvNode.Name = Key
                ' Image is always a string here, so this sets both image keys; a non-empty
                ' selected image then replaces only SelectedImageKey.
                _pvNode.Image = pvStrImage
                If pvStrSelectedImage <> "" Then _pvNode.SelectedImageKey = pvStrSelectedImage
                'self defined constant
                If "".Equals(pvEnumRelationship) Then
                    ' The empty-string test comes first because the numeric comparisons below
                    ' would try to convert "" to a number and throw.
                    pvEnumRelationship = TreeRelationshipConstants.tvwLast
                ElseIf pvEnumRelationship = 0 Then
                    ' Numeric codes 0 to 4 map to the constants with the same value.
                    pvEnumRelationship = TreeRelationshipConstants.tvwFirst
                ElseIf pvEnumRelationship = 1 Or pvEnumRelationship.Equals("") Then
                    pvEnumRelationship = TreeRelationshipConstants.tvwLast
                ElseIf pvEnumRelationship = 2 Then
                    pvEnumRelationship = TreeRelationshipConstants.tvwNext
                ElseIf pvEnumRelationship = 3 Then
                    pvEnumRelationship = TreeRelationshipConstants.tvwPrevious
                ElseIf pvEnumRelationship = 4 Then
                    pvEnumRelationship = TreeRelationshipConstants.tvwChild
                End If

                If IsNothing(pvStrRelative) Then
                    '--------------------------------------------------------------------------------------------------------------------------
                    'inserciones en el lvl de mas arriba del arbol
                    '--------------------------------------------------------------------------------------------------------------------------
                    Me.parent.Nodes.Add(_pvNode)
                Else
                    '--------------------------------------------------------------------------------------------------------------------------
                    '--------------------------------------------------------------------------------------------------------------------------

                    If IsNumeric(pvStrRelative) Then
                        'instrucción para obtener el nodo padre al cual se le va aenlazar el nuevo nodo
                        With Me.parent.ObtenerTodosNodes(Me.parent)
                            ' A numeric relative is read as an IndexVb6: the SortedList is keyed
                            ' by that number, so Item finds the node by it, not by position.
                            _pvgraNode = .Item(CInt(pvStrRelative))
                        End With
                    Else
                        ' A node passed as relative is found again by its Key, and any other value
                        ' is taken as a key string. Either way, the first match in the whole tree
                        ' is used.
                        If TypeName(pvStrRelative).Equals("clsTreeNodevb6") Then
                            'instrucción para buscar por clave de nodos principal
                            _pvobjNodo = Me.parent.Nodes.Find(pvStrRelative.Key, True)
                        Else
                            'instrucción para buscar por clave de nodos principal
                            _pvobjNodo = Me.parent.Nodes.Find(pvStrRelative, True)
                        End If
                        _pvgraNode = _pvobjNodo(0)
                    End If

                    ' tvwFirst, tvwLast, tvwNext and tvwPrevious place the new node among the
                    ' relative's siblings, in its parent's Nodes or, at the top level, the tree's
                    ' Nodes. Only tvwChild puts it under the relative.
                    Dim _colHermanos As Object
                    If _pvgraNode.Parent Is Nothing Then
                        _colHermanos = Me.parent.Nodes
                    Else
                        _colHermanos = _pvgraNode.Parent.Nodes
                    End If
                    If pvEnumRelationship = TreeRelationshipConstants.tvwFirst Then
                        _colHermanos.Insert(0, _pvNode)
                    ElseIf pvEnumRelationship = TreeRelationshipConstants.tvwLast Then
                        _colHermanos.Add(_pvNode)
                    ElseIf pvEnumRelationship = TreeRelationshipConstants.tvwNext Then
                        'Próximo nodo sin hijos
                        _colHermanos.Insert(_pvgraNode.IndexVbnet + 1, _pvNode)
                    ElseIf pvEnumRelationship = TreeRelationshipConstants.tvwPrevious Then
                        ' Inserting at the relative's own position puts the new node before it.
                        ' Example: with the relative at sibling position 2, tvwNext inserts at 3,
                        ' and tvwPrevious inserts at 2 and moves the relative to 3.
                        _colHermanos.Insert(_pvgraNode.IndexVbnet, _pvNode)
                    ElseIf pvEnumRelationship = TreeRelationshipConstants.tvwChild Then
                        ' Only tvwChild appends the new node under the relative, as its last
                        ' child.
                        _pvgraNode.Nodes.add(_pvNode)
                    End If
                End If

                Add = _pvNode
            Catch ex As Exception
                ' The two validation failures are raised with their own numbers. Any other
                ' failure, such as a relative that matches no node, goes to the caller as it is.
                If _intNumError <> 0 Then
                    ' Err.Raise throws, so the rethrow below runs only when no error number was
                    ' set.
                    Err.Raise(_intNumError, , ex.Message)
                End If
                Throw
            End Try
        End Function

        ''' <summary>
        ''' As the default property, NodesVb6(n) or NodesVb6("key") reads and writes through here.
        ''' Numeric arguments, including numeric strings, are matched against IndexVb6 depth-first,
        ''' and any other argument against Name through Find.
        ''' </summary>
        Default Public Overridable Shadows Property Item(ByVal index As Object) As clsTreeNodevb6
            Get
                Dim _blnSalir As Boolean = False,
                    _graNode As clsTreeNodevb6,
                    _pvgraNode As Object,
                    _pvobjNodo As Object

                ' A numeric miss returns Nothing, unlike the control's Nodes property, which
                ' returns an empty node. A key miss fails at the (0) index.
                If IsNumeric(index) Then
                    For _intCont As Integer = 0 To Me.parent.Nodes.Count() - 1
                        TraerNodo(Me.parent.Nodes.Item(_intCont), index, _blnSalir, _graNode)
                        If _blnSalir Then Exit For
                    Next
                Else
                    _pvobjNodo = Me.parent.Nodes.Find(index, True)
                    _pvgraNode = _pvobjNodo
                    _graNode = _pvgraNode(0)
                End If

                Return _graNode
            End Get
            Set(ByVal Value As clsTreeNodevb6)
                Dim _blnSalir As Boolean = False,
                    _pvobjNodo As Object

                ' Assignment replaces the matched node at its position with Value, which takes
                ' over the old IndexVb6. A numeric miss changes nothing.
                If IsNumeric(index) Then
                    For _intCont As Integer = 0 To Me.parent.Nodes.Count() - 1
                        GuardarNodo(Me.parent.Nodes.Item(_intCont), index, _blnSalir, Value)
                        If _blnSalir Then Exit For
                    Next
                Else
                    _pvobjNodo = Me.parent.Nodes.Find(index, True)
                    ReemplazarNodo(_pvobjNodo(0), Value)
                End If
            End Set
        End Property

        'Valida la existencia del nodo por el indice VB
        Public Sub TraerNodo(ByVal pvNodes As Object, _
                           ByVal pvIntIndex As Integer, _
                           ByRef pvBlnSalir As Boolean, _
                           ByRef pvObjNodo As Object)
            If pvBlnSalir Then Exit Sub

            ' Same first-match depth-first walk as ExisteNodo, but the node is returned untyped.
            If pvNodes.IndexVb6 = pvIntIndex Then
                pvObjNodo = pvNodes
                pvBlnSalir = True
                Exit Sub
            Else
                If pvNodes.Nodes.count > 0 Then
                    For _intCuentaTmp As Integer = 0 To pvNodes.Nodes.Count() - 1
                        TraerNodo(pvNodes.Nodes.Item(_intCuentaTmp), pvIntIndex, pvBlnSalir, pvObjNodo)
                        If pvBlnSalir Then Exit Sub
                    Next
                End If
            End If
        End Sub

        Public Sub GuardarNodo(ByVal pvNodes As Object, _
                               ByVal pvIntIndex As Integer, _
                               ByRef pvBlnSalir As Boolean, _
                               ByVal pvObjNodo As Object)
            If pvBlnSalir Then Exit Sub

            If pvNodes.IndexVb6 = pvIntIndex Then
                ' The flag stops every pending level, so only the first node with this number is
                ' replaced.
                ReemplazarNodo(pvNodes, pvObjNodo)
                pvBlnSalir = True
                Exit Sub
            Else
                If pvNodes.Nodes.count > 0 Then
                    For _intCuentaTmp As Integer = 0 To pvNodes.Nodes.Count() - 1
                        GuardarNodo(pvNodes.Nodes.Item(_intCuentaTmp), pvIntIndex, pvBlnSalir, pvObjNodo)
                        If pvBlnSalir Then Exit Sub
                    Next
                End If
            End If
        End Sub

        Private Sub ReemplazarNodo(ByVal pvNodoActual As TreeNode, ByVal pvNodoNuevo As clsTreeNodevb6)
            Dim _colHermanos As TreeNodeCollection,
                _intPosicion As Integer = pvNodoActual.Index

            ' The sibling collection and position are read before Remove, because a removed node
            ' no longer has a parent or tree to read them from.
            If pvNodoActual.Parent Is Nothing Then
                _colHermanos = pvNodoActual.TreeView.Nodes
            Else
                _colHermanos = pvNodoActual.Parent.Nodes
            End If
            ' The new node inherits the old IndexVb6, so numbering is unchanged. The old node's
            ' children leave with it, and the new node keeps whatever children it already had.
            pvNodoNuevo.IndexVb6 = CType(pvNodoActual, clsTreeNodevb6).IndexVb6
            pvNodoActual.Remove()
            _colHermanos.Insert(_intPosicion, pvNodoNuevo)
        End Sub

        Public Overridable Shadows Sub Clear()
            ' Empties the whole tree, at every level.
            parent.Nodes.Clear()
        End Sub

        ''' <summary>
        ''' Removes the node whose IndexVb6 equals Index, together with its subtree, and then
        ''' renumbers the remaining nodes. A miss leaves the tree and its numbers unchanged and
        ''' raises no error.
        ''' </summary>
        Public Sub Remove(ByVal Index As Short)
            Dim _blnSalir As Boolean = False,
            _intContNodos As Integer = 0

            For I As Integer = 0 To Me.parent.Nodes.Count() - 1
                RemoverNodo(Me.parent.Nodes.Item(I), Index, _blnSalir)
                If _blnSalir Then Exit For
            Next

            ' Renumbering starts at 1 and runs in tree order. Example: A(1) with child B(2), then
            ' root C(3); removing 1 drops A and B, and C becomes 1.
            If _blnSalir Then
                _intContNodos = 1

                For I As Integer = 0 To Me.parent.Nodes.Count() - 1
                    Call ActualizarIndexVb6(Me.parent.Nodes.Item(I), _intContNodos)
                Next
            End If
        End Sub

        'Valida la existencia del nodo por el indice VB
        Public Sub RemoverNodo(ByVal pvNodes As Object, _
                           ByVal pvIntIndex As Integer, _
                           ByRef pvBlnSalir As Boolean)
            If pvBlnSalir Then Exit Sub

            If pvNodes.IndexVb6 = pvIntIndex Then
                ' Returns at once because the caller's loop is iterating the collection this node
                ' was just removed from.
                pvNodes.Remove()
                pvBlnSalir = True
                Exit Sub
            Else
                If pvNodes.Nodes.count > 0 Then
                    For _intCuentaTmp As Integer = 0 To pvNodes.Nodes.Count() - 1
                        RemoverNodo(pvNodes.Nodes.Item(_intCuentaTmp), pvIntIndex, pvBlnSalir)
                        If pvBlnSalir Then Exit Sub
                    Next
                End If
            End If
        End Sub

        Public Sub ActualizarIndexVb6(ByVal pvNodes As Object, _
                                 ByRef pvIntIndex As Integer)
            ' The counter is ByRef and shared by all levels, so numbering continues across
            ' subtrees in pre-order: root A with children B and C, then root D, become 1, 2, 3 and
            ' 4.
            pvNodes.IndexVb6 = pvIntIndex
            pvIntIndex = pvIntIndex + 1
            If pvNodes.Nodes.count > 0 Then
                For _intCuentaTmp As Integer = 0 To pvNodes.Nodes.Count() - 1
                    ActualizarIndexVb6(pvNodes.Nodes.Item(_intCuentaTmp), pvIntIndex)
                Next
            End If
        End Sub

        Public ReadOnly Property Count() As Short
            Get
                ' Counts every node at all levels, not just the roots.
                Count = Me.parent.GetNodeCount(True)
            End Get
        End Property
    End Class

End Class
