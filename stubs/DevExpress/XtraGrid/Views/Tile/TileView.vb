' Stand-in for DevExpress.XtraGrid.Views.Tile (third-party data grid, not available here): TileView shows one
' tile per row of its GridControl's data source on a flow panel; each tile paints the elements of the view's
' TileTemplate (an element bound to a column shows that row's value, else its own Text). Pressing a tile
' raises ItemPress, focuses its row (FocusedRowChanged) and raises ItemClick with that row.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Views.Tile

    ''' <summary>A part of the tile template; bound to a column it shows that column's value on each tile.</summary>
    Public Class TileViewItemElement
        Inherits TileItemElement

        Public Property Column As GridColumn
    End Class

    Public Class TileViewItem
        Friend Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub

        Public ReadOnly Property RowHandle As Integer
    End Class

    Public Class TileViewItemClickEventArgs
        Inherits EventArgs

        Public Sub New(item As TileViewItem)
            Me.Item = item
        End Sub

        Public ReadOnly Property Item As TileViewItem
    End Class

    Public Delegate Sub TileViewItemClickEventHandler(sender As Object, e As TileViewItemClickEventArgs)

    Public Class TileViewAppearances
        Public ReadOnly Property ItemNormal As New AppearanceObject
    End Class

    Public Class TileViewOptionsBehavior
        ''' <summary>
        ''' AllowAddRows, AllowDeleteRows and Editable are only stored; nothing in this stub reads
        ''' them, whereas DevExpress applies them to adding, deleting and editing rows.
        ''' </summary>
        Public Property AllowAddRows As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowDeleteRows As DefaultBoolean = DefaultBoolean.Default
        Public Property Editable As Boolean = True
    End Class

    Public Class TileViewOptionsTiles
        Public Property ColumnCount As Integer
        Public Property RowCount As Integer
        Public Property ItemSize As New Size(120, 120)
        Public Property IndentBetweenItems As Integer = 10
        Public Property Orientation As Orientation = Orientation.Horizontal
        ''' <summary>
        ''' HorizontalContentAlignment, VerticalContentAlignment, ScrollMode and ShowGroupText are
        ''' never read by this stub, so they leave the tiles unchanged, unlike DevExpress, where
        ''' they place tile content and set scrolling and group captions.
        ''' </summary>
        Public Property HorizontalContentAlignment As HorzAlignment
        Public Property VerticalContentAlignment As VertAlignment
        Public Property ScrollMode As TileControlScrollMode
        Public Property ShowGroupText As Boolean = True
    End Class

    Public Class TileViewOptionsLayout
        Public ReadOnly Property Columns As New DevExpress.XtraGrid.Views.Grid.OptionsColumnLayout
    End Class

    Public Class TileViewOptionsView
        Public Property AnimationType As GridAnimationType
    End Class

    Public Class TileView
        Inherits ColumnView

        Private prvPanel As FlowLayoutPanel

        Public Event ItemClick As TileViewItemClickEventHandler
        Public Event ItemPress As TileViewItemClickEventHandler

        Public ReadOnly Property Appearance As New TileViewAppearances
        Public ReadOnly Property OptionsBehavior As New TileViewOptionsBehavior
        Public ReadOnly Property OptionsTiles As New TileViewOptionsTiles
        Public ReadOnly Property OptionsLayout As New TileViewOptionsLayout
        Public ReadOnly Property OptionsView As New TileViewOptionsView
        Public ReadOnly Property TileTemplate As New TileItemElementCollection
        Public Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles = DevExpress.XtraEditors.Controls.BorderStyles.Default
        Public Property FocusBorderColor As Color = SystemColors.Highlight

        Protected Overrides Function CrearPantalla() As Control
            ' In this stub each row becomes a WinForms Button on a FlowLayoutPanel, whereas
            ' DevExpress paints its tiles itself rather than hosting one control per tile.
            prvPanel = New FlowLayoutPanel With {.AutoScroll = True, .BackColor = SystemColors.Window}
            Return prvPanel
        End Function

        Friend Overrides Sub MostrarDatos()
            If prvPanel Is Nothing Then Return
            prvPanel.SuspendLayout()
            For Each ctl As Control In prvPanel.Controls.Cast(Of Control).ToArray()
                ctl.Dispose()
            Next
            prvPanel.FlowDirection = If(OptionsTiles.Orientation = Orientation.Vertical, FlowDirection.LeftToRight, FlowDirection.TopDown)
            Dim intCorte As Integer = If(OptionsTiles.Orientation = Orientation.Vertical, OptionsTiles.ColumnCount, OptionsTiles.RowCount)
            For intFila As Integer = 0 To RowCount - 1
                Dim tile As New Mosaico(Me, intFila)
                prvPanel.Controls.Add(tile)
                If intCorte > 0 AndAlso (intFila + 1) Mod intCorte = 0 Then prvPanel.SetFlowBreak(tile, True)
            Next
            prvPanel.ResumeLayout()
        End Sub

        Protected Overrides Sub MostrarFoco()
            If prvPanel IsNot Nothing Then prvPanel.Invalidate(True)
        End Sub

        ''' <summary>A tile was clicked: ItemPress, then its row is focused, then ItemClick.</summary>
        Friend Sub Pulsar(rowHandle As Integer)
            RaiseEvent ItemPress(Me, New TileViewItemClickEventArgs(New TileViewItem(rowHandle)))
            FocusedRowHandle = rowHandle
            RaiseEvent ItemClick(Me, New TileViewItemClickEventArgs(New TileViewItem(rowHandle)))
        End Sub

        ''' <summary>One tile (a button the user clicks): paints the template's elements with this row's values.</summary>
        Private Class Mosaico
            Inherits Button

            Private ReadOnly prvVista As TileView
            Private ReadOnly prvIntFila As Integer

            Public Sub New(view As TileView, rowHandle As Integer)
                prvVista = view
                prvIntFila = rowHandle
                SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
                Size = view.OptionsTiles.ItemSize
                Margin = New Padding(view.OptionsTiles.IndentBetweenItems \ 2)
                BackColor = view.Appearance.ItemNormal.GetBackColor(SystemColors.ControlLight)
                ForeColor = view.Appearance.ItemNormal.GetForeColor(SystemColors.ControlText)
                Font = view.Appearance.ItemNormal.GetFont(Control.DefaultFont)
            End Sub

            Protected Overrides Sub OnClick(e As EventArgs)
                MyBase.OnClick(e)
                prvVista.Pulsar(prvIntFila)
            End Sub

            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                Dim rc As Rectangle = ClientRectangle
                rc.Inflate(-4, -4)
                For Each el As TileItemElement In prvVista.TileTemplate
                    Dim elv As TileViewItemElement = TryCast(el, TileViewItemElement)
                    Dim strTexto As String = If(elv IsNot Nothing AndAlso elv.Column IsNot Nothing, prvVista.TextoCelda(prvIntFila, elv.Column), el.Text)
                    ' Every element's text goes into the same inset rectangle, placed only by its
                    ' content alignment, and no element image is drawn; DevExpress also honours
                    ' each element's own location, size and image.
                    TextRenderer.DrawText(e.Graphics, strTexto, Font, rc, ForeColor, Banderas(el.GetContentAlignment()))
                Next
                If prvVista.FocusedRowHandle = prvIntFila Then
                    Using pen As New Pen(prvVista.FocusBorderColor, 2)
                        e.Graphics.DrawRectangle(pen, 1, 1, Width - 2, Height - 2)
                    End Using
                ElseIf prvVista.BorderStyle <> DevExpress.XtraEditors.Controls.BorderStyles.NoBorder Then
                    ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
                End If
            End Sub

            Private Shared Function Banderas(al As ContentAlignment) As TextFormatFlags
                Dim intBits As Integer = CInt(al)
                Dim f As TextFormatFlags = TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis
                If (intBits And &H111) <> 0 Then f = f Or TextFormatFlags.Left
                If (intBits And &H222) <> 0 Then f = f Or TextFormatFlags.HorizontalCenter
                If (intBits And &H444) <> 0 Then f = f Or TextFormatFlags.Right
                If (intBits And &H7) <> 0 Then f = f Or TextFormatFlags.Top
                If (intBits And &H70) <> 0 Then f = f Or TextFormatFlags.VerticalCenter
                If (intBits And &H700) <> 0 Then f = f Or TextFormatFlags.Bottom
                Return f
            End Function
        End Class

    End Class

End Namespace
