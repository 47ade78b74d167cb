''' <summary>
''' Gives a menu separator the same IControlVb6 surface as the menu item class. Long colors are
''' converted through ToOle on read and ModGenerales.ColorTranslatorVB6 on write. Font and Enabled
''' are forwarded to the base, and WhatsThisHelpID and Index are kept in fields. Clicks are
''' re-raised as Click_vb6 followed by ClickArray_vb6 with Index. Unlike the menu item, it has no
''' Caption.
''' </summary>
Public Class UnoEEToolStripSeparatorVb6
    Inherits UnoEEToolStripSeparator
    Implements IControlVb6

    ''' <summary>
    ''' Zeroed in the constructor and only read back through WhatsThisHelpID; nothing else here uses
    ''' it.
    ''' </summary>
    Dim prvLngIDAyuda As Long
    Dim prvIntIndex As Short

    Public Event Click_vb6()
    Public Event ClickArray_vb6(ByRef Index As Integer)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        prvLngIDAyuda = 0
        prvIntIndex = 0
        MyBase.HelpContextId = 0
    End Sub

    Public Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor() = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor() = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property Font() As Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Drawing.Font)
            MyBase.Font() = Value
        End Set
    End Property

    Public Overloads Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled() = value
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

    Overloads Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    ''' <summary>
    ''' A Long view over the base HelpContextId, which the constructor resets to 0.
    ''' </summary>
    Overloads Property HelpContextId() As Long
        Get
            Return (MyBase.HelpContextId)
        End Get
        Set(ByVal value As Long)
            MyBase.HelpContextId = value
        End Set
    End Property

    ''' <summary>
    ''' Raised in this order, so Click_vb6 subscribers run before the indexed handlers receive
    ''' Index.
    ''' </summary>
    Private Sub UnoEEToolStripSeparatorVb6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        RaiseEvent Click_vb6()
        RaiseEvent ClickArray_vb6(Me.Index)
    End Sub
End Class
