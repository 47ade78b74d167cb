' Gives a date edit control the property and event surface of a VB6 control. Colors are exposed as
' OLE integers, and position and size go through ModGenerales helpers. Help id, help context,
' index and tooltip text are stored in fields for callers to read back. Focus events are re-raised
' under VB6 names only when ModGenerales.GenerarEventoControl allows it. Hour, Minute and
' ValueIsNull treat both DBNull and Nothing as an empty value.
Imports System.ComponentModel
Imports C1.Win.C1Input
Imports C1.Win.C1TrueDBGrid

Public Class UnoEEDateEditVb6
    Inherits UnoEEDateEdit
    Implements IControlVb6

#Region "Eventos que lanza el control"

    Public Event GotFocus_vb6()
    Public Event GotFocusArray_vb6(ByRef Index As Short)
    Public Event LostFocus_vb6()

#End Region

#Region "Métodos, propiedades y eventos que expone el control"

    ''' <summary>
    ''' The field is Int32 while HelpContextId takes Int64, so only values within Int32 range can be
    ''' stored; larger values overflow on assignment.
    ''' </summary>
    Dim prvHelpContextId As Int32
    Dim prvLngIDAyuda As Int64
    Dim prvIntIndex As Int16
    Dim prvStrTooltip As String


    ''' <summary>
    ''' prvStrTooltip is not set here, so ToolTipText returns Nothing until it is first assigned.
    ''' </summary>
    Public Sub New()

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        prvHelpContextId = 0
        prvLngIDAyuda = 0
        prvIntIndex = 0


    End Sub

    Public Property BackColor() As Int64 Implements IControlVb6.BackColor
        Get
            ' ToOle returns the Int32 OLE color, widened to Int64, so a color set through the
            ' setter reads back as an OLE value.
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal Value As Int64)
            MyBase.BackColor = ColorTranslatorVB6(Value)
        End Set
    End Property
    Public Property ForeColor() As Int64 Implements IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Int64)
            MyBase.ForeColor = ColorTranslatorVB6(Value)
        End Set
    End Property

    Public Property WhatsThisHelpID() As Int64
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Int64)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Property Index() As Int16
        Get
            Return prvIntIndex
        End Get
        Set(ByVal Value As Int16)
            prvIntIndex = Value
        End Set
    End Property

    Public Property HelpContextId() As Int64
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal Value As Int64)
            prvHelpContextId = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base member so it can implement IControlVb6; both accessors forward straight to
    ''' the base control.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property

    Public Shadows Property Font() As Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)
            MyBase.Font = Value
        End Set
    End Property

    Public ReadOnly Property Hour() As Integer
        'Recupera el valor de la hora para el valor contenido en el status display for date/time.
        Get


            ' An empty value yields 0, the same as midnight, so callers must check ValueIsNull to
            ' tell the two apart; a value holding 14:30 gives 14 here.
            If IsDBNull(Value) Or IsNothing(Value) Then

                Hour = 0
            Else

                Hour = Value.Hour

            End If

        End Get
    End Property

    Public ReadOnly Property Minute() As Integer
        'Recupera el valor de los minutos para el valor contenido en el status display for date/time.
        Get


            ' As with Hour, empty gives 0; a value holding 14:30 gives 30.
            If IsDBNull(Value) Or IsNothing(Value) Then

                Minute = 0
            Else

                Minute = Value.Minute


            End If

        End Get
    End Property

    ''' <summary>
    ''' Hidden from the property grid and from designer serialization, so these derived values are
    ''' never written into generated designer code.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property LeftVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Left)
        End Get
        Set(ByVal value As Single)
            ' Left passes the "Ninguno" option and 0, while WidthVb6 and HeightVb6 pass their own
            ' option plus the current base size.
            Left = ModGenerales.TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property


    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property TopVb6() As Single
        Get
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property WidthVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Width)
        End Get
        Set(ByVal value As Single)
            Width = ModGenerales.TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property HeightVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, Height)
        End Get
        Set(ByVal value As Single)
            Height = ModGenerales.TwipsToPixelsYVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property Container() As Object
        Get
            Return MyBase.Parent
        End Get
        Set(ByVal value As Object)
            ' The value is assigned to Parent, so it must be a Control or Nothing at run time.
            MyBase.Parent = value
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ToolTipText(Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(ByVal Value As String)
            ' The text is stored in either case, but it is shown only when a tooltip component is
            ' passed in.
            If Not pToolTip Is Nothing Then
                prvStrTooltip = Value
                pToolTip.SetToolTip(Me, Value)
            Else
                prvStrTooltip = Value

            End If
        End Set
    End Property

    Private Sub UnoEEDateEditVb6_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        If Not ModGenerales.GenerarEventoControl(Me) Then Exit Sub

        ' GotFocus_vb6 is raised first, then GotFocusArray_vb6 with the control's Index, so one
        ' handler can serve an array of these controls.
        RaiseEvent GotFocus_vb6()
        RaiseEvent GotFocusArray_vb6(Index)
    End Sub

    Private Sub UnoEEDateEditVb6_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        ' This runs on Leave rather than LostFocus, and nothing is raised when
        ' GenerarEventoControl returns False.
        If Not ModGenerales.GenerarEventoControl(Me) Then Exit Sub

        ' A disabled control raises no LostFocus_vb6.
        If Enabled Then
            RaiseEvent LostFocus_vb6()
        End If
    End Sub

    Public ReadOnly Property ValueIsNull() As Boolean
        Get
            ' Or evaluates both checks; the result is True for DBNull or Nothing and False for any
            ' date.
            Return IsDBNull(Me.Value) Or IsNothing(Me.Value)
        End Get
    End Property



#End Region

End Class
