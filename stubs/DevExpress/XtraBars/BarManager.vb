' Stand-in for DevExpress.XtraBars.BarManager, Bar and BarDockControl (third-party suite, not available here):
' the manager holds its bars, items, categories and dock controls; each bar shows its item links as a
' ToolStrip on the dock control of its side; Items(name) finds an item; ForceInitialize places the bars
' before the form is shown.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraBars

    Public Enum BarDockStyle
        None = 0
        Left = 1
        Top = 2
        Right = 3
        Bottom = 4
        Standalone = 5
    End Enum

    ''' <summary>
    ''' These options are only stored in this stub and nothing reads them, whereas DevExpress
    ''' applies them to the bar's quick customization menu, close button and border.
    ''' </summary>
    Public Class BarOptions
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DisableClose As Boolean
        Public Property DisableCustomization As Boolean
        Public Property DrawBorder As Boolean = True
    End Class

    Public Class Bar
        Private prvDockStyle As BarDockStyle = BarDockStyle.Top
        Friend ReadOnly ToolStrip As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden, .Dock = System.Windows.Forms.DockStyle.Fill}
        Friend Manager As BarManager

        Public Event DockChanged As EventHandler

        Public Property BarName As String = ""
        ''' <summary>
        ''' DockCol and DockRow are only stored in this stub, whereas DevExpress orders and stacks
        ''' bars on a side by them. Here each bar's ToolStrip fills its dock control, so bars on the
        ''' same side lie over one another.
        ''' </summary>
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public ReadOnly Property OptionsBar As New BarOptions
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection

        Public Property Text As String
            Get
                Return ToolStrip.Text
            End Get
            Set(value As String)
                ToolStrip.Text = value
            End Set
        End Property

        ''' <summary>The side the bar docks to; changing it moves the bar and raises DockChanged.</summary>
        Public Property DockStyle As BarDockStyle
            Get
                Return prvDockStyle
            End Get
            Set(value As BarDockStyle)
                If value = prvDockStyle Then Return
                prvDockStyle = value
                If Manager IsNot Nothing Then Manager.Ubicar(Me)
                RaiseEvent DockChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Function AddItem(item As BarItem) As BarItemLink
            Dim link As New BarItemLink(item, False)
            ToolStrip.Items.Add(link.ToolStripItem)
            ItemLinks.Add(link)
            If Manager IsNot Nothing Then Manager.Registrar(item)
            item.ActualizarLink(link)
            Return link
        End Function
    End Class

    Public Class BarsCollection
        Inherits System.Collections.ObjectModel.Collection(Of Bar)

        Private ReadOnly prvOwner As BarManager

        Friend Sub New(owner As BarManager)
            prvOwner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Bar)
            MyBase.InsertItem(index, item)
            item.Manager = prvOwner
            For Each link As BarItemLink In item.ItemLinks
                prvOwner.Registrar(link.Item)
            Next
            prvOwner.Ubicar(item)
        End Sub

        Public Sub AddRange(bars As Bar())
            For Each b As Bar In bars
                Add(b)
            Next
        End Sub
    End Class

    Public Class BarDockControls
        Inherits System.Collections.ObjectModel.Collection(Of BarDockControl)

        Private ReadOnly prvOwner As BarManager

        Friend Sub New(owner As BarManager)
            prvOwner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BarDockControl)
            MyBase.InsertItem(index, item)
            item.Manager = prvOwner
            prvOwner.ForceInitialize()
        End Sub
    End Class

    ''' <summary>The manager's items; Item(name) is the item of that name or Nothing.</summary>
    Public Class BarItems
        Inherits System.Collections.ObjectModel.Collection(Of BarItem)

        Default Public Overloads ReadOnly Property Item(name As String) As BarItem
            Get
                For Each it As BarItem In Me
                    If String.Equals(it.Name, name, StringComparison.OrdinalIgnoreCase) Then Return it
                Next
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>The area along one side of the form where bars dock (the bars' ToolStrips fill it).</summary>
    Public Class BarDockControl
        Inherits Panel

        Private prvManager As BarManager
        Public ReadOnly Property Appearance As New AppearanceObject

        Public Sub New()
            AddHandler Appearance.Changed, Sub() Appearance.ApplyTo(Me)
        End Sub

        Public Property Manager As BarManager
            Get
                Return prvManager
            End Get
            Set(value As BarManager)
                prvManager = value
                If value IsNot Nothing AndAlso Not value.DockControls.Contains(Me) Then value.DockControls.Add(Me)
            End Set
        End Property
    End Class

    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Public ReadOnly Property Bars As BarsCollection
        Public ReadOnly Property DockControls As BarDockControls
        Public ReadOnly Property Items As New BarItems
        Public ReadOnly Property Categories As New BarManagerCategoryCollection
        Public Property Form As Control
        Public Property MaxItemId As Integer

        Public Event ItemClick As ItemClickEventHandler
        Public Event ItemDoubleClick As ItemClickEventHandler

        Public Sub New()
            Bars = New BarsCollection(Me)
            DockControls = New BarDockControls(Me)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            container.Add(Me)
        End Sub

        ''' <summary>
        ''' Does nothing in this stub, whereas the DevExpress manager holds back bar layout until
        ''' EndInit. Here a bar is placed as soon as it, or a dock control for its side, is added.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ForceInitialize()
        End Sub

        ''' <summary>Places every bar on its dock control now, so items can be added before the form is shown.</summary>
        Public Sub ForceInitialize()
            For Each b As Bar In Bars
                Ubicar(b)
            Next
        End Sub

        ''' <summary>Puts the bar's ToolStrip on the dock control of the bar's side (if there is one).</summary>
        Friend Sub Ubicar(b As Bar)
            Dim lado As DockStyle
            Select Case b.DockStyle
                Case BarDockStyle.Top : lado = DockStyle.Top
                Case BarDockStyle.Bottom : lado = DockStyle.Bottom
                Case BarDockStyle.Left : lado = DockStyle.Left
                Case BarDockStyle.Right : lado = DockStyle.Right
                ' None and Standalone bars are never placed in this stub, whereas DevExpress
                ' floats a None bar and puts a Standalone bar in a standalone dock control.
                Case Else : Return
            End Select
            Dim dc As BarDockControl = DockControls.FirstOrDefault(Function(d) d.Dock = lado)
            If dc Is Nothing OrElse b.ToolStrip.Parent Is dc Then Return
            b.ToolStrip.LayoutStyle = If(lado = DockStyle.Left OrElse lado = DockStyle.Right, ToolStripLayoutStyle.VerticalStackWithOverflow, ToolStripLayoutStyle.HorizontalStackWithOverflow)
            dc.Controls.Add(b.ToolStrip)
        End Sub

        ''' <summary>Adds an item (and a sub menu's items) to Items and gives it an Id when it has none.</summary>
        Friend Sub Registrar(item As BarItem)
            If item.Manager Is Me Then Return
            item.Manager = Me
            If Not Items.Contains(item) Then Items.Add(item)
            If item.Id < 0 Then
                item.Id = MaxItemId
            ElseIf item.Id >= MaxItemId Then
                MaxItemId = item.Id + 1
            End If
            If TypeOf item Is BarSubItem Then
                For Each link As BarItemLink In DirectCast(item, BarSubItem).ItemLinks
                    Registrar(link.Item)
                Next
            End If
        End Sub

        Friend Sub OnItemClick(e As ItemClickEventArgs)
            RaiseEvent ItemClick(Me, e)
        End Sub

        Friend Sub OnItemDoubleClick(e As ItemClickEventArgs)
            RaiseEvent ItemDoubleClick(Me, e)
        End Sub
    End Class

End Namespace
