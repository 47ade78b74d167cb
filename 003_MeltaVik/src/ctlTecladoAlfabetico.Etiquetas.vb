' Manages the visible state of an on-screen alphabetic keyboard control. It switches letter keys
' between upper and lower case across four rows, and toggles an operation key and a shift key. It
' also swaps between the main alphabetic panel and the hidden alternate panel, and stops the
' key-repeat timers. AlternarEstadoLabelCheck flips the shift flag, and
' AlternarEtiquetasTeclasLetras reads that flag when it relabels the keys.
Imports MeltaVik.clsGeneral

Partial Public Class ctlTecladoAlfabetico
    Inherits System.Windows.Forms.UserControl

    Private Sub AlternarEtiquetasTeclasLetras()

        ' Keys are iterated as Object, so Tag and Text are resolved late-bound. Only keys whose
        ' Tag is below FINLETRAS are treated as letters. Keys at or above it keep their text
        ' unchanged.
        For Each UnoEECheckBoxTecla As Object In tlpFila1Alfa.Controls
            If (UnoEECheckBoxTecla.Tag < ModGenerales.pubEnumTeclasDisponibles.FINLETRAS) Then
                If prvBlnTeclaOperacionMayusMinusEstaActiva Then
                    UnoEECheckBoxTecla.Text = UCase(UnoEECheckBoxTecla.Text)

                Else
                    UnoEECheckBoxTecla.Text = LCase(UnoEECheckBoxTecla.Text)

                End If
            End If
        Next

        For Each UnoEECheckBoxTecla As Object In tlpFila2Alfa.Controls
            If (UnoEECheckBoxTecla.Tag < ModGenerales.pubEnumTeclasDisponibles.FINLETRAS) Then
                If prvBlnTeclaOperacionMayusMinusEstaActiva Then
                    UnoEECheckBoxTecla.Text = UCase(UnoEECheckBoxTecla.Text)

                Else
                    UnoEECheckBoxTecla.Text = LCase(UnoEECheckBoxTecla.Text)

                End If
            End If
        Next
        For Each UnoEECheckBoxTecla As Object In tlpFila3Alfa.Controls
            If (UnoEECheckBoxTecla.Tag < ModGenerales.pubEnumTeclasDisponibles.FINLETRAS) Then
                If prvBlnTeclaOperacionMayusMinusEstaActiva Then
                    UnoEECheckBoxTecla.Text = UCase(UnoEECheckBoxTecla.Text)

                Else
                    UnoEECheckBoxTecla.Text = LCase(UnoEECheckBoxTecla.Text)

                End If
            End If
        Next
        ' The same rule is repeated for each of the four row panels. A key placed in any other
        ' panel is never relabeled.
        For Each UnoEECheckBoxTecla As Object In tlpFila4Alfa.Controls
            If (UnoEECheckBoxTecla.Tag < ModGenerales.pubEnumTeclasDisponibles.FINLETRAS) Then
                If prvBlnTeclaOperacionMayusMinusEstaActiva Then
                    UnoEECheckBoxTecla.Text = UCase(UnoEECheckBoxTecla.Text)

                Else
                    UnoEECheckBoxTecla.Text = LCase(UnoEECheckBoxTecla.Text)

                End If
            End If
        Next

    End Sub
    Public Sub FinalizarTimers()
        ' The stop flag is set first, so it is raised even when repetition is disabled and the
        ' timers below are left untouched.
        prvBlnFinalizarRepeticion = True
        If prvBlnHabilitarRepeticionTeclas Then
            ' Each timer is disabled, disposed, then set to Nothing, so a repeated call skips
            ' timers that are already gone.
            If Not prvTmrControlEsperaTecla Is Nothing Then
                prvTmrControlEsperaTecla.Enabled = False
                prvTmrControlEsperaTecla.Dispose()
                prvTmrControlEsperaTecla = Nothing
            End If
            If Not prvTmrControlRepeticionTecla Is Nothing Then
                prvTmrControlRepeticionTecla.Enabled = False
                prvTmrControlRepeticionTecla.Dispose()
                prvTmrControlRepeticionTecla = Nothing
            End If
        End If


    End Sub
    Private Sub AlternarEstadoLabelCheck(ByRef pvLblTecla As UnoEELabel)
        ' Dispatch is by the control's Name, not its reference. Only the two names below react,
        ' and any other label leaves all state unchanged.
        Select Case pvLblTecla.Name
            Case "UnoEECheckBoxTecla3x1"
                '
                ' Tecla Operación.
                ' Alternara las teclas de Oper. Activada-> Alterna teclas(Letras/Numeros) Desactiva
                '
                prvBlnTeclaOperacionAlternarEstaActiva = Not prvBlnTeclaOperacionAlternarEstaActiva
                ' When the key is active it gets a flat solid colour with no keyboard style. When
                ' it is inactive it gets back the keyboard style and the shared key background
                ' colour.
                If prvBlnTeclaOperacionAlternarEstaActiva Then
                    UnoEECheckBoxTecla3x1.Estilo = pubEnumEstilo.Ninguno
                    UnoEECheckBoxTecla3x1.BackColor = Color.FromArgb(33, 23, 166)
                Else
                    UnoEECheckBoxTecla3x1.Estilo = pubEnumEstilo.Teclado
                    UnoEECheckBoxTecla3x1.BackColor = prvObjColorFondoTeclas

                End If
            Case "UnoEECheckBoxTecla3x3"
                '
                ' Tecla MAYUSCUL.
                '
                prvBlnTeclaOperacionMayusMinusEstaActiva = Not prvBlnTeclaOperacionMayusMinusEstaActiva
                If prvBlnTeclaOperacionMayusMinusEstaActiva Then
                    UnoEECheckBoxTecla3x3.Estilo = pubEnumEstilo.Ninguno
                    UnoEECheckBoxTecla3x3.BackColor = Color.FromArgb(33, 23, 166)
                Else
                    UnoEECheckBoxTecla3x3.Estilo = pubEnumEstilo.Teclado
                    UnoEECheckBoxTecla3x3.BackColor = prvObjColorFondoTeclas

                End If

        End Select


    End Sub
    Public Sub AlternaAlfabeticoNumerico(Optional ByVal pvBlnForzarNumerico As Boolean = False)
        ' UnoEECheckBoxTecla0x0 changes state only if its Name matches one of the two cases in
        ' AlternarEstadoLabelCheck.
        AlternarEstadoLabelCheck(UnoEECheckBoxTecla0x0)
        ' If the hidden panel is not showing, it is shown. If it is showing, the alphabetic panel
        ' is restored. When forcing is requested, the hidden panel stays shown even if it is
        ' already visible.
        If Not tlpOculto.Visible Or pvBlnForzarNumerico Then
            tlpOculto.Visible = True
            tlpOculto.BringToFront()
            tlpAlfaPrincipal.SendToBack()
            tlpAlfaPrincipal.Visible = False
        Else
            tlpAlfaPrincipal.Visible = True
            tlpAlfaPrincipal.BringToFront()
            tlpOculto.SendToBack()
            tlpOculto.Visible = False
        End If

    End Sub
    Public Delegate Sub CerrarContenedorEventHandler()
End Class
