' A label that changes its look by style. In Teclado it draws a thick black frame, in WINRT it
' fades when disabled, and in both styles it turns gray while pressed. The mouse handlers share a
' saved background color and a flag. Entering or pressing saves the color once, pressing paints
' the label gray, and releasing or leaving puts the saved color back.
Option Explicit On
Option Strict On


Public Class UnoEELabelDX

    Dim prvHelpContextId As Integer
    Public Property HelpContextId As Integer
        Get
            Return prvHelpContextId
        End Get
        Set(value As Integer)
            prvHelpContextId = value
        End Set
    End Property
        'Definicion de la propiedad propiedad Estilo
    Dim prvEnumEstilo As clsGeneral.pubEnumEstilo
    Public Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Return prvEnumEstilo
        End Get
        Set(ByVal Value As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = Value
            EstiloControl(Me, Value)

        End Set
    End Property
	''' <summary>
	''' Only calls the base, which raises Paint, so the handler below draws on top of the label's
	''' own painting.
	''' </summary>
	Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
		MyBase.OnPaint(e)
	End Sub

    Private Sub UnoEELabelDX_Paint(sender As Object, e As Windows.Forms.PaintEventArgs) Handles Me.Paint

        '''' La siguiente logica se utiliza para implementar el estilo WinRT.
        If prvEnumEstilo = clsGeneral.pubEnumEstilo.Teclado Then

            ' Draws a 3-pixel solid black line on each of the four sides of DisplayRectangle.
            ControlPaint.DrawBorder(e.Graphics, DisplayRectangle, Color.Black, 3, _
            ButtonBorderStyle.Solid, Color.Black, 3, ButtonBorderStyle.Solid, _
            Color.Black, 3, ButtonBorderStyle.Solid, Color.Black, 3, _
            ButtonBorderStyle.Solid)

        ElseIf prvEnumEstilo = clsGeneral.pubEnumEstilo.WINRT Then

            If Not Enabled Then
                ' Alpha 160 of 255 lays a mostly opaque white wash over the repainted area, so a
                ' disabled label looks faded.
                Using B As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                    e.Graphics.FillRectangle(B, e.ClipRectangle)
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Set once BackColor has been saved, so a second enter or press cannot save the gray press
    ''' color as the one to restore.
    ''' </summary>
    Dim prvBlnEvaluarAparienciaControl As Boolean
    Dim prvObjColorFondoActual As Color
    Private Sub UnoEELabelDX_MouseEnter(sender As Object, e As System.EventArgs) Handles Me.MouseEnter
        If Estilo = clsGeneral.pubEnumEstilo.Teclado Or _
        Estilo = clsGeneral.pubEnumEstilo.WINRT Then
            If prvBlnEvaluarAparienciaControl = False Then
                prvBlnEvaluarAparienciaControl = True
                prvObjColorFondoActual = BackColor
            End If
        End If
    End Sub

    Private Sub UnoEELabelDX_BackColorChanged(sender As Object, e As System.EventArgs) Handles Me.BackColorChanged
        ' In Teclado every BackColor change, including the gray press and the restore, clears the
        ' flag. The next enter or press then saves whatever color is current at that moment.
        If Estilo = clsGeneral.pubEnumEstilo.Teclado Then prvBlnEvaluarAparienciaControl = False
    End Sub

    Private Sub UnoEELabelDX_MouseDown(sender As Object, e As Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If Estilo = clsGeneral.pubEnumEstilo.Teclado Or _
        Estilo = clsGeneral.pubEnumEstilo.WINRT Then
            If prvBlnEvaluarAparienciaControl = False Then
                prvBlnEvaluarAparienciaControl = True
                prvObjColorFondoActual = BackColor
            End If
            BackColor = Color.Gray
        End If
    End Sub

    Private Sub UnoEELabelDX_MouseLeave(sender As Object, e As System.EventArgs) Handles Me.MouseLeave
        If Estilo = clsGeneral.pubEnumEstilo.Teclado Or _
        Estilo = clsGeneral.pubEnumEstilo.WINRT Then
            RestaurarAparienciaControl()
        End If
    End Sub

    Private Sub UnoEELabelDX_MouseUp(sender As Object, e As Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If Estilo = clsGeneral.pubEnumEstilo.Teclado Or _
        Estilo = clsGeneral.pubEnumEstilo.WINRT Then
            RestaurarAparienciaControl()
        End If
    End Sub

    ''' <summary>
    ''' Restores the last saved color; if none was saved yet, the field still holds the default
    ''' Color value.
    ''' </summary>
    Private Sub RestaurarAparienciaControl()
        BackColor = prvObjColorFondoActual
    End Sub
End Class
