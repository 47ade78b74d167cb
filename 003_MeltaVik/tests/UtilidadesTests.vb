Imports System.Threading
Imports MeltaVik

' Jobs 3 (ctlValorTextBox) and 87 (FPS).
Public Class UtilidadesTests

    ''' <summary>
    ''' Exposes the protected OnKeyPress so keys can be typed without a window.
    ''' </summary>
    Private Class ValorTextBoxPrueba
        Inherits ctlValorTextBox
        Public Sub Teclear(c As Char)
            OnKeyPress(New KeyPressEventArgs(c))
        End Sub
    End Class

    <Fact>
    Public Sub ValorTextBox_MascaraYDigitosTecleados()
        Dim ctl As New ValorTextBoxPrueba()
        ctl.Mascara = "###,###,##0.00"
        Assert.Equal(Format(0D, "###,###,##0.00"), ctl.Text)
        ctl.SetValor = "999"
        ' The caret goes to the culture's decimal separator, so a 9 typed there joins the integer
        ' part: 999 becomes 9999.
        ctl.SelectionStart = ctl.Text.IndexOf(Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        ctl.Teclear("9"c)
        Assert.Equal(Format(9999D, "###,###,##0.00"), ctl.Text)
    End Sub

    <Fact>
    Public Sub ValorTextBox_MascaraSinNumeralSeReemplaza()
        Dim ctl As New ValorTextBoxPrueba()
        ctl.Mascara = "0.00"
        Assert.Equal("###,###,###,###,##0", ctl.Mascara)
        ' The mask put in its place limits the digits, so a digit typed before the last one goes in.
        ctl.SetValor = "123"
        ' Caret after the first digit of "123": typing 9 gives 1923.
        ctl.SelectionStart = 1
        ctl.Teclear("9"c)
        Assert.Equal(Format(1923D, "###,###,###,###,##0"), ctl.Text)
        Assert.Throws(Of FormatException)(Sub() ctl.SetValor = "abc")
    End Sub

    <Fact>
    Public Sub FPS_CuentaLosCuadrosDeUnSegundo()
        Dim fps As New FPS()
        For i As Integer = 1 To 60
            fps.AnadirFrame()
        Next
        ' Frames are reported only after a second has passed: 60 frames show 0 at first, then 60
        ' after the wait.
        Assert.Equal(0L, fps.FPSActual)
        Thread.Sleep(1050)
        fps.AnadirFrame()
        Assert.Equal(60L, fps.FPSActual)
    End Sub
End Class
