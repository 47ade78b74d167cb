' Stand-in for C1.Win.C1Command.C1ToolBar, C1CommandHolder, C1CommandLink and C1CommandControl
' (third-party command bar, not available here): the toolbar is a FlowLayoutPanel (horizontal or vertical)
' that holds its command links; a link to a C1CommandControl shows that command's control on the bar. The
' holder keeps the commands of the bars that use it; a command control raises Click when its control is
' clicked.
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Enum ButtonLookFlags
        TextAndImage = 3
    End Enum

    ''' <summary>A command that hosts a control on the bars that link it.</summary>
    Public Class C1CommandControl
        Inherits Component

        Public Event Click(ByVal sender As Object, ByVal e As EventArgs)

        Private prvObjControl As Control

        Public Property Control() As Control
            Get
                Return prvObjControl
            End Get
            Set(ByVal value As Control)
                If prvObjControl IsNot Nothing Then RemoveHandler prvObjControl.Click, AddressOf Control_Click
                prvObjControl = value
                If prvObjControl IsNot Nothing Then AddHandler prvObjControl.Click, AddressOf Control_Click
            End Set
        End Property

        Private Sub Control_Click(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub
    End Class

    ''' <summary>A place of a command on a bar.</summary>
    Public Class C1CommandLink
        Inherits Component

        Public Property Command() As C1CommandControl
    End Class

    ''' <summary>The links of a bar; adding one puts its command's control on the bar.</summary>
    Public Class C1CommandLinks
        Private ReadOnly prvObjBarra As C1ToolBar
        Private ReadOnly prvLstLinks As New List(Of C1CommandLink)

        Friend Sub New(ByVal pvObjBarra As C1ToolBar)
            prvObjBarra = pvObjBarra
        End Sub

        Public Sub Add(ByVal link As C1CommandLink)
            prvLstLinks.Add(link)
            If link.Command Is Nothing Then Exit Sub
            If prvObjBarra.CommandHolder IsNot Nothing Then prvObjBarra.CommandHolder.Registrar(link.Command)
            If link.Command.Control IsNot Nothing Then prvObjBarra.Controls.Add(link.Command.Control)
        End Sub
    End Class

    ''' <summary>Keeps the commands used by the bars of its owner form.</summary>
    Public Class C1CommandHolder
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly prvLstComandos As New List(Of C1CommandControl)

        Public Property Owner() As Form

        Friend Sub Registrar(ByVal pvObjComando As C1CommandControl)
            If Not prvLstComandos.Contains(pvObjComando) Then prvLstComandos.Add(pvObjComando)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1ToolBar
        Inherits FlowLayoutPanel

        Private ReadOnly prvObjLinks As C1CommandLinks

        Public Sub New()
            prvObjLinks = New C1CommandLinks(Me)
            WrapContents = False
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property CommandLinks() As C1CommandLinks
            Get
                Return prvObjLinks
            End Get
        End Property

        Public Property CommandHolder() As C1CommandHolder

        ''' <summary>False lays the commands out top to bottom.</summary>
        Public Property Horizontal() As Boolean
            Get
                Return FlowDirection = FlowDirection.LeftToRight
            End Get
            Set(ByVal value As Boolean)
                FlowDirection = If(value, FlowDirection.LeftToRight, FlowDirection.TopDown)
            End Set
        End Property

        Public Property BackHiColor() As Color
        Public Property ButtonLookVert() As ButtonLookFlags
        Public Property Movable() As Boolean
        Public Property VisualStyle() As VisualStyle
        Public Property VisualStyleBase() As VisualStyle
    End Class

End Namespace
