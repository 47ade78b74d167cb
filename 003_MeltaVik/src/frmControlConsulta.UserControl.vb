' Adapts ctlMonitorConsultas for callers written against a VB6-style interface. Help and index
' values live in private fields behind shadowing properties. The *Vb6 position and size properties
' hold nothing of their own: on each access they read or write the base Left, Top, Width and
' Height through helper functions. Each base event is caught by a private handler and re-raised
' under a name ending in _vb6, so listeners must subscribe to those names.
Imports System.ComponentModel
Imports UNOEEDatos.DB
Imports UNOEEGeneral.Util

Partial Public Class ctlMonitorConsultasVb6
    Inherits ctlMonitorConsultas

    ''' <summary>
    ''' Backing fields for the three shadowing properties below; nothing else in this class reads
    ''' them.
    ''' </summary>
    Private prvHelpContextId As Integer
    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short

    Public Sub New()

        ' Llamada requerida por el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Shadows hides a base member of the same name only for references typed as this class, so
    ''' code holding a ctlMonitorConsultas reference reaches the base member and never sees this
    ''' stored value.
    ''' </summary>
    Public Shadows Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda

        End Get
        Set(ByVal value As Long)
            prvLngIDAyuda = value
        End Set
    End Property

    Public Shadows Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Shadows Property HelpContextId() As Integer
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Integer)
            prvHelpContextId = value
        End Set
    End Property

    ''' <summary>
    ''' These attributes keep the property out of the property grid and out of designer-generated
    ''' code, so it is only set at run time.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property LeftVb6 As Single
        Get
            Return PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(ByVal value As Single)
            ' CInt rounds the Single to the nearest integer with ties going to even, so 1440.5
            ' becomes 1440 and 1441.5 becomes 1442. Left passes pubEnumPropiedadControlNinguno and
            ' 0, whereas the Width and Height setters pass their own property kind and the current
            ' base size.
            MyBase.Left = TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property TopVb6 As Single
        Get
            ' Unlike Left and Width, Top goes through DeducirTamanoPropiedadGetVb6 and its Set
            ' counterpart, keyed by pubEnumTipoPropiedadTop, rather than an X conversion helper.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            ' CInt rounds the helper's result after the call, so any fractional value is lost at
            ' this point.
            MyBase.Top = CInt(DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False))
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property WidthVb6 As Single
        Get
            Return PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(ByVal value As Single)
            MyBase.Width = TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property HeightVb6 As Single
        Get
            ' Height uses the Y conversion helpers, while Left and Width use the X ones.
            Return PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(ByVal value As Single)
            MyBase.Height = TwipsToPixelsYVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property
    ''' <summary>
    ''' Handlers below receive ByVal copies, so any value a listener writes back into these ByRef
    ''' arguments stays in that copy; only LeerPermisoLocalExt's cancel flag goes back to the base control.
    ''' </summary>
    Public Event ClickNavegador_vb6(ByRef pvLngRow As Long)
    Public Event ClickRefrescar_vb6(ByRef pvObjCtlActivo As Object, ByRef pvStrIdNodo As String)
    Public Event FinalizarInternoCtl_vb6(ByRef pvObjCtlActivo As Object, ByRef pvStrIdNodo As String)
    Public Event InicializarInternoCtl_vb6(ByRef pvObjCtlActivo As Object, ByRef pvStrIdNodo As String)
    Public Event LeerLicencia_vb6(ByRef pvStrProgId As String, ByRef pvStrLicenseKey As String)
    Public Event LeerPermisoLocalExt_vb6(ByRef pvLngIdSeguridad As Long, ByRef pvBlnCancelar As Boolean)

    ''' <summary>
    ''' Each handler forwards its arguments unchanged and in the same order to the matching _vb6
    ''' event.
    ''' </summary>
    Private Sub ctlMonitorConsultasVb6_ClickNavegador(ByVal pvLngRow As Long) Handles Me.ClickNavegador
        RaiseEvent ClickNavegador_vb6(pvLngRow)
    End Sub

    Private Sub ctlMonitorConsultasVb6_ClickRefrescar(ByVal pvObjCtlActivo As Object, ByVal pvStrIdNodo As String) Handles Me.ClickRefrescar
        RaiseEvent ClickRefrescar_vb6(pvObjCtlActivo, pvStrIdNodo)
    End Sub

    Private Sub ctlMonitorConsultasVb6_FinalizarInternoCtl(ByVal pvObjCtlActivo As Object, ByVal pvStrIdNodo As String) Handles Me.FinalizarInternoCtl
        RaiseEvent FinalizarInternoCtl_vb6(pvObjCtlActivo, pvStrIdNodo)
    End Sub

    Private Sub ctlMonitorConsultasVb6_InicializarInternoCtl(ByVal pvObjCtlActivo As Object, ByVal pvStrIdNodo As String) Handles Me.InicializarInternoCtl
        RaiseEvent InicializarInternoCtl_vb6(pvObjCtlActivo, pvStrIdNodo)
    End Sub

    Private Sub ctlMonitorConsultasVb6_LeerLicencia(ByVal pvStrProgId As String, ByVal pvStrLicenseKey As String) Handles Me.LeerLicencia
        RaiseEvent LeerLicencia_vb6(pvStrProgId, pvStrLicenseKey)
    End Sub

    Private Sub ctlMonitorConsultasVb6_LeerPermisoLocalExt(ByVal pvLngIdSeguridad As Long, ByRef pvBlnCancelar As Boolean) Handles Me.LeerPermisoLocalExt
        RaiseEvent LeerPermisoLocalExt_vb6(pvLngIdSeguridad, pvBlnCancelar)
    End Sub
End Class
