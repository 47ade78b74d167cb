''' <summary>
''' Wraps the context menu strip so VB6-style code can use it: colors are read and written as OLE
''' color numbers, and position and size are given in twips through shared conversion helpers. A
''' help ID and an index are stored in private fields. Help context IDs are stored as Long but kept
''' on the base class as Integer. Each base Click is re-raised as the parameterless Click_vb6 event.
''' </summary>
Public Class UnoEEContexMenuStripVb6
    Inherits UnoEEContexMenuStrip
    Implements IControlVb6


#Region "Constructores"

    ''' <summary>
    ''' Runs designer initialization, then zeroes the stored help ID, the index and the help
    ''' context.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        prvLngIDAyuda = 0
        prvIntIndex = 0

        ' Assigning through the shadowed property casts zero to Integer and stores it on the base
        ' class.
        HelpContextId = 0
    End Sub

    ''' <summary>
    ''' With a container the menu only adds itself to it and skips InitializeComponent; with Nothing
    ''' it behaves like the parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal components As System.ComponentModel.IContainer)
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        If components Is Nothing Then
            InitializeComponent()
        Else
            components.Add(Me)
        End If

        prvLngIDAyuda = 0
        prvIntIndex = 0

        HelpContextId = 0
    End Sub

#End Region

    ''' <summary>
    ''' Only delegates to the base, so painting is unchanged.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub


#Region "Propiedades Vb6"

    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' ToOle packs the Color into an OLE integer, widened to Long; the setter turns such a
            ' number back into a Color through ColorTranslatorVB6.
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.BackColor = ColorTranslatorVB6(Value)
        End Set
    End Property

    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(Value)
        End Set
    End Property

    Public Shadows Property Font() As System.Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property

#Region "Atributos y tamaño del control"

    ''' <summary>
    ''' These fields are only stored and returned by WhatsThisHelpID and Index; nothing else in this
    ''' class reads them.
    ''' </summary>
    Dim prvLngIDAyuda As Long
    Dim prvIntIndex As Short

    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Shadows Property HelpContextId() As Long
        Get
            Return MyBase.HelpContextId
        End Get
        Set(ByVal value As Long)
            ' CInt narrows the Long, so values outside the Integer range throw OverflowException
            ' instead of being stored.
            MyBase.HelpContextId = CInt(value)
        End Set
    End Property

    Public Event Click_vb6()

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)>
    Public Property LeftVb6() As Single
        Get
            ' Left is in pixels; the value is returned converted to horizontal twips.
            LeftVb6 = PixelsToTwipsXVb6(Me, Left)

        End Get
        Set(ByVal Value As Single)

            ' CInt rounds the Single twips to the nearest whole number, with halves going to even,
            ' before converting to pixels.
            Left = TwipsToPixelsXVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)

        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)>
    Public Property TopVb6() As Single
        Get
            ' Top goes through the DeducirTamanoPropiedad helpers with the Top property kind
            ' rather than the direct twip converters used for Left.
            TopVb6 = DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal Value As Single)
            Top = CInt(DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False))
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)>
    Public Property WidthVb6() As Single
        Get
            WidthVb6 = PixelsToTwipsXVb6(Me, Width)
        End Get
        Set(ByVal Value As Single)

            ' The current Width is passed with the Width property kind alongside the new twips
            ' value.
            Width = TwipsToPixelsXVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Width)
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)>
    Public Property HeightVb6() As Single
        Get
            HeightVb6 = PixelsToTwipsYVb6(Me, Height)
        End Get
        Set(ByVal Value As Single)

            Height = TwipsToPixelsYVb6(Me, CInt(Value), pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Height)
        End Set
    End Property

#End Region

#End Region

    ''' <summary>
    ''' Handles Me.Click, so VB6-style handlers get the event without a sender or arguments.
    ''' </summary>
    Private Sub UnoEEContexMenuStripVb6_Click(sender As Object, e As EventArgs) Handles Me.Click
        RaiseEvent Click_vb6()
    End Sub

End Class
