Imports System.Windows.Forms
Imports System.ComponentModel
Imports UnoEEDatos

''' <summary>
''' Rich text box with VB6-style members: twip sizes, OLE colour numbers, legacy KeyPress and
''' LostFocus events, and selection helpers.
''' </summary>
Public Class UnoEERichTextBoxVb6
    Implements IControlVb6

    ''' <summary>
    ''' Held as Integer although HelpContextId is Long, so assigning a value outside the Integer
    ''' range throws OverflowException. Unlike the radio button, the value never reaches the base
    ''' control.
    ''' </summary>
    Dim prvHelpContextId As Integer
    Dim prvLngIDAyuda As Long
    Dim prvIntIndex As Short
    Dim prvStrTooltip As String

    Public Shadows Event KeyPress_vb6(ByRef KeyAscii As Integer)
    Public Shadows Event LostFocus_vb6()

    <DebuggerNonUserCode()>
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' MyClass.New runs this class's parameterless constructor, so InitializeComponent has run
        ' before the control joins the container. A Nothing container is ignored.
        MyClass.New()

        If (container IsNot Nothing) Then
            container.Add(Me)
        End If
    End Sub

    <DebuggerNonUserCode()>
    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Public Shadows Property BackColor As Long Implements IControlVb6.BackColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(Value As Long)
            MyBase.BackColor = ColorTranslatorVB6(Value)
        End Set
    End Property

    Public Shadows Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(Value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(Value)
        End Set
    End Property


    Public Shadows Property Font As System.Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property


    Public Shadows Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(Value As Boolean)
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

    ''' <summary>
    ''' The Boolean returned by Focus is discarded, so a control that cannot take focus fails
    ''' without notice.
    ''' </summary>
    Public Sub SetFocus()
        Me.Focus()
    End Sub

    'Descripción: Devuelve o establece el número entero único que identifica al objeto dentro del sistema de Ayuda (archivo .hlp). 
    'Tipo 1 HelpContextId()
    Public Shadows Property HelpContextId As Long
        Get
            Return Me.prvHelpContextId
        End Get
        Set(ByVal Value As Long)
            Me.prvHelpContextId = Value
        End Set
    End Property

    'Descripción: Devuelve o establece el texto mostrado cuando el mouse está sobre el control
    'Tipo 3 ToolTip()
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property ToolTipText(Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return Me.prvStrTooltip
        End Get
        Set(ByVal Value As String)
            If pToolTip IsNot Nothing Then
                Me.prvStrTooltip = Value
                pToolTip.SetToolTip(Me, Value)
            Else
                Me.prvStrTooltip = Value
            End If
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property LeftVb6 As Single
        Get
            Return PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(Value As Single)
            Me.Left = TwipsToPixelsXVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property TopVb6 As Single
        Get
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(Value As Single)
            Me.Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property WidthVb6 As Single
        Get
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

    ' Propiedades para simular en el RichTextBox el control REM
    Public Property SelBold() As Boolean
        Get
            ' SelectionFont is Nothing when the selection spans more than one font; such a
            ' selection reads as not bold.
            Return SelectionFont IsNot Nothing AndAlso SelectionFont.Bold
        End Get
        Set(ByVal Value As Boolean)
            If SelectionFont Is Nothing AndAlso SelectionLength > 1 Then
                'La selección tiene varias fuentes: se aplica a cada carácter para conservar su fuente y sus otros estilos
                Dim intInicio As Integer = SelectionStart, intLargo As Integer = SelectionLength
                For intPosicion As Integer = intInicio To intInicio + intLargo - 1
                    Me.Select(intPosicion, 1)
                    SelBold = Value
                Next
                Me.Select(intInicio, intLargo)
                Exit Property
            End If
            Dim objFontStyle As FontStyle = SelectionFont.Style

            If Value Then
                'Establece la opción negrilla sin modificar los otros estilos existentes

                objFontStyle = objFontStyle Or FontStyle.Bold
            Else
                'El texto no está marcado como negrilla. Hay que reconstruir la fuente solo con los estilos distintos a negrilla
                Dim objFontStyleOriginal As FontStyle = objFontStyle
                ' FontStyle is a flags enum whose ToString lists the set members, e.g. Bold Or
                ' Underline (5) gives "Bold, Underline". The checks below rebuild it without Bold,
                ' giving Underline (4).
                objFontStyle = FontStyle.Regular

                If objFontStyleOriginal.ToString.Contains("Italic") Then
                    objFontStyle = objFontStyle Or FontStyle.Italic
                End If

                If objFontStyleOriginal.ToString.Contains("Strikeout") Then
                    objFontStyle = objFontStyle Or FontStyle.Strikeout
                End If

                If objFontStyleOriginal.ToString.Contains("Underline") Then
                    objFontStyle = objFontStyle Or FontStyle.Underline
                End If
            End If

            ' A Font cannot be changed in place, so a new one is built that keeps family, size in
            ' points and character set. With no selection it sets the style for text typed at the
            ' caret.
            Me.SelectionFont = New Font(SelectionFont.FontFamily, SelectionFont.Size, objFontStyle, GraphicsUnit.Point, SelectionFont.GdiCharSet)
        End Set
    End Property

    Public Property SelText As String
        Get
            Return Me.SelectedText
        End Get
        Set(value As String)
            ' Replaces the selection, or inserts at the caret when nothing is selected.
            Me.SelectedText = value
        End Set
    End Property

    Public Property TextRTF As String
        Get
            Return Me.Rtf
        End Get
        Set(value As String)
            ' Setting Rtf to text that is not valid RTF throws ArgumentException.
            Me.Rtf = value
        End Set
    End Property

    Public Property SelRTF As String
        Get
            Return Me.SelectedRtf
        End Get
        Set(value As String)
            Me.SelectedRtf = value
        End Set
    End Property

    Private Sub UnoEERichTextBoxVb6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' A handler that sets KeyAscii to 0 drops the key; another value changes e.KeyChar. Asc
        ' uses the ANSI code page, so "A" gives 65.
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        ModGenerales.DevolverKeyAscii(e, KeyAscii)
    End Sub

    Private Sub UnoEERichTextBoxVb6_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        ' Leave is handled here rather than LostFocus. Nothing is raised when GenerarEventoControl
        ' returns False or when the control is disabled.
        If GenerarEventoControl(Me) Then
            If Me.Enabled Then  'Hay un bug (en VB6) que genera el evento LostFocus para controles que están deshabilitados
                RaiseEvent LostFocus_vb6()
            End If
        End If
    End Sub

End Class
