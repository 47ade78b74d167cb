Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Windows.Forms


''' <summary>
''' Everything is drawn onto an off-screen bitmap sized to the control at construction; only
''' Actualizar puts it on screen. If the control is later resized, the bitmap keeps its old size.
''' </summary>
Public Class Grafico
    Implements IDisposable

    Private bb As System.Drawing.Graphics 'For the main graphics object to draw on
    Private ImgBuffer As System.Drawing.Bitmap  'For the imaginary buffer screen
    Private GraficoBuffer As System.Drawing.Graphics   'For the graphics object to draw on the imaginary off-screen buffer
    Private ColorFondo As Color   'We keep the background color here so we use it to clear the background when "erasing"

    Public Sub New(ByVal controlADibujar As Control)
        bb = controlADibujar.CreateGraphics
        ImgBuffer = New Bitmap(controlADibujar.Width, controlADibujar.Height)
        GraficoBuffer = Graphics.FromImage(ImgBuffer)
        ColorFondo = controlADibujar.BackColor
    End Sub

    ''' <summary>
    ''' Clears the bitmap only; the screen changes on the next Actualizar.
    ''' </summary>
    Public Sub Borrar()
        GraficoBuffer.Clear(ColorFondo)
    End Sub

    Public Sub DibujarLinea(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer, ByVal grosor As Integer, ByVal color As Color)
        Dim pincel As Pen = New Pen(color, grosor)
        GraficoBuffer.DrawLine(pincel, x1, y1, x2, y2)
        pincel.Dispose()
    End Sub


    Public Sub DibujarRectangulo(ByVal x As Integer, ByVal y As Integer, ByVal ancho As Integer, ByVal alto As Integer, ByVal color As Color)
        Dim brocha As SolidBrush = New SolidBrush(color)
        GraficoBuffer.FillRectangle(brocha, x, y, ancho, alto)
        brocha.Dispose()
    End Sub


    Public Sub Escribir(ByVal Texto As String, ByVal x As Integer, ByVal y As Integer, ByVal tamano As Integer, ByVal color As Color)
        ' tamano is in pixels, not points.
        Dim font As Font = New Font("Arial", tamano, GraphicsUnit.Pixel)
        Dim br As SolidBrush = New SolidBrush(color)
        GraficoBuffer.DrawString(Texto, font, br, x, y)
        br.Dispose()
        font.Dispose()
    End Sub

    Public Sub Actualizar()
        ' The whole bitmap is copied at 0,0, so each call repaints the full control area it
        ' covers.
        bb.DrawImage(ImgBuffer, 0, 0)
    End Sub

    ''' <summary>
    ''' The bitmap's Graphics is disposed before the bitmap it draws on. Afterwards every field is
    ''' Nothing, so any further call fails.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        bb.Dispose()
        GraficoBuffer.Dispose()
        ImgBuffer.Dispose()
        bb = Nothing
        GraficoBuffer = Nothing
        ImgBuffer = Nothing
    End Sub

End Class
