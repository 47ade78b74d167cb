' Stand-in for C1.Win.C1Sizer.C1Sizer (third-party grid-layout container, not available here): a Panel with
' a grid of rows and columns (bands). GridDefinition gives the bands as "percent:fixed:splitter;..." rows,
' a tab, then columns. Each child sits on the cells its bounds cover and is stretched to them; when the
' sizer is resized the bands that are not fixed share the new space in proportion. Dragging the gap of a
' splitter band resizes it and raises SplitterMoved.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1Sizer

    Public Enum AutoSizeEnum
        Grid = 0
    End Enum

    Public Class SizerBorder
        Private ReadOnly prvObjDueno As C1Sizer
        Private prvColor As Color = Color.Transparent

        Friend Sub New(ByVal pvObjDueno As C1Sizer)
            prvObjDueno = pvObjDueno
        End Sub

        Public Property Color() As Color
            Get
                Return prvColor
            End Get
            Set(ByVal value As Color)
                prvColor = value
                prvObjDueno.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>A row or column of the grid.</summary>
    Public Class Band
        Friend ReadOnly Coleccion As BandCollection
        Friend Tamano As Double

        Friend Sub New(ByVal pvObjColeccion As BandCollection, ByVal pvDblTamano As Double)
            Coleccion = pvObjColeccion
            Tamano = pvDblTamano
        End Sub

        Public ReadOnly Property Index() As Integer
            Get
                Return Coleccion.Lista.IndexOf(Me)
            End Get
        End Property

        ''' <summary>Size in pixels; setting it lays the grid out again, the other bands taking up the difference.</summary>
        Public Property Size() As Integer
            Get
                Return CInt(Math.Round(Tamano))
            End Get
            Set(ByVal value As Integer)
                Tamano = Math.Max(0, value)
                Coleccion.Sizer.Distribuir(Me)
            End Set
        End Property

        Public Property IsFixedSize() As Boolean
        Public Property IsSplitter() As Boolean

        Public ReadOnly Property Bounds() As Rectangle
            Get
                Dim s As C1Sizer = Coleccion.Sizer
                Dim r As Rectangle = s.DisplayRectangle
                Dim intPos As Integer = Coleccion.Posicion(Index)
                If Coleccion.EsFila Then Return New Rectangle(r.Left, intPos, r.Width, Size)
                Return New Rectangle(intPos, r.Top, Size, r.Height)
            End Get
        End Property
    End Class

    Public Class BandCollection
        Friend ReadOnly Sizer As C1Sizer
        Friend ReadOnly EsFila As Boolean
        Friend ReadOnly Lista As New List(Of Band)

        Friend Sub New(ByVal pvObjSizer As C1Sizer, ByVal pvBlnFila As Boolean)
            Sizer = pvObjSizer
            EsFila = pvBlnFila
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Lista.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Band
            Get
                Return Lista(index)
            End Get
        End Property

        ''' <summary>Inserts a band at index by splitting the band that was there.</summary>
        Public Sub Insert(ByVal index As Integer)
            Dim dblTamano As Double = If(Lista.Count = 0, Espacio(), Lista(Math.Min(index, Lista.Count - 1)).Tamano / 2)
            If Lista.Count > 0 Then Lista(Math.Min(index, Lista.Count - 1)).Tamano = dblTamano
            Lista.Insert(index, New Band(Me, dblTamano))
            Sizer.Distribuir(Nothing)
        End Sub

        Public Sub Remove(ByVal index As Integer)
            If index < 0 OrElse index >= Lista.Count OrElse Lista.Count = 1 Then Exit Sub
            Lista.RemoveAt(index)
            Sizer.Distribuir(Nothing)
        End Sub

        ''' <summary>Pixels the bands share: the display extent less the splitter gaps.</summary>
        Friend Function Espacio() As Double
            Dim r As Rectangle = Sizer.DisplayRectangle
            Return Math.Max(0, If(EsFila, r.Height, r.Width) - Math.Max(0, Lista.Count - 1) * Sizer.SplitterWidth)
        End Function

        Friend Function Posicion(ByVal i As Integer) As Integer
            Dim r As Rectangle = Sizer.DisplayRectangle
            Dim dblPos As Double = If(EsFila, r.Top, r.Left)
            For k As Integer = 0 To i - 1
                dblPos += Lista(k).Tamano + Sizer.SplitterWidth
            Next
            Return CInt(Math.Round(dblPos))
        End Function

        ''' <summary>Scales the bands that are not fixed (nor pinned) so that all fill the space.</summary>
        Friend Sub Ajustar(ByVal pvObjFija As Band)
            Dim dblFijo As Double = 0, dblLibre As Double = 0
            For Each b As Band In Lista
                If b.IsFixedSize OrElse b Is pvObjFija Then dblFijo += b.Tamano Else dblLibre += b.Tamano
            Next
            Dim dblResto As Double = Math.Max(0, Espacio() - dblFijo)
            For Each b As Band In Lista
                If Not (b.IsFixedSize OrElse b Is pvObjFija) Then b.Tamano = If(dblLibre > 0, b.Tamano * dblResto / dblLibre, 0)
            Next
        End Sub

        ''' <summary>Index of the band that holds the coordinate (the nearest one outside).</summary>
        Friend Function BandaEn(ByVal pvIntCoord As Integer) As Integer
            For i As Integer = 0 To Lista.Count - 1
                If pvIntCoord < Posicion(i) + Lista(i).Tamano + Sizer.SplitterWidth / 2 Then Return i
            Next
            Return Lista.Count - 1
        End Function
    End Class

    Public Class SizerGrid
        Private ReadOnly prvObjFilas As BandCollection
        Private ReadOnly prvObjColumnas As BandCollection

        Friend Sub New(ByVal pvObjSizer As C1Sizer)
            prvObjFilas = New BandCollection(pvObjSizer, True)
            prvObjColumnas = New BandCollection(pvObjSizer, False)
        End Sub

        Public ReadOnly Property Rows() As BandCollection
            Get
                Return prvObjFilas
            End Get
        End Property

        Public ReadOnly Property Columns() As BandCollection
            Get
                Return prvObjColumnas
            End Get
        End Property
    End Class

    Public Class C1SizerEventArgs
        Inherits EventArgs

        Private ReadOnly prvObjBanda As Band

        Public Sub New(ByVal pvObjBanda As Band)
            prvObjBanda = pvObjBanda
        End Sub

        Public ReadOnly Property Band() As Band
            Get
                Return prvObjBanda
            End Get
        End Property
    End Class

    Public Class C1Sizer
        Inherits Panel
        Implements ISupportInitialize

        Public Event SplitterMoved(ByVal sender As Object, ByVal e As C1SizerEventArgs)

        Private ReadOnly prvObjGrid As SizerGrid
        Private ReadOnly prvObjBorde As SizerBorder
        Private prvIntSplitter As Integer = 4
        Private prvBlnAcomodando As Boolean
        Private prvObjBandaArrastre As Band
        Private prvIntInicioArrastre As Integer
        ' Cells (row0, col0, row1, col1) of each child, taken from its bounds when it was placed or moved.
        Private ReadOnly prvDicCeldas As New Dictionary(Of Control, Integer())

        Public Sub New()
            prvObjGrid = New SizerGrid(Me)
            prvObjBorde = New SizerBorder(Me)
            prvObjGrid.Rows.Insert(0)
            prvObjGrid.Columns.Insert(0)
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Grid() As SizerGrid
            Get
                Return prvObjGrid
            End Get
        End Property

        Public ReadOnly Property Border() As SizerBorder
            Get
                Return prvObjBorde
            End Get
        End Property

        ''' <summary>
        ''' The value is only stored and never read, so this stub always lays the children out on
        ''' the grid whatever it holds; in C1Sizer, setting AutoSizeMode to None stops it from
        ''' resizing its child controls.
        ''' </summary>
        Public Shadows Property AutoSizeMode() As AutoSizeEnum

        Public Property SplitterWidth() As Integer
            Get
                Return prvIntSplitter
            End Get
            Set(ByVal value As Integer)
                prvIntSplitter = Math.Max(0, value)
                Distribuir(Nothing)
            End Set
        End Property

        ''' <summary>"size:fixed:splitter;" per row, a tab, then the same per column; sizes in percent of the sizer.</summary>
        Public Property GridDefinition() As String
            Get
                Dim sb As New System.Text.StringBuilder
                For Each objBandas As BandCollection In {prvObjGrid.Rows, prvObjGrid.Columns}
                    Dim dblTotal As Double = Math.Max(1, If(objBandas.EsFila, DisplayRectangle.Height, DisplayRectangle.Width))
                    For Each b As Band In objBandas.Lista
                        sb.Append((b.Tamano * 100 / dblTotal).ToString(CultureInfo.InvariantCulture) & ":" & b.IsFixedSize & ":" & b.IsSplitter & ";")
                    Next
                    If objBandas.EsFila Then sb.Append(vbTab)
                Next
                Return sb.ToString()
            End Get
            Set(ByVal value As String)
                Dim strPartes() As String = If(value, "").Split(CChar(vbTab))
                For i As Integer = 0 To Math.Min(1, strPartes.Length - 1)
                    Dim objBandas As BandCollection = If(i = 0, prvObjGrid.Rows, prvObjGrid.Columns)
                    Dim dblTotal As Double = If(i = 0, DisplayRectangle.Height, DisplayRectangle.Width)
                    Dim lst As New List(Of Band)
                    For Each strBanda As String In strPartes(i).Split(";"c)
                        If strBanda.Trim() = "" Then Continue For
                        Dim c() As String = strBanda.Split(":"c)
                        Dim b As New Band(objBandas, Double.Parse(c(0), CultureInfo.InvariantCulture) * dblTotal / 100)
                        If c.Length > 1 Then b.IsFixedSize = Boolean.Parse(c(1))
                        If c.Length > 2 Then b.IsSplitter = Boolean.Parse(c(2))
                        lst.Add(b)
                    Next
                    If lst.Count > 0 Then
                        objBandas.Lista.Clear()
                        objBandas.Lista.AddRange(lst)
                    End If
                Next
                prvDicCeldas.Clear()
                Distribuir(Nothing)
            End Set
        End Property

#Region "Acomodo"

        ''' <summary>Fits the bands to the current size (pvObjFija keeps its size) and places the children.</summary>
        Friend Sub Distribuir(ByVal pvObjFija As Band)
            If prvObjGrid Is Nothing Then Exit Sub
            For Each objBandas As BandCollection In {prvObjGrid.Rows, prvObjGrid.Columns}
                objBandas.Ajustar(If(pvObjFija IsNot Nothing AndAlso pvObjFija.Coleccion Is objBandas, pvObjFija, Nothing))
            Next
            AcomodarHijos()
            Invalidate()
        End Sub

        Private Sub AcomodarHijos()
            prvBlnAcomodando = True
            Try
                For Each ctl As Control In Controls
                    If ctl.Dock <> DockStyle.None Then Continue For
                    Dim c() As Integer = Nothing
                    If Not prvDicCeldas.TryGetValue(ctl, c) OrElse c(2) >= prvObjGrid.Rows.Count OrElse c(3) >= prvObjGrid.Columns.Count Then c = CeldasDe(ctl.Bounds)
                    prvDicCeldas(ctl) = c
                    Dim rf As Rectangle = prvObjGrid.Rows(c(0)).Bounds, rf2 As Rectangle = prvObjGrid.Rows(c(2)).Bounds
                    Dim rc As Rectangle = prvObjGrid.Columns(c(1)).Bounds, rc2 As Rectangle = prvObjGrid.Columns(c(3)).Bounds
                    ctl.Bounds = Rectangle.FromLTRB(rc.Left, rf.Top, rc2.Right, rf2.Bottom)
                Next
            Finally
                prvBlnAcomodando = False
            End Try
        End Sub

        ''' <summary>The cells a rectangle covers: the bands of its two corners.</summary>
        Private Function CeldasDe(ByVal r As Rectangle) As Integer()
            Dim intF0 As Integer = prvObjGrid.Rows.BandaEn(r.Top), intC0 As Integer = prvObjGrid.Columns.BandaEn(r.Left)
            Dim intF1 As Integer = Math.Max(intF0, prvObjGrid.Rows.BandaEn(r.Bottom - 1))
            Dim intC1 As Integer = Math.Max(intC0, prvObjGrid.Columns.BandaEn(r.Right - 1))
            Return {intF0, intC0, intF1, intC1}
        End Function

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            If Not prvBlnAcomodando Then Distribuir(Nothing)
        End Sub

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            AddHandler e.Control.LocationChanged, AddressOf Hijo_Movido
            AddHandler e.Control.SizeChanged, AddressOf Hijo_Movido
            MyBase.OnControlAdded(e)
        End Sub

        Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
            RemoveHandler e.Control.LocationChanged, AddressOf Hijo_Movido
            RemoveHandler e.Control.SizeChanged, AddressOf Hijo_Movido
            prvDicCeldas.Remove(e.Control)
            MyBase.OnControlRemoved(e)
        End Sub

        ''' <summary>A child moved by its owner takes the cells of its new bounds at the next layout.</summary>
        Private Sub Hijo_Movido(ByVal sender As Object, ByVal e As EventArgs)
            If Not prvBlnAcomodando Then prvDicCeldas.Remove(CType(sender, Control))
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If prvObjBorde.Color.A > 0 Then
                Using p As New Pen(prvObjBorde.Color)
                    e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            prvDicCeldas.Clear()
            Distribuir(Nothing)
        End Sub

#End Region

#Region "Splitters"

        ''' <summary>The splitter band whose gap (after it) is under the point, or Nothing.</summary>
        Private Function BandaDivisoria(ByVal pt As Point) As Band
            For Each objBandas As BandCollection In {prvObjGrid.Rows, prvObjGrid.Columns}
                Dim intCoord As Integer = If(objBandas.EsFila, pt.Y, pt.X)
                For i As Integer = 0 To objBandas.Count - 2
                    Dim b As Band = objBandas(i)
                    Dim intFin As Integer = objBandas.Posicion(i) + b.Size
                    If b.IsSplitter AndAlso intCoord >= intFin - 1 AndAlso intCoord <= intFin + prvIntSplitter Then Return b
                Next
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            prvObjBandaArrastre = BandaDivisoria(e.Location)
            If prvObjBandaArrastre IsNot Nothing Then prvIntInicioArrastre = If(prvObjBandaArrastre.Coleccion.EsFila, e.Y, e.X)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim b As Band = If(prvObjBandaArrastre, BandaDivisoria(e.Location))
            Cursor = If(b Is Nothing, Cursors.Default, If(b.Coleccion.EsFila, Cursors.HSplit, Cursors.VSplit))
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim b As Band = prvObjBandaArrastre
            prvObjBandaArrastre = Nothing
            If b Is Nothing Then Exit Sub
            Dim intDelta As Integer = If(b.Coleccion.EsFila, e.Y, e.X) - prvIntInicioArrastre
            If intDelta = 0 Then Exit Sub
            ' The band grows or shrinks by the drag and the next band takes the difference.
            Dim objSiguiente As Band = b.Coleccion(b.Index + 1)
            intDelta = Math.Max(-b.Size, Math.Min(intDelta, objSiguiente.Size))
            b.Tamano += intDelta
            objSiguiente.Tamano -= intDelta
            AcomodarHijos()
            Invalidate()
            RaiseEvent SplitterMoved(Me, New C1SizerEventArgs(b))
        End Sub

#End Region

    End Class

End Namespace
