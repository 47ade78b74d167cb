''' <summary>
''' Shows the picture from pubImgFoto inside the frame FraFoto and lets the user zoom it. On Load
''' the picture is fitted into the frame. The + key or a left click enlarges it by 5 percent, and
''' the - key or a right click shrinks it by 5 percent down to a floor. After each change the frame
''' is resized to the picture and centred, and the scroll bars are shown or hidden. Scrolling moves
''' the whole frame. pubImgFoto must be assigned before the form loads.
''' </summary>
Public Class frmFotoZoom

    Public pubImgFoto As PictureBox
    Private prvlngWidth As Integer
    Private prvlngHeight As Integer

    ''' <summary>
    ''' ASCII codes for Escape, '-' and '+'.
    ''' </summary>
    Private Const intTeclaEsape As Short = 27
    Private Const intTeclaMenos As Short = 45
    Private Const intTeclaMas As Short = 43

    Private Sub frmFotoZoom_KeyPress(eventSender As Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Select Case KeyAscii
            Case intTeclaEsape
                Me.Close()
            Case intTeclaMenos
                ReducirImagen()
            Case intTeclaMas
                AmpliarImagen()
        End Select

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub frmFotoZoom_Load(eventSender As Object, eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' Errors raised inside InicializarFoto are absorbed by this handler's On Error Resume
        ' Next. The rest of the initialization is then skipped without notice.
        InicializarFoto()
    End Sub

    Private Sub AmpliarImagen()
        On Error Resume Next

        ' The maximum is taken from the frame's height before it grows.
        Vertical.Maximum = FraFoto.Height + Vertical.LargeChange - 1
        Image1.Visible = False
        ' Each step multiplies the size by 1.05 and rounds to whole pixels. Example: 400x300
        ' becomes 420x315. The control is hidden during the change so intermediate sizes are not
        ' drawn.
        Image1.Width = Image1.Width * 1.05
        Image1.Height = Image1.Height * 1.05
        FraFoto.Width = Image1.Width
        FraFoto.Height = Image1.Height
        Image1.Refresh()
        CentrarFoto()
        Image1.Visible = True
        VerificaScroll()
    End Sub

    Private Sub ReducirImagen()
        On Error Resume Next

        Horizontal.Maximum = FraFoto.Width + Horizontal.LargeChange - 1
        ' The image shrinks only while the result stays above the fitted starting width divided by
        ' 1.7. Example: with a starting width of 400 the floor is about 235. A width of 250
        ' shrinks to 238, but from 238 the result would be about 227, so the step is refused.
        If (Image1.Width / 1.05 > prvlngWidth / 1.7) Then
            Image1.Visible = False
            Image1.Width = Image1.Width / 1.05
            Image1.Height = Image1.Height / 1.05
            FraFoto.Width = Image1.Width
            FraFoto.Height = Image1.Height
            Image1.Refresh()
            CentrarFoto()
            Image1.Visible = True
            VerificaScroll()
        End If
    End Sub

    Private Sub frmFotoZoom_Resize(eventSender As Object, eventArgs As System.EventArgs) Handles Me.Resize
        CentrarFoto()
        VerificaScroll()
    End Sub

    Private Sub Image1_MouseUp(eventSender As Object, eventArgs As System.Windows.Forms.MouseEventArgs) Handles Image1.MouseUp
        ' MouseButtons.Left (&H100000) divides to 1 and Right (&H200000) divides to 2. The left
        ' button zooms in and the right button zooms out, while other buttons do nothing.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = eventArgs.X
        Dim Y As Single = eventArgs.Y

        Select Case Button
            Case 1
                AmpliarImagen()
            Case 2
                ReducirImagen()
        End Select

    End Sub

    Private Sub CentrarFoto()
        On Error Resume Next

        ' Centred against the form's outer size. Because the zoom steps make the frame the same
        ' size as the image, the image offset inside the frame is 0 after those steps.
        FraFoto.Left = (Me.Width - FraFoto.Width) / 2
        FraFoto.Top = (Me.Height - FraFoto.Height) / 2
        Image1.Top = (FraFoto.Height - Image1.Height) / 2
        Image1.Left = (FraFoto.Width - Image1.Width) / 2
    End Sub

    Private Sub InicializarFoto()
        Dim cantMayor As Integer

        ' cantMayor takes the frame's smaller side.
        If FraFoto.Height >= FraFoto.Width Then
            cantMayor = FraFoto.Width
        Else
            cantMayor = FraFoto.Height
        End If

        Image1.Image = Nothing
        Image1.Visible = False
        Image1.SizeMode = PictureBoxSizeMode.Normal
        ' With SizeMode Normal the control keeps its current size, so the sizing below works on
        ' Image1's control dimensions.
        Image1.Image = pubImgFoto.Image

        ' The first step scales the longer side down to the frame's smaller side. The second step
        ' fits the result into the frame, keeping the ratio. Example: frame 600x400 and control
        ' 800x500 give cantMayor 400. The first step gives 400x250. Then 600/400 = 1.5 is not
        ' greater than 400/250 = 1.6, so the width is fitted, giving 600x375.
        If cantMayor < Image1.Width Or cantMayor < Image1.Height Then


            If Image1.Width / Image1.Height < 1 Then
                Image1.Width = Image1.Width * (cantMayor / Image1.Height)
                Image1.Height = cantMayor
            Else
                Image1.Height = Image1.Height * (cantMayor / Image1.Width)
                Image1.Width = cantMayor
            End If

            If FraFoto.Width / Image1.Width > FraFoto.Height / Image1.Height Then
                Image1.Width = (Image1.Width * FraFoto.Height) / Image1.Height
                Image1.Height = FraFoto.Height
            Else
                Image1.Height = (Image1.Height * FraFoto.Width) / Image1.Width
                Image1.Width = FraFoto.Width
            End If
        End If


        CentrarFoto()
        ' StretchImage is switched on only after sizing, so from here on the picture scales with
        ' every zoom step.
        Image1.SizeMode = PictureBoxSizeMode.StretchImage

        Image1.Visible = True
        ' The fitted size is stored as the baseline for the shrink floor in ReducirImagen.
        prvlngWidth = Image1.Width
        prvlngHeight = Image1.Height

    End Sub

    Private Sub frmFotoZoom_FormClosed(eventSender As Object, eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next

    End Sub

    Private Sub VerificaScroll()
        On Error Resume Next

        ' Horizontal is decided first because the vertical bar's height depends on whether the
        ' horizontal bar is visible. If the computed Value falls outside a bar's range, the error
        ' is skipped and the bar keeps its previous Value.
        If Image1.Width >= Me.Width - 77 Then
            Horizontal.Visible = True
            Horizontal.Top = Me.Height - 56
            Horizontal.Width = Me.Width - 16
            Horizontal.Value = Image1.Width - Me.Width
        Else
            Horizontal.Visible = False
        End If
        If Image1.Height >= Me.Height - 77 Then
            Vertical.Visible = True
            Vertical.Left = Me.Width - 33
            Vertical.Value = Image1.Height - Me.Height
            If Horizontal.Visible = False Then
                Vertical.Height = Me.Height - 39
            Else
                Vertical.Height = Me.Height - 56
            End If
        Else
            Vertical.Visible = False
        End If
    End Sub

    Private Sub Horizontal_Change(ByVal newScrollValue As Integer)
        ' Scroll position p places the frame at -p, so the part of the picture at p comes to the
        ' form's edge.
        FraFoto.Left = 0 - newScrollValue
    End Sub

    Private Sub Horizontal_Scroll_Renamed(ByVal newScrollValue As Integer)
        FraFoto.Left = 0 - newScrollValue
    End Sub

    Private Sub Vertical_Change(ByVal newScrollValue As Integer)
        FraFoto.Top = 0 - newScrollValue
    End Sub

    Private Sub Vertical_Scroll_Renamed(ByVal newScrollValue As Integer)
        FraFoto.Top = 0 - newScrollValue
    End Sub

    Private Sub Horizontal_Scroll(eventSender As Object, eventArgs As System.Windows.Forms.ScrollEventArgs) Handles Horizontal.Scroll
        ' Only dragging and the end of a scroll move the frame. Other event types such as arrow
        ' clicks are ignored here until EndScroll arrives.
        Select Case eventArgs.Type
            Case System.Windows.Forms.ScrollEventType.ThumbTrack
                Horizontal_Scroll_Renamed(eventArgs.NewValue)
            Case System.Windows.Forms.ScrollEventType.EndScroll
                Horizontal_Change(eventArgs.NewValue)
        End Select

    End Sub

    Private Sub Vertical_Scroll(eventSender As Object, eventArgs As System.Windows.Forms.ScrollEventArgs) Handles Vertical.Scroll
        Select Case eventArgs.Type
            Case System.Windows.Forms.ScrollEventType.ThumbTrack
                Vertical_Scroll_Renamed(eventArgs.NewValue)
            Case System.Windows.Forms.ScrollEventType.EndScroll
                Vertical_Change(eventArgs.NewValue)
        End Select

    End Sub
End Class
