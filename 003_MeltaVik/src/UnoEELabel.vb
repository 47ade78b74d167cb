''' <summary>
''' Label whose Estilo value adds drawing on top of its normal painting and turns the background
''' gray while it is pressed. Setting Estilo stores the value and passes the control to
''' EstiloControl, and the Paint and mouse handlers read the stored value afterwards. MouseEnter or
''' MouseDown saves the current background color, MouseDown then paints the label gray, and
''' MouseLeave or MouseUp puts the saved color back. The color must be saved before the gray is
''' applied, or the gray would be the color restored.
''' </summary>
Public Class UnoEELabel
    Inherits System.Windows.Forms.Label
    Private prvHelpContextId As Integer
    Private prvEnumEstilo As clsGeneral.pubEnumEstilo
    ''' <summary>
    ''' True once the current background has been saved, so repeated enter or down events do not
    ''' save the gray press color as the one to restore.
    ''' </summary>
    Private prvBlnEvaluarAparienciaControl As Boolean
    Private prvObjColorFondoActual As Color


    Public Sub New()
        ' Llamada inicial del método
        InitializeComponent()
    End Sub

    Property HelpContextId() As Integer
        Get
            Return Me.prvHelpContextId
        End Get
        Set(ByVal Value As Integer)
            prvHelpContextId = Value
        End Set
    End Property

    Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Return prvEnumEstilo
        End Get
        Set(ByVal Value As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = Value
            EstiloControl(Me, Value)
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' Runs when the base OnPaint raises Paint, so it draws over the text already painted. Teclado
    ''' gets a 3-pixel black border on all four sides of DisplayRectangle. A disabled WINRT label is
    ''' washed out with white at alpha 160 of 255.
    ''' </summary>
    Private Sub UnoEELabel_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If prvEnumEstilo = clsGeneral.pubEnumEstilo.Teclado Then
            System.Windows.Forms.ControlPaint.DrawBorder(e.Graphics, Me.DisplayRectangle, Color.Black, 3, ButtonBorderStyle.Solid, Color.Black, 3, ButtonBorderStyle.Solid, Color.Black, 3, ButtonBorderStyle.Solid, Color.Black, 3, ButtonBorderStyle.Solid)
        ElseIf prvEnumEstilo = clsGeneral.pubEnumEstilo.WINRT Then
            If Not Me.Enabled Then
                Using objBrush As New SolidBrush(Color.FromArgb(160, 255, 255, 255))
                    e.Graphics.FillRectangle(objBrush, e.ClipRectangle)
                End Using
            End If
        End If
    End Sub

    Private Sub UnoEELabel_MouseEnter(sender As Object, e As System.EventArgs) Handles Me.MouseEnter
        If Me.Estilo = clsGeneral.pubEnumEstilo.Teclado Or Me.Estilo = clsGeneral.pubEnumEstilo.WINRT Then
            If Not prvBlnEvaluarAparienciaControl Then
                prvBlnEvaluarAparienciaControl = True
                prvObjColorFondoActual = Me.BackColor

            End If
        End If
    End Sub

    ''' <summary>
    ''' In Teclado style every background change clears the saved flag, including the gray set by
    ''' MouseDown and the restore. The next enter or press then saves whatever color is current at
    ''' that moment.
    ''' </summary>
    Private Sub UnoEELabel_BackColorChanged(sender As Object, e As System.EventArgs) Handles Me.BackColorChanged
        If Me.Estilo = clsGeneral.pubEnumEstilo.Teclado Then
            prvBlnEvaluarAparienciaControl = False
        End If
    End Sub

    Private Sub UnoEELabel_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If Me.Estilo = clsGeneral.pubEnumEstilo.Teclado Or Me.Estilo = clsGeneral.pubEnumEstilo.WINRT Then
            If Not prvBlnEvaluarAparienciaControl Then
                prvBlnEvaluarAparienciaControl = True
                prvObjColorFondoActual = Me.BackColor
            End If
            Me.BackColor = Color.Gray
        End If
    End Sub

    Private Sub UnoEELabel_MouseLeave(sender As Object, e As System.EventArgs) Handles Me.MouseLeave
        If Me.Estilo = clsGeneral.pubEnumEstilo.Teclado Or Me.Estilo = clsGeneral.pubEnumEstilo.WINRT Then
            RestaurarAparienciaControl()
        End If
    End Sub

    Private Sub UnoEELabel_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If Me.Estilo = clsGeneral.pubEnumEstilo.Teclado Or Me.Estilo = clsGeneral.pubEnumEstilo.WINRT Then
            RestaurarAparienciaControl()
        End If
    End Sub

    Private Sub RestaurarAparienciaControl()
        Me.BackColor = prvObjColorFondoActual
    End Sub


End Class
