' Stand-in for C1.Win.C1Ribbon.RibbonButton and RibbonGroup (third-party ribbon, not available here): a
' button of a ribbon group, shown as a ToolStripButton on the group's strip; clicking it raises Click.
Imports System.ComponentModel

Namespace C1.Win.C1Ribbon

    Public Class RibbonButton
        Inherits Component

        Public Event Click(ByVal sender As Object, ByVal e As EventArgs)

        Friend ReadOnly Elemento As New ToolStripButton() With {.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText}

        Public Sub New()
            AddHandler Elemento.Click, Sub(s As Object, e As EventArgs) RaiseEvent Click(Me, e)
        End Sub

        Public Property Name() As String
            Get
                Return Elemento.Name
            End Get
            Set(ByVal value As String)
                Elemento.Name = value
            End Set
        End Property

        Public Property Text() As String
            Get
                Return Elemento.Text
            End Get
            Set(ByVal value As String)
                Elemento.Text = value
            End Set
        End Property

        ''' <summary>Shown as the button's tooltip.</summary>
        Public Property Description() As String
            Get
                Return Elemento.ToolTipText
            End Get
            Set(ByVal value As String)
                Elemento.ToolTipText = value
            End Set
        End Property

        Public Property SmallImage() As Image
            Get
                Return Elemento.Image
            End Get
            Set(ByVal value As Image)
                Elemento.Image = value
            End Set
        End Property

        Public Property LargeImage() As Image

        Public Property Visible() As Boolean
            Get
                Return Elemento.Available
            End Get
            Set(ByVal value As Boolean)
                Elemento.Available = value
            End Set
        End Property
    End Class

    ''' <summary>The items of a group, in the order of the group's strip.</summary>
    Public Class RibbonItemCollection
        Private ReadOnly prvObjBarra As ToolStrip

        Friend Sub New(ByVal pvObjBarra As ToolStrip)
            prvObjBarra = pvObjBarra
        End Sub

        Public Sub Insert(ByVal index As Integer, ByVal item As RibbonButton)
            prvObjBarra.Items.Insert(index, item.Elemento)
        End Sub
    End Class

    ''' <summary>A group of the ribbon: a strip of items.</summary>
    Public Class RibbonGroup
        Private ReadOnly prvObjItems As RibbonItemCollection

        Friend Sub New(ByVal pvObjBarra As ToolStrip)
            prvObjItems = New RibbonItemCollection(pvObjBarra)
        End Sub

        Public ReadOnly Property Items() As RibbonItemCollection
            Get
                Return prvObjItems
            End Get
        End Property
    End Class

End Namespace
