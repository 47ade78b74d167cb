' Stand-in for the items of DevExpress.XtraBars (third-party suite, not available here): BarItem and its kinds
' (button, sub menu, static text), the links that place an item on a bar or in a sub menu, categories and
' the ItemClick event arguments. Each link shows its item as a ToolStripItem; clicking it raises the
' item's and the manager's ItemClick with that item.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraBars

    ''' <summary>
    ''' DevExpress BarItemVisibility also has OnlyInCustomizing and OnlyInRuntime, which this stub
    ''' lacks. Here an item either shows or is hidden.
    ''' </summary>
    Public Enum BarItemVisibility
        Always = 0
        Never = 1
    End Enum

    Public Enum BarItemPaintStyle
        Standard = 0
        Caption = 1
        CaptionInMenu = 2
        CaptionGlyph = 3
    End Enum

    Public Class ItemClickEventArgs
        Inherits EventArgs

        Public Sub New(item As BarItem, link As BarItemLink)
            Me.Item = item
            Me.Link = link
        End Sub

        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property Link As BarItemLink
    End Class

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    Public Class BarManagerCategory
        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Property Name As String

        ''' <summary>Category of items given none.</summary>
        Friend Shared ReadOnly SinCategoria As New BarManagerCategory("")
    End Class

    Public Class BarManagerCategoryCollection
        Inherits System.Collections.ObjectModel.Collection(Of BarManagerCategory)

        Public Overloads Function Add(name As String) As BarManagerCategory
            Dim cat As New BarManagerCategory(name)
            Add(cat)
            Return cat
        End Function

        ''' <summary>Index of the category with that name, or -1.</summary>
        Public Overloads Function IndexOf(name As String) As Integer
            For i As Integer = 0 To Count - 1
                If String.Equals(Me(i).Name, name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Default Public Overloads ReadOnly Property Item(name As String) As BarManagerCategory
            Get
                Dim i As Integer = IndexOf(name)
                Return If(i < 0, Nothing, Me(i))
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Only a single Image is kept in this stub. DevExpress item image options also offer
    ''' LargeImage and SvgImage, which this stub does not have.
    ''' </summary>
    Public Class BarItemImageOptions
        Friend Owner As BarItem
        Private prvImage As Image

        Public Property Image As Image
            Get
                Return prvImage
            End Get
            Set(value As Image)
                prvImage = value
                Owner.Actualizar()
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Only the Normal appearance exists in this stub. DevExpress BarItemAppearances also has
    ''' Hovered, Pressed and Disabled appearances, so state-specific looks cannot be set here.
    ''' </summary>
    Public Class BarItemAppearances
        Friend Owner As BarItem
        Public ReadOnly Property Normal As New AppearanceObject

        Public Sub SetFont(font As Font)
            Normal.Font = font
            Owner.Actualizar()
        End Sub
    End Class

    ''' <summary>One place where an item shows: on a bar or in a sub menu, as a ToolStripItem.</summary>
    Public Class BarItemLink
        Private prvBeginGroup As Boolean
        Private prvVisible As Boolean = True
        Private prvSeparador As ToolStripSeparator

        Friend Sub New(item As BarItem, enMenu As Boolean)
            Me.Item = item
            Me.ToolStripItem = item.CrearToolStripItem(enMenu)
            AddHandler ToolStripItem.Click, Sub() item.OnClick(Me)
            AddHandler ToolStripItem.DoubleClick, Sub() item.OnDoubleClick(Me)
            item.Links.Add(Me)
            item.ActualizarLink(Me)
        End Sub

        Public ReadOnly Property Item As BarItem
        Friend ReadOnly ToolStripItem As ToolStripItem

        ''' <summary>True draws a separator before this link.</summary>
        Public Property BeginGroup As Boolean
            Get
                Return prvBeginGroup
            End Get
            Set(value As Boolean)
                prvBeginGroup = value
                Dim items As ToolStripItemCollection = If(ToolStripItem.Owner Is Nothing, Nothing, ToolStripItem.Owner.Items)
                If value AndAlso prvSeparador Is Nothing AndAlso items IsNot Nothing Then
                    prvSeparador = New ToolStripSeparator()
                    items.Insert(items.IndexOf(ToolStripItem), prvSeparador)
                ElseIf Not value AndAlso prvSeparador IsNot Nothing Then
                    prvSeparador.Dispose()
                    prvSeparador = Nothing
                End If
                Item.ActualizarLink(Me)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return prvVisible
            End Get
            Set(value As Boolean)
                prvVisible = value
                Item.ActualizarLink(Me)
            End Set
        End Property

        Friend Sub AplicarVisibilidad(blnVisible As Boolean)
            ToolStripItem.Available = blnVisible
            If prvSeparador IsNot Nothing Then prvSeparador.Available = blnVisible
        End Sub
    End Class

    Public Class BarItemLinkCollection
        Inherits System.Collections.ObjectModel.Collection(Of BarItemLink)

        Public Function ToList() As List(Of BarItemLink)
            Return New List(Of BarItemLink)(Me)
        End Function
    End Class

    Public MustInherit Class BarItem
        Inherits Component

        Private prvCaption As String = ""
        Private prvEnabled As Boolean = True
        Private prvId As Integer = -1
        Private prvVisibility As BarItemVisibility = BarItemVisibility.Always
        Private prvPaintStyle As BarItemPaintStyle = BarItemPaintStyle.Standard
        Private prvSuperTip As SuperToolTip
        Private prvCategory As BarManagerCategory

        Friend ReadOnly Links As New List(Of BarItemLink)
        Friend Manager As BarManager

        Public Event ItemClick As ItemClickEventHandler
        Public Event ItemDoubleClick As ItemClickEventHandler

        Public ReadOnly Property ImageOptions As New BarItemImageOptions
        Public ReadOnly Property ItemAppearance As New BarItemAppearances
        Public Property Name As String = ""

        Protected Sub New()
            ImageOptions.Owner = Me
            ItemAppearance.Owner = Me
        End Sub

        ''' <summary>The ToolStripItem a link shows: on a bar, or inside a sub menu.</summary>
        Friend MustOverride Function CrearToolStripItem(enMenu As Boolean) As ToolStripItem

        Public Property Caption As String
            Get
                Return prvCaption
            End Get
            Set(value As String)
                prvCaption = value
                Actualizar()
            End Set
        End Property

        Public Property Category As BarManagerCategory
            Get
                Return If(prvCategory, BarManagerCategory.SinCategoria)
            End Get
            Set(value As BarManagerCategory)
                prvCategory = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return prvEnabled
            End Get
            Set(value As Boolean)
                prvEnabled = value
                Actualizar()
            End Set
        End Property

        ''' <summary>Set by the caller, or given by the manager (MaxItemId) when the item is first placed.</summary>
        Public Property Id As Integer
            Get
                Return prvId
            End Get
            Set(value As Integer)
                prvId = value
                If Manager IsNot Nothing AndAlso value >= Manager.MaxItemId Then Manager.MaxItemId = value + 1
            End Set
        End Property

        Public Property PaintStyle As BarItemPaintStyle
            Get
                Return prvPaintStyle
            End Get
            Set(value As BarItemPaintStyle)
                prvPaintStyle = value
                Actualizar()
            End Set
        End Property

        Public Property SuperTip As SuperToolTip
            Get
                Return prvSuperTip
            End Get
            Set(value As SuperToolTip)
                If prvSuperTip IsNot Nothing Then RemoveHandler prvSuperTip.Changed, AddressOf SuperTipCambiado
                prvSuperTip = value
                If value IsNot Nothing Then AddHandler value.Changed, AddressOf SuperTipCambiado
                Actualizar()
            End Set
        End Property

        Private Sub SuperTipCambiado(sender As Object, e As EventArgs)
            Actualizar()
        End Sub

        Public Property Visibility As BarItemVisibility
            Get
                Return prvVisibility
            End Get
            Set(value As BarItemVisibility)
                prvVisibility = value
                Actualizar()
            End Set
        End Property

        ''' <summary>Size of the item as shown by its first link.</summary>
        Public ReadOnly Property Size As Size
            Get
                Return If(Links.Count = 0, Size.Empty, Links(0).ToolStripItem.Size)
            End Get
        End Property

        Friend Sub OnClick(link As BarItemLink)
            If Not prvEnabled Then Return
            Dim e As New ItemClickEventArgs(Me, link)
            RaiseEvent ItemClick(Me, e)
            If Manager IsNot Nothing Then Manager.OnItemClick(e)
        End Sub

        Friend Sub OnDoubleClick(link As BarItemLink)
            If Not prvEnabled Then Return
            Dim e As New ItemClickEventArgs(Me, link)
            RaiseEvent ItemDoubleClick(Me, e)
            If Manager IsNot Nothing Then Manager.OnItemDoubleClick(e)
        End Sub

        Friend Sub Actualizar()
            For Each link As BarItemLink In Links
                ActualizarLink(link)
            Next
        End Sub

        ''' <summary>Shows the item's caption, image, font, tooltip, state and visibility on one link.</summary>
        Friend Sub ActualizarLink(link As BarItemLink)
            Dim tsi As ToolStripItem = link.ToolStripItem
            tsi.Text = prvCaption
            tsi.Image = ImageOptions.Image
            tsi.Enabled = prvEnabled
            tsi.ToolTipText = If(prvSuperTip Is Nothing, Nothing, prvSuperTip.ToString())
            If ItemAppearance.Normal.Options.UseFont Then tsi.Font = ItemAppearance.Normal.Font
            Dim blnEnMenu As Boolean = TypeOf tsi.Owner Is ToolStripDropDown
            If tsi.Image IsNot Nothing AndAlso Not blnEnMenu AndAlso (prvPaintStyle = BarItemPaintStyle.CaptionInMenu OrElse prvPaintStyle = BarItemPaintStyle.Standard) Then
                tsi.DisplayStyle = ToolStripItemDisplayStyle.Image
            Else
                tsi.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            End If
            link.AplicarVisibilidad(link.Visible AndAlso prvVisibility <> BarItemVisibility.Never)
        End Sub
    End Class

    ''' <summary>
    ''' This stub has no ButtonStyle or Down state, unlike the DevExpress BarButtonItem. A button
    ''' here can only be clicked and cannot act as a check or drop-down button.
    ''' </summary>
    Public Class BarButtonItem
        Inherits BarItem

        Friend Overrides Function CrearToolStripItem(enMenu As Boolean) As ToolStripItem
            Dim tsi As ToolStripItem = If(enMenu, DirectCast(New ToolStripMenuItem(), ToolStripItem), New ToolStripButton())
            tsi.DoubleClickEnabled = True
            Return tsi
        End Function
    End Class

    Public Class BarStaticItem
        Inherits BarItem

        Friend Overrides Function CrearToolStripItem(enMenu As Boolean) As ToolStripItem
            Return New ToolStripLabel()
        End Function
    End Class

    ''' <summary>An item that opens a menu of its own item links.</summary>
    Public Class BarSubItem
        Inherits BarItem

        Private ReadOnly prvMenu As New ToolStripDropDownMenu
        Public ReadOnly Property ItemLinks As New BarItemLinkCollection

        Friend Overrides Function CrearToolStripItem(enMenu As Boolean) As ToolStripItem
            Dim tsi As ToolStripDropDownItem = If(enMenu, DirectCast(New ToolStripMenuItem(), ToolStripDropDownItem), New ToolStripDropDownButton())
            tsi.DropDown = prvMenu
            tsi.DoubleClickEnabled = True
            Return tsi
        End Function

        Public Function AddItem(item As BarItem) As BarItemLink
            Dim link As New BarItemLink(item, True)
            prvMenu.Items.Add(link.ToolStripItem)
            ItemLinks.Add(link)
            If Manager IsNot Nothing Then Manager.Registrar(item)
            item.ActualizarLink(link)
            Return link
        End Function
    End Class

End Namespace
