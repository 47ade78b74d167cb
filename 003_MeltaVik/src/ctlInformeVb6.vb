' Wraps the base report control so that callers written in the older VB6 style can use it: colours
' cross the boundary as OLE colour numbers, position and size as twips, and the base control's
' events are re-raised under _vb6 names. The twip properties convert through helpers and write the
' result back to the pixel-based base members. Setting TipoReporte runs a fixed sequence: the base
' Load is fired, LeerTodosReportes_vb6 is raised, and the user name is filled in before the new
' type is stored.
Option Strict Off
Option Explicit On

Imports UNOEEGeneral

Partial Public Class ctlInformeVb6
    Implements IControlVb6

    ''' <summary>
    ''' Holds the value behind WhatsThisHelpID, which is only stored and returned and never read
    ''' elsewhere in this class.
    ''' </summary>
    Dim prvLngIDAyuda As Long
    Dim prvIntIndex As Short
    Dim prvHelpContextId As Integer

    Public Sub New()
        MyBase.New()
        'Esta llamada es exigida por el diseñador.
        InitializeComponent()

        'Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub
    Public Event LeerTodosReportes_vb6()
    Public Event LeerUltimoUsado_vb6(ByRef intTipoReporte As Short, ByRef strNombre As String, ByRef strUsuario As String, ByRef strUsuarioCreacion As String)

#Region "Formato VB6"

    ''' <summary>
    ''' Forwards to the base LlenarComboReportes with the same defaults, 0 and True.
    ''' </summary>
    Function LlenarComboReportesVb6(Optional intVIndTime As Short = 0, Optional blnLimpiarTag As Boolean = True) As Boolean
        Return LlenarComboReportes(intVIndTime, blnLimpiarTag)
    End Function

    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' ToOle turns the WinForms Color into an OLE colour integer, so VB6-style callers read
            ' and write the same kind of number.
            BackColor = System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.BackColor = ColorTranslatorVB6(Value)
        End Set
    End Property

    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            ForeColor = System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(Value)
        End Set
    End Property

    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Property HelpContextId() As Long
        Get
            Return prvHelpContextId
        End Get
        Set(value As Long)
            prvHelpContextId = value
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Public Shadows Property Font() As System.Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

    Public Shadows Property Size As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(Value As System.Drawing.Size)
            ' MinimumSize is cleared first because WinForms clamps Size to MinimumSize, so a size
            ' smaller than the previous minimum would otherwise be enlarged.
            MyBase.MinimumSize = New System.Drawing.Size(0, 0)
            MyBase.Size = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the designer and not serialized, so only the base pixel properties are saved in
    ''' designer code and these twip views are computed on demand.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property LeftVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(Value As Single)
            ' Left converts twips straight to pixels, while Top goes through the
            ' DeducirTamanoPropiedad helpers.
            MyBase.Left = TwipsToPixelsXVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6() As Single
        Get
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(Value As Single)
            MyBase.Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(Value As Single)
            ' The current pixel width is passed to the converter together with the Width property
            ' kind.
            MyBase.Width = TwipsToPixelsXVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(Value As Single)
            MyBase.Height = TwipsToPixelsYVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property

    ''' <summary>
    ''' Any argument left as Nothing keeps the current value. IIf evaluates both branches, so each
    ''' getter is read even when a new value is given. The order is Left, Top, Width and then
    ''' Height.
    ''' </summary>
    Public Sub MoveVb6(ByRef Left As Object, Optional ByRef Top As Object = Nothing, Optional ByRef Width As Object = Nothing, Optional ByRef Height As Object = Nothing)
        LeftVb6 = IIf(Not Left Is Nothing, Left, LeftVb6)
        TopVb6 = IIf(Not Top Is Nothing, Top, TopVb6)
        WidthVb6 = IIf(Not Width Is Nothing, Width, WidthVb6)
        HeightVb6 = IIf(Not Height Is Nothing, Height, HeightVb6)
    End Sub

    Public Sub SalvarAutomaticamenteVb6()
    End Sub

    ''' <summary>
    ''' Changes that subscribers make to strNombre and strUsuarioCreacion flow back to the base
    ''' event because both are ByRef here. intTipoReporte and strUsuario arrive ByVal, so changes to
    ''' them stop at this handler. The Integer report type is narrowed to Short when the event is
    ''' re-raised.
    ''' </summary>
    Private Sub ctlInformeVb6_LeerUltimoUsado(intTipoReporte As Integer, ByRef strNombre As String, strUsuario As String, ByRef strUsuarioCreacion As String) Handles MyBase.LeerUltimoUsado
        RaiseEvent LeerUltimoUsado_vb6(intTipoReporte, strNombre, strUsuario, strUsuarioCreacion)
    End Sub

    ''' <summary>
    ''' Relays the base event under the VB6 name so that existing handlers keep working.
    ''' </summary>
    Private Sub ctlInformeVb6_LeerTodosReportes() Handles MyBase.LeerTodosReportes
        RaiseEvent LeerTodosReportes_vb6()
    End Sub

    Public Shadows Property TipoReporte As Integer
        Get
            Return m_TipoReporte
        End Get
        Set(Value As Integer)
            ' The order matters. The flag is raised around the event and the user lookup, and the
            ' new type is stored only at the end, so handlers of LeerTodosReportes_vb6 still see
            ' the previous TipoReporte through the getter.
            DispararEventoLoad()
            pubBlnLeerUsuario = True
            RaiseEvent LeerTodosReportes_vb6()
            ' A user name is looked up only when Usuario is blank, so a value set earlier is kept.
            If clsGenerales.GblEsBlanco(Usuario) Then Usuario = LeerNombreUsuario()
            pubBlnLeerUsuario = False
            m_TipoReporte = Value
        End Set
    End Property

#End Region

End Class
