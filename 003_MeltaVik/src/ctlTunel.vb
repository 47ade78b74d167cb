''' <summary>
''' Wraps one button, cmdTunel, re-raising its click as a parameterless Click event and exposing the
''' button's Enabled state in place of the control's own. ObtenerVersion returns the application's
''' major.minor.build version, or Nothing on error.
''' </summary>
Public Class ctlTunel

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        UserControl_ReadProperties()
    End Sub

    'declarar los eventos a trasmitir
    Public Event Click()

    Public Function ObtenerVersion() As String
        On Error GoTo L0

        ObtenerVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        Exit Function
L0:

    End Function

    Private Sub cmdTunel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTunel.Click
        RaiseEvent Click()
    End Sub

    Public Overloads Property Enabled() As Boolean
        Get
            Enabled = cmdTunel.Enabled

        End Get
        Set(ByVal Value As Boolean)
            cmdTunel.Enabled() = Value

        End Set
    End Property

    Private Sub UserControl_ReadProperties()
        On Error Resume Next
        ' Both branches of IIf give True, so the button always starts enabled.
        cmdTunel.Enabled = IIf(Enabled, Enabled, True)
    End Sub

End Class
