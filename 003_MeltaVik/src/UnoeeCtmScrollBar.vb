Imports System.ComponentModel

''' <summary>
''' Barra de desplazamiento vertical dibujada con imágenes: flecha arriba y abajo, y un cursor
''' (thumb) armado con las imágenes superior, tramo superior, medio, tramo inferior e inferior.
''' El usuario lleva el valor de Minimum a Maximum - LargeChange (el cursor al final); Scroll se
''' dispara sólo por acción del usuario.
''' </summary>
Public Class UnoeeCtmScrollBar
    Inherits System.Windows.Forms.Control

    ''' <summary>
    ''' Raised only from AsignarValor when the change comes from the mouse, so setting Value,
    ''' Minimum or Maximum in code never raises it.
    ''' </summary>
    Public Event Scroll(ByVal sender As Object, ByVal e As System.EventArgs)

    Dim prvIntMinimo As Integer = 0
    Dim prvIntMaximo As Integer = 100
    Dim prvIntValor As Integer = 0
    Dim prvIntCambioGrande As Integer = 10
    ''' <summary>
    ''' -1 means no drag is in progress. OnMouseDown stores the press Y here when the thumb is hit,
    ''' OnMouseMove drags only while it is 0 or more, and OnMouseUp resets it.
    ''' </summary>
    Dim prvIntArrastreY As Integer = -1
    ''' <summary>
    ''' The value when the drag began. Each move is applied relative to it rather than added up step
    ''' by step, so rounding does not build up during a long drag.
    ''' </summary>
    Dim prvIntArrastreValor As Integer

    ''' <summary>
    ''' UserPaint with AllPaintingInWmPaint and OptimizedDoubleBuffer lets OnPaint draw everything
    ''' from a back buffer. ResizeRedraw repaints on every resize because the arrow and thumb
    ''' geometry depends on Height.
    ''' </summary>
    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
    End Sub

#Region "Propiedades"
    Public Property ChannelColor As Color = SystemColors.Control
    Public Property UpArrowImage As Image
    Public Property DownArrowImage As Image
    Public Property ThumbTopImage As Image
    Public Property ThumbTopSpanImage As Image
    Public Property ThumbMiddleImage As Image
    Public Property ThumbBottomSpanImage As Image
    Public Property ThumbBottomImage As Image
    ''' <summary>
    ''' Step used for clicks on the arrow areas; LargeChange is the step for clicks in the channel.
    ''' </summary>
    Public Property SmallChange As Integer = 1

    Public Property Minimum As Integer
        Get
            Return prvIntMinimo
        End Get
        Set(ByVal value As Integer)
            prvIntMinimo = value
            ' Raising Minimum above Maximum pulls Maximum up with it, so Minimum <= Maximum always
            ' holds.
            If prvIntMaximo < value Then prvIntMaximo = value
            ' Reclamps the current value against Maximum itself, not the user ceiling, and raises
            ' no Scroll.
            AsignarValor(prvIntValor, False)
        End Set
    End Property

    Public Property Maximum As Integer
        Get
            Return prvIntMaximo
        End Get
        Set(ByVal value As Integer)
            prvIntMaximo = value
            ' Lowering Maximum below Minimum pulls Minimum down with it.
            If prvIntMinimo > value Then prvIntMinimo = value
            AsignarValor(prvIntValor, False)
        End Set
    End Property

    Public Property LargeChange As Integer
        Get
            Return prvIntCambioGrande
        End Get
        Set(ByVal value As Integer)
            ' Negative sizes become 0. The value is not reclamped here, only repainted.
            prvIntCambioGrande = Math.Max(0, value)
            Invalidate()
        End Set
    End Property

    Public Property Value As Integer
        Get
            Return prvIntValor
        End Get
        Set(ByVal value As Integer)
            ' Code may set any value up to Maximum, beyond the mouse ceiling of Maximum -
            ' LargeChange; CalcularCursor then draws the thumb at the bottom end.
            If value < prvIntMinimo OrElse value > prvIntMaximo Then Throw New ArgumentOutOfRangeException("Value")
            prvIntValor = value
            Invalidate()
        End Set
    End Property
#End Region

#Region "Geometría"
    Private ReadOnly Property AltoFlecha(ByVal pvImgFlecha As Image) As Integer
        Get
            ' Without an image the arrow area is a square as tall as the control is wide.
            Return If(pvImgFlecha Is Nothing, Width, pvImgFlecha.Height)
        End Get
    End Property

    Private ReadOnly Property ValorMaximoUsuario As Integer
        Get
            ' Highest value reachable by mouse. With Minimum 0, Maximum 100 and LargeChange 10 it
            ' is 90; if LargeChange exceeds the range it falls back to Minimum.
            Return Math.Max(prvIntMinimo, prvIntMaximo - prvIntCambioGrande)
        End Get
    End Property

    ''' <summary>
    ''' Canal entre las flechas y el cursor dentro de él, proporcional a LargeChange.
    ''' </summary>
    Private Sub CalcularCursor(ByRef prIntCanalY As Integer, ByRef prIntCanalAlto As Integer, ByRef prIntCursorY As Integer, ByRef prIntCursorAlto As Integer)
        prIntCanalY = AltoFlecha(UpArrowImage)
        ' Kept at 0 or more when the arrows are taller than the control.
        prIntCanalAlto = Math.Max(0, Height - prIntCanalY - AltoFlecha(DownArrowImage))
        Dim intRango As Integer = prvIntMaximo - prvIntMinimo
        ' Thumb height is channel × LargeChange / range, capped at the full channel. For example,
        ' channel 200, range 100 and LargeChange 10 give 20. An empty range fills the channel.
        prIntCursorAlto = If(intRango <= 0, prIntCanalAlto, CInt(prIntCanalAlto * Math.Min(1.0, prvIntCambioGrande / intRango)))
        ' Enforces a 16-pixel minimum thumb unless the channel itself is shorter, and never
        ' exceeds the channel.
        prIntCursorAlto = Math.Min(prIntCanalAlto, Math.Max(prIntCursorAlto, Math.Min(prIntCanalAlto, 16)))
        Dim intPasos As Integer = ValorMaximoUsuario - prvIntMinimo
        ' Top of thumb = channel top + free pixels × (value - Minimum) / mouse steps. With channel
        ' top 17, channel 200, thumb 20 and value 45 in 0..90, the result is 17 + 180 × 45 / 90 =
        ' 107.
        prIntCursorY = prIntCanalY + If(intPasos <= 0, 0, CInt((prIntCanalAlto - prIntCursorAlto) * (Math.Min(prvIntValor, ValorMaximoUsuario) - prvIntMinimo) / intPasos))
    End Sub
#End Region

#Region "Dibujo"
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim intCanalY, intCanalAlto, intCursorY, intCursorAlto As Integer
        CalcularCursor(intCanalY, intCanalAlto, intCursorY, intCursorAlto)
        Using objBrocha As New SolidBrush(ChannelColor)
            ' The channel colour covers the whole control first; the arrows and thumb are drawn
            ' over it.
            e.Graphics.FillRectangle(objBrocha, ClientRectangle)
        End Using
        DibujarImagen(e.Graphics, UpArrowImage, 0, AltoFlecha(UpArrowImage))
        DibujarImagen(e.Graphics, DownArrowImage, Height - AltoFlecha(DownArrowImage), AltoFlecha(DownArrowImage))

        ' Cursor: extremos con su alto propio, tramos estirados y la imagen media centrada.
        Dim intArriba As Integer = If(ThumbTopImage Is Nothing, 0, Math.Min(ThumbTopImage.Height, intCursorAlto \ 2))
        ' Each end cap is limited to half the thumb so the top and bottom caps never overlap.
        Dim intAbajo As Integer = If(ThumbBottomImage Is Nothing, 0, Math.Min(ThumbBottomImage.Height, intCursorAlto \ 2))
        ' The middle image gets what the caps leave, at most its own height.
        Dim intMedio As Integer = If(ThumbMiddleImage Is Nothing, 0, Math.Min(ThumbMiddleImage.Height, intCursorAlto - intArriba - intAbajo))
        ' The remaining height is split between the two spans; any odd pixel is taken by the
        ' bottom span on the draw below.
        Dim intTramo As Integer = (intCursorAlto - intArriba - intAbajo - intMedio) \ 2
        ' With no top, middle or bottom image, a plain dark bar inset one pixel on each side is
        ' drawn, and any span images are ignored.
        If ThumbTopImage Is Nothing AndAlso ThumbMiddleImage Is Nothing AndAlso ThumbBottomImage Is Nothing Then
            e.Graphics.FillRectangle(SystemBrushes.ControlDark, 1, intCursorY, Width - 2, intCursorAlto)
            Return
        End If
        Dim intY As Integer = intCursorY
        DibujarImagen(e.Graphics, ThumbTopImage, intY, intArriba) : intY += intArriba
        DibujarImagen(e.Graphics, ThumbTopSpanImage, intY, intTramo) : intY += intTramo
        DibujarImagen(e.Graphics, ThumbMiddleImage, intY, intMedio) : intY += intMedio
        ' The bottom span stretches down to where the bottom cap starts, absorbing any rounding
        ' remainder.
        DibujarImagen(e.Graphics, ThumbBottomSpanImage, intY, intCursorY + intCursorAlto - intAbajo - intY)
        DibujarImagen(e.Graphics, ThumbBottomImage, intCursorY + intCursorAlto - intAbajo, intAbajo)
    End Sub

    Private Sub DibujarImagen(ByVal pvObjGraficos As Graphics, ByVal pvImgImagen As Image, ByVal pvIntY As Integer, ByVal pvIntAlto As Integer)
        ' Every image is stretched to the full control width and the given height. Zero or
        ' negative heights are skipped.
        If pvImgImagen IsNot Nothing AndAlso pvIntAlto > 0 Then pvObjGraficos.DrawImage(pvImgImagen, 0, pvIntY, Width, pvIntAlto)
    End Sub
#End Region

#Region "Mouse"
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button <> MouseButtons.Left Then Exit Sub
        Dim intCanalY, intCanalAlto, intCursorY, intCursorAlto As Integer
        CalcularCursor(intCanalY, intCanalAlto, intCursorY, intCursorAlto)
        ' Hit order: up-arrow area, down-arrow area, channel above the thumb, channel below it,
        ' otherwise the thumb itself.
        If e.Y < intCanalY Then
            ' Passing True clamps to the mouse ceiling and raises Scroll if the value changes.
            AsignarValor(prvIntValor - SmallChange, True)
        ElseIf e.Y >= intCanalY + intCanalAlto Then
            AsignarValor(prvIntValor + SmallChange, True)
        ElseIf e.Y < intCursorY Then
            AsignarValor(prvIntValor - prvIntCambioGrande, True)
        ElseIf e.Y >= intCursorY + intCursorAlto Then
            AsignarValor(prvIntValor + prvIntCambioGrande, True)
        Else
            ' Only a press on the thumb starts a drag.
            prvIntArrastreY = e.Y
            prvIntArrastreValor = prvIntValor
        End If
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If prvIntArrastreY < 0 Then Exit Sub
        Dim intCanalY, intCanalAlto, intCursorY, intCursorAlto As Integer
        CalcularCursor(intCanalY, intCanalAlto, intCursorY, intCursorAlto)
        Dim intLibre As Integer = intCanalAlto - intCursorAlto
        ' The pixel offset is scaled by mouse steps per free pixel. With 180 free pixels and 90
        ' steps, dragging 30 pixels down adds 15. If the thumb fills the channel, nothing moves.
        If intLibre > 0 Then AsignarValor(prvIntArrastreValor + CInt((e.Y - prvIntArrastreY) * (ValorMaximoUsuario - prvIntMinimo) / intLibre), True)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' Any button release ends the drag.
        prvIntArrastreY = -1
    End Sub

    ''' <summary>
    ''' Ajusta el valor al rango; por acción del usuario lo limita al último valor que muestra una
    ''' página completa y dispara Scroll cuando cambia.
    ''' </summary>
    Private Sub AsignarValor(ByVal pvIntValor As Integer, ByVal pvBlnUsuario As Boolean)
        ' A mouse request of 95 with Maximum 100 and LargeChange 10 becomes 90; code requests are
        ' clamped only to Maximum.
        Dim intValor As Integer = Math.Max(prvIntMinimo, Math.Min(pvIntValor, If(pvBlnUsuario, ValorMaximoUsuario, prvIntMaximo)))
        ' An unchanged value still repaints, as after a range change, but raises no event.
        If intValor = prvIntValor Then Invalidate() : Exit Sub
        prvIntValor = intValor
        Invalidate()
        If pvBlnUsuario Then RaiseEvent Scroll(Me, EventArgs.Empty)
    End Sub
#End Region
End Class
