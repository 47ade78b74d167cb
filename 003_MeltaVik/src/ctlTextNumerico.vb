' Wraps a text box inside a user control for whole numbers: properties shadow those of the
' control, store the value in private fields and copy it onto the inner txtNumerico. Typed text is
' passed to ValidarNumeroTextBox on every change. On losing focus, the value is parsed as a Long
' and padded with the Formato pattern. On gaining focus, the padding is stripped again so the
' value can be edited. Formato also sets the maximum length of the box.
Imports System.ComponentModel

Partial Public Class ctlTextNumerico

#Region " Atributos y Constructor de la clase "

    ''' <summary>
    ''' This default of 18 zeros pads values to 18 digits and allows 18 characters.
    ''' </summary>
    Private Const prvConstStrFormato As String = "000000000000000000"

    Private prvStrFormato As String
    Private prvStrTxtNumerico As String
    'Propiedades
    Private prvObjBackColor As System.Drawing.Color
    Private prvObjForeColor As System.Drawing.Color
    Private prvBlnEnabled As Boolean
    Private prvObjFont As System.Drawing.Font
    Private prvObjBorderStyle As System.Windows.Forms.BorderStyle

    ''' <summary>
    ''' The handlers are attached before InitProperties, so any text change made during
    ''' initialisation already passes through TxtNumerico_TextChanged.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Llamada requerida por el Diseñador.
        InitializeComponent()

        ' Agregar cualquier inicialización después de la llamada a InitializeComponent()
        AddHandler Me.txtNumerico.TextChanged, AddressOf TxtNumerico_TextChanged
        AddHandler Me.txtNumerico.LostFocus, AddressOf TxtNumerico_LostFocus
        AddHandler Me.txtNumerico.GotFocus, AddressOf TxtNumerico_GotFocus
        AddHandler Me.Resize, AddressOf CtlTextNumerico_Resize

        InitProperties()
    End Sub

    'Inicializar las propiedades
    Private Sub InitProperties()

        ' These colours are stored without going through the BackColor and ForeColor setters, so
        ' the inner box keeps the colours it already has.
        prvObjBackColor = txtNumerico.BackColor
        prvObjForeColor = txtNumerico.ForeColor
        Enabled = True

        Font = txtNumerico.Font

        BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Text = ""
        ' Setting Formato here through the property also sets MaxLength to 18 on the inner box.
        Formato = prvConstStrFormato

    End Sub

#End Region

#Region "Propiedades"

    Overloads Property Tag() As Object
        Get
            ' Returns String.Empty instead of Nothing when no tag is set.
            Tag = IIf(IsNothing(MyBase.Tag), String.Empty, MyBase.Tag)
        End Get
        Set(ByVal vNewValue As Object)
            MyBase.Tag = vNewValue
        End Set
    End Property
    Public Shadows Property BackColor() As System.Drawing.Color

        Get
            BackColor = prvObjBackColor
        End Get
        Set(ByVal newValue As System.Drawing.Color)
            prvObjBackColor = newValue
            Me.txtNumerico.BackColor = Me.prvObjBackColor
        End Set

    End Property
    Public Overloads Property ForeColor() As System.Drawing.Color

        Get
            ForeColor = prvObjForeColor
        End Get
        Set(ByVal newValue As System.Drawing.Color)
            prvObjForeColor = newValue
            Me.txtNumerico.ForeColor = Me.prvObjForeColor
        End Set

    End Property
    Public Overloads Property Enabled() As Boolean

        Get
            Enabled = prvBlnEnabled
        End Get
        Set(ByVal newValue As Boolean)
            prvBlnEnabled = newValue
            Me.txtNumerico.Enabled = Me.prvBlnEnabled
        End Set

    End Property
    Public Overloads Property Font() As System.Drawing.Font

        Get
            Font = prvObjFont
        End Get
        Set(ByVal newValue As System.Drawing.Font)
            prvObjFont = newValue
            Me.txtNumerico.Font = Me.prvObjFont
        End Set

    End Property
    Public Overloads Property BorderStyle() As System.Windows.Forms.BorderStyle

        Get
            BorderStyle = prvObjBorderStyle
        End Get
        Set(ByVal newValue As System.Windows.Forms.BorderStyle)
            prvObjBorderStyle = newValue
            Me.txtNumerico.BorderStyle = Me.prvObjBorderStyle
        End Set

    End Property
    Public Overloads Property ToolTipText() As String
        Get
            ToolTipText = Me.ToolTipCtlTextNumerico.GetToolTip(Me.txtNumerico)
        End Get
        Set(ByVal newValue As String)
            Me.ToolTipCtlTextNumerico.SetToolTip(Me.txtNumerico, newValue)
        End Set
    End Property
    <Browsable(True)> _
    Overloads Property Text() As String

        Get
            ' When EsCadenaVacia reports the box as empty, callers get "0" and the cached field is
            ' left as it was.
            If EsCadenaVacia(txtNumerico.Text) Then
                Text = "0"
            Else
                prvStrTxtNumerico = Me.txtNumerico.Text
                Text = prvStrTxtNumerico
            End If
        End Get
        Set(ByVal newValue As String)
            prvStrTxtNumerico = newValue
            Me.txtNumerico.Text = prvStrTxtNumerico
        End Set

    End Property
    Public Property Formato() As String

        Get
            Formato = prvStrFormato
        End Get
        Set(ByVal newValue As String)
            ' Longer patterns are cut to 18 characters. For example, a 20-zero pattern becomes 18
            ' zeros and MaxLength becomes 18. Shorter patterns also shorten what the user may
            ' type.
            newValue = If(newValue.Length > 18, newValue.Substring(0, 18), newValue)
            prvStrFormato = newValue
            Me.txtNumerico.MaxLength = Len(prvStrFormato)
        End Set

    End Property

#End Region

#Region "subrutinas y funciones"

    'Hacemos que solo se permitan numeros en el campo de texto
    Private Sub TxtNumerico_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ValidarNumeroTextBox(Me.txtNumerico)
    End Sub

    'Damos formato al numero permitido
    Private Sub TxtNumerico_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not EsCadenaVacia(Me.txtNumerico.Text) Then
            Try
                ' For example, with Formato "000000", the text "42" becomes "000042". The
                ' assignment raises TextChanged again, so the formatted text is also passed to
                ' ValidarNumeroTextBox. If the text cannot be converted to a Long, the exception
                ' message is shown and the text is left unchanged.
                Me.txtNumerico.Text = CLng(Me.txtNumerico.Text).ToString(Me.Formato)
            Catch c As Exception
                MessageBox.Show(c.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    'Quitamos el formato para poder modificar el valor y colocamos el cursor al final del valor en el campo de texto
    Private Sub TxtNumerico_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not EsCadenaVacia(Me.txtNumerico.Text) Then
            Try
                ' This undoes the padding from LostFocus. For example, "000042" becomes "42" and
                ' the caret is placed at position 2, after the last digit.
                Me.txtNumerico.Text = CLng(Me.txtNumerico.Text).ToString("0")
                Me.txtNumerico.SelectionStart = Me.txtNumerico.Text.Length
            Catch c As Exception
                MessageBox.Show(c.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub CtlTextNumerico_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any error while sizing is ignored, so a resize never raises an exception.
        On Error Resume Next
        With Me.txtNumerico
            .Width = Me.Width
            .Height = Me.Height
        End With
    End Sub

    ''' <summary>
    ''' Gives callers the inner text box itself, and changes made through it bypass the cached
    ''' property fields.
    ''' </summary>
    Function ObtenerControl() As Object
        Return Me.txtNumerico
    End Function


#End Region

End Class
