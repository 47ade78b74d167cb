' Wraps a combo control so that it offers a VB6-style set of events and properties. The base
' Close, RowChange and Open events are raised again as Close_Vb6, ItemChange_Vb6 and Open_Vb6.
' Colours are exposed as Long OLE values, and position and size are exposed in twips; both are
' converted to and from the base control's native values by helper functions. DataSource,
' DataSourceVb6 and RowSource all share prvObjDataSource. The base control is bound only when a
' valid clsRecordset arrives through DataSource or RowSource.
Imports System.ComponentModel
Public Class UnoEETDBComboVb6

    Public Event Close_Vb6() 'Evento de Vb6

    Public Event ItemChange_Vb6() 'Evento de Vb6
    Public Event Open_Vb6() 'Evento de Vb6

    ''' <summary>
    ''' Backing value for the shadowed HelpContextId. It is kept apart from the base property, so
    ''' setting it does not reach the base control.
    ''' </summary>
    Private prvHelpContextId As Integer
    ''' <summary>
    ''' Only stored and returned by WhatsThisHelpID; nothing else in this class reads it.
    ''' </summary>
    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short

    ''' <summary>
    ''' Holds whatever was last assigned through DataSource or DataSourceVb6, so it may be a
    ''' recordset or a plain string. RowSource reads it back.
    ''' </summary>
    Private prvObjDataSource As Object 'Variable que utiliza la propiedad Datasource
    Private prvStrDataField As String 'Variable que utiliza la propiedad DataField
    Private prvStrDataSource As String 'Variable que utiliza la propiedad DataSourceVb6
    Private prvStrTooltip As String 'Variable que utiliza la propiedad ToolTipText

    Public Sub New()
        MyBase.New()
        'Llamada requerida por el Diseñador de Windows Forms
        InitializeComponent()

        'Inicializa las propiedades
        prvHelpContextId = 0
        prvLngIDAyuda = 0
        prvIntIndex = 0
    End Sub

    ''' <summary>
    ''' Close is forwarded without the GenerarEventoControl check that RowChange and Open go
    ''' through.
    ''' </summary>
    Private Sub UnoEETDBComboVb6_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Close
        RaiseEvent Close_Vb6()
    End Sub

    Private Sub UnoEETDBComboVb6_RowChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.RowChange
        ' A row change reaches listeners as ItemChange_Vb6 only when GenerarEventoControl(Me)
        ' returns True.
        If (GenerarEventoControl(Me) = True) Then
            RaiseEvent ItemChange_Vb6()
        End If
    End Sub

    Private Sub UnoEETDBComboVb6_Open(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Open
        If (GenerarEventoControl(Me) = True) Then
            RaiseEvent Open_Vb6()
        End If
    End Sub

#Region " Propiedades "

    ''' <summary>
    ''' Getters return ColorTranslator.ToOle of the base colour, which is in BGR order, so pure red
    ''' reads as 255. Setters convert the Long back through ColorTranslatorVB6.
    ''' </summary>
    Public Overloads Property EditorBackColor() As Long
        Get
            Return Drawing.ColorTranslator.ToOle(MyBase.EditorBackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.EditorBackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property EditorForeColor() As Long
        Get
            Return Drawing.ColorTranslator.ToOle(MyBase.EditorForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.EditorForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property ForeColor() As Long
        Get
            Return Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadows hides the base Index, so this value lives only in prvIntIndex.
    ''' </summary>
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

    'Simula la Propiedad ToolTipText de los controles VB6
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property ToolTipText(Optional pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(ByVal value As String)
            ' The text is stored in both branches. It is also applied to the control with
            ' SetToolTip only when a tooltip component is passed; otherwise it is just remembered.
            If pToolTip IsNot Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                prvStrTooltip = value
            End If
        End Set
    End Property

    Public Shadows Property RowDividerColor() As Long
        Get
            ' The colour is read from and written to the RowDivider object rather than to a direct
            ' base property.
            Return Drawing.ColorTranslator.ToOle(Me.RowDivider.Color)
        End Get
        Set(ByVal value As Long)
            Me.RowDivider.Color = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property RowSubDividerColor() As Long
        Get
            Return Drawing.ColorTranslator.ToOle(MyBase.RowSubDividerColor)
        End Get
        Set(ByVal value As Long)
            MyBase.RowSubDividerColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property DataSource() As Object
        Get
            Return prvObjDataSource
        End Get
        Set(ByVal value As Object)
            ' Assigning Nothing is ignored, which leaves the previous source and base binding in
            ' place.
            If (value IsNot Nothing) Then
                prvObjDataSource = value

                ' The source type is recognised by comparing its type name as a string. Any other
                ' type is stored but never bound to the base control.
                If UnoEEGeneral.clsGenerales.GblCadenasIguales(value.GetType.Name, "clsRecordset") Then
                    ' A recordset that fails GblEsValidoRecordSet is stored, but the base binding
                    ' is left as it was.
                    If (UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(CType(prvObjDataSource, UnoEEDatos.clsRecordset))) Then
                        ' HoldFields runs before the base control is bound to the recordset's
                        ' table returned by pubObjDtTabla.
                        Call HoldFields()
                        ' This call is late-bound, because prvObjDataSource is typed as Object.
                        MyBase.DataSource = prvObjDataSource.pubObjDtTabla()
                    End If
                Else
                    'TDBDropDown
                End If
            End If
        End Set
    End Property

    Public Property DataSourceVb6() As String
        Get
            Return prvStrDataSource
        End Get
        Set(ByVal value As String)
            prvStrDataSource = value

            ' The name string overwrites any recordset held in prvObjDataSource, but it does not
            ' change the base DataSource binding.
            prvObjDataSource = prvStrDataSource
        End Set
    End Property

    Public Property DataField() As String
        Get
            Return prvStrDataField
        End Get
        Set(ByVal value As String)
            prvStrDataField = value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Shadows Property LeftVb6() As Single
        Get
            ' The Left, Width and Height properties convert between pixels and twips through the
            ' X/Y helper functions, while Top goes through the DeducirTamanoPropiedad helpers
            ' instead.
            Return PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(ByVal value As Single)
            ' CInt rounds to the nearest integer with ties going to even, so 1500.5 becomes 1500
            ' before conversion. Left passes the Ninguno kind and 0, whereas Width and Height pass
            ' their own kind and the current size.
            Me.Left = TwipsToPixelsXVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Shadows Property TopVb6() As Single
        Get
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Me.Top = CInt(DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False))
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Shadows Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(ByVal value As Single)
            Me.Width = TwipsToPixelsXVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Shadows Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(ByVal value As Single)
            Me.Height = TwipsToPixelsYVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property BoundText() As String
        Get
            ' BoundText is the SelectedValue converted to a string; assigning it sets
            ' SelectedValue directly.
            Return CStr(Me.SelectedValue)
        End Get
        Set(ByVal value As String)
            Me.SelectedValue = value
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Overloads Property RowSource() As UnoEEDatos.clsRecordset
        Get
            ' This casts the shared field, so its result depends on what DataSource or
            ' DataSourceVb6 last stored.
            Return CType(Me.prvObjDataSource, UnoEEDatos.clsRecordset)
        End Get
        Set(ByVal value As UnoEEDatos.clsRecordset)
            ' Assignment is routed through DataSource, so it gets the same handling of Nothing,
            ' validation and binding.
            DataSource = value
        End Set
    End Property

#End Region

End Class
