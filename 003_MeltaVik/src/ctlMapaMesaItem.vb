' Shows a map tile, acting as a table or a decoration, with a status strip, an icon and a caption
' stacked in the rows of tlpContainer. Presses, moves and releases on the child controls are
' raised again as MouseHundir, MouseMover and MouseSoltar, with positions shifted into the tile's
' own space, so a parent can drag the tile. A right press raises LeftClick with a position in the
' parent's space. In check mode a left click toggles pnlCheck, which is also the Checked state.
' Setting Text or Icono, or changing the status label's visibility, resizes the rows, and a
' disabled table is painted dimmed.
Imports MeltaVik.clsGeneral
Imports UNOEEGeneral.clsGenerales
Public Class ctlMapaMesaItem

    Public Enum TipoModo
        normal = 0
        edicion = 1
        check = 2
    End Enum
    ''' <summary>
    ''' Tipo holds one of these values, and New starts every tile as Mesa.
    ''' </summary>
    Private Enum prvEnumTipo
        Mesa = 1
        Decoracion = 2
    End Enum
    Public Event MouseHundir(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseMover(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseSoltar(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event LeftClick(ByVal item As ctlMapaMesaItem, ByVal e As System.Windows.Forms.MouseEventArgs)

    Private prvBlnCheckMode As Boolean

    Private prvShtIndTipo As Int16

    ''' <summary>
    ''' Set Tipo before CheckMode and Icono, because both read it at the moment they are assigned.
    ''' </summary>
    Public Property Tipo() As Int16
        Get
            Return prvShtIndTipo
        End Get
        Set(ByVal value As Int16)
            prvShtIndTipo = value
        End Set
    End Property

    Public Property ColorEstado() As Color
        Get
            Return lblStatus.BackColor
        End Get
        Set(ByVal value As Color)
            lblStatus.BackColor = value
        End Set
    End Property


    ''' <summary>
    ''' No separate flag exists: the checked state is whether pnlCheck is visible, so hiding the
    ''' panel elsewhere also unchecks the tile.
    ''' </summary>
    Public Property Checked() As Boolean
        Get
            Return pnlCheck.Visible
        End Get
        Set(ByVal value As Boolean)
            pnlCheck.Visible = value
        End Set
    End Property

    Public Property CheckMode() As Boolean
        Get
            Return prvBlnCheckMode
        End Get
        Set(ByVal value As Boolean)
            ' A decoration can never enter check mode, so assigning True is stored as False.
            If prvShtIndTipo = prvEnumTipo.Decoracion Then
                prvBlnCheckMode = False
            Else
                prvBlnCheckMode = value
            End If

        End Set
    End Property

    Public Shadows Property Font() As Drawing.Font
        Get
            Return lblEtiqueta.Font
        End Get
        Set(ByVal value As Drawing.Font)
            lblEtiqueta.Font = value
        End Set
    End Property

    Public Shadows Property Text() As String
        Get
            Return lblEtiqueta.Text
        End Get
        Set(ByVal value As String)
            lblEtiqueta.Text = value
            ' A blank caption hides the label and collapses row 2, while a non-blank value only
            ' sets the text.
            If GblEsBlanco(value) Then
                lblEtiqueta.Visible = False
                tlpContainer.RowStyles(2).Height = 0
            End If
        End Set
    End Property

    Public Property ColorLetra() As Color
        Get
            Return lblEtiqueta.ForeColor
        End Get
        Set(ByVal value As Color)
            lblEtiqueta.ForeColor = value
        End Set
    End Property

    Public Property Icono() As Image
        Get
            Return imgIcono.Image
        End Get
        Set(ByVal value As Image)
            imgIcono.Image = value
            If value IsNot Nothing Then
                imgIcono.Visible = True
                ' Giving an image sets row 1 to 75 and row 2 to 25, which also reopens a caption
                ' row that a blank Text collapsed, so the order of setting Text and Icono changes
                ' the layout.
                tlpContainer.RowStyles(1).Height = 75
                tlpContainer.RowStyles(2).Height = 25
            Else
                ' Clearing the image collapses row 1 only for tables, and a decoration keeps its
                ' rows and simply shows no image.
                If value Is Nothing And prvShtIndTipo = prvEnumTipo.Mesa Then
                    imgIcono.Visible = False
                    tlpContainer.RowStyles(1).Height = 0
                End If
            End If
        End Set
    End Property

    Private Sub controlador_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
            lblEtiqueta.MouseDown, imgIcono.MouseDown, lblStatus.MouseDown
        If e.Button = MouseButtons.Left Then
            ' Taking focus raises GotFocus, which adds the padding and border that mark the
            ' selected tile.
            Me.Focus()

            'Mover el arrastrable al padre
            Dim intNewX As Integer = e.X + sender.Bounds.X
            Dim intNewY As Integer = e.Y + sender.Bounds.Y
            ' Adding the child's Bounds turns the position into tile coordinates: a press at (5,
            ' 3) on a child whose bounds start at (0, 40) is sent as (5, 43).
            RaiseEvent MouseHundir(Me, New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, intNewX, intNewY, e.Delta))
        ElseIf e.Button = MouseButtons.Right Then

            ' A right press is offset by the tile's Location instead, so (5, 3) on a tile at (100,
            ' 200) is sent as (105, 203).
            Dim intNewX As Integer = e.X + Me.Location.X
            Dim intNewY As Integer = e.Y + Me.Location.Y
            RaiseEvent LeftClick(Me, New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, intNewX, intNewY, e.Delta))
        End If
    End Sub

    Private Sub controlador_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        lblEtiqueta.MouseMove, imgIcono.MouseMove, lblStatus.MouseMove
        'Mover el arrastrable al padre
        Dim intNewX As Integer = e.X + sender.Bounds.X
        Dim intNewY As Integer = e.Y + sender.Bounds.Y

        ' Moves are forwarded for any button state, including no button pressed, so the listener
        ' has to check Button itself.
        RaiseEvent MouseMover(Me, New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, intNewX, intNewY, e.Delta))

    End Sub

    Private Sub controlador_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        lblEtiqueta.MouseUp, imgIcono.MouseUp, lblStatus.MouseUp
        ' Only a left release is forwarded, which pairs it with the left press that starts a drag.
        If e.Button = MouseButtons.Left Then
            Dim newx As Integer = e.X
            Dim newy As Integer = e.Y + sender.Bounds.Y
            RaiseEvent MouseSoltar(Me, New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, newx, newy, e.Delta))

        End If
    End Sub

    Private Sub controlador_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        lblEtiqueta.MouseClick, imgIcono.MouseClick, pnlCheck.MouseClick
        ' Right clicks and clicks on decorations return here, so they neither toggle the check nor
        ' raise Click.
        If Not e.Button = Windows.Forms.MouseButtons.Left Or prvShtIndTipo = prvEnumTipo.Decoracion Then
            Exit Sub
        End If
        If prvBlnCheckMode Then
            If pnlCheck.Visible Then
                pnlCheck.Visible = False
            Else

                ' The panel is brought to the front and repainted at once so the mark shows over
                ' the other children.
                pnlCheck.BringToFront()
                pnlCheck.Visible = True
                Me.pnlCheck.Update()
                Me.Update()
                Me.Refresh()
            End If

        End If
        ' Click is raised for every left click on a table, whether or not check mode is on, and
        ' after any toggle.
        Me.OnClick(e)
    End Sub
    ' The focused tile's frame is drawn by ctlMapaMesaItem_Paint in a 1-px padding that keeps the
    ' children off it. A new BorderStyle would make Mono recreate the windows mid-click, and that
    ' press would then raise no MouseUp or Click.
    Private Sub ctlItemMatriz_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.Padding = New Padding(1)
        Me.Invalidate()
    End Sub

    Private Sub ctlItemMatriz_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        Me.Padding = New Padding(0)
        Me.Invalidate()
    End Sub

    Public Sub New()

        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.prvShtIndTipo = prvEnumTipo.Mesa

    End Sub

    Private Sub ctlMapaMesaItem_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If Not Me.Enabled And Tipo = prvEnumTipo.Mesa Then
            ' A disabled table is darkened with black at alpha 92 over the tile surface, and its
            ' children get their own overlay.
            Using mySolidBrush As New SolidBrush(Color.FromArgb(92, 0, 0, 0))

                e.Graphics.FillRectangle(mySolidBrush, e.ClipRectangle)
            End Using
        End If
        If Me.Focused Then ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Color.Black, ButtonBorderStyle.Solid)
    End Sub

    Private Sub imgIcono_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles imgIcono.Paint, pnlCheck.Paint, lblEtiqueta.Paint, lblStatus.Paint
        If Not Me.Enabled And Tipo = prvEnumTipo.Mesa

            ' Children of a disabled table are covered with white at alpha 192, so the two
            ' overlays together dim the whole tile.
            Using mySolidBrush As New SolidBrush(Color.FromArgb(192, 255, 255, 255))
                e.Graphics.FillRectangle(mySolidBrush, e.ClipRectangle)
            End Using

        End If
    End Sub


    Private Sub lblStatus_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStatus.VisibleChanged
        Try
            ' Row 0 holds the status strip and is 10 high when the label is shown, 0 when hidden,
            ' and any error while resizing is ignored.
            If lblStatus.Visible Then
                tlpContainer.RowStyles(0).Height = 10
            Else
                tlpContainer.RowStyles(0).Height = 0
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
