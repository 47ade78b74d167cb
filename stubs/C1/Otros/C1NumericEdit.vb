' Stand-in for C1.Win.C1Input.C1NumericEdit (third-party numeric editor, not available here): a C1TextBox
' whose value is a Decimal (or DBNull), parsed from typed text by the box's culture and shown with the
' custom formats (sections "positive;negative;null-text"), painted with NegativeForeColor when below zero,
' spun by Increment with the Up/Down keys or the wheel when the UpDown button is visible, and with a
' calculator drop-down (Alt+Down / F4) when the DropDown button is visible.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1Input

    <Flags()> Public Enum DropDownControlButtonFlags
        None = 0
        DropDown = 1
        UpDown = 2
    End Enum

    Public Class DropDownClosedEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>The calculator of the drop-down: evaluates an arithmetic expression typed with the culture's separators.</summary>
    Public Class NumericEditCalculator
        Friend Function Calcular(ByVal pvStrExpresion As String, ByVal pvObjCultura As CultureInfo) As Decimal
            Dim nf As NumberFormatInfo = pvObjCultura.NumberFormat
            Dim strExpr As String = pvStrExpresion.Replace(nf.NumberGroupSeparator, "").Replace(nf.NumberDecimalSeparator, ".")
            Using dt As New DataTable()
                Return Convert.ToDecimal(dt.Compute(strExpr, ""), CultureInfo.InvariantCulture)
            End Using
        End Function
    End Class

    Public Class C1NumericEdit
        Inherits C1TextBox

        Public Event BeforeDropDownOpen(ByVal sender As Object, ByVal e As CancelEventArgs)
        Public Event DropDownOpened(ByVal sender As Object, ByVal e As EventArgs)
        Public Event DropDownClosed(ByVal sender As Object, ByVal e As DropDownClosedEventArgs)

        Private prvObjIncremento As Object = 1D
        Private prvEnumBotones As DropDownControlButtonFlags = DropDownControlButtonFlags.None
        Private prvColorNegativo As Color = Color.Red
        Private prvColorNormal As Color = SystemColors.WindowText
        Private ReadOnly prvObjCalculadora As New NumericEditCalculator
        Private prvObjDropDown As ToolStripDropDown

        Public Sub New()
            TextAlign = HorizontalAlignment.Right
        End Sub

#Region "Propiedades"

        Public Property Increment() As Object
            Get
                Return prvObjIncremento
            End Get
            Set(ByVal value As Object)
                prvObjIncremento = value
            End Set
        End Property

        Public Property VisibleButtons() As DropDownControlButtonFlags
            Get
                Return prvEnumBotones
            End Get
            Set(ByVal value As DropDownControlButtonFlags)
                prvEnumBotones = value
            End Set
        End Property

        Public Property ShowUpDownButtons() As Boolean
            Get
                Return (prvEnumBotones And DropDownControlButtonFlags.UpDown) <> 0
            End Get
            Set(ByVal value As Boolean)
                prvEnumBotones = If(value, prvEnumBotones Or DropDownControlButtonFlags.UpDown, prvEnumBotones And Not DropDownControlButtonFlags.UpDown)
            End Set
        End Property

        Public Property ShowDropDownButton() As Boolean
            Get
                Return (prvEnumBotones And DropDownControlButtonFlags.DropDown) <> 0
            End Get
            Set(ByVal value As Boolean)
                prvEnumBotones = If(value, prvEnumBotones Or DropDownControlButtonFlags.DropDown, prvEnumBotones And Not DropDownControlButtonFlags.DropDown)
            End Set
        End Property

        Public ReadOnly Property Calculator() As NumericEditCalculator
            Get
                Return prvObjCalculadora
            End Get
        End Property

        Public Property NegativeForeColor() As Color
            Get
                Return prvColorNegativo
            End Get
            Set(ByVal value As Color)
                prvColorNegativo = value
                AplicarColor()
            End Set
        End Property

        ''' <summary>The colour for non-negative values; the box shows NegativeForeColor below zero.</summary>
        Public Overrides Property ForeColor() As Color
            Get
                Return prvColorNormal
            End Get
            Set(ByVal value As Color)
                prvColorNormal = value
                AplicarColor()
            End Set
        End Property

#End Region

#Region "Valor numérico"

        Protected Overrides Function InterpretarTexto(ByVal pvStrTexto As String, ByRef prObjValor As Object) As Boolean
            Dim nf As NumberFormatInfo = CultureInfo.NumberFormat
            Dim sb As New System.Text.StringBuilder
            ' Only digits, the culture's separators and the sign survive (a currency symbol or a
            ' literal of the format is dropped).
            For Each c As Char In pvStrTexto
                If Char.IsDigit(c) OrElse c = "("c OrElse c = ")"c OrElse nf.NumberDecimalSeparator.IndexOf(c) >= 0 _
                   OrElse nf.NumberGroupSeparator.IndexOf(c) >= 0 OrElse nf.NegativeSign.IndexOf(c) >= 0 Then sb.Append(c)
            Next
            Dim decValor As Decimal
            If Not Decimal.TryParse(sb.ToString(), NumberStyles.Number Or NumberStyles.AllowParentheses, nf, decValor) Then Return False
            prObjValor = decValor
            Return True
        End Function

        Protected Overrides Function ConvertirValor(ByVal pvObjValor As Object, ByRef prObjValor As Object) As Boolean
            If pvObjValor IsNot Nothing AndAlso Not IsDBNull(pvObjValor) AndAlso Not TypeOf pvObjValor Is String Then
                Try
                    prObjValor = Convert.ToDecimal(pvObjValor, CultureInfo)
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End If
            Return MyBase.ConvertirValor(pvObjValor, prObjValor)
        End Function

        Protected Overrides Function FormatearValor(ByVal pvObjValor As Object, ByVal pvStrPatron As String) As String
            Dim decValor As Decimal = CDec(pvObjValor)
            If pvStrPatron Is Nothing Then Return decValor.ToString(CultureInfo)
            ' The third section is the text of a null value, not the zero section of .NET.
            Dim strSecciones() As String = pvStrPatron.Split(";"c)
            Dim strPatron As String = strSecciones(0)
            If strSecciones.Length > 1 AndAlso strSecciones(1) <> "" Then strPatron &= ";" & strSecciones(1)
            Return decValor.ToString(strPatron, CultureInfo)
        End Function

        Protected Overrides Sub OnValueChanged(ByVal e As EventArgs)
            AplicarColor()
            MyBase.OnValueChanged(e)
        End Sub

        Private Sub AplicarColor()
            Dim blnNegativo As Boolean = Not ValueIsDbNull AndAlso CDec(Value) < 0
            MyBase.ForeColor = If(blnNegativo, prvColorNegativo, prvColorNormal)
        End Sub

#End Region

#Region "Spin y calculadora"

        Private Sub Girar(ByVal pvIntSentido As Integer)
            If Not ShowUpDownButtons OrElse [ReadOnly] Then Exit Sub
            Dim decInc As Decimal = Convert.ToDecimal(If(prvObjIncremento, 0D))
            If decInc = 0 Then Exit Sub
            If Focused AndAlso Not ConfirmarTexto() Then Exit Sub
            Dim decActual As Decimal = If(ValueIsDbNull, 0D, CDec(Value))
            Value = decActual + pvIntSentido * decInc
            SelectionStart = Text.Length
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            If ShowDropDownButton AndAlso (e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down)) Then
                AbrirCalculadora()
                e.Handled = True
            ElseIf e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
                Girar(If(e.KeyCode = Keys.Up, 1, -1))
                e.Handled = ShowUpDownButtons
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            Girar(Math.Sign(e.Delta))
            MyBase.OnMouseWheel(e)
        End Sub

        ''' <summary>Opens the calculator below the box: an expression typed there and confirmed with Enter becomes the value.</summary>
        Private Sub AbrirCalculadora()
            Dim eAbrir As New CancelEventArgs()
            RaiseEvent BeforeDropDownOpen(Me, eAbrir)
            If eAbrir.Cancel Then Exit Sub

            ' The drop-down here is a single text box whose typed expression is evaluated by
            ' Calcular when Enter is pressed, unlike C1NumericEdit, whose drop-down shows a
            ' calculator with buttons.
            Dim txtExpresion As New ToolStripTextBox() With {.Text = Text, .AutoSize = False, .Width = Math.Max(Width, 80)}
            prvObjDropDown = New ToolStripDropDown()
            prvObjDropDown.Items.Add(txtExpresion)
            AddHandler txtExpresion.KeyDown,
                Sub(s As Object, ek As KeyEventArgs)
                    If ek.KeyCode = Keys.Enter Then
                        Try
                            Value = prvObjCalculadora.Calcular(txtExpresion.Text, CultureInfo)
                        Catch ex As Exception
                            ConfirmarTexto()
                        End Try
                        prvObjDropDown.Close()
                    ElseIf ek.KeyCode = Keys.Escape Then
                        prvObjDropDown.Close()
                    End If
                End Sub
            AddHandler prvObjDropDown.Closed, Sub(s As Object, ec As ToolStripDropDownClosedEventArgs) RaiseEvent DropDownClosed(Me, New DropDownClosedEventArgs())
            prvObjDropDown.Show(Me, New Point(0, Height))
            txtExpresion.Focus()
            RaiseEvent DropDownOpened(Me, EventArgs.Empty)
        End Sub

#End Region

    End Class

End Namespace
