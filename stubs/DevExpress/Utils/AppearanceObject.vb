' Stand-in for DevExpress.Utils appearance types (third-party suite, not available here): AppearanceObject holds
' the colours, font, image and text alignment the code sets; controls read it to paint and listen to Changed.
Imports System.Drawing

Namespace DevExpress.Utils

    Public Enum HorzAlignment
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    Public Enum VertAlignment
        [Default] = 0
        Top = 1
        Center = 2
        Bottom = 3
    End Enum

    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum

    Public Enum GroupStyle
        [Default] = 0
        Title = 1
        Light = 2
    End Enum

    Public Enum FormatType
        None = 0
        Numeric = 1
        DateTime = 2
        Custom = 3
    End Enum

    ''' <summary>
    ''' DevExpress AppearanceOptions also has flags such as UseBorderColor and UseImage, which this
    ''' stub lacks. So setting BorderColor or Image here marks no option as used.
    ''' </summary>
    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    ''' <summary>
    ''' Only the two alignments are kept in this stub. DevExpress TextOptions also carries settings
    ''' such as WordWrap and Trimming, which this stub does not have.
    ''' </summary>
    Public Class TextOptions
        Friend Owner As AppearanceObject
        Private prvH As HorzAlignment
        Private prvV As VertAlignment

        Public Property HAlignment As HorzAlignment
            Get
                Return prvH
            End Get
            Set(value As HorzAlignment)
                prvH = value
                If Owner IsNot Nothing Then Owner.Options.UseTextOptions = True : Owner.OnChanged()
            End Set
        End Property

        Public Property VAlignment As VertAlignment
            Get
                Return prvV
            End Get
            Set(value As VertAlignment)
                prvV = value
                If Owner IsNot Nothing Then Owner.Options.UseTextOptions = True : Owner.OnChanged()
            End Set
        End Property

        ''' <summary>Alignment as a ContentAlignment (Default reads as Near / Center).</summary>
        Public Function ToContentAlignment() As ContentAlignment
            Dim intCol As Integer = If(prvH = HorzAlignment.Center, 1, If(prvH = HorzAlignment.Far, 2, 0))
            Dim intFila As Integer = If(prvV = VertAlignment.Top, 0, If(prvV = VertAlignment.Bottom, 2, 1))
            Return CType(1 << (intFila * 4 + intCol), ContentAlignment)
        End Function
    End Class

    Public Class AppearanceObject
        Private prvBackColor As Color = Color.Empty
        Private prvBackColor2 As Color = Color.Empty
        Private prvForeColor As Color = Color.Empty
        Private prvBorderColor As Color = Color.Empty
        Private prvFont As Font
        Private prvImage As Image
        Private prvImageAlign As ContentAlignment = ContentAlignment.MiddleCenter

        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions

        ''' <summary>Raised when a colour, font, image or alignment changes.</summary>
        Public Event Changed As EventHandler

        Public Sub New()
            TextOptions.Owner = Me
        End Sub

        Friend Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Public Property BackColor As Color
            Get
                Return prvBackColor
            End Get
            Set(value As Color)
                prvBackColor = value : Options.UseBackColor = True : OnChanged()
            End Set
        End Property

        Public Property BackColor2 As Color
            Get
                Return prvBackColor2
            End Get
            Set(value As Color)
                prvBackColor2 = value : OnChanged()
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return prvForeColor
            End Get
            Set(value As Color)
                prvForeColor = value : Options.UseForeColor = True : OnChanged()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return prvBorderColor
            End Get
            Set(value As Color)
                prvBorderColor = value : OnChanged()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return If(prvFont, Control.DefaultFont)
            End Get
            Set(value As Font)
                prvFont = value : Options.UseFont = value IsNot Nothing : OnChanged()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return prvImage
            End Get
            Set(value As Image)
                prvImage = value : OnChanged()
            End Set
        End Property

        Public Property ImageAlign As ContentAlignment
            Get
                Return prvImageAlign
            End Get
            Set(value As ContentAlignment)
                prvImageAlign = value : OnChanged()
            End Set
        End Property

        Public Sub SetFont(value As Font)
            Font = value
        End Sub

        ''' <summary>The colour/font to paint with: this appearance's value where it is used, else the fallback.</summary>
        Public Function GetBackColor(fallback As Color) As Color
            Return If(Options.UseBackColor AndAlso Not prvBackColor.IsEmpty, prvBackColor, fallback)
        End Function

        Public Function GetForeColor(fallback As Color) As Color
            Return If(Options.UseForeColor AndAlso Not prvForeColor.IsEmpty, prvForeColor, fallback)
        End Function

        Public Function GetFont(fallback As Font) As Font
            Return If(Options.UseFont AndAlso prvFont IsNot Nothing, prvFont, fallback)
        End Function

        ''' <summary>Copies what this appearance sets onto a WinForms control.</summary>
        Public Sub ApplyTo(ctl As Control)
            If Options.UseBackColor AndAlso Not prvBackColor.IsEmpty Then
                Try
                    ctl.BackColor = prvBackColor
                Catch ex As ArgumentException
                    ' The control takes no transparent colour: it shows its parent's.
                    If ctl.Parent IsNot Nothing Then ctl.BackColor = ctl.Parent.BackColor
                End Try
            End If
            If Options.UseForeColor AndAlso Not prvForeColor.IsEmpty Then ctl.ForeColor = prvForeColor
            If Options.UseFont AndAlso prvFont IsNot Nothing Then ctl.Font = prvFont
        End Sub
    End Class

    ''' <summary>Number/date display format of a column: FormatType + FormatString.</summary>
    Public Class FormatInfo
        Public Property FormatType As FormatType
        Public Property FormatString As String = ""

        Public Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If FormatType = FormatType.None OrElse String.IsNullOrEmpty(FormatString) Then Return Convert.ToString(value)
            If FormatString.Contains("{") Then Return String.Format(FormatString, value)
            If TypeOf value Is IFormattable Then Return DirectCast(value, IFormattable).ToString(FormatString, Nothing)
            Return Convert.ToString(value)
        End Function
    End Class

End Namespace
