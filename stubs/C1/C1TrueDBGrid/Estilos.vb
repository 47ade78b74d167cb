' Stand-in for the style, split and print helper types of C1.Win.C1TrueDBGrid (third-party grid, not
' available here): enums, Style (cell look, applied to the hosted DataGridView cells), GridLines, the
' split with its display columns, the named style collection, the selected-row list and print settings.
Namespace C1.Win.C1TrueDBGrid

    Public Enum AddNewModeEnum
        AddNewCurrent = 1
        AddNewPending = 2
    End Enum

    Public Enum AlignHorzEnum
        General = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    Public Enum AlignVertEnum
        Top = 0
    End Enum

    Public Enum BackgroundPictureDrawModeEnum
        Stretch = 0
    End Enum

    Public Enum ColumnMergeEnum
        None = 0
        Free = 1
    End Enum

    Public Enum DataViewEnum
        Normal = 0
        GroupBy = 1
    End Enum

    Public Enum ForeGroundPicturePositionEnum
        LeftOfText = 0
    End Enum

    Public Enum GradientModeEnum
        None = 0
    End Enum

    Public Enum MarqueeEnum
        FloatingEditor = 1
        HighlightRow = 2
    End Enum

    Public Enum PresentationEnum
        ComboBox = 1
        CheckBox = 2
    End Enum

    Public Enum SizeModeEnum
        Exact = 1
    End Enum

    Public Enum TextWrapping
        Normal = 1
    End Enum

    ''' <summary>Look of a cell, heading or footer. Empty colours and a missing font mean "inherit".</summary>
    Public Class Style
        Private prvFont As Font
        Public Property Alpha As Integer = 255
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BackgroundImage As Image
        Public Property BackgroundPictureDrawMode As BackgroundPictureDrawModeEnum
        Public Property ForeColor As Color
        Public Property ForeGroundPicturePosition As ForeGroundPicturePositionEnum
        Public Property ForegroundImage As Image
        Public Property GammaCorrection As Boolean = True
        Public Property GradientMode As GradientModeEnum
        Public Property HorizontalAlignment As AlignHorzEnum
        Public Property Locked As Boolean
        Public Property Padding As System.Drawing.Printing.Margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)
        Public Property Trimming As StringTrimming = StringTrimming.Character
        Public Property VerticalAlignment As AlignVertEnum
        Public Property Wrap As TextWrapping

        Public Property Font As Font
            Get
                Return If(prvFont, Control.DefaultFont)
            End Get
            Set(ByVal value As Font)
                prvFont = value
            End Set
        End Property

        ''' <summary>
        ''' Copies what this style sets onto a DataGridView cell style. General alignment is applied only
        ''' when pvBlnGeneral (numbers right, the rest left).
        ''' </summary>
        Friend Sub AplicarA(ByVal pvObjEstilo As DataGridViewCellStyle, ByVal pvBlnNumero As Boolean, ByVal pvBlnGeneral As Boolean)
            If Not BackColor.IsEmpty Then pvObjEstilo.BackColor = Color.FromArgb(Alpha, BackColor)
            If Not ForeColor.IsEmpty Then pvObjEstilo.ForeColor = ForeColor
            If prvFont IsNot Nothing Then pvObjEstilo.Font = prvFont
            If HorizontalAlignment <> AlignHorzEnum.General OrElse pvBlnGeneral Then
                Dim vEnumAlin As AlignHorzEnum = If(HorizontalAlignment <> AlignHorzEnum.General, HorizontalAlignment, If(pvBlnNumero, AlignHorzEnum.Far, AlignHorzEnum.Near))
                pvObjEstilo.Alignment = If(vEnumAlin = AlignHorzEnum.Far, DataGridViewContentAlignment.MiddleRight,
                                           If(vEnumAlin = AlignHorzEnum.Center, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleLeft))
            End If
            If Wrap = TextWrapping.Normal Then pvObjEstilo.WrapMode = DataGridViewTriState.True
        End Sub
    End Class

    ''' <summary>Divider lines between rows; the colour goes to the grid lines of the owner.</summary>
    Public Class GridLines
        Private prvColor As Color = SystemColors.ControlDark
        Friend prvAlCambiar As Action(Of Color)
        Public Property Color As Color
            Get
                Return prvColor
            End Get
            Set(ByVal value As Color)
                prvColor = value
                If prvAlCambiar IsNot Nothing Then prvAlCambiar(value)
            End Set
        End Property
    End Class

    ''' <summary>Horizontal scroll bar of a split.</summary>
    Public Class HBar
        Private prvGrilla As C1TrueDBGrid
        Friend Sub New(ByVal pvGrilla As C1TrueDBGrid)
            prvGrilla = pvGrilla
        End Sub
        Public Property Visible As Boolean
            Get
                Return prvGrilla.ScrollBars = ScrollBars.Both OrElse prvGrilla.ScrollBars = ScrollBars.Horizontal
            End Get
            Set(ByVal value As Boolean)
                Dim vBlnVertical As Boolean = prvGrilla.ScrollBars = ScrollBars.Both OrElse prvGrilla.ScrollBars = ScrollBars.Vertical
                Dim vEnumBarras As ScrollBars = If(value, If(vBlnVertical, ScrollBars.Both, ScrollBars.Horizontal), If(vBlnVertical, ScrollBars.Vertical, ScrollBars.None))
                If prvGrilla.ScrollBars <> vEnumBarras Then prvGrilla.ScrollBars = vEnumBarras
            End Set
        End Property
    End Class

    ''' <summary>A split (view) of the grid: its display columns, selection style and marquee.</summary>
    Public Class Split
        Private prvGrilla As C1TrueDBGrid
        Private prvColumnas As C1DisplayColumnCollection
        Private prvBarra As HBar
        Private prvEnumMarquesina As MarqueeEnum
        ''' <summary>Share of the grid the split takes (1 = all of it while it is the only split).</summary>
        Public Property SplitSize As Integer = 1
        Public Property SplitSizeMode As SizeModeEnum
        Public ReadOnly Property SelectedStyle As New Style

        Friend Sub New(ByVal pvGrilla As C1TrueDBGrid)
            prvGrilla = pvGrilla
            prvColumnas = New C1DisplayColumnCollection(pvGrilla)
            prvBarra = New HBar(pvGrilla)
        End Sub

        Public ReadOnly Property DisplayColumns As C1DisplayColumnCollection
            Get
                Return prvColumnas
            End Get
        End Property

        Public ReadOnly Property HScrollBar As HBar
            Get
                Return prvBarra
            End Get
        End Property

        ''' <summary>The rows shown by the split (the hosted grid's rows).</summary>
        Public ReadOnly Property Rows As Object
            Get
                Return prvGrilla.FilasVisuales
            End Get
        End Property

        ''' <summary>HighlightRow selects whole rows; the other marquees select cells.</summary>
        Public Property MarqueeStyle As MarqueeEnum
            Get
                Return prvEnumMarquesina
            End Get
            Set(ByVal value As MarqueeEnum)
                prvEnumMarquesina = value
                prvGrilla.SelectionMode = If(value = MarqueeEnum.HighlightRow, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.RowHeaderSelect)
            End Set
        End Property
    End Class

    Public Class SplitCollection
        Inherits System.Collections.ObjectModel.Collection(Of Split)
    End Class

    ''' <summary>Named styles of the grid ("Normal", "Heading", ...); a name asked for the first time gets a new style.</summary>
    Public Class GridStyleCollection
        Private prvEstilos As New Dictionary(Of String, Style)(StringComparer.OrdinalIgnoreCase)
        Default Public ReadOnly Property Item(ByVal pvStrNombre As String) As Style
            Get
                If Not prvEstilos.ContainsKey(pvStrNombre) Then prvEstilos(pvStrNombre) = New Style
                Return prvEstilos(pvStrNombre)
            End Get
        End Property
    End Class

    ''' <summary>Indexes of the selected rows; adding or removing an index selects or clears that grid row.</summary>
    Public Class SelectedRowCollection
        Inherits System.Collections.ObjectModel.Collection(Of Integer)
        Private prvGrilla As C1TrueDBGrid
        Private prvBlnCargando As Boolean

        Friend Sub New(ByVal pvGrilla As C1TrueDBGrid, ByVal pvFilas As IEnumerable(Of Integer))
            prvGrilla = pvGrilla
            prvBlnCargando = True
            For Each vIntFila As Integer In pvFilas
                Add(vIntFila)
            Next
            prvBlnCargando = False
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Integer)
            MyBase.InsertItem(index, item)
            If Not prvBlnCargando Then prvGrilla.MarcarFila(item, True)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            prvGrilla.MarcarFila(Me(index), False)
            MyBase.RemoveItem(index)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each vIntFila As Integer In Me
                prvGrilla.MarcarFila(vIntFila, False)
            Next
            MyBase.ClearItems()
        End Sub
    End Class

    ''' <summary>Window settings of the print preview (ZoomFactor in percent).</summary>
    Public Class PrintPreviewWinSettings
        Public Property Location As Point
        Public Property Size As Size
        Public Property ZoomFactor As Double = 100.0R
    End Class

    ''' <summary>Printing of the grid: the page settings, and a preview or a print of the visible cells.</summary>
    Public Class PrintInfo
        Private prvGrilla As C1TrueDBGrid
        Public Property PageSettings As System.Drawing.Printing.PageSettings

        Friend Sub New(ByVal pvGrilla As C1TrueDBGrid)
            prvGrilla = pvGrilla
        End Sub

        ''' <summary>Shows the preview window with the grid's visible columns and rows.</summary>
        Public Sub PrintPreview()
            Imprimir(True)
        End Sub

        ''' <summary>Prints the grid's visible columns and rows, as the preview shows them, on the default printer.</summary>
        Public Sub PrintData()
            Imprimir(False)
        End Sub

        Private Sub Imprimir(ByVal pvBlnVistaPrevia As Boolean)
            Dim vLineas As List(Of String()) = prvGrilla.TextosVisibles()
            Dim vIntLinea As Integer = 0
            ' Mono's printer graphics drop text clipped to its layout rectangle: it is drawn unclipped.
            Dim vFormato As New StringFormat(StringFormatFlags.NoClip)
            Using vDocumento As New System.Drawing.Printing.PrintDocument, vDialogo As New PrintPreviewDialog
                If PageSettings IsNot Nothing Then vDocumento.DefaultPageSettings = PageSettings
                AddHandler vDocumento.BeginPrint, Sub() vIntLinea = 0
                AddHandler vDocumento.PrintPage,
                    Sub(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
                        ' Mono's printer graphics (the ones with an empty visible clip) draw the default unit (Display, 1/100
                        ' inch) as points, and its preview places text in that unit only: a printer page is laid out in points.
                        Dim vSngEscala As Single = If(e.Graphics.VisibleClipBounds.IsEmpty, 0.72F, 1.0F)
                        If vSngEscala < 1 Then e.Graphics.PageUnit = GraphicsUnit.Point
                        Dim vMargen As New RectangleF(e.MarginBounds.X * vSngEscala, e.MarginBounds.Y * vSngEscala, e.MarginBounds.Width * vSngEscala, e.MarginBounds.Height * vSngEscala)
                        Dim vSngY As Single = vMargen.Top
                        Dim vSngAncho As Single = vMargen.Width / Math.Max(1, vLineas(0).Length)
                        Do While vIntLinea < vLineas.Count AndAlso vSngY + prvGrilla.Font.Height * vSngEscala <= vMargen.Bottom
                            For vIntCol As Integer = 0 To vLineas(vIntLinea).Length - 1
                                e.Graphics.DrawString(vLineas(vIntLinea)(vIntCol), prvGrilla.Font, Brushes.Black,
                                                      New RectangleF(vMargen.Left + vIntCol * vSngAncho, vSngY, vSngAncho, prvGrilla.Font.Height * vSngEscala), vFormato)
                            Next
                            vSngY += prvGrilla.Font.Height * vSngEscala
                            vIntLinea += 1
                        Loop
                        e.HasMorePages = vIntLinea < vLineas.Count
                    End Sub
                If Not pvBlnVistaPrevia Then
                    vDocumento.Print()
                    Exit Sub
                End If
                vDialogo.Document = vDocumento
                If Not prvGrilla.PreviewInfo.Size.IsEmpty Then
                    vDialogo.StartPosition = FormStartPosition.Manual
                    vDialogo.Bounds = New Rectangle(prvGrilla.PreviewInfo.Location, prvGrilla.PreviewInfo.Size)
                End If
                vDialogo.PrintPreviewControl.Zoom = prvGrilla.PreviewInfo.ZoomFactor / 100
                vDialogo.ShowDialog()
            End Using
        End Sub
    End Class

End Namespace
