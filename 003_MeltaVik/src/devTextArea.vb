' Wraps a DevExpress multi-line memo editor so forms can set TextBox-style properties (ScrollBars,
' MaxLength, PasswordChar, TextAlign), which are passed on to the editor's Properties object, plus
' extra values that are only kept in fields. The KeyDown handler passes every key event, with the
' two navigation flags, to ModGenerales.NavegarUPDown, so changing a flag affects the next key
' press with no further setup. TextAlign goes through two private helpers that translate between
' the WinForms HorizontalAlignment enum and DevExpress HorzAlignment in both directions.
Imports DevExpress.Utils
Public Class devTextArea
    Inherits DevExpress.XtraEditors.MemoEdit

    Private prvShtIntEstilo As Short
    Private prvShtHelpContextId As Short
    Private prvBlnNavegarKeyUP As Boolean
    Private prvBlnNavegarKeyDown As Boolean
    ''' <summary>
    ''' Kept only in this field; setting Multiline does not change any editor property.
    ''' </summary>
    Private prvMultiline As Boolean



    Public Property ScrollBars() As System.Windows.Forms.ScrollBars
        Get
            Return Me.Properties.ScrollBars
        End Get
        Set(ByVal value As System.Windows.Forms.ScrollBars)
            Me.Properties.ScrollBars = value
        End Set
    End Property

    Public Property Multiline() As Boolean
        Get
            Return prvMultiline
        End Get
        Set(ByVal value As Boolean)
            prvMultiline = value
        End Set
    End Property

    Public Property NavegarKeyUP() As Boolean
        Get
            Return prvBlnNavegarKeyUP
        End Get
        Set(ByVal value As Boolean)
            prvBlnNavegarKeyUP = value
        End Set
    End Property

    Public Property NavegarKeyDown() As Boolean
        Get
            Return prvBlnNavegarKeyDown
        End Get
        Set(ByVal value As Boolean)
            prvBlnNavegarKeyDown = value
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes MaxLength through Properties viewed as RepositoryItemTextEdit; DirectCast
    ''' throws InvalidCastException if Properties is not of that type.
    ''' </summary>
    Public Property MaxLength() As Integer
        Get
            Return DirectCast(Me.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength
        End Get
        Set(ByVal value As Integer)
            DirectCast(Me.Properties, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit).MaxLength = value
        End Set
    End Property

    ''' <summary>
    ''' Runs on every KeyDown; both flags are read when the event fires, so changing NavegarKeyUP or
    ''' NavegarKeyDown affects the next key press.
    ''' </summary>
    Private Sub UnoEETextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ModGenerales.NavegarUPDown(e, prvBlnNavegarKeyUP, prvBlnNavegarKeyDown)
    End Sub

    Public Property Estilo() As Short
        Get
            Return prvShtIntEstilo
        End Get
        Set(ByVal value As Short)
            prvShtIntEstilo = value
        End Set
    End Property

    ''' <summary>
    ''' Short limits stored values to -32768..32767, unlike the Integer used for the same property
    ''' in devTextBox.
    ''' </summary>
    Public Property HelpContextId() As Short
        Get
            Return prvShtHelpContextId
        End Get
        Set(ByVal value As Short)
            prvShtHelpContextId = value
        End Set
    End Property

    Public Property PasswordChar() As Char
        Get
            Return Me.Properties.PasswordChar
        End Get
        Set(ByVal value As Char)
            Me.Properties.PasswordChar = value
        End Set
    End Property


    ''' <summary>
    ''' Shadows hides any inherited TextAlign, so code that holds this control through a base-class
    ''' reference does not reach this property.
    ''' </summary>
    Public Shadows Property TextAlign() As System.Windows.Forms.HorizontalAlignment
        Get
            Return CalcularTextAlign()
        End Get
        Set(value As System.Windows.Forms.HorizontalAlignment)
            AsignarTextAlign(value)
        End Set
    End Property

#Region "Metodos"

    ''' <summary>
    ''' Maps Left to Near, Right to Far and Center to Center; any other enum value matches no Case
    ''' and leaves the current alignment unchanged.
    ''' </summary>
    Private Sub AsignarTextAlign(pvCtaAlineacion As System.Windows.Forms.HorizontalAlignment)
        Try
            Select Case pvCtaAlineacion
                Case System.Windows.Forms.HorizontalAlignment.Center
                    Me.Properties.Appearance.TextOptions.HAlignment = HorzAlignment.Center
                Case System.Windows.Forms.HorizontalAlignment.Left
                    Me.Properties.Appearance.TextOptions.HAlignment = HorzAlignment.Near
                Case System.Windows.Forms.HorizontalAlignment.Right
                    Me.Properties.Appearance.TextOptions.HAlignment = HorzAlignment.Far
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reverses AsignarTextAlign; a HAlignment outside Center, Far and Near, such as Default, falls
    ''' to the last branch and reads as Left, so setting Right then reading gives Right, while
    ''' Default gives Left.
    ''' </summary>
    Private Function CalcularTextAlign() As System.Windows.Forms.HorizontalAlignment
        If (Me.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center) Then
            Return System.Windows.Forms.HorizontalAlignment.Center
        ElseIf (Me.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far) Then
            Return System.Windows.Forms.HorizontalAlignment.Right
        ElseIf (Me.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near) Then
            Return System.Windows.Forms.HorizontalAlignment.Left
        Else
            Return System.Windows.Forms.HorizontalAlignment.Left
        End If
    End Function

#End Region


End Class
