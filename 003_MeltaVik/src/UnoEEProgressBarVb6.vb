''' <summary>
''' Control ProgressBar. Estructura para migración a .NET incluida en el Componente MeltaVik.
''' </summary>
Public Class UnoEEProgressBarVb6
    Inherits UnoeeProgressBar
 
#Region "Objetos Miembros"

    ''' <summary>
    ''' Here Index is a Long, while the picture box uses a Short. Code that moves values between the
    ''' two must respect the narrower range.
    ''' </summary>
    Private prvIntIndex As Long = 0         ' Determina un  indicador único para este control hacia el proyecto
    ''' <summary>
    ''' Only stored. Nothing in this class reads it.
    ''' </summary>
    Private prvLngHelpID As Long = 0        ' Determina el número al contexto para mostrar el archivo de la ayuda de este control

#End Region 'Objetos Miembros

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Llamada necesaria para el Diseñador.
        InitializeComponent()
    End Sub

#Region "Implementación IControlVb6, propiedes "
    ''' <summary>
    ''' Determina un  indicador único para este control hacia el proyecto;
    ''' Se identifica con un value entero sin signo, único en la colección de controles
    ''' del formulario.
    ''' </summary>
    Public Shadows Property Index() As Long
        Get
            ' The getter assigns through the property name, which in Visual Basic sets the return
            ' value.
            Index = prvIntIndex
        End Get
        Set(ByVal Value As Long)
            prvIntIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Determina un Long Integer que identifica el número de contexto del texto en el archivo 
    ''' de Help que debe asociarse con el objeto.
    ''' </summary>
    Public Shadows Property WhatsThisHelpID() As Long
        Get
            WhatsThisHelpID = prvLngHelpID
        End Get
        Set(ByVal Value As Long)
            prvLngHelpID = Value
        End Set
    End Property

#End Region ' Implementación IControlVb6, propiedes 

#Region "Deducidos en VB6 "

    ''' <summary>
    ''' Retorna o asigna una variable numérica que especifica la distancia interior entre el borde izquierdo de un 
    ''' objecto y el borde izquierdo de su contenedor.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property LeftVb6() As Single

        Get
            ' Pixels are converted to twips. At 96 dots per inch, Left = 20 px reads as 300.
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get

        Set(ByVal value As Single)
            ' No current size is needed for a position, hence pubEnumPropiedadControlNinguno and
            ' 0.
            MyBase.Left = ModGenerales.TwipsToPixelsXVb6(Me, value, _
                                                          ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set

    End Property

    ''' <summary>
    ''' Retorna o asigna una variable numérica que especifica la distancia entre el borde superior de un objeto 
    ''' y el borde superior de su contenedor.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property TopVb6() As Single
        Get
            ' Top goes through the DeducirTamanoPropiedad helpers, like the picture box, and not
            ' the plain conversion used by LeftVb6.
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, _
                                                                clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get

        Set(ByVal value As Single)
            MyBase.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, _
                                                                   clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property

    ''' <summary>
    ''' Retorna o establece la anchura del objeto
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property WidthVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(ByVal value As Single)
            ' The current width is passed along with the Width kind so the helper can use it
            ' during conversion.
            MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, value, _
                                                           ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, _
                                                           MyBase.Width)
        End Set

    End Property

    ''' <summary>
    ''' Retorna o establece la altura del objeto
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property HeightVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(ByVal value As Single)
            ' Same as WidthVb6, with the vertical scale and the current height.
            MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, value, _
                                                          ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, _
                                                          MyBase.Height)
        End Set
    End Property

    ''' <summary>
    ''' Determina el value máximo o final dentro del rango del indicador
    ''' </summary>
    ''' <remarks>Requerido por Eefolha</remarks>
    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property Max() As Integer
        Get
            ' Max is shown in the property grid but hidden from serialization. The value is
            ' persisted through Maximum, not through Max.
            Return MyBase.Maximum
        End Get
        Set(ByVal value As Integer)
            MyBase.Maximum = value
        End Set
    End Property

    ''' <summary>
    ''' Determina el value mínimo o inicial dentro del rango del indicador
    ''' </summary>
    ''' <remarks>Requerido por Eefolha</remarks>
    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property Min() As Integer
        Get
            Return MyBase.Minimum
        End Get
        Set(ByVal value As Integer)
            ' Min maps directly to Minimum, with any range checks left to the base control.
            MyBase.Minimum = value
        End Set
    End Property


#End Region ' Deducidos en VB6 


End Class ' UnoEEProgressBarVb6
