' Turns presses on the labels of an on-screen keyboard into keystrokes that SendKeys delivers to
' whichever window has input focus, with optional auto-repeat while a key is held. The constructor
' wires MouseDown of every tagged UnoEELabel in the seven key panels to OprimirTecla and MouseUp
' to LiberarTecla. OprimirTecla remembers the pressed label and runs RealizarAccionTeclaOprimida
' once with its Tag. If repetition applies, it starts a 777 ms wait timer, and that timer's first
' tick hands over to a 77 ms repeat timer that re-runs the same action until release. The shared
' state is the last pressed label plus the one-shot alternate flag and the caps flag that decide
' letter case.
Imports MeltaVik.ModGenerales
Imports System.Timers

Partial Public Class ctlTecladoAlfabetico
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' One-shot delay between the first keystroke of a held key and the start of auto-repeat. It is
    ''' declared WithEvents so its Handles clause stays attached even when the constructor or
    ''' OprimirTecla assigns a new instance.
    ''' </summary>
    Private WithEvents prvTmrControlEsperaTecla As Timer
    ''' <summary>
    ''' Fires every 77 ms once the wait has passed, replaying the last key until LiberarTecla or
    ''' prvBlnFinalizarRepeticion stops it. It is WithEvents for the same reason.
    ''' </summary>
    Private WithEvents prvTmrControlRepeticionTecla As Timer
#Region "Propiedades"

    ''' <summary>
    ''' True disables the close key on both the symbol and alphabetic layouts and removes its
    ''' picture, so it can neither be seen nor pressed; False restores the kb010 image and enables
    ''' them again.
    ''' </summary>
    Public Property OcultarCierre As Boolean
        Get
            Return prvBlnOcultarCierre
        End Get
        Set(value As Boolean)
            prvBlnOcultarCierre = value
            lblCierreSim.Enabled = Not prvBlnOcultarCierre
            btnCierreAlfa.Enabled = Not prvBlnOcultarCierre

            If prvBlnOcultarCierre Then
                lblCierreSim.Image = Nothing
                btnCierreAlfa.Image = Nothing
            Else
                lblCierreSim.Image = My.Resources.kb010
                btnCierreAlfa.Image = My.Resources.kb010
            End If

        End Set
    End Property

    <ComponentModel.Description("Establece el color de fondo de todas las teclas.")>
    Public Property ColorFondoTeclas As Color
        Get
            Return prvObjColorFondoTeclas
        End Get
        Set(value As Color)
            ' The value is kept in a field so the getter does not depend on any single key, and it
            ' is then handed to CambiarPropiedadTeclasDisponibles together with the property name
            ' BackColor.
            prvObjColorFondoTeclas = value
            CambiarPropiedadTeclasDisponibles(Me, "BackColor", value)
        End Set
    End Property

    <ComponentModel.Description("Establece el color de fondo del teclado.")>
    Public Property ColorFondoTeclado As Color
        Get
            ' Only the symbols panel is read back; after the setter runs, the three panels hold
            ' the same value.
            Return tlpSimbolos.BackColor
        End Get
        Set(value As Color)
            tlpSimbolos.BackColor = value
            tlpNumerico.BackColor = value
            tlpAlfaPrincipal.BackColor = value
        End Set
    End Property

    <ComponentModel.Description("Determina si el teclado soporta la repeticion de teclas cuando permanecen oprimidas o no.")>
    Public Property HabilitarRepeticionTeclas As Boolean
        Get
            Return prvBlnHabilitarRepeticionTeclas
        End Get
        Set(value As Boolean)
            ' OprimirTecla reads this at each press, so a change takes effect from the next press;
            ' a repetition already running is not stopped here.
            prvBlnHabilitarRepeticionTeclas = value
        End Set
    End Property
#End Region

#Region "Metodos"

    ''' <summary>
    ''' InitializeComponent must run first because the property setters below write to the panels
    ''' and keys it creates.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        ' Cleared so the repeat timer sends keys instead of stopping itself on its first tick.
        prvBlnFinalizarRepeticion = False

        ' Setting Font to Nothing makes the control take the ambient font of its parent.
        Me.Font = Nothing
        Me.ForeColor = Color.White

        ' Going through the properties rather than the fields also pushes these defaults onto the
        ' keys and panels.
        ColorFondoTeclas = Color.SteelBlue
        ColorFondoTeclado = Color.Transparent

        HabilitarRepeticionTeclas = False

        ' Both timers start disabled. 777 ms is the hold time before repetition begins, and 77 ms
        ' is the interval between repeats, about 13 keystrokes per second.
        prvTmrControlEsperaTecla = New Timers.Timer(777)
        prvTmrControlRepeticionTecla = New Timers.Timer(77)
        ' Without this the Elapsed handlers would run on a thread-pool thread while they update
        ' labels and send keys.
        prvTmrControlEsperaTecla.SynchronizingObject = Me
        prvTmrControlRepeticionTecla.SynchronizingObject = Me

        ' Only UnoEELabel controls with a Tag become keys, and the Tag holds the
        ' pubEnumTeclasDisponibles value that OprimirTecla passes on. Other controls in the panel
        ' get no handlers. The same wiring repeats for each of the seven panels.
        For Each lblTeclaSimbolo As Control In tlpSimbolos.Controls
            If TypeOf lblTeclaSimbolo Is UnoEELabel And lblTeclaSimbolo.Tag IsNot Nothing Then
                AddHandler lblTeclaSimbolo.MouseDown, AddressOf OprimirTecla
                ' Releasing the mouse button stops both timers, ending any wait or repetition
                ' started by the press.
                AddHandler lblTeclaSimbolo.MouseUp, Sub() LiberarTecla()
            End If
        Next

        For Each lblTeclaSimbolo As Control In tlpOperaciones.Controls
            If TypeOf lblTeclaSimbolo Is UnoEELabel And lblTeclaSimbolo.Tag IsNot Nothing Then
                AddHandler lblTeclaSimbolo.MouseDown, AddressOf OprimirTecla
                AddHandler lblTeclaSimbolo.MouseUp, Sub() LiberarTecla()
            End If
        Next

        For Each lblTeclaSimbolo As Control In tlpNumerico.Controls
            If TypeOf lblTeclaSimbolo Is UnoEELabel And lblTeclaSimbolo.Tag IsNot Nothing Then
                AddHandler lblTeclaSimbolo.MouseDown, AddressOf OprimirTecla
                AddHandler lblTeclaSimbolo.MouseUp, Sub() LiberarTecla()
            End If
        Next

        For Each lblTeclaSimbolo As Control In tlpFila1Alfa.Controls
            If TypeOf lblTeclaSimbolo Is UnoEELabel And lblTeclaSimbolo.Tag IsNot Nothing Then
                AddHandler lblTeclaSimbolo.MouseDown, AddressOf OprimirTecla
                AddHandler lblTeclaSimbolo.MouseUp, Sub() LiberarTecla()
            End If
        Next

        For Each lblTeclaSimbolo As Control In tlpFila2Alfa.Controls
            If TypeOf lblTeclaSimbolo Is UnoEELabel And lblTeclaSimbolo.Tag IsNot Nothing Then
                AddHandler lblTeclaSimbolo.MouseDown, AddressOf OprimirTecla
                AddHandler lblTeclaSimbolo.MouseUp, Sub() LiberarTecla()
            End If
        Next

        For Each lblTeclaSimbolo As Control In tlpFila3Alfa.Controls
            If TypeOf lblTeclaSimbolo Is UnoEELabel And lblTeclaSimbolo.Tag IsNot Nothing Then
                AddHandler lblTeclaSimbolo.MouseDown, AddressOf OprimirTecla
                AddHandler lblTeclaSimbolo.MouseUp, Sub() LiberarTecla()
            End If
        Next

        For Each lblTeclaSimbolo As Control In tlpFila4Alfa.Controls
            If TypeOf lblTeclaSimbolo Is UnoEELabel And lblTeclaSimbolo.Tag IsNot Nothing Then
                AddHandler lblTeclaSimbolo.MouseDown, AddressOf OprimirTecla
                AddHandler lblTeclaSimbolo.MouseUp, Sub() LiberarTecla()
            End If
        Next

    End Sub

    ''' <summary>
    ''' The sender is kept in prvObjUltimaTeclaOprimida so the repeat timer can replay its Tag
    ''' later. The key acts once immediately, before any timer is involved.
    ''' </summary>
    Private Sub OprimirTecla(pvObjElementoOrigen As Object, pvObjArgumentosOrigen As EventArgs)
        prvObjUltimaTeclaOprimida = pvObjElementoOrigen
        If prvObjUltimaTeclaOprimida.Tag IsNot Nothing Then
            RealizarAccionTeclaOprimida(prvObjUltimaTeclaOprimida.Tag)
            'Si se activa la opcion de repeticion y la tecla oprimida no es especial. las de operaciones se pueden.
            If HabilitarRepeticionTeclas And prvObjUltimaTeclaOprimida.Tag < pubEnumTeclasDisponibles.ESPECIALES Then
                ' Recreated if missing; because the field is WithEvents, the Handles clause also
                ' serves the new instance.
                If prvTmrControlEsperaTecla Is Nothing Then
                    prvTmrControlEsperaTecla = New Timer(777) With {.SynchronizingObject = Me}
                End If
                ' Example: holding a letter for one second sends it at 0 ms, the wait timer fires
                ' at 777 ms, and the repeat timer sends at about 854 and 931 ms, three keystrokes
                ' in all. Tags at or above ESPECIALES, and any press with repetition off, act only
                ' once.
                prvTmrControlEsperaTecla.Enabled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Stopping both timers covers a release during the 777 ms wait as well as one during
    ''' repetition. The last pressed label is left as it was.
    ''' </summary>
    Private Sub LiberarTecla()
        prvTmrControlRepeticionTecla.Enabled = False
        prvTmrControlEsperaTecla.Enabled = False
    End Sub
    Private Sub prvTmrControlEsperaTecla_Elapsed(sender As Object, e As EventArgs) Handles prvTmrControlEsperaTecla.Elapsed

        ' A tick queued before the key was released finds this timer already stopped.
        If Not prvTmrControlEsperaTecla.Enabled Then Exit Sub

        ' System.Timers.Timer repeats by default, so disabling it here makes the wait fire only
        ' once per press.
        prvTmrControlEsperaTecla.Enabled = False

        If prvTmrControlRepeticionTecla Is Nothing Then
            prvTmrControlRepeticionTecla = New Timer(77) With {.SynchronizingObject = Me}
        End If

        ' The first repeat comes 77 ms after this point, not at once.
        prvTmrControlRepeticionTecla.Enabled = True

    End Sub

    ''' <summary>
    ''' Both timers use this control as SynchronizingObject, so Elapsed runs on the UI thread.
    ''' </summary>
    Private Sub prvTmrControlRepeticionTecla_Elapsed(sender As Object, e As EventArgs) Handles prvTmrControlRepeticionTecla.Elapsed

        ' When the flag is set, the next tick stops repetition without sending anything; the timer
        ' stays off until the wait timer enables it again.
        If prvBlnFinalizarRepeticion Then

            prvTmrControlRepeticionTecla.Enabled = False

        Else

            ' Replays the Tag of the label pressed last, so each tick goes through the same
            ' mapping, case handling and one-shot alternate logic as the first press.
            RealizarAccionTeclaOprimida(prvObjUltimaTeclaOprimida.Tag)

        End If

    End Sub
    ''' <summary>
    ''' Maps a key value to a SendKeys string, wrapping it in braces so characters that SendKeys
    ''' treats as commands are sent literally. Keys that toggle a mode or switch panels act and
    ''' return without sending anything.
    ''' </summary>
    Private Sub RealizarAccionTeclaOprimida(pvEnumAccionSolicitada As pubEnumTeclasDisponibles)
        Dim strTextoTecla As String = String.Empty

        Select Case pvEnumAccionSolicitada
            ' Switches the visible panel through AlternaAlfabeticoNumerico and returns before the
            ' send code.
            Case pubEnumTeclasDisponibles.TECLA_PANELOCULTO
                AlternaAlfabeticoNumerico(False)
                Exit Sub
            Case pubEnumTeclasDisponibles.DIGITO_0
                strTextoTecla = "{0}"
            Case pubEnumTeclasDisponibles.DIGITO_1
                strTextoTecla = "{1}"
            Case pubEnumTeclasDisponibles.DIGITO_2
                strTextoTecla = "{2}"
            Case pubEnumTeclasDisponibles.DIGITO_3
                strTextoTecla = "{3}"
            Case pubEnumTeclasDisponibles.DIGITO_4
                strTextoTecla = "{4}"
            Case pubEnumTeclasDisponibles.DIGITO_5
                strTextoTecla = "{5}"
            Case pubEnumTeclasDisponibles.DIGITO_6
                strTextoTecla = "{6}"
            Case pubEnumTeclasDisponibles.DIGITO_7
                strTextoTecla = "{7}"
            Case pubEnumTeclasDisponibles.DIGITO_8
                strTextoTecla = "{8}"
            Case pubEnumTeclasDisponibles.DIGITO_9
                strTextoTecla = "{9}"
            Case pubEnumTeclasDisponibles.LETRA_Q
                strTextoTecla = "{q}"
            Case pubEnumTeclasDisponibles.LETRA_W
                strTextoTecla = "{w}"
            Case pubEnumTeclasDisponibles.LETRA_E
                strTextoTecla = "{e}"
            Case pubEnumTeclasDisponibles.LETRA_R
                strTextoTecla = "{r}"
            Case pubEnumTeclasDisponibles.LETRA_T
                strTextoTecla = "{t}"
            Case pubEnumTeclasDisponibles.LETRA_Y
                strTextoTecla = "{y}"
            Case pubEnumTeclasDisponibles.LETRA_U
                strTextoTecla = "{u}"
            Case pubEnumTeclasDisponibles.LETRA_I
                strTextoTecla = "{i}"
            Case pubEnumTeclasDisponibles.LETRA_O
                strTextoTecla = "{o}"
            Case pubEnumTeclasDisponibles.LETRA_P
                strTextoTecla = "{p}"
            Case pubEnumTeclasDisponibles.LETRA_A
                strTextoTecla = "{a}"
            Case pubEnumTeclasDisponibles.LETRA_S
                strTextoTecla = "{s}"
            Case pubEnumTeclasDisponibles.LETRA_D
                strTextoTecla = "{d}"
            Case pubEnumTeclasDisponibles.LETRA_F
                strTextoTecla = "{f}"
            Case pubEnumTeclasDisponibles.LETRA_G
                strTextoTecla = "{g}"
            Case pubEnumTeclasDisponibles.LETRA_H
                strTextoTecla = "{h}"
            Case pubEnumTeclasDisponibles.LETRA_J
                strTextoTecla = "{j}"
            Case pubEnumTeclasDisponibles.LETRA_K
                strTextoTecla = "{k}"
            Case pubEnumTeclasDisponibles.LETRA_L
                strTextoTecla = "{l}"
            Case pubEnumTeclasDisponibles.LETRA_NH
                strTextoTecla = "{ñ}"
            Case pubEnumTeclasDisponibles.LETRA_Z
                strTextoTecla = "{z}"
            Case pubEnumTeclasDisponibles.LETRA_X
                strTextoTecla = "{x}"
            Case pubEnumTeclasDisponibles.LETRA_C
                strTextoTecla = "{c}"
            Case pubEnumTeclasDisponibles.LETRA_V
                strTextoTecla = "{v}"
            Case pubEnumTeclasDisponibles.LETRA_B
                strTextoTecla = "{b}"
            Case pubEnumTeclasDisponibles.LETRA_N
                strTextoTecla = "{n}"
            Case pubEnumTeclasDisponibles.LETRA_M
                strTextoTecla = "{m}"
            Case pubEnumTeclasDisponibles.SIGNO_ADMIRACION
                strTextoTecla = "{!}"
            Case pubEnumTeclasDisponibles.SIGNO_ARROBA
                strTextoTecla = "{@}"
            Case pubEnumTeclasDisponibles.SIGNO_NUMERAL
                strTextoTecla = "{#}"
            Case pubEnumTeclasDisponibles.SIGNO_PESOS
                strTextoTecla = "{$}"
            Case pubEnumTeclasDisponibles.SIGNO_PORCENTAJE
                strTextoTecla = "{%}"
            Case pubEnumTeclasDisponibles.SIGNO_ASTERISCO
                strTextoTecla = "{*}"
            Case pubEnumTeclasDisponibles.SIGNO_ABREPARENTESIS
                strTextoTecla = "{(}"
            Case pubEnumTeclasDisponibles.SIGNO_CIERRAPARENTESIS
                strTextoTecla = "{)}"
            Case pubEnumTeclasDisponibles.SIGNO_GUION
                strTextoTecla = "{-}"
            Case pubEnumTeclasDisponibles.SIGNO_GUIONBAJO
                strTextoTecla = "{_}"
            Case pubEnumTeclasDisponibles.SIGNO_IGUAL
                strTextoTecla = "{=}"
            Case pubEnumTeclasDisponibles.SIGNO_INTERROGACION
                strTextoTecla = "{?}"
            Case pubEnumTeclasDisponibles.SIGNO_MAS
                strTextoTecla = "{+}"
            Case pubEnumTeclasDisponibles.SIGNO_ABRECORCHETE
                strTextoTecla = "{[}"
            Case pubEnumTeclasDisponibles.SIGNO_CIERRACORCHETE
                strTextoTecla = "{]}"
            Case pubEnumTeclasDisponibles.SIGNO_PUNTO
                strTextoTecla = "{.}"
            Case pubEnumTeclasDisponibles.SIGNO_COMA
                strTextoTecla = "{,}"
            Case pubEnumTeclasDisponibles.SIGNO_DOSPUNTOS
                strTextoTecla = "{:}"
            Case pubEnumTeclasDisponibles.SIGNO_PUNTOCOMA
                strTextoTecla = "{;}"
            Case pubEnumTeclasDisponibles.SIGNO_APOSTROFE
                strTextoTecla = "{'}"
            Case pubEnumTeclasDisponibles.SIGNO_BACKSLASH
                strTextoTecla = "{\}"
            Case pubEnumTeclasDisponibles.SIGNO_SLASH
                strTextoTecla = "{/}"
            Case pubEnumTeclasDisponibles.SIGNO_MAYORQUE
                strTextoTecla = "{>}"
            Case pubEnumTeclasDisponibles.SIGNO_MENORQUE
                strTextoTecla = "{<}"
            Case pubEnumTeclasDisponibles.SIGNO_COMILLAS
                strTextoTecla = "{""}"
            Case pubEnumTeclasDisponibles.FLECHA_ARRIBA
                strTextoTecla = "{UP}"
            Case pubEnumTeclasDisponibles.FLECHA_DERECHA
                strTextoTecla = "{RIGHT}"
            Case pubEnumTeclasDisponibles.FLECHA_ABAJO
                strTextoTecla = "{DOWN}"
            Case pubEnumTeclasDisponibles.FLECHA_IZQUIERDA
                strTextoTecla = "{LEFT}"
            Case pubEnumTeclasDisponibles.OPERACION_BORRAR
                strTextoTecla = "{BACKSPACE}"
            Case pubEnumTeclasDisponibles.OPERACION_ENTRAR
                strTextoTecla = "{ENTER}"
            Case pubEnumTeclasDisponibles.OPERACION_TABULAR
                strTextoTecla = "{TAB}"
            ' Toggles the one-shot alternate state shown by UnoEECheckBoxTecla3x1; the next key
            ' that reaches the send code below consumes it.
            Case pubEnumTeclasDisponibles.OPERACION_ALTERNAR
                AlternarEstadoLabelCheck(UnoEECheckBoxTecla3x1)
                Exit Sub
            ' Caps mode toggles UnoEECheckBoxTecla3x3 and relabels the letter keys;
            ' prvBlnTeclaOperacionMayusMinusEstaActiva then decides the case of every later key.
            Case pubEnumTeclasDisponibles.OPERACION_MAYUSMINUS
                AlternarEstadoLabelCheck(UnoEECheckBoxTecla3x3)
                AlternarEtiquetasTeclasLetras()
                Exit Sub
            Case pubEnumTeclasDisponibles.OPERACION_ESPACIO
                strTextoTecla = " "
            ' There is no Exit Sub here. After the event is raised, the empty text still goes
            ' through the send code, and a pending alternate state is cleared there.
            Case pubEnumTeclasDisponibles.OPERACION_CERRAR
                RaiseEvent CerrarContenedor()
            ' FINLETRAS, ESPECIALES and any value without a case leave the text empty and fall
            ' through to the send code.
            Case pubEnumTeclasDisponibles.FINLETRAS

            Case pubEnumTeclasDisponibles.ESPECIALES

        End Select


        ' Mono's SendKeys rejects braces around a plain character, so such a key goes out bare (the
        ' same keystroke).
        strTextoTecla = System.Text.RegularExpressions.Regex.Replace(strTextoTecla, "^\{([^+^%~(){}\[\]])\}$", "$1")
        ' Example for the brace stripping above: {q} becomes q and {ñ} becomes ñ. {+}, {(} and
        ' {ENTER} keep their braces, because the character is special to SendKeys or the text is
        ' longer than one character.
        Try
            ' Alternate inverts the caps state for one key: with caps on the text goes out in
            ' lower case, and with caps off in upper case. Only letters change; digits and symbols
            ' pass unchanged.
            If prvBlnTeclaOperacionAlternarEstaActiva Then
                If prvBlnTeclaOperacionMayusMinusEstaActiva Then
                    SendKeys.SendWait(LCase(strTextoTecla))
                Else
                    SendKeys.SendWait(UCase(strTextoTecla))
                End If
                ' Clearing the alternate state after the send limits it to a single key. If
                ' SendWait throws, these lines are skipped and the alternate state stays on for
                ' the next key.
                AlternarEstadoLabelCheck(UnoEECheckBoxTecla3x1)
                prvBlnTeclaOperacionAlternarEstaActiva = False
            Else
                ' With caps on, every letter goes out in upper case; otherwise the text is sent as
                ' mapped, with letters in lower case.
                If prvBlnTeclaOperacionMayusMinusEstaActiva Then
                    SendKeys.SendWait(UCase(strTextoTecla))
                Else
                    SendKeys.SendWait(strTextoTecla)
                End If
            End If
        Catch ex As Exception
            ' do nothing
        End Try

    End Sub


#End Region

End Class
