' Stand-in for C1.Win.FlexViewer.C1FlexViewer (third-party document viewer, not available here): a Panel
' with a ribbon stand-in (a strip for its "View" group holding the page and find tools) and a pane that
' shows the document source it was given (a C1PdfDocumentSource: its page count and the current page;
' no PDF renderer). PrevPage/NextPage move between pages.
Imports System.ComponentModel

Namespace C1.Win.FlexViewer

    ''' <summary>The pane: shows which page of the document source is current.</summary>
    Public Class FlexViewerPane
        Inherits Panel
        Implements ISupportInitialize

        Friend Pagina As Integer
        Friend Total As Integer

        Public Sub New()
            DoubleBuffered = True
            BackColor = SystemColors.AppWorkspace
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Total = 0 Then Exit Sub
            Dim intAlto As Integer = Math.Max(10, ClientSize.Height - 20)
            Dim r As New Rectangle((ClientSize.Width - intAlto * 85 \ 110) \ 2, 10, intAlto * 85 \ 110, intAlto)
            e.Graphics.FillRectangle(Brushes.White, r)
            e.Graphics.DrawRectangle(Pens.Black, r)
            TextRenderer.DrawText(e.Graphics, "Página " & Pagina & " de " & Total, Font, r, Color.Black)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class FlexViewerGroup
        Private ReadOnly prvObjGrupo As C1.Win.C1Ribbon.RibbonGroup

        Friend Sub New(ByVal pvObjBarra As ToolStrip)
            prvObjGrupo = New C1.Win.C1Ribbon.RibbonGroup(pvObjBarra)
        End Sub

        Public ReadOnly Property RibbonGroup() As C1.Win.C1Ribbon.RibbonGroup
            Get
                Return prvObjGrupo
            End Get
        End Property
    End Class

    Public Class FlexViewerRibbonGroups
        Public ReadOnly View As FlexViewerGroup

        Friend Sub New(ByVal pvObjBarra As ToolStrip)
            View = New FlexViewerGroup(pvObjBarra)
        End Sub
    End Class

    Public Class FlexViewerToolBarElements
        Public ReadOnly PrevPage As New ToolStripButton("<")
        Public ReadOnly NextPage As New ToolStripButton(">")
        ''' <summary>
        ''' No handler is attached to this button, so clicking it does nothing in this stub, unlike
        ''' C1FlexViewer, whose find tool opens a text search.
        ''' </summary>
        Public ReadOnly FindTextTool As New ToolStripButton("Buscar")
    End Class

    Public Class C1FlexViewer
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly prvObjPane As New FlexViewerPane() With {.Dock = DockStyle.Fill}
        Private ReadOnly prvObjBarra As New ToolStrip() With {.Dock = DockStyle.Top}
        Private ReadOnly prvObjGrupos As New FlexViewerRibbonGroups(prvObjBarra)
        Private ReadOnly prvObjElementos As New FlexViewerToolBarElements
        Private prvObjFuente As Object

        Public Sub New()
            Controls.Add(prvObjPane)
            Controls.Add(prvObjBarra)
            prvObjBarra.Items.AddRange(New ToolStripItem() {prvObjElementos.PrevPage, prvObjElementos.NextPage, prvObjElementos.FindTextTool})
            AddHandler prvObjElementos.PrevPage.Click, Sub() IrAPagina(prvObjPane.Pagina - 1)
            AddHandler prvObjElementos.NextPage.Click, Sub() IrAPagina(prvObjPane.Pagina + 1)
        End Sub

        ''' <summary>The document shown (a C1PdfDocumentSource, or Nothing).</summary>
        Public Property DocumentSource() As Object
            Get
                Return prvObjFuente
            End Get
            Set(ByVal value As Object)
                prvObjFuente = value
                Dim objPdf As C1.Win.C1Document.C1PdfDocumentSource = TryCast(value, C1.Win.C1Document.C1PdfDocumentSource)
                prvObjPane.Total = If(objPdf Is Nothing, 0, objPdf.PageCount)
                IrAPagina(1)
            End Set
        End Property

        Private Sub IrAPagina(ByVal n As Integer)
            prvObjPane.Pagina = Math.Max(Math.Min(1, prvObjPane.Total), Math.Min(n, prvObjPane.Total))
            prvObjPane.Invalidate()
        End Sub

        Public ReadOnly Property Pane() As Control
            Get
                Return prvObjPane
            End Get
        End Property

        Public ReadOnly Property RibbonGroups() As FlexViewerRibbonGroups
            Get
                Return prvObjGrupos
            End Get
        End Property

        Public ReadOnly Property ToolBarElements() As FlexViewerToolBarElements
            Get
                Return prvObjElementos
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
