' Stand-in for C1.Win.C1Command.C1OutBar and C1OutPage (third-party Outlook-style bar, not available
' here): a Panel whose child pages (C1OutPage) each get a caption strip; the captions up to the selected
' page stack at the top, the rest at the bottom, and the selected page fills the space between. Clicking
' a caption selects its page and raises SelectedPageChanged.
Imports System.ComponentModel

Namespace C1.Win.C1Command

    ''' <summary>
    ''' Only three styles are declared in this stub, while the VisualStyle enum of C1Command has
    ''' more.
    ''' </summary>
    Public Enum VisualStyle
        Custom = 0
        Office2010Blue = 1
        Office2013 = 2
    End Enum

    ''' <summary>A page of the bar (its caption is Text).</summary>
    Public Class C1OutPage
        Inherits Panel

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If Parent IsNot Nothing Then Parent.Invalidate()
        End Sub
    End Class

    ''' <summary>The pages of a bar: the C1OutPage children of its Controls, in order.</summary>
    Public Class C1OutPageCollection
        Private ReadOnly prvObjBarra As C1OutBar

        Friend Sub New(ByVal pvObjBarra As C1OutBar)
            prvObjBarra = pvObjBarra
        End Sub

        Private Function Lista() As List(Of C1OutPage)
            Return prvObjBarra.Controls.OfType(Of C1OutPage)().ToList()
        End Function

        Public ReadOnly Property Count() As Integer
            Get
                Return Lista().Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As C1OutPage
            Get
                Return Lista()(index)
            End Get
        End Property

        Public Sub Add(ByVal page As C1OutPage)
            prvObjBarra.Controls.Add(page)
        End Sub
    End Class

    Public Class C1OutBar
        Inherits Panel
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Event SelectedPageChanged(ByVal sender As Object, ByVal e As EventArgs)

        Private ReadOnly prvObjPaginas As C1OutPageCollection
        Private prvIntSeleccionada As Integer = -1

        Public Sub New()
            prvObjPaginas = New C1OutPageCollection(Me)
            DoubleBuffered = True
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Pages() As C1OutPageCollection
            Get
                Return prvObjPaginas
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property SelectedIndex() As Integer
            Get
                Return prvIntSeleccionada
            End Get
            Set(ByVal value As Integer)
                If value < -1 OrElse value >= prvObjPaginas.Count Then Throw New ArgumentOutOfRangeException("SelectedIndex")
                If value = prvIntSeleccionada Then Exit Property
                prvIntSeleccionada = value
                PerformLayout()
                RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' These three properties are only stored and are never read here, so in this stub scroll
        ''' buttons and visual styles do not change the drawing, unlike C1OutBar, which shows scroll
        ''' buttons and paints in the chosen style.
        ''' </summary>
        Public Property ShowScrollButtons() As Boolean
        Public Property VisualStyle() As VisualStyle
        Public Property VisualStyleBase() As VisualStyle

        Private ReadOnly Property AltoTitulo() As Integer
            Get
                Return Font.Height + 8
            End Get
        End Property

        Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ' The first page added becomes the selected one.
            If prvIntSeleccionada = -1 AndAlso TypeOf e.Control Is C1OutPage Then SelectedIndex = 0
            PerformLayout()
        End Sub

        Protected Overrides Sub OnControlRemoved(ByVal e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            If prvIntSeleccionada >= prvObjPaginas.Count Then SelectedIndex = prvObjPaginas.Count - 1
            PerformLayout()
        End Sub

        ''' <summary>Caption rectangle of page i with the current selection.</summary>
        Private Function RectTitulo(ByVal i As Integer) As Rectangle
            Dim n As Integer = prvObjPaginas.Count
            Dim y As Integer = If(i <= prvIntSeleccionada, i * AltoTitulo, ClientSize.Height - (n - i) * AltoTitulo)
            Return New Rectangle(0, y, ClientSize.Width, AltoTitulo)
        End Function

        Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
            Dim n As Integer = prvObjPaginas.Count
            Dim rectPagina As New Rectangle(0, (prvIntSeleccionada + 1) * AltoTitulo, ClientSize.Width, Math.Max(0, ClientSize.Height - n * AltoTitulo))
            For i As Integer = 0 To n - 1
                Dim objPagina As C1OutPage = prvObjPaginas(i)
                objPagina.Bounds = rectPagina
                objPagina.Visible = (i = prvIntSeleccionada)
            Next
            Invalidate()
            MyBase.OnLayout(levent)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For i As Integer = 0 To prvObjPaginas.Count - 1
                Dim r As Rectangle = RectTitulo(i)
                ControlPaint.DrawButton(e.Graphics, r, If(i = prvIntSeleccionada, ButtonState.Pushed, ButtonState.Normal))
                TextRenderer.DrawText(e.Graphics, prvObjPaginas(i).Text, Font, r, ForeColor)
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            For i As Integer = 0 To prvObjPaginas.Count - 1
                If RectTitulo(i).Contains(e.Location) Then
                    SelectedIndex = i
                    Exit For
                End If
            Next
        End Sub

    End Class

End Namespace
