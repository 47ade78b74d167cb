' Stand-in for C1.Win.C1Input.C1TextBox (third-party editor base, not available here): a TextBox that
' holds a typed Value (DBNull when empty), parses typed text by its CultureInfo, shows the value with its
' DisplayFormat when not focused and with its EditFormat while focused, and raises ValueChanged and
' InvalidInput. C1NumericEdit and C1DateEdit supply the parsing and formatting of their type.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1Input

    Public Enum FormatTypeEnum
        DefaultFormat = 0
        ' ctlcantidad sets FormatType = 2 for its custom format.
        CustomFormat = 2
    End Enum

    <Flags()> Public Enum FormatInfoInheritFlags
        None = 0
    End Enum

    Public Enum ValueChangedBehaviorEnum
        ' Without it ValueChanged fires when the typed text is committed (Enter or leaving the box).
        FireOnAnyChange = 1
    End Enum

    Public Enum ExitOnLeftRightKey
        None = 0
    End Enum

    Public Enum VerticalAlignEnum
        Top = 0
    End Enum

    ''' <summary>A format of the editor: its type and custom pattern; changing it reformats the box.</summary>
    Public Class FormatInfo
        Private prvObjDueno As C1TextBox
        Private prvEnumTipo As FormatTypeEnum = FormatTypeEnum.DefaultFormat
        Private prvStrFormato As String = ""

        Friend Sub New(ByVal pvObjDueno As C1TextBox)
            prvObjDueno = pvObjDueno
        End Sub

        Public Property FormatType() As FormatTypeEnum
            Get
                Return prvEnumTipo
            End Get
            Set(ByVal value As FormatTypeEnum)
                prvEnumTipo = value
                prvObjDueno.MostrarValor()
            End Set
        End Property

        Public Property CustomFormat() As String
            Get
                Return prvStrFormato
            End Get
            Set(ByVal value As String)
                prvStrFormato = If(value, "")
                ' Setting a pattern makes it the format in use.
                If prvStrFormato <> "" Then prvEnumTipo = FormatTypeEnum.CustomFormat
                prvObjDueno.MostrarValor()
            End Set
        End Property

        Public Property Inherit() As FormatInfoInheritFlags

        ''' <summary>The pattern to hand to ToString, or Nothing for the type's default.</summary>
        Friend ReadOnly Property Patron() As String
            Get
                If prvEnumTipo = FormatTypeEnum.CustomFormat AndAlso prvStrFormato <> "" Then Return prvStrFormato
                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>How input errors are reported: with ShowErrorMessage the box shows the error beside it.</summary>
    Public Class ErrorInfo
        Public Property ShowErrorMessage() As Boolean = True
    End Class

    ''' <summary>Inner margins of the text (kept for the designers that set them).</summary>
    Public Class MarginsInfo
        Public Property Left() As Integer
        Public Property Right() As Integer
        Public Property Top() As Integer
        Public Property Bottom() As Integer
    End Class

    Public Class C1TextBox
        Inherits System.Windows.Forms.TextBox
        Implements ISupportInitialize

        Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        Public Event InvalidInput(ByVal sender As Object, ByVal e As EventArgs)

        Private prvObjValor As Object = DBNull.Value
        Private prvBlnMostrando As Boolean
        Private prvObjCultura As CultureInfo = CultureInfo.CurrentCulture
        Private ReadOnly prvObjDisplay As FormatInfo
        Private ReadOnly prvObjEdit As FormatInfo
        Private ReadOnly prvObjErrorInfo As New ErrorInfo
        Private ReadOnly prvObjMargins As New MarginsInfo
        Private prvObjProveedorError As ErrorProvider

        Public Sub New()
            prvObjDisplay = New FormatInfo(Me)
            prvObjEdit = New FormatInfo(Me)
        End Sub

#Region "Propiedades"

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Value() As Object
            Get
                Return prvObjValor
            End Get
            Set(ByVal value As Object)
                Dim objNuevo As Object = Nothing
                If Not ConvertirValor(value, objNuevo) Then
                    RaiseEvent InvalidInput(Me, EventArgs.Empty)
                    Exit Property
                End If
                AsignarValor(objNuevo, True)
            End Set
        End Property

        Public ReadOnly Property ValueIsDbNull() As Boolean
            Get
                Return IsDBNull(prvObjValor)
            End Get
        End Property

        Public Property CultureInfo() As CultureInfo
            Get
                Return prvObjCultura
            End Get
            Set(ByVal value As CultureInfo)
                prvObjCultura = If(value, CultureInfo.CurrentCulture)
                MostrarValor()
            End Set
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property DisplayFormat() As FormatInfo
            Get
                Return prvObjDisplay
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property EditFormat() As FormatInfo
            Get
                Return prvObjEdit
            End Get
        End Property

        ''' <summary>True while the box has the focus and shows the edit format.</summary>
        Public ReadOnly Property EditMode() As Boolean
            Get
                Return Focused
            End Get
        End Property

        ''' <summary>With EmptyAsNull an empty box holds DBNull; without it an empty entry is invalid input.</summary>
        Public Property EmptyAsNull() As Boolean

        Public Property ValueChangedBehavior() As ValueChangedBehaviorEnum

        Public ReadOnly Property ErrorInfo() As ErrorInfo
            Get
                Return prvObjErrorInfo
            End Get
        End Property

        Public Property Label() As Control
        Public Property DataSource() As Object
        Public Property ExitOnLeftRightKey() As ExitOnLeftRightKey
        Public Property ImagePadding() As Padding
        Public Property VerticalAlign() As VerticalAlignEnum

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Margins() As MarginsInfo
            Get
                Return prvObjMargins
            End Get
        End Property

        Public Property ShowContextMenu() As Boolean
            Get
                Return ContextMenuStrip Is Nothing
            End Get
            Set(ByVal value As Boolean)
                ' An empty strip stands in for "no menu".
                ContextMenuStrip = If(value, Nothing, New ContextMenuStrip())
            End Set
        End Property

#End Region

#Region "Tipo del valor (lo definen las clases derivadas)"

        ''' <summary>Parses the typed text into the value type; False when it is not valid.</summary>
        Protected Overridable Function InterpretarTexto(ByVal pvStrTexto As String, ByRef prObjValor As Object) As Boolean
            prObjValor = pvStrTexto
            Return True
        End Function

        ''' <summary>Turns a value given by code (String, number, Date...) into the value type.</summary>
        Protected Overridable Function ConvertirValor(ByVal pvObjValor As Object, ByRef prObjValor As Object) As Boolean
            If pvObjValor Is Nothing OrElse IsDBNull(pvObjValor) Then
                prObjValor = DBNull.Value
                Return True
            End If
            If TypeOf pvObjValor Is String Then
                If CStr(pvObjValor).Trim() = "" Then
                    prObjValor = DBNull.Value
                    Return True
                End If
                Return InterpretarTexto(CStr(pvObjValor), prObjValor)
            End If
            prObjValor = pvObjValor
            Return True
        End Function

        ''' <summary>Text of a non-null value with the given pattern (Nothing for the default).</summary>
        Protected Overridable Function FormatearValor(ByVal pvObjValor As Object, ByVal pvStrPatron As String) As String
            Return Convert.ToString(pvObjValor, prvObjCultura)
        End Function

#End Region

#Region "Valor y texto"

        Private Sub AsignarValor(ByVal pvObjNuevo As Object, ByVal pvBlnMostrar As Boolean)
            Dim blnCambio As Boolean = Not Object.Equals(prvObjValor, pvObjNuevo)
            prvObjValor = pvObjNuevo
            If pvBlnMostrar Then MostrarValor()
            If blnCambio Then OnValueChanged(EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnValueChanged(ByVal e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        ''' <summary>Shows the value with the edit format while focused, else with the display format.</summary>
        Friend Overridable Sub MostrarValor()
            Dim strTexto As String = ""
            If Not IsDBNull(prvObjValor) Then
                Dim objFormato As FormatInfo = If(Focused, prvObjEdit, prvObjDisplay)
                strTexto = FormatearValor(prvObjValor, objFormato.Patron)
            End If
            If MyBase.Text <> strTexto Then
                prvBlnMostrando = True
                Try
                    MyBase.Text = strTexto
                Finally
                    prvBlnMostrando = False
                End Try
            End If
        End Sub

        ''' <summary>Commits the typed text: a valid entry becomes the value, an invalid one raises InvalidInput and is undone.</summary>
        Protected Function ConfirmarTexto() As Boolean
            Dim objNuevo As Object = Nothing
            If MyBase.Text.Trim() = "" AndAlso EmptyAsNull Then
                objNuevo = DBNull.Value
            ElseIf MyBase.Text.Trim() = "" OrElse Not InterpretarTexto(MyBase.Text, objNuevo) Then
                If prvObjErrorInfo.ShowErrorMessage Then
                    If prvObjProveedorError Is Nothing Then prvObjProveedorError = New ErrorProvider()
                    prvObjProveedorError.SetError(Me, "Valor no válido: " & MyBase.Text)
                End If
                RaiseEvent InvalidInput(Me, EventArgs.Empty)
                MostrarValor()
                Return False
            End If
            If prvObjProveedorError IsNot Nothing Then prvObjProveedorError.SetError(Me, "")
            AsignarValor(objNuevo, True)
            Return True
        End Function

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            ' Typing changes the value at once only with FireOnAnyChange; the text is left as typed.
            If Not prvBlnMostrando AndAlso Focused AndAlso ValueChangedBehavior = ValueChangedBehaviorEnum.FireOnAnyChange Then
                Dim objNuevo As Object = Nothing
                If MyBase.Text.Trim() = "" Then
                    If EmptyAsNull Then AsignarValor(DBNull.Value, False)
                ElseIf InterpretarTexto(MyBase.Text, objNuevo) Then
                    AsignarValor(objNuevo, False)
                End If
            End If
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            MostrarValor()
        End Sub

        Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
            ConfirmarTexto()
            MyBase.OnValidating(e)
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            MyBase.OnLostFocus(e)
            MostrarValor()
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then ConfirmarTexto()
            If e.KeyCode = Keys.Escape Then MostrarValor()
            MyBase.OnKeyDown(e)
        End Sub

        ''' <summary>Empties the box: the value becomes DBNull.</summary>
        Public Shadows Sub Clear()
            AsignarValor(DBNull.Value, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            MostrarValor()
        End Sub

#End Region

    End Class

End Namespace
