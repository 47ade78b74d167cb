''' <summary>
''' Wraps a DevExpress single-line text editor with the same TextBox-style properties as
''' devTextArea: MaxLength, PasswordChar and TextAlign are passed on to the editor's Properties,
''' while Estilo, HelpContextId and the two navigation flags live in private fields. Each KeyDown
''' event is passed with the current flags to ModGenerales.NavegarUPDown. TextAlign converts
''' WinForms HorizontalAlignment to DevExpress HorzAlignment through AsignarTextAlign and back
''' through CalcularTextAlign.
''' </summary>
Public Class devTextBox
    Inherits DevExpress.XtraEditors.TextEdit

    Private prvShtIntEstilo As Short
    ''' <summary>
    ''' Despite the Sht prefix this field is Integer, matching the HelpContextId property in this
    ''' class.
    ''' </summary>
    Private prvShtHelpContextId As Integer
    Private prvBlnNavegarKeyUP As Boolean
    Private prvBlnNavegarKeyDown As Boolean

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
    ''' Reads Properties.MaxLength directly, with no cast as devTextArea needs.
    ''' </summary>
    Public Property MaxLength() As Integer
        Get
            Return Me.Properties.MaxLength
        End Get
        Set(ByVal value As Integer)
            Me.Properties.MaxLength = value
        End Set
    End Property

    ''' <summary>
    ''' Both flags are read when the event fires, so changing them affects the next key pressed.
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

    Public Property HelpContextId() As Integer
        Get
            Return prvShtHelpContextId
        End Get
        Set(ByVal value As Integer)
            prvShtHelpContextId = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides any inherited PasswordChar; only calls through a devTextBox reference reach
    ''' Properties.PasswordChar.
    ''' </summary>
    Public Shadows Property PasswordChar() As Char
        Get
            Return Me.Properties.PasswordChar
        End Get
        Set(ByVal value As Char)
            Me.Properties.PasswordChar = value
        End Set
    End Property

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
    ''' Left becomes Near, Right becomes Far and Center stays Center; other values match no Case and
    ''' leave the alignment as it was.
    ''' </summary>
    Private Sub AsignarTextAlign(pvCtaAlineacion As System.Windows.Forms.HorizontalAlignment)
        Try
            Select Case pvCtaAlineacion
                Case System.Windows.Forms.HorizontalAlignment.Center
                    Me.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                Case System.Windows.Forms.HorizontalAlignment.Left
                    Me.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                Case System.Windows.Forms.HorizontalAlignment.Right
                    Me.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
            End Select

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any HAlignment other than Center, Far or Near, such as Default, reads back as Left.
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
