' ToolTip with helpers that set a control's text together with the title, the icon and the balloon
' form. Both constructors start the defaults at the Info icon and the rectangular form.
Imports System.ComponentModel

Public Class UnoEEToolTip
    Inherits System.Windows.Forms.ToolTip
    Private prvBlnMensajeTipoGlobo As Boolean
    Private prvObjIcon As System.Windows.Forms.ToolTipIcon

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        prvBlnMensajeTipoGlobo = False
        prvObjIcon = ToolTipIcon.Info
    End Sub

    Public Sub New(ByVal cont As IContainer)
        If cont Is Nothing Then
            InitializeComponent()
        Else
            cont.Add(Me)
        End If
        prvBlnMensajeTipoGlobo = False
        prvObjIcon = ToolTipIcon.Info
    End Sub

    ''' <summary>
    ''' The text is kept per control, but the title, icon and IsBalloon belong to the whole ToolTip.
    ''' Each call therefore changes them for every control it serves.
    ''' </summary>
    Public Sub EstablecerToolTip(ByVal pvObjcontrol As System.Windows.Forms.Control, ByVal pvStringMensaje As String, ByVal pvStringTitulo As String, ByVal pvObjIcon As System.Windows.Forms.ToolTipIcon, pvBlnMensajeTipoGlobo As Boolean)
        MyBase.SetToolTip(pvObjcontrol, pvStringMensaje)
        MyBase.ToolTipTitle = pvStringTitulo
        MyBase.ToolTipIcon = pvObjIcon
        MyBase.IsBalloon = pvBlnMensajeTipoGlobo
    End Sub

    Public Sub EstablecerToolTipBasico(ByVal pvObjcontrol As System.Windows.Forms.Control, ByVal pvStringMensaje As String, ByVal pvStringTitulo As String)
        MyBase.SetToolTip(pvObjcontrol, pvStringMensaje)
        MyBase.ToolTipTitle = pvStringTitulo
        ' These defaults are set only in the constructors, so this path always gives the Info icon
        ' and never a balloon.
        MyBase.ToolTipIcon = prvObjIcon
        MyBase.IsBalloon = prvBlnMensajeTipoGlobo
    End Sub
End Class
