Option Strict Off
Option Explicit On
Imports System.ComponentModel
Public Class UnoEEPanelVb6
    Inherits UnoEEPanel
    Implements MeltaVik.IControlVb6, MeltaVik.IControlDataVb6

    'Propiedad para Hacer evento Resize


#Region "Declaraciones de Eventos VB6"
    ''' <summary>
    ''' Because of Shadows, this Long OLE colour is seen only through this class or IControlVb6. A
    ''' reference typed as the base class still gets a Color. The getter widens the Integer from
    ''' ToOle to Long.
    ''' </summary>
    Public Shadows Property BackColor As Long Implements IControlVb6.BackColor
        Get
            BackColor = System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    ''' <summary>
    ''' Same rule as BackColor: the OLE Long is seen only through this class or the interface, and
    ''' the base class still exposes a Color.
    ''' </summary>
    Public Shadows Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            ForeColor = System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    ''' <summary>
    ''' Pass-through that lets the class implement IControlVb6.Font over the base font.
    ''' </summary>
    Public Shadows Property Font As Drawing.Font Implements IControlVb6.Font
        Get
            Font = MyBase.Font
        End Get
        Set(Value As Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

    ''' <summary>
    ''' Pass-through that lets the class implement IControlVb6.Enabled.
    ''' </summary>
    Public Shadows Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Public Event Resize_vb6()
    Public Event Click_vb6()
    Public Event ClickArray_vb6(ByRef Index As Short)
    Public Event MouseDown_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event MouseMove_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event MouseUp_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

#End Region

    'Punto de extensibilidad en el que ejecutar código para el evento Pintar
    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

#Region "Implementación de IControlVb6"

    'Esta variable se define in avanzada Vb6 porque se define en Fzo.omp (form) y no es compartida. Así que setea en 0
    Private prvLngIDAyuda As Long = 0

    'Esta variable se define in avanzada Vb6 porque se define en Fzo.omp (form) y no es compartida. Así que setea en 0
    Private prvIntIndex As Short = 0

    ''' <summary>
    ''' Devuelve o establece el índice de un elemento de una matriz de controles [variable]
    ''' </summary>
    ''' <value>Índice</value>
    ''' <returns>Devuelve el índice de un elemento de una matriz de controles</returns>
    ''' <remarks>Esta propiedad es de color verde debido a que no es compartida.</remarks>
    Public Property Index As Short
        Get
            ' Kept only in this instance and starts at 0. This is the value ClickArray_vb6 sends.
            Index = prvIntIndex

        End Get
        Set(value As Short)
            prvIntIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Cuadro de ayuda de línea asociado al control
    ''' </summary>
    ''' <value>Cuadro de ayuda asociado al control</value>
    ''' <returns>Cuadro de ayuda asociado al control</returns>
    ''' <remarks></remarks>
    Public Shadows Property HelpContextId As Long
        Get
            HelpContextId = MyBase.HelpContextId
        End Get
        Set(value As Long)
            MyBase.HelpContextId = value
        End Set
    End Property


#End Region


#Region "Propiedades VB6 soportadas"

    Public Property WhatsThisHelpID As Long
        Get
            ' Kept in its own field and starts at 0. It is separate from HelpContextId, which goes
            ' to the base class.
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

#End Region


#Region "Métodos VB6 soportados"
    'Los que no soportamos a propósito será porque el .net ya los hace exactamente como estaban
    'En Avanze es lo mismo que en Visual Basic 6.0

#End Region


#Region "Métodos VB6 NO soportados"

#End Region

#Region "Propiedades VB6 No soportadas"


#End Region

#Region "Métodos VB6 Extendidos"

#End Region


#Region "Control Data"
    Private prvObjDataSource As Object

    Public Property DataField As String Implements IControlDataVb6.DataField
        Get
            DataField = ""
        End Get
        Set(value As String)
        End Set
    End Property

    Public Property DataFormat As String Implements IControlDataVb6.DataFormat
        Get
            DataFormat = ""
        End Get
        Set(value As String)
        End Set
    End Property

    Public Property DataMember As String Implements IControlDataVb6.DataMember
        Get
            DataMember = ""
        End Get
        Set(value As String)
        End Set
    End Property

    Public Property DataSource As Object Implements IControlDataVb6.DataSource
        Get
            DataSource = prvObjDataSource
        End Get
        Set(value As Object)
            prvObjDataSource = value
        End Set
    End Property

#End Region

#Region " PROPIEDADES EXTENDIDAS "

#Region "Extensión de la propiedad Left"
    ''' <summary>
    ''' Devuelve o establece la distancia existente entre el borde
    ''' interior izquierdo de un objeto y el borde izquierdo de su contenedor.
    ''' </summary>
    ''' <value>Número que indica la posición del lado izquierdo de un objeto</value>
    ''' <returns>Número que indica la posición del lado izquierdo de un objeto</returns>
    ''' <remarks>Se extiende la propiedad Left para incluir la conversión a Twips</remarks>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property LeftVb6 As Single
        Get
            ' Hidden from the property grid and from designer serialization, so the designer
            ' stores position only through the pixel Left. This twip value is recomputed on every
            ' read.
            LeftVb6 = PixelsToTwipsXVb6(Me, Left)
        End Get
        Set(value As Single)
            Left = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
#End Region


#Region "Extensión de la propiedad Top"
    ''' <summary>
    ''' Devuelve o establece la distancia existente entre el borde
    ''' superior de un objeto y el borde superior de su contenedor.
    ''' </summary>
    ''' <value>Propiedad Top de un objeto</value>
    ''' <returns>Propiedad Top del objeto especificado</returns>
    ''' <remarks>Se extiende la propiedad Top para incluir la conversión
    ''' a pixels</remarks>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property TopVb6 As Single
        Get
            ' Top is read and written through separate helpers, not the PixelsToTwips pair used
            ' for Left and Width.
            TopVb6 = DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(value As Single)
            Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property
#End Region

#Region "Extensión de la propiedad Width"
    ''' <summary>
    ''' Devuelve o establece la anchura de un objeto propiamente dicha.
    ''' </summary>
    ''' <value>Anchura de un objeto</value>
    ''' <returns>Anchura de un objeto</returns>
    ''' <remarks>Esta propiedad se extiende incluyendo la conversión a Twips</remarks>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property WidthVb6 As Single
        Get
            WidthVb6 = PixelsToTwipsXVb6(Me, Width)
        End Get
        Set(value As Single)
            ' Width and Height pass their property kind and the current pixel size to the
            ' conversion, while Left passes Ninguno and 0.
            Width = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property
#End Region

#Region "Extensión de la propiedad Height"
    ''' <summary>
    ''' Devuelve o establece la altura de un objeto propiamente dicha
    ''' </summary>
    ''' <value>Propiedad Height de un objeto</value>
    ''' <returns>Propiedad Height de un objeto</returns>
    ''' <remarks>Esta propiedad se extiende incluyendo la conversión a Twips</remarks>
    <Browsable(False), DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property HeightVb6 As Single
        Get
            HeightVb6 = PixelsToTwipsYVb6(Me, Height)
        End Get
        Set(value As Single)
            Height = TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property
#End Region


#Region "Extensión de la propiedad MousePointer"

    ''' <summary>
    ''' Devuelve o establece el tipo de puntero del mouse que se mostrará cuando
    ''' el usuario mueve el puntero sobre partes específicas de objetos.
    ''' </summary>
    ''' <value></value>
    ''' <remarks>Se extiende la propiedad en VB6
    ''' porque los punteros son una imagen tomada desde una DLL
    ''' se tendrá que convertir desde un número ordinal a una imagen
    ''' </remarks>
    Public WriteOnly Property MousePointer() As Short
        Set(ByVal Value As Short)
            ' Write-only: there is no getter, so code that reads MousePointer does not compile.
            Cursor = DeducirCursorFromMousePointer(Value)
        End Set
    End Property
#End Region

#Region "Extensión del método Move"

    ''' <summary>
    ''' Mueve un objeto a un nuevo sitio en el formulario o
    ''' modifica el tamaño del mismo
    ''' </summary>
    ''' <param name="Left">
    ''' Parámetro requerido. Especifica la nueva posición de la
    ''' coordenada X del borde izquierdo del objeto con respecto
    ''' al borde izquierdo del contenedor.
    ''' </param>
    ''' <param name="Top">
    ''' Opcional. Especifica la nueva posición de la coordenada Y
    ''' del borde superior del objeto con respecto al borde superior
    ''' del formulario o contenedor. Si se omite, se utiliza el Top actual.
    ''' </param>
    ''' <remarks>Se extiende con conversiones a Twips</remarks>
    Public Sub MoveVb6(ByRef Left, Optional ByRef Top = Nothing, Optional ByRef Width = Nothing, Optional ByRef Height = Nothing)
        ' IIf evaluates every argument, so LeftVb6 is read even when Left is given. The four
        ' properties are set one after another, so a call that changes both Width and Height can
        ' raise Resize_vb6 twice. If a later argument cannot be converted to Single, the earlier
        ' properties have already been changed.
        LeftVb6 = IIf(Left IsNot Nothing, Left, LeftVb6)
        TopVb6 = IIf(Top IsNot Nothing, Top, TopVb6)
        WidthVb6 = IIf(Width IsNot Nothing, Width, WidthVb6)
        HeightVb6 = IIf(Height IsNot Nothing, Height, HeightVb6)
    End Sub
#End Region

#Region "Extensión de la propiedad Move"
    ''' <summary>
    ''' Mueve un objeto a un nuevo sitio en el formulario o
    ''' modifica el tamaño del mismo
    ''' </summary>
    ''' <param name="Left">
    ''' Parámetro requerido. Especifica la nueva posición de la
    ''' coordenada X del borde izquierdo del objeto con respecto
    ''' al borde izquierdo del contenedor.
    ''' </param>
    ''' <param name="Top">
    ''' Opcional. Especifica la nueva posición de la coordenada Y
    ''' del borde superior del objeto con respecto al borde superior
    ''' del formulario o contenedor. Si se omite, se utiliza el Top actual.
    ''' </param>
    ''' <remarks>Se extiende con conversiones a Twips</remarks>
    Public Shadows Sub Move(ByRef Left As Object, Optional ByRef Top As Object = Nothing, Optional ByRef Width As Object = Nothing, Optional ByRef Height As Object = Nothing)
        ' Same behaviour as MoveVb6: every IIf argument is evaluated, the values are applied one
        ' at a time, and a conversion failure on a later argument leaves the earlier ones applied.
        LeftVb6 = IIf(Left IsNot Nothing, Left, LeftVb6)
        TopVb6 = IIf(Top IsNot Nothing, Top, TopVb6)
        WidthVb6 = IIf(Width IsNot Nothing, Width, WidthVb6)
        HeightVb6 = IIf(Height IsNot Nothing, Height, HeightVb6)
    End Sub
#End Region


#End Region


#Region " EVENTOS EXTENDIDOS "

    'Cuando se lanza un evento, si lo reenvío desde la subrutina que lo captura,
    'no tengo ningún error, y el ejemplo del evento click

#Region "Extensión del Evento Click"

    ''' <summary>
    ''' Each click raises Click_vb6 first and then ClickArray_vb6 with the current Index, so
    ''' handlers of both events run.
    ''' </summary>
    Private Sub UnoEEPanelVb6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click

        'Un evento, para ser completo (puede que ni sea necesario) debe tener:

        'A/Su declaración Acabada en _VB6
        RaiseEvent Click_vb6()
        'B/El Handles Acabado en _VB6
        'Debe estar ya
        'C/Su subrutina (Si no existe, simplemente recogerá el evento en el Vb6 (el programador de Uno.OMP.exe) y
        'dará error (daría error de compilación la propiedad Control.Click y no por utilizar el evento Click_vb6() )
        'Debe estar ya
        'D/Si el programador no lo hubiera utilizado en Uno.Omp.exe no lo compilaría
        RaiseEvent ClickArray_vb6(Index)

    End Sub


#End Region

#Region "Extensión del Evento MouseDown"

    Private Sub UnoEEPanelVb6_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Button and Shift are mapped to the old codes. The modifier state comes from
        ' Control.ModifierKeys because MouseEventArgs carries none. X and Y are the pixel
        ' coordinates from MouseEventArgs, not twips. They are converted to Single before the
        ' call, so a handler that assigns them through ByRef changes nothing here.
        RaiseEvent MouseDown_vb6(EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub


#End Region

#Region "Extensión del Evento MouseMove"

    Private Sub UnoEEPanelVb6_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Same mapping as MouseDown: pixel coordinates, and modifier keys read when the event
        ' fires.
        RaiseEvent MouseMove_vb6(EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

#End Region


#Region "Extensión del Evento MouseUp"

    Private Sub UnoEEPanelVb6_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Same mapping as MouseDown: pixel coordinates, and modifier keys read when the event
        ' fires.
        RaiseEvent MouseUp_vb6(EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

#End Region


#Region "Extensión del Evento Resize"


    Private Sub UnoEEPanelVb6_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Raised for every size change, including each separate Width and Height step made by Move
        ' and MoveVb6.
        RaiseEvent Resize_vb6()
    End Sub

#End Region
#End Region


End Class
