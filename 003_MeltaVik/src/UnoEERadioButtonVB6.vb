' Gives a checkable Windows Forms control the properties and events of its VB6 equivalent. Colors
' are exchanged as OLE color integers, positions and sizes in twips through shared conversion
' helpers, Caption maps to Text and Value maps to Checked. A user click and setting Value from
' False to True both go through DispararClickEvent. That method asks GenerarEventoControl whether
' to raise Click_vb6 and then ClickArray_vb6 with the control's Index. Visible keeps its own copy
' of the assigned value in prvblnVisible and reads it back through a shared helper.
Imports System.ComponentModel

Public Class UnoEERadioButtonVb6
    Implements IControlVb6

    ''' <summary>
    ''' Backing store for WhatsThisHelpID; this class only stores and returns it.
    ''' </summary>
    Dim prvLngIDAyuda As Long
    ''' <summary>
    ''' Position of this control within a VB6-style control array; DispararClickEvent passes it to
    ''' ClickArray_vb6 handlers.
    ''' </summary>
    Dim prvIntIndex As Short
    ''' <summary>
    ''' Last value assigned through Visible; it starts True to agree with the DefaultValue attribute
    ''' on that property.
    ''' </summary>
    Dim prvblnVisible As Boolean = True
    Dim prvStrTooltip As String

    Public Shadows Event Click_vb6() 'Hay que usar Shadows porque hay que sobreescribir el comportamiento del evento
    Public Event ClickArray_vb6(ByRef Index As Integer)
    Public Event GotFocus_vb6()

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        Me.prvLngIDAyuda = 0
        Me.prvIntIndex = 0
        ' Goes through the shadowed HelpContextId, so the value reaches MyBase.HelpContextId.
        Me.HelpContextId = 0
    End Sub

    Public Shadows Property Value As Boolean
        Get
            Return Me.Checked
        End Get
        Set(ByVal Value As Boolean)
            ' The old state is kept so that a click is raised only on a False to True change.
            ' Setting True while already checked raises nothing, and setting False never raises.
            Dim esValorAntiguoChecked = Me.Checked

            If Value Then
                Me.Checked = Value

                If esValorAntiguoChecked <> Value Then
                    DispararClickEvent()
                End If
            Else
                Me.Checked = Value
            End If

        End Set
    End Property

    Public Shadows Property BackColor As Long Implements IControlVb6.BackColor
        Get
            ' ToOle gives the VB6 integer color, for example Color.Red reads as 255.
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.BackColor = ColorTranslatorVB6(Value)
        End Set
    End Property

    Public Shadows Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(Value)
        End Set
    End Property

    Public Shadows Property Font As System.Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

    Public Shadows Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property

    'Descripción: Funciona como el Tag de VB6, proporciona el valor que el contro escribirá en la ayuda de pregunta
    'Tipo 1 WhatsThisHelpID()
    Public Shadows Property WhatsThisHelpID As Long
        Get
            Return Me.prvLngIDAyuda
        End Get
        Set(Value As Long)
            Me.prvLngIDAyuda = Value
        End Set
    End Property

    'Descripción: Determina el valor de una matriz de controles
    'Tipo 1 Index()
    Public Shadows Property Index As Short
        Get
            Return Me.prvIntIndex
        End Get
        Set(ByVal value As Short)
            Me.prvIntIndex = value
        End Set
    End Property

    'Descripción: Devuelve o establece el número entero único que identifica al objeto dentro del sistema de Ayuda (archivo .hlp). 
    'Tipo 1 HelpContextId()
    Public Shadows Property HelpContextId As Long
        Get
            Return MyBase.HelpContextId
        End Get
        Set(ByVal value As Long)
            MyBase.HelpContextId = value
        End Set
    End Property

    'Descripción: Devuelve o establece el texto mostrado cuando el mouse está sobre el control
    'Tipo 3 ToolTip()
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property ToolTipText(Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        Get
            ' The getter ignores pToolTip and always returns the stored text.
            Return Me.prvStrTooltip
        End Get
        Set(ByVal value As String)
            ' The text is always stored, but it is shown on hover only when a tooltip component is
            ' passed in.
            If pToolTip IsNot Nothing Then
                Me.prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                Me.prvStrTooltip = value
            End If
        End Set
    End Property

    Public Property Caption As String
        Get
            Return Me.Text
        End Get
        Set(value As String)
            Me.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Handles the base Click, so a mouse click reaches the VB6 events through the same gate as
    ''' Value.
    ''' </summary>
    Private Sub UnoEERadioButtonVb6_Click(sender As Object, e As EventArgs) Handles Me.Click
        DispararClickEvent()
    End Sub

    Private Sub UnoEERadioButtonVb6_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        RaiseEvent GotFocus_vb6()
    End Sub

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property WidthVb6 As Single
        Get
            ' Reads pixels and converts them to twips. The setter also passes the property kind
            ' and the current width to the conversion helper.
            Return PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(Value As Single)
            Me.Width = TwipsToPixelsXVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property HeightVb6 As Single
        Get
            Return PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(Value As Single)
            Me.Height = TwipsToPixelsYVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property LeftVb6 As Single
        Get
            Return PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(Value As Single)
            ' Unlike Width and Height, a position gives no property kind and passes 0 as the
            ' current size.
            Me.Left = TwipsToPixelsXVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property TopVb6 As Single
        Get
            ' Top goes through the general property helpers rather than the direct twips
            ' conversion used by Left.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(Value As Single)
            Me.Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property

    <DefaultValue(True)>
    Public Shadows Property Visible As Boolean
        Get
            ' Passes the stored flag instead of MyBase.Visible, which in Windows Forms reads False
            ' while any parent is hidden.
            Return CBool(DeducirPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadVisible, prvblnVisible))
        End Get
        Set(Value As Boolean)
            ' The flag is stored first, so Visible still reflects this assignment even when the
            ' base reports otherwise.
            Me.prvblnVisible = Value
            MyBase.Visible = Value
        End Set
    End Property

    Private Sub DispararClickEvent()
        ' Both events are raised only when GenerarEventoControl returns True, Click_vb6 first and
        ' then ClickArray_vb6 with the current Index.
        If GenerarEventoControl(Me) Then
            RaiseEvent Click_vb6()
            RaiseEvent ClickArray_vb6(Me.Index)
        End If
    End Sub
End Class
