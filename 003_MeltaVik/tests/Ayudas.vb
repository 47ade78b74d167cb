Imports Xunit

' WinForms state is shared, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: Ayudas.LimpiarAlTerminar>

''' <summary>
''' What the tests do as a user or a host would: put a control on a shown form, and answer a
''' dialog that the library opens with ShowDialog or MsgBox from inside its modal loop.
''' </summary>
Public Module Ayudas

    Private ReadOnly prvLstTimers As New List(Of Timer)

    ''' <summary>
    ''' After each test: stops the dialog answers it armed and closes the forms it left open, so
    ''' none of them acts on the next test's dialogs.
    ''' </summary>
    Public Class LimpiarAlTerminarAttribute
        Inherits Sdk.BeforeAfterTestAttribute

        Public Overrides Sub After(methodUnderTest As Reflection.MethodInfo)
            prvLstTimers.ForEach(Sub(tmr) tmr.Dispose())
            prvLstTimers.Clear()
            For Each frm As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToList()
                frm.Dispose()
            Next
        End Sub
    End Class

    ''' <summary>The control named strNombre under padre, found as a user finds it on screen (the designers' controls are Friend).</summary>
    Public Function Hallar(padre As Control, strNombre As String) As Control
        Return padre.Controls.Find(strNombre, True)(0)
    End Function

    Public Function Hallar(Of T As Control)(padre As Control, strNombre As String) As T
        Return DirectCast(Hallar(padre, strNombre), T)
    End Function

    ''' <summary>The control and every control under it, as a user finds them on screen.</summary>
    Public Function Controles(ctl As Control) As List(Of Control)
        Dim lst As New List(Of Control) From {ctl}
        For Each hijo As Control In ctl.Controls
            lst.AddRange(Controles(hijo))
        Next
        Return lst
    End Function

    ''' <summary>A member of one of the library's Friend modules (ModEntidad, ModFlexGrid...), called by name as its controls call it.</summary>
    Public Function Modulo(strModulo As String, strMetodo As String, ParamArray args() As Object) As Object
        Return GetType(MeltaVik.FPS).Assembly.GetType("MeltaVik." & strModulo).GetMethod(strMetodo).Invoke(Nothing, args)
    End Function

    ''' <summary>Places the control on a new form, shows it and lets it handle its messages.</summary>
    Public Function Mostrar(ctl As Control, Optional ancho As Integer = 640, Optional alto As Integer = 480) As Form
        Dim frm As New Form With {.Width = ancho, .Height = alto, .ShowInTaskbar = False}
        frm.Controls.Add(ctl)
        frm.Show()
        Activar(frm)
        Return frm
    End Function

    <Runtime.InteropServices.DllImport("libX11")>
    Private Function XChangeProperty(d As IntPtr, w As IntPtr, p As IntPtr, t As IntPtr, f As Integer, m As Integer, ByRef v As IntPtr, n As Integer) As Integer
    End Function

    ''' <summary>
    ''' Xvfb runs no window manager, so no form is ever active and SendKeys (which sends to the
    ''' active form's focused control) drops its keys: marks frm active as a window manager would.
    ''' </summary>
    Public Sub Activar(frm As Form)
        Dim asm = GetType(Form).Assembly, bf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static
        Dim x11 = asm.GetType("System.Windows.Forms.XplatUIX11")
        Dim hwnd = asm.GetType("System.Windows.Forms.Hwnd").GetMethod("ObjectFromHandle").Invoke(Nothing, {frm.Handle})
        Dim win As IntPtr = hwnd.GetType().GetField("whole_window", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(hwnd)
        Dim dsp As IntPtr = x11.GetField("DisplayHandle", bf).GetValue(Nothing)
        XChangeProperty(dsp, x11.GetField("RootWindow", bf).GetValue(Nothing), x11.GetField("_NET_ACTIVE_WINDOW", bf).GetValue(Nothing), New IntPtr(33), 32, 0, win, 1)
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Declare Function XTestFakeMotionEvent Lib "libXtst.so.6" (d As IntPtr, intPantalla As Integer, x As Integer, y As Integer, intDemora As Integer) As Integer
    Private Declare Function XTestFakeButtonEvent Lib "libXtst.so.6" (d As IntPtr, intBoton As Integer, blnPresionado As Boolean, intDemora As Integer) As Integer
    Private Declare Function XFlush Lib "libX11" (d As IntPtr) As Integer

    ''' <summary>
    ''' The real mouse on the X display: moves to a point of ctl (and presses or releases a button, the
    ''' right one unless told) and lets the forms handle it. With blnSoltar the release follows the
    ''' press at once, as in a quick tap: the forms get both before they handle either.
    ''' </summary>
    Public Sub RatonReal(ctl As Control, x As Integer, y As Integer, Optional blnPresionar As Boolean? = Nothing, Optional boton As MouseButtons = MouseButtons.Right, Optional blnSoltar As Boolean = False)
        Dim dsp As IntPtr = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("DisplayHandle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Dim ptPantalla = ctl.PointToScreen(New Point(x, y))
        Dim intBoton = If(boton = MouseButtons.Left, 1, 3)
        XTestFakeMotionEvent(dsp, -1, ptPantalla.X, ptPantalla.Y, 0)
        If blnPresionar.HasValue Then XTestFakeButtonEvent(dsp, intBoton, blnPresionar.Value, 0)
        If blnSoltar Then XTestFakeButtonEvent(dsp, intBoton, False, 0)
        XFlush(dsp)
        EsperarEventos()
    End Sub

    ''' <summary>
    ''' Real keys on the X display (xdotool commands such as "type AB" or "key ctrl+m"), with the
    ''' modifier state a user's keyboard gives, and lets the forms handle them.
    ''' </summary>
    Public Sub TeclasReales(ParamArray ordenes As String())
        For Each strOrden In ordenes
            Process.Start(New ProcessStartInfo("xdotool", strOrden) With {.UseShellExecute = False}).WaitForExit()
            EsperarEventos()
        Next
    End Sub

    ''' <summary>
    ''' Gives ctl's form a menu with the shortcut Ctrl+G, presses it on the real keyboard while ctl has
    ''' the focus, in a host's message loop (DoEvents skips ProcessCmdKey), then closes the form. True
    ''' when the menu item ran.
    ''' </summary>
    Public Function AtajoDeMenu(ctl As Control) As Boolean
        Dim blnMenu As Boolean, intTic As Integer
        Dim frm = ctl.FindForm(), mnu As New MenuStrip
        mnu.Items.Add(New ToolStripMenuItem("Guardar", Nothing, Sub() blnMenu = True) With {.ShortcutKeys = Keys.Control Or Keys.G})
        frm.Controls.Add(mnu)
        ctl.Focus()
        RatonReal(ctl, 5, 5)
        Dim tmr As New Timer With {.Interval = 300, .Enabled = True}
        AddHandler tmr.Tick, Sub()
                                 intTic += 1
                                 If intTic = 1 Then Process.Start("xdotool", "key ctrl+g").WaitForExit() Else tmr.Stop() : frm.Close()
                             End Sub
        System.Windows.Forms.Application.Run(frm)
        Return blnMenu
    End Function

    ' Gives the X server's events about 200 ms to arrive and lets the forms handle them.
    Private Sub EsperarEventos()
        For i = 1 To 10
            Threading.Thread.Sleep(20)
            System.Windows.Forms.Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Runs accion on the first visible form of type T once it opens (also inside a ShowDialog or
    ''' MsgBox loop). Stop the returned timer if the form may never open.
    ''' </summary>
    Public Function AlAbrir(Of T As Form)(accion As Action(Of T), Optional condicion As Func(Of Form, Boolean) = Nothing) As Timer
        Dim tmr As New Timer With {.Interval = 50}
        prvLstTimers.Add(tmr)
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In System.Windows.Forms.Application.OpenForms
                                     If TypeOf frm Is T AndAlso frm.Visible AndAlso (condicion Is Nothing OrElse condicion(frm)) Then
                                         tmr.Stop()
                                         accion(DirectCast(frm, T))
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function

    ''' <summary>
    ''' Answers the next file dialog (Mono's inner DialogForm). That dialog makes thumbnails of the
    ''' images it lists on another thread, and closing it meanwhile deadlocks: it is answered once it
    ''' has been open for 1.5 s.
    ''' </summary>
    Public Function AlAbrirDialogoArchivo(accion As Action(Of Form)) As Timer
        Dim dtmVisto As Date = Date.MinValue
        Return AlAbrir(Of Form)(accion, Function(frm)
                                            If frm.GetType().Name <> "DialogForm" Then Return False
                                            If dtmVisto = Date.MinValue Then dtmVisto = Now
                                            Return (Now - dtmVisto).TotalMilliseconds >= 1500
                                        End Function)
    End Function

    ''' <summary>Closes the next message box that opens and hands back its text.</summary>
    Public Function CerrarMensaje(textos As List(Of String)) As Timer
        Return AlAbrir(Of Form)(Sub(frm)
                                    textos.Add(TextoDe(frm))
                                    frm.Close()
                                End Sub, Function(frm) frm.GetType().Name.Contains("MessageBox"))
    End Function

    Private Function TextoDe(ctl As Control) As String
        ' Mono's message box keeps its text in a private field rather than in a label.
        Dim fld = ctl.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim strTexto As String = ctl.Text & If(fld Is Nothing, "", " " & CStr(fld.GetValue(ctl)))
        For Each hijo As Control In ctl.Controls
            strTexto &= " " & TextoDe(hijo)
        Next
        Return strTexto
    End Function
End Module
