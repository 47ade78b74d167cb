' Numeric input control built on the C1 numeric editor: it starts at zero, keeps its own
' MinValue/MaxValue bounds, exposes the separators of the control's culture, and reports whether
' the typed text lies outside those bounds. The bounds are only stored here, and InvalidRange is
' the one member that reads them, parsing the displayed text rather than the Value property.
' Setting Estilo stores the style and then passes the control and that style to EstiloControl.
Imports System.ComponentModel

Public Class UnoEEC1NumericEdit

    Inherits C1.Win.C1Input.C1NumericEdit

    Protected Overloads Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub
    Dim prvIntValorMaximoPermitido As Decimal
    Dim prvIntValorMinimoPermitido As Decimal
    Dim prvEnumEstilo As clsGeneral.pubEnumEstilo

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        MyBase.Value = 0

    End Sub

    Public Property MaxValue() As Decimal

        Get
            Return prvIntValorMaximoPermitido
        End Get

        Set(ByVal Value As Decimal)
            prvIntValorMaximoPermitido = Value
        End Set

    End Property
    Public Property MinValue() As Decimal

        Get
            Return prvIntValorMinimoPermitido
        End Get

        Set(ByVal Value As Decimal)
            prvIntValorMinimoPermitido = Value
        End Set

    End Property

    ''' <summary>
    ''' Returns the fractional part of the current value with its sign kept, since Math.Truncate
    ''' cuts toward zero: 12.75 gives 0.75, -12.75 gives -0.75, and a non-numeric value gives 0.
    ''' </summary>
    Public ReadOnly Property Decimales() As Decimal


        Get
            If IsNumeric(MyBase.Value) Then
                Return CDec(MyBase.Value) - Math.Truncate(CDec(MyBase.Value))
            Else
                Return 0
            End If


        End Get

    End Property
    Public Shadows Property Separator() As Char
        Get


            Return CChar(MyBase.CultureInfo.NumberFormat.NumberGroupSeparator)


        End Get
        Set(ByVal Value As Char)
        End Set

    End Property
    Public Shadows Property DecimalPoint() As Char
        Get
            Return CChar(MyBase.CultureInfo.NumberFormat.NumberDecimalSeparator)
        End Get
        Set(ByVal Value As Char)
        End Set
    End Property

    Public ReadOnly Property ValueIsNull() As Boolean
        Get
            Return MyBase.ValueIsDbNull
        End Get
    End Property
    ''' <summary>
    ''' Appearance is another name for the base BorderStyle, so reading or writing it reads or
    ''' writes the border directly.
    ''' </summary>
    Public Shadows Property Appearance() As System.Windows.Forms.BorderStyle
        Get
            Return MyBase.BorderStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.BorderStyle)
            MyBase.BorderStyle = Value
        End Set
    End Property

    Public ReadOnly Property InvalidRange() As Boolean
        Get

            Dim sWork As String
            Dim intValorNumerico As Decimal
            ' Keeps only digits, the minus sign and the culture decimal separator, e.g. with "," as
            ' decimal, "1.234,50" becomes "1234,50".
            Dim strPatron As String = "[^0-9" & Me.DecimalPoint & "-]"
            sWork = System.Text.RegularExpressions.Regex.Replace(MyBase.Text, strPatron, "")

            ' If the filtered text is not numeric, for example empty or only a minus sign, no
            ' conversion runs and the value stays 0, so the result then depends on whether 0 lies
            ' between MinValue and MaxValue.
            If IsNumeric(sWork) Then
                Try
                    intValorNumerico = Convert.ToDecimal(sWork)
                Catch ex As Exception

                    Return True

                End Try
            End If

            ' Both bounds are inclusive: with MinValue 1 and MaxValue 10, text reducing to "10"
            ' parses to 10 and returns False, while "11" returns True.
            If intValorNumerico >= Me.MinValue And intValorNumerico <= Me.MaxValue Then
                Return False
            Else
                Return True
            End If


        End Get

    End Property

    Public Property Estilo() As clsGeneral.pubEnumEstilo

        Get
            Return prvEnumEstilo
        End Get

        Set(ByVal Value As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = Value
            EstiloControl(Me, Value)
        End Set

    End Property

End Class
