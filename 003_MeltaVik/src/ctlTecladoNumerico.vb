''' <summary>
''' Turns presses on the buttons of a numeric keypad into keystrokes sent to whichever control has
''' focus, and raises an event naming each key. The constructor attaches a MouseDown and a MouseUp
''' handler to every button directly inside the main panel. MouseDown runs the button's action,
''' chosen by its Tag, and can arm a 777 ms wait timer. When that timer fires, it hands over to a 77
''' ms timer that repeats the same action until MouseUp stops both timers. The last pressed button
''' is kept in a field that the repeat timer reads.
''' </summary>
Public Class ctlTecladoNumerico
#Region "Atributos"
    ''' <summary>
    ''' Set on each press and read by the repeat timer, so repeats always replay the most recently
    ''' pressed button.
    ''' </summary>
    Private prvObjUltimaTeclaOprimida As Control
    Private prvObjFuenteElegidaTeclasOperaciones As Font
    Private prvObjColorFondoTeclas As Color
    Private prvObjEstiloTeclas As Windows.Forms.FlatStyle
    Private prvObjColorFlatMouseDown As Color

    Private prvBlnHabilitarRepeticionTeclas As Boolean

    Private WithEvents prvTmrControlEsperaTecla As Timers.Timer
    Private WithEvents prvTmrControlRepeticionTecla As Timers.Timer

    Private prvObjUltimoControlConFoco As Control
#End Region

#Region "Eventos"

    Public Event MostrarTeclado()
    Public Event EventoTeclaNumerica(pvStrIdTecla As String)

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Font = Nothing
        ' The setter also copies this font to every button in the panel.
        FuenteTeclasOperaciones = New Font("Verdana", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        ForeColor = Color.White
        ColorFondoTeclas = Color.SteelBlue
        ColorFondoTeclado = Color.Transparent

        ' The wait timer sets how long a key must stay held before repeating starts, and the
        ' repeat timer sets the interval between repeats.
        prvTmrControlEsperaTecla = New Timers.Timer(777)
        prvTmrControlRepeticionTecla = New Timers.Timer(77)
        ' Marshals Elapsed onto this control's thread, because the handlers call SendKeys and
        ' raise events for UI code.
        prvTmrControlEsperaTecla.SynchronizingObject = Me
        prvTmrControlRepeticionTecla.SynchronizingObject = Me
        ' Only controls already in the panel at construction get the handlers, so buttons added
        ' later neither act nor repeat.
        For Each pvObjControl As Control In UnoeeTableLayoutPanelPrincipal.Controls
            AddHandler pvObjControl.MouseDown, AddressOf OprimirTecla
            AddHandler pvObjControl.MouseUp, AddressOf LiberarTecla
        Next
    End Sub
#End Region

#Region "Métodos"
    <System.ComponentModel.Description("Establece la fuente utilizada en todas las teclas de operaciones.")>
    Public Property FuenteTeclasOperaciones As Drawing.Font
        Get
            Return prvObjFuenteElegidaTeclasOperaciones
        End Get
        Set(ByVal value As Drawing.Font)
            prvObjFuenteElegidaTeclasOperaciones = value
            For Each pvObjControl As Control In UnoeeTableLayoutPanelPrincipal.Controls
                pvObjControl.Font = value
            Next
        End Set
    End Property

    <System.ComponentModel.Description("Establece el color de fondo de cada una de las teclas.")>
    Public Property ColorFondoTeclas As Drawing.Color
        Get
            Return prvObjColorFondoTeclas
        End Get
        Set(ByVal value As Drawing.Color)
            prvObjColorFondoTeclas = value
            CambiarPropiedadTeclasDisponibles(Me, "BackColor", value, -1, -1)
        End Set
    End Property

    <System.ComponentModel.Description("Establece el color de fondo del teclado.")>
    Public Property ColorFondoTeclado As Drawing.Color
        Get
            ' No backing field; the panel's own BackColor is the stored value.
            Return UnoeeTableLayoutPanelPrincipal.BackColor
        End Get
        Set(ByVal value As Drawing.Color)
            UnoeeTableLayoutPanelPrincipal.BackColor = value
        End Set
    End Property

    <System.ComponentModel.Description("Determina si el teclado soporta la repeticion de teclas cuando permanecen oprimidas o no.")>
    Public Property HabilitarRepeticionTeclas As Boolean
        Get
            Return prvBlnHabilitarRepeticionTeclas
        End Get
        Set(ByVal Value As Boolean)
            ' Read only at press time, so turning it off while a key is held does not stop timers
            ' that are already running.
            prvBlnHabilitarRepeticionTeclas = Value
        End Set
    End Property

#End Region

#Region "Manejo de eventos de las teclas"

    Private Sub OprimirTecla(pvObjElementoOrigen As Object, pvObjArgumentosOrigen As System.EventArgs)

        ' The sender must be a Control, or the cast throws.
        prvObjUltimaTeclaOprimida = DirectCast(pvObjElementoOrigen, Control)
        If Not prvObjUltimaTeclaOprimida.Tag Is Nothing Then

            RealizarAccionTeclaOprimida(CInt(prvObjUltimaTeclaOprimida.Tag))

            ' The first keystroke is sent at once, before repetition is armed. Only keys whose
            ' enum value is below OPERACION_ENTRAR repeat. Holding for about one second gives a
            ' keystroke at 0, the handover at 777 ms, then repeats near 854 and 931 ms.
            If HabilitarRepeticionTeclas And prvObjUltimaTeclaOprimida.Tag < ModGenerales.pubEnumTeclasDisponibles.OPERACION_ENTRAR Then
                prvTmrControlEsperaTecla.Enabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Takes no parameters, which VB's relaxed delegate conversion allows for MouseUp. Both timers
    ''' are stopped so release ends the hold in either phase.
    ''' </summary>
    Private Sub LiberarTecla()
        prvTmrControlRepeticionTecla.Enabled = False
        prvTmrControlEsperaTecla.Enabled = False
    End Sub

    Private Sub prvTmrControlEsperaTecla_Elapsed(sender As Object, e As EventArgs) Handles prvTmrControlEsperaTecla.Elapsed
        ' A tick queued before release can still arrive, and this check keeps it from starting
        ' repetition.
        If Not prvTmrControlEsperaTecla.Enabled Then Return
        ' Disabling makes the wait a one-shot handover to the repeat timer.
        prvTmrControlEsperaTecla.Enabled = False
        If prvTmrControlRepeticionTecla Is Nothing Then
            prvTmrControlRepeticionTecla = New Timers.Timer(77) With {.SynchronizingObject = Me}
        End If
        prvTmrControlRepeticionTecla.Enabled = True
    End Sub

    Private Sub prvTmrControlRepeticionTecla_Elapsed(sender As Object, e As EventArgs) Handles prvTmrControlRepeticionTecla.Elapsed
        RealizarAccionTeclaOprimida(CInt(prvObjUltimaTeclaOprimida.Tag))
    End Sub

    Private Sub RealizarAccionTeclaOprimida(inStrAccionSolicitada As ModGenerales.pubEnumTeclasDisponibles)

        ' Stays empty for OPERACION_VERTECLADO or any unmatched value, and the empty string still
        ' reaches SendWait and the event below.
        Dim pvStrAccionEjecutada As String = String.Empty

        Select Case inStrAccionSolicitada
            Case ModGenerales.pubEnumTeclasDisponibles.DIGITO_0
                pvStrAccionEjecutada = "{0}"
            Case ModGenerales.pubEnumTeclasDisponibles.DIGITO_1
                pvStrAccionEjecutada = "{1}"
            Case ModGenerales.pubEnumTeclasDisponibles.DIGITO_2
                pvStrAccionEjecutada = "{2}"
            Case ModGenerales.pubEnumTeclasDisponibles.DIGITO_3
                pvStrAccionEjecutada = "{3}"
            Case ModGenerales.pubEnumTeclasDisponibles.DIGITO_4
                pvStrAccionEjecutada = "{4}"
            Case ModGenerales.pubEnumTeclasDisponibles.DIGITO_5
                pvStrAccionEjecutada = "{5}"
            Case ModGenerales.pubEnumTeclasDisponibles.DIGITO_6
                pvStrAccionEjecutada = "{6}"
            Case ModGenerales.pubEnumTeclasDisponibles.DIGITO_7
                pvStrAccionEjecutada = "{7}"
            Case ModGenerales.pubEnumTeclasDisponibles.DIGITO_8
                pvStrAccionEjecutada = "{8}"
            Case ModGenerales.pubEnumTeclasDisponibles.DIGITO_9
                pvStrAccionEjecutada = "{9}"
            Case ModGenerales.pubEnumTeclasDisponibles.SIGNO_PUNTO
                pvStrAccionEjecutada = "{.}"
            Case ModGenerales.pubEnumTeclasDisponibles.OPERACION_BORRAR

                pvStrAccionEjecutada = "{BACKSPACE}"

            Case ModGenerales.pubEnumTeclasDisponibles.OPERACION_ENTRAR

                pvStrAccionEjecutada = "{ENTER}"

            Case ModGenerales.pubEnumTeclasDisponibles.SIGNO_ASTERISCO
                pvStrAccionEjecutada = "{*}"

            ' Only raises the event and sends no keystroke.
            Case ModGenerales.pubEnumTeclasDisponibles.OPERACION_VERTECLADO
                RaiseEvent MostrarTeclado()

        End Select
        ' Keystrokes go to whichever control has focus, so the target field must keep focus while
        ' keys are pressed.
        ' Mono's SendKeys rejects braces around a plain character, so such a key goes out bare (the
        ' same keystroke).
        SendKeys.SendWait(System.Text.RegularExpressions.Regex.Replace(pvStrAccionEjecutada, "^\{([^+^%~(){}\[\]])\}$", "$1"))

        ' Subscribers get the key without braces, for example "{7}" becomes "7", "{BACKSPACE}"
        ' becomes "BACKSPACE", and the show-keyboard key gives an empty string.
        RaiseEvent EventoTeclaNumerica(pvStrAccionEjecutada.Replace("{", String.Empty).Replace("}", String.Empty))
    End Sub

#End Region

End Class
