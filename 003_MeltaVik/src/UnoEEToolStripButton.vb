' Tool strip button that keeps several text and number values for callers and repaints its label
' when disabled. Its Estilo property only stores the value.
Imports System.ComponentModel

Public Class UnoEEToolStripButton
    Inherits System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' The text fields start as empty strings, so their getters return String.Empty before any
    ''' value is set.
    ''' </summary>
    Private prvStrCategory As String = String.Empty
    Private prvStrTecla As String = String.Empty
    Private prvStrIdPadre As String = String.Empty
    Private prvStrIdBoton As String = String.Empty
    Private prvHelpContextId As Integer
    Private prvEnumEstilo As clsGeneral.pubEnumEstilo

    ''' <summary>
    ''' When the button is disabled, the base painting is followed by a second pass that draws the
    ''' text with DrawStringDisabled in near-white, aligned to the bottom and centered. The bottom
    ''' edge is raised 9 pixels for one-line text and 3 pixels when the text contains a carriage
    ''' return. With a clip height of 40, the text rests on 31 or on 37.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If Not Me.Enabled Then
            Dim rect As Rectangle = e.ClipRectangle
            If Me.Text.Contains(vbCr) Then
                rect.Height = rect.Height - 3
            Else
                rect.Height = rect.Height - 9
            End If
            ControlPaint.DrawStringDisabled(e.Graphics, Me.Text, Me.Font, Color.FromArgb(248, 248, 248), rect, TextFormatFlags.Bottom Or TextFormatFlags.HorizontalCenter)
        End If
    End Sub

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Property Category() As String
        Get
            Return Me.prvStrCategory
        End Get
        Set(ByVal Value As String)
            Me.prvStrCategory = Value

        End Set
    End Property

    Property Tecla() As String
        Get
            Return Me.prvStrTecla
        End Get
        Set(ByVal Value As String)
            Me.prvStrTecla = Value
        End Set
    End Property


    Property IDBoton() As String
        Get
            Return Me.prvStrIdPadre
        End Get
        Set(ByVal Value As String)
            Me.prvStrIdPadre = Value
        End Set
    End Property

    Property IDlistado() As String
        Get
            Return Me.prvStrIdBoton
        End Get
        Set(ByVal Value As String)
            Me.prvStrIdBoton = Value
        End Set
    End Property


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
        End Set
    End Property
End Class
