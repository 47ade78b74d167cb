Imports System.ComponentModel

Partial Public Class UnoEEMaskedTextBoxVb6
    Inherits UnoEEMaskedTextBox
    Implements IControlVb6, IControlDataVb6

    ''' <summary>
    ''' VB6-style wrapper. It offers the legacy event names with ByRef arguments, colours as OLE
    ''' numbers, sizes in twips, and a mask that accepts '#'.
    ''' </summary>
    Dim prvLngIDAyuda As Long
    Dim prvIntIndex As Short
    Dim prvObjDataSource As Object
    Dim prvStrDataSource As String
    Dim prvStrText As String
    Dim prvStrFormattedText As String
    Dim prvStrTooltip As String
    Dim prvStrDataField As String
    ''' <summary>
    ''' Set by Validate_vb6 handlers through ByRef. It is True only while the Validating handler
    ''' runs, because that handler clears it on exit.
    ''' </summary>
    Dim prvBlnCancelValidate As Boolean
    Dim prvStrMask As String
    Dim prvBlnEjecutarLostFocus As Boolean

    ''' <summary>
    ''' ByRef parameters follow the VB6 signatures, so a handler can pass a value back, such as
    ''' Cancel in Validate_vb6.
    ''' </summary>
    Public Delegate Sub Change_vb6EventHandler()
    Public Delegate Sub GotFocus_vb6EventHandler()
    Public Delegate Sub KeyPress_vb6EventHandler(ByRef KeyAscii As Short)
    Public Delegate Sub LostFocus_vb6EventHandler()
    Public Delegate Sub Validate_vb6EventHandler(ByRef Cancel As Boolean)
    ''' <summary>
    ''' The array variants carry Index, so one handler can serve several controls of a VB6-style
    ''' control array.
    ''' </summary>
    Public Delegate Sub LostFocusArray_vb6EventHandler(ByRef index As Short)
    Public Delegate Sub ValidateArray_vb6EventHandler(ByRef index As Short, ByRef Cancel As Boolean)

    Public Shadows Event Change_vb6 As Change_vb6EventHandler
    Public Event GotFocus_vb6 As GotFocus_vb6EventHandler
    Public Shadows Event KeyPress_vb6 As KeyPress_vb6EventHandler
    Public Event LostFocus_vb6 As LostFocus_vb6EventHandler
    Public Shadows Event Validate_vb6 As Validate_vb6EventHandler
    Public Event LostFocusArray_vb6 As LostFocusArray_vb6EventHandler
    Public Event ValidateArray_vb6 As ValidateArray_vb6EventHandler

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' Codigo de inicializacion del control y eventos
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub New()
        ' Este llamado al Diseñador es obligatorio.
        prvStrMask = MyBase.Mask
        InitializeComponent()
        Me.prvLngIDAyuda = 0
        prvIntIndex = 0
        Me.HelpContextId = 0 'Para que aparezca el signo de interrogacion en los formularios
        prvBlnCancelValidate = False
    End Sub
    '**************************************************
    'Descripcion:       Reemplaza al original en VB de la propiedad Tag
    'Parametros:
    'Retorno:
    'Fecha:             28/12/2005
    '**************************************************
    Public Shadows Property Tag() As Object
        Get
            ' Never returns Nothing: an unset Tag reads as an empty string.
            Return IIf(IsNothing(MyBase.Tag), String.Empty, MyBase.Tag)
        End Get
        Set(ByVal value As Object)
            ' The value is converted to String before it is stored, so Tag only ever holds
            ' strings. A value with no String conversion throws InvalidCastException.
            MyBase.Tag = CType(value, String)
        End Set
    End Property
    '**************************************************
    'Descripcion:       Reemplaza al original en VB de la propiedad BackColor
    'Parametros:
    'Retorno:
    'Fecha:             14/09/2006
    '**************************************************
    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' ToOle gives the VB6 numeric form with red in the low byte. For example, pure red
            ' reads as 255 and pure blue as 16711680.
            Return Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.BackColor = ColorTranslatorVB6(Value)
        End Set
    End Property
    '**************************************************
    'Descripcion:       Reemplaza al original en VB de la propiedad ForeColor
    'Parametros:
    'Retorno:
    'Fecha:             14/09/2006
    '**************************************************
    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(Value)
        End Set
    End Property
    '**************************************************
    'Descripcion:       Reemplaza al original en VB de la propiedad Font
    'Parametros:
    'Retorno:
    'Fecha:             14/09/2006
    '**************************************************
    Public Shadows Property Font() As Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property
    '**************************************************
    'Descripcion:       Reemplaza al original en VB de la propiedad Enabled
    'Parametros:
    'Retorno:
    'Fecha:             14/09/2006
    '**************************************************
    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property
    '**************************************************
    'Descripcion:       Reemplaza al original en VB de la propiedad WhatsThisHelpID
    'Parametros:
    'Retorno:
    'Fecha:             14/09/2006
    '**************************************************
    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property
    '**************************************************
    'Descripcion:       Reemplaza al original en VB de la propiedad Index
    'Parametros:
    'Retorno:
    'Fecha:             14/09/2006
    '**************************************************
    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property
    '**************************************************
    'Descripcion:       Reemplaza al original en VB de la propiedad HelpContextId
    'Parametros:
    'Retorno:
    'Fecha:             14/09/2006
    '**************************************************
    Public Shadows Property HelpContextId() As Long
        Get
            Return MyBase.HelpContextId
        End Get
        Set(ByVal value As Long)
            MyBase.HelpContextId = value
        End Set
    End Property
    '***************************************************************************************
    '******* Declaracion de variables de apoyo para el control de datos del objeto *********
    '***************************************************************************************
    '**************************************************
    'Descripcion:       Implementa la propiedad DataField para que reconosca la propiedad en el formulario
    'Parametros:
    'Fecha:             4/11/2010
    '**************************************************
    Public Property DataField() As String Implements IControlDataVb6.DataField
        Get
            Return prvStrDataField
        End Get
        Set(ByVal value As String)
            prvStrDataField = value
        End Set
    End Property
    '**************************************************
    'Descripcion:       Implementa la propiedad DataFormat para que reconosca la propiedad en el formulario
    'Parametros:
    'Fecha:             4/11/2010
    '**************************************************
    Public Property DataFormat() As String Implements IControlDataVb6.DataFormat
        Get
            ' Always empty, and assigned values are discarded; the same holds for DataMember.
            Return ""
        End Get
        Set(ByVal value As String)
        End Set
    End Property
    '**************************************************
    'Descripcion:       Implementa la propiedad DataMember para que reconosca la propiedad en el formulario
    'Parametros:
    'Fecha:             17/04/2012
    '**************************************************
    Public Property DataMember() As String Implements IControlDataVb6.DataMember
        Get
            Return ""
        End Get
        Set(ByVal value As String)
        End Set
    End Property
    '**************************************************
    'Descripcion:       Implementa la propiedad DataSource para que reconosca la propiedad en el formulario
    'Parametros:
    'Fecha:             30/12/2010
    '**************************************************
    Public Property DataSource() As Object Implements IControlDataVb6.DataSource
        Get
            Return prvObjDataSource
        End Get
        Set(ByVal value As Object)
            prvObjDataSource = value
        End Set
    End Property

    Public Property DataSourceVb6() As String
        Get
            Return prvStrDataSource
        End Get
        Set(ByVal value As String)
            prvStrDataSource = value
            ' This also overwrites DataSource with the same string, so whichever of DataSource and
            ' DataSourceVb6 is set last wins.
            prvObjDataSource = prvStrDataSource
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid and never serialized, so twip values are only set from code
    ''' and Left itself is what persists.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property LeftVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(ByVal value As Single)
            ' Left passes no dimension kind and 0, unlike Width and Height, which pass their own
            ' kind and their current size.
            Me.Left = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
    '**************************************************
    'Descripcion:       Reemplaza al original en VB de la propiedad Top
    'Parametros:
    'Retorno:
    'Fecha:             27/03/2007
    '**************************************************
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6() As Single
        Get
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Me.Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property
    '**************************************************
    'Descripcion:       Reemplaza al original en VB de la propiedad Width
    'Parametros:
    'Retorno:
    'Fecha:             27/03/2007
    '**************************************************
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(ByVal value As Single)
            Me.Width = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property
    '**************************************************
    'Descripcion:       Reemplaza al original en VB de la propiedad Height
    'Parametros:
    'Retorno:
    'Fecha:             27/03/2007
    '**************************************************
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(ByVal value As Single)
            Me.Height = TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property
    '**************************************************
    'Descripcion:       Implementa la propiedad SelLength para que reconosca la propiedad en el formulario
    'Parametros:
    'Fecha:             30/12/2010
    '**************************************************
    Public Shadows Property SelLength() As Integer
        Get
            Return Me.SelectionLength
        End Get
        Set(ByVal value As Integer)
            Me.SelectionLength = value
        End Set
    End Property
    '**************************************************
    'Descripcion:       Implementa la propiedad SelStart para que reconosca la propiedad en el formulario
    'Parametros:
    'Fecha:             30/12/2010
    '**************************************************
    Public Shadows Property SelStart() As Integer
        Get
            Return Me.SelectionStart
        End Get
        Set(ByVal value As Integer)
            Me.SelectionStart = value
        End Set
    End Property
    '**************************************************
    'Descripcion:       Implementa la propiedad MaxLength para que reconosca la propiedad en el formulario
    'Parametros:
    'Fecha:             30/12/2010
    '**************************************************
    Public ReadOnly Property MaxLength() As Integer
        Get
            ' Length of the mask as assigned, literals included; for example "##/##" gives 5.
            ' Replacing '#' with '0' keeps the length, so this also matches the base mask.
            Return Mask.Length
        End Get
    End Property
    '**************************************************
    'Descripcion:       Propiedad que devuelve el texto sin el formato del control
    'Parametros:
    'Salida
    'Retorno:           
    'Fecha:             15/03/2011
    '**************************************************
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property FormattedText() As String
        Get
            ' TextMaskFormat is swapped only for this read and then restored, so callers keep
            ' their own format. The result keeps literals but drops prompt characters; for example
            ' a filled mask "00/00" reads "12/34".
            Dim prvlformato As Windows.Forms.MaskFormat
            prvlformato = Me.TextMaskFormat
            Me.TextMaskFormat = Windows.Forms.MaskFormat.IncludeLiterals
            prvStrFormattedText = MyBase.Text
            Me.TextMaskFormat = prvlformato
            Return prvStrFormattedText
        End Get
    End Property
    '**************************************************
    'Descripcion:       Sobreescribir la propiedad ToolTipText del control y asignarle un objeto ToolTip para su atributo Manager
    'Parametros:        pToolTip: Objeto ToolTip que asigna la propiedad Manager del ToolTipText
    'Salida             Cadena del texto tool tip
    'Retorno:           
    '**************************************************
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Shadows Property ToolTipText(Optional pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(value As String)
            ' The text is stored either way. It is registered with a ToolTip only when one is
            ' passed, otherwise this call shows no tooltip.
            If pToolTip IsNot Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                prvStrTooltip = value
            End If
        End Set
    End Property

    ''***********************************************************************************
    '
    'Funciones de lectura de datos en el formulario
    '
    ''***********************************************************************************

    Public Shadows Property Mask() As String
        Get
            Return prvStrMask
        End Get
        Set(ByVal value As String)
            prvStrMask = value
            ' In MaskedTextBox '#' is an optional position that also takes a space, + or -, while
            ' '0' requires a digit. The base receives the stricter form, so "###-##" becomes
            ' "000-00". The getter still returns the mask as assigned.
            MyBase.Mask = prvStrMask.Replace("#", "0")
        End Set
    End Property
    '**************************************************
    'Descripcion:       Propiedad que devuelve el texto sin el formato del control
    'Parametros:
    'Salida
    'Retorno:           
    'Fecha:             19/06/2012
    '**************************************************
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Shadows Property Text() As String
        Get
            ' Returns only the entered characters whatever TextMaskFormat is set to; for example
            ' "12/34" under mask "00/00" reads "1234".
            Dim prvlformato As Windows.Forms.MaskFormat
            Dim prvStrRetorno As String
            prvlformato = Me.TextMaskFormat
            ' While the format is swapped, this flag makes the TextChanged handler skip
            ' Change_vb6, so reading Text never raises Change_vb6 through that handler. The flag
            ' is cleared afterwards regardless of its earlier value.
            pubBlnEjecutarChangeMasked = True
            Me.TextMaskFormat = Windows.Forms.MaskFormat.ExcludePromptAndLiterals
            prvStrRetorno = MyBase.Text
            Me.TextMaskFormat = prvlformato
            pubBlnEjecutarChangeMasked = False
            Return prvStrRetorno
        End Get
        Set(ByVal value As String)
            prvStrText = value
            MyBase.Text = prvStrText
        End Set
    End Property
    Private Sub UnoEEMaskedTextBoxVb6_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        ' False except while the Text getter is swapping TextMaskFormat.
        If pubBlnEjecutarChangeMasked = False Then
            RaiseEvent Change_vb6()
        End If
    End Sub
    Private Sub UnoEEMaskedTextBoxVb6_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        RaiseEvent GotFocus_vb6()
    End Sub
    '**************************************************
    'Descripcion:       Cuando se presiona un tecla sobre el control
    'Parametros:        evKeyPress (Enter) 
    'Salida             KeyAscii  
    'Retorno:           
    '**************************************************
    Private Sub UnoEEMaskedTextBoxVb6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' A space (32) is replaced with Chr(0) and is never passed to KeyPress_vb6 handlers.
        If Asc(e.KeyChar) = 32 Then
            e.KeyChar = Chr(0)
        Else
            Dim KeyAscii As Short = Asc(e.KeyChar)
            RaiseEvent KeyPress_vb6(KeyAscii)
            ModGenerales.DevolverKeyAscii(e, KeyAscii)
        End If
    End Sub
    Private Sub UnoEEMaskedTextBoxVb6_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
        ' Both flags must be False. A Cancel set by a Validate_vb6 handler that is still running,
        ' or EjecutarLostFocus being True, holds back both LostFocus_vb6 and LostFocusArray_vb6.
        If prvBlnCancelValidate = False And prvBlnEjecutarLostFocus = False Then
            RaiseEvent LostFocus_vb6()
            RaiseEvent LostFocusArray_vb6(Index)
        End If
    End Sub
    Private Sub UnoEEMaskedTextBoxVb6_Validating(sender As Object, e As CancelEventArgs) Handles Me.Validating
        ' Skipped when Cancel is already set, which can only happen if Validating re-enters while
        ' a handler is still running.
        If prvBlnCancelValidate = False Then
            ' Both events share the field by reference, so ValidateArray_vb6 sees the Cancel set
            ' by Validate_vb6 and can override it.
            RaiseEvent Validate_vb6(prvBlnCancelValidate)
            RaiseEvent ValidateArray_vb6(Index, prvBlnCancelValidate)
        End If
        ' A True Cancel keeps focus in the control. The flag is then cleared, so the next
        ' validation starts uncancelled and LostFocus is no longer held back.
        e.Cancel = prvBlnCancelValidate
        prvBlnCancelValidate = False
    End Sub
    Public Property EjecutarLostFocus() As Boolean
        Get
            Return prvBlnEjecutarLostFocus
        End Get
        Set(ByVal value As Boolean)
            ' Switching from True to False raises LostFocus_vb6 once, whether or not focus was
            ' lost in the meantime, but LostFocusArray_vb6 is not raised. The field is set first
            ' so that handlers read False.
            If prvBlnEjecutarLostFocus And value = False Then
                prvBlnEjecutarLostFocus = value
                RaiseEvent LostFocus_vb6()
            End If

            prvBlnEjecutarLostFocus = value
        End Set
    End Property
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' Implementacion de metodos
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    '**************************************************
    'Descripcion:       Coloca el foco sobre el control
    'Parametros:
    'Retorno:
    '**************************************************
    Sub SetFocus()
        ' Any error from Focus is discarded, so SetFocus never throws to its caller.
        On Error Resume Next
        Me.Focus()
    End Sub
End Class
