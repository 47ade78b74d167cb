' A tab page that adds VB6-style properties on top of UnoEETabPageDX. Colors go in and out as OLE
' color integers, and the header font is applied to every header state. Visible, WhatsThisHelpID,
' Index and the tooltip text are plain stored values that this class never passes on to the base
' page.
Imports System.ComponentModel

Public Class UnoEETabPageDXVb6
    Inherits UnoEETabPageDX
    Implements IControlVb6

    ''' <summary>
    ''' Backs Visible. It starts as False and is read or written only through that property.
    ''' </summary>
    Private prvBlnVisible As Boolean
    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short
    Private prvStrTooltip As String

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' Inicializa por defecto el identificador de ayuda y el Index de la ficha. [ABSTRACTO]
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")> _
    Public Sub New()
        InitializeComponent()
        prvLngIDAyuda = 0
        prvIntIndex = 0
        ' Goes through the Overloads HelpContextId below, so the base page's value is the one set.
        Me.HelpContextId = 0
    End Sub

    ''' <summary>
    ''' Establece o retorna si UnoEETabPageDXVb6 es transparente (False) o si se visualiza (True). [ABSTRACTO]
    ''' </summary>
    ''' <remarks>
    ''' <example>
    ''' | Resultado Esperado: Retorna si UnoEETabPageDXVb6 es visible (True) o invisible (False)|
    ''' </example>
    ''' </remarks>
    Public Overloads Property Visible As Boolean
        Get
            ' Returns the stored flag, not the base control's own visibility.
            Return prvBlnVisible
        End Get
        Set(value As Boolean)
            prvBlnVisible = value
        End Set
    End Property

    Public Shadows Property BackColor As Long Implements IControlVb6.BackColor
        Get
            ' ToOle turns the base Color into the integer form the VB6-style callers use. The
            ' setter reverses it through ColorTranslatorVB6.
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property Font As Font Implements IControlVb6.Font
        Get
            ' Only the normal header font is read back, while the setter writes the same font to
            ' all four header states.
            Return MyBase.Appearance.Header.Font
        End Get
        Set(Value As Font)
            MyBase.Appearance.Header.Font = Value
            ' Each state's UseFont flag is switched on so that the assigned font takes effect for
            ' that state.
            MyBase.Appearance.Header.Options.UseFont = True

            MyBase.Appearance.HeaderActive.Font = Value
            MyBase.Appearance.HeaderActive.Options.UseFont = True

            MyBase.Appearance.HeaderDisabled.Font = Value
            MyBase.Appearance.HeaderDisabled.Options.UseFont = True

            MyBase.Appearance.HeaderHotTracked.Font = Value
            MyBase.Appearance.HeaderHotTracked.Options.UseFont = True
        End Set
    End Property

    Public Overloads Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from HelpContextId, and nothing here links the two.
    ''' </summary>
    Public Property WhatsThisHelpID As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    ''' <summary>
    ''' A caller-assigned number, separate from TabIndex and not tied to the page's position.
    ''' </summary>
    Public Property Index As Short
        Get
            Return prvIntIndex
        End Get
        Set(value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Overloads Property HelpContextId As Long
        Get
            Return MyBase.HelpContextId
        End Get
        Set(value As Long)
            MyBase.HelpContextId = value
        End Set
    End Property
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property ToolTipText(Optional pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(value As String)
            ' Both branches store the text. Only when a tooltip component is given is it also
            ' attached to this page.
            If pToolTip IsNot Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                prvStrTooltip = value
            End If
        End Set
    End Property
End Class
