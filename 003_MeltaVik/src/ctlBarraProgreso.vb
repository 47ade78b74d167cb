''' <summary>
''' A progress bar control that sets a child panel's width to the given percentage of its own width,
''' and recomputes it both when Progreso changes and when the control resizes. The panel's Paint
''' handler draws a blue gradient capsule with a white outline over the filled area, using a path
''' built by AddRoundedRectangle. Images are kept in fields and shown on the control and panel only
''' while UsarImagenes is true, with AjustarImagen switching them on or off.
''' </summary>
Public Class ctlBarraProgreso
    Dim prvIntProgreso As Integer
    Dim prvBlnUsarImagenes As Boolean
    Dim prvImgBackBarra As System.Drawing.Image
    Dim prvImgProgesro As System.Drawing.Image
    Private _radius As Integer = 20
    Private _opacity As Integer = 50
    Private _backColor As Color = Color.FromArgb(16, 49, 161, 0)
    Private m_BorderWidth As Integer = 1
#Region "Propiedades"
    Public Property Progreso() As Integer
        Get
            Return prvIntProgreso

        End Get
        Set(ByVal value As Integer)
            ' Accepts 0 through 100 inclusive, and anything else throws without touching the
            ' stored value or the panel width.
            If value > 100 Or value < 0 Then
                Throw New Exception("El valor no puede ser mayor que 100 ni menor que 0")
            Else
                prvIntProgreso = value
                ' The division gives a Double that CInt rounds to even: a 250-pixel control at 33
                ' gives 82.5, which becomes 82 pixels.
                Me.pnlProgreso.Width = CInt(Me.Width * (prvIntProgreso / 100))
                Me.pnlProgreso.Update()
                Me.pnlProgreso.Refresh()
            End If
        End Set
    End Property

    Public Property BackImagenProgreso() As System.Drawing.Image
        Get
            Return Me.pnlProgreso.BackgroundImage
        End Get
        Set(ByVal value As System.Drawing.Image)
            ' The image is stored even while images are off, so that AjustarImagen can apply it
            ' later.
            prvImgProgesro = value
            If prvBlnUsarImagenes Then pnlProgreso.BackgroundImage = value
        End Set
    End Property
    Public Property ColorFondo() As System.Drawing.Color
        Get
            Return Me.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.BackColor = value
        End Set
    End Property

    Public Property ColorProgreso() As System.Drawing.Color
        Get
            Return Me.pnlProgreso.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.pnlProgreso.BackColor = value
        End Set
    End Property
    Public Property UsarImagenes() As Boolean
        Get
            Return prvBlnUsarImagenes
        End Get
        Set(ByVal value As Boolean)
            Dim prvBlnUsoImagen As Boolean
            prvBlnUsoImagen = prvBlnUsarImagenes
            prvBlnUsarImagenes = value
            ' AjustarImagen runs only when the flag actually flips, so setting the same value
            ' again does nothing.
            If prvBlnUsarImagenes <> prvBlnUsoImagen Then AjustarImagen()
        End Set
    End Property

#End Region
    Private Sub AjustarImagen()
        If prvBlnUsarImagenes = True Then

            Me.BackgroundImage = prvImgBackBarra
            pnlProgreso.BackgroundImage = prvImgProgesro

        Else
            Me.BackgroundImage = Nothing
            pnlProgreso.BackgroundImage = Nothing
        End If

    End Sub
    Public Sub New()
        InitializeComponent()
        ' This assignment goes through the setter, which resizes pnlProgreso, so it must come
        ' after InitializeComponent has created the panel.
        Progreso = 0
        prvBlnUsarImagenes = False
    End Sub

    Private Sub ctlBarraProgreso_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Uses the same formula as the Progreso setter, so the fill stays proportional when the
        ' control's width changes.
        Me.pnlProgreso.Width = CInt(Me.Width * (prvIntProgreso / 100))
        Me.pnlProgreso.Update()
        Me.pnlProgreso.Refresh()
    End Sub
    Private Sub ctlBarraProgreso_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlProgreso.Paint

        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBilinear
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        e.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim brush As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(Me.ClientRectangle, Color.Red, Color.Yellow, 90.0F)
        Dim pen As New System.Drawing.Pen(System.Drawing.Color.White, 1)
        Dim g As System.Drawing.Drawing2D.GraphicsPath = New System.Drawing.Drawing2D.GraphicsPath()
        brush.Dispose()
        ' The gradient runs from (0,0) to (Width,40), so its colour shift follows the whole
        ' control's width rather than just the filled part.
        brush = New System.Drawing.Drawing2D.LinearGradientBrush(New System.Drawing.Point(0, 0), New System.Drawing.Point(Me.Width, 40), System.Drawing.Color.FromArgb(45, 112, 229), System.Drawing.Color.FromArgb(33, 189, 223))
        ' The path is inset by one pixel and shrunk by two, so the one-pixel outline stays inside
        ' the panel.
        AddRoundedRectangle(g, New Point(1, 1), New Size(Me.pnlProgreso.Width - 2, Me.pnlProgreso.Height - 2))
        e.Graphics.FillPath(brush, g)
        e.Graphics.DrawPath(pen, g)
        AddRoundedRectangle(g, New Point(0, 0), Me.Size)
        brush.Dispose()
        pen.Dispose()
        g.Dispose()


    End Sub

    ''' <summary>
    ''' For a 100x20 size, this adds a 20x20 left half-circle, a top edge from x=10 to x=90, then a
    ''' right half-circle in the square at x=80; CloseFigure adds the bottom edge back to the start.
    ''' </summary>
    Private Sub AddRoundedRectangle(ByVal gp As System.Drawing.Drawing2D.GraphicsPath, ByVal upperLeft As System.Drawing.Point, ByVal size As System.Drawing.Size)


        ' The arc starts at 90° (the bottom) and sweeps 180°, tracing the left half from bottom to
        ' top.
        gp.AddArc(New Rectangle(upperLeft, New Size(size.Height, size.Height)), 90, 180)
        gp.AddLine(New Point(CInt(size.Height / 2), upperLeft.Y), New Point(CInt(size.Width - size.Height / 2), upperLeft.Y))


        ' The arc starts at -90° (the top) and sweeps through 0° to the bottom, forming the right
        ' end.
        gp.AddArc(New Rectangle(New Point(size.Width - size.Height, upperLeft.Y), New Size(size.Height, size.Height)), -90, 180)

        gp.CloseFigure()

    End Sub

End Class
