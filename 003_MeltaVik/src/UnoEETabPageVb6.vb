''' <summary>
''' Tab page with the VB6 property shapes: colours as OLE values in a Long, plus Index and help IDs.
''' </summary>
Public Class UnoEETabPageVb6

    Private prvBlnVisible As Boolean 'Variable que utiliza la propiedad Visible
    Private prvLngIDAyuda As Long 'Variable que utiliza la propiedad WhatsThisHelpID
    Private prvIntIndex As Short 'Variable que utiliza la propiedad Index

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Inicializa las propiedades
        prvLngIDAyuda = 0
        prvIntIndex = 0
        ' This goes through the shadowed HelpContextId below, so the base control also receives 0.
        HelpContextId = 0

    End Sub

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

#Region " Propiedades "

    'Vamos a crear un TabControl Puro (InkTabstrip)
    'The new sdk says:
    'Note  Do not construct classes that derive from this class with a visible base class using the new keyword.
    'http://msdn.microsoft.com/en-us/library/fyhxc6d0.aspx
    Public Shadows Property Visible() As Boolean
        Get
            Return prvBlnVisible
        End Get
        Set(ByVal value As Boolean)
            ' Only the field changes; the base Visible is never set, so the page keeps its current
            ' visibility.
            prvBlnVisible = value
        End Set
    End Property

    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' ToOle packs the colour as 0x00BBGGRR, so pure red reads back as 255; the Integer
            ' result widens to Long.
            Return Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property Font() As Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Shadows Property HelpContextId() As Long
        Get
            Return MyBase.HelpContextId
        End Get
        Set(ByVal value As Long)
            ' CInt throws OverflowException for values outside the Integer range, which the Long
            ' parameter allows.
            MyBase.HelpContextId = CInt(value)
        End Set
    End Property

#End Region

End Class
