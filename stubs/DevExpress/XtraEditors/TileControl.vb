' Stand-in for DevExpress.XtraEditors.TileControl and its tile elements (third-party suite, not available
' here): a flow panel with the appearances its tiles paint with; TileItemElement is one text/image part of a
' tile (the grid's tile view holds them in a TileItemElementCollection as its template).
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors

    Public Class TileItemAppearances
        Public ReadOnly Property Normal As New AppearanceObject
        Public ReadOnly Property Pressed As New AppearanceObject
    End Class

    Public Class TileControl
        Inherits FlowLayoutPanel

        Public ReadOnly Property AppearanceItem As New TileItemAppearances

        Public Sub New()
            AddHandler AppearanceItem.Normal.Changed, Sub() AppearanceItem.Normal.ApplyTo(Me)
        End Sub
    End Class

    Public Class TileItemElement
        Public Property Text As String = ""
        Public Property Image As Image
        Public Property TextAlignment As TileItemContentAlignment
        Public Property ImageBorder As TileItemElementImageBorderMode
        Public Property StretchHorizontal As Boolean

        ''' <summary>TextAlignment as a ContentAlignment (Default: middle centre).</summary>
        Public Function GetContentAlignment() As ContentAlignment
            Dim intPos As Integer = If(TextAlignment = TileItemContentAlignment.Default, CInt(TileItemContentAlignment.MiddleCenter), CInt(TextAlignment))
            Return CType(1 << (((intPos - 1) \ 3) * 4 + (intPos - 1) Mod 3), ContentAlignment)
        End Function
    End Class

    Public Class TileItemElementCollection
        Inherits System.Collections.ObjectModel.Collection(Of TileItemElement)
    End Class

End Namespace
