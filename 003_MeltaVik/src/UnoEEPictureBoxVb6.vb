Imports C1.C1Report
Imports System.Windows.Forms

''' <summary>
''' Control PictureBox. Estructura para migración a .NET incluida en el Componente MeltaVik.
''' </summary>
''' <remarks>
''' La herencia debe hacerse en la clase base para que el framework nos muestre los atributos y
''' propiedades del control durante el desarrollo. Incluir: 
'''     Public Class UnoEEPictureBoxVb6 Inherits PictureBox.
''' </remarks>
<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Globalization", "CA1303")> _
Public Class UnoEEPictureBoxVb6
    Inherits UnoEEPictureBox
    Implements IControlVb6, IControlDataVb6

#Region "Objetos Miembros"

    Private prvHelpContextId As Integer
    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short
    Private prvObjDataSource As Object
    Private prvStrTooltip As String
#End Region 'Objetos Miembros

#Region "Objetos Win Form"

#Region "Click"

#End Region ' Click

#Region "MouseDown"

#End Region ' MouseDown

#Region "MouseUp"

#End Region ' MouseUp

#Region "MouseMove"

#End Region ' MouseMove


#Region "Leave(Lostfocus)"

#End Region ' Leave

#Region "Resize"

#End Region ' Resize

#End Region ' Objetos Win Form

#Region "Objetos Vb6"

#Region "Click"
    ''' <summary>
    ''' Sucede cuando se produce el evento Click
    ''' </summary>
    ''' <remarks>Mapea Click_vb6 con evento Click</remarks>
    Public Shadows Event Click_vb6()
    ''' <summary>
    ''' Sucede cuando se produce el evento ClickArray
    ''' </summary>
    ''' <remarks>Mapea ClickArray_vb6 con evento Click</remarks>
    Public Shadows Event ClickArray_vb6(ByRef Click As Short)
#End Region

#Region "MouseDown"

    ''' <summary>
    ''' Sucede cuando se produce el evento MouseDown
    ''' </summary>
    ''' <remarks>Mapea MouseDown_vb6 con evento MouseDown</remarks>
    Public Shadows Event MouseDown_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
#End Region ' MouseDown

#Region "MouseUp"
    ''' <summary>
    ''' Sucede cuando se produce el evento MouseUp
    ''' </summary>
    ''' <remarks>Mapea MouseUp_vb6 con evento MouseUp</remarks>
    Public Shadows Event MouseUp_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
#End Region ' MouseUp

#Region "MouseMove"
    ''' <summary>
    ''' Sucede cuando se produce el evento MouseMove
    ''' </summary>
    ''' <remarks>Mapea MouseMove_vb6 con evento MouseMove</remarks>
    Public Shadows Event MouseMove_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
#End Region ' MouseMove

#Region "LostFocus"
    ''' <summary>
    ''' Sucede cuando se produce el evento LostFocus
    ''' </summary>
    ''' <remarks>Mapea LostFocus_vb6 con evento Leave</remarks>
    Public Shadows Event LostFocus_vb6()
#End Region ' LostFocus

#Region "Resize"
    ''' <summary>
    ''' Sucede cuando se produce el evento Resize
    ''' </summary>
    ''' <remarks>Mapea Resize_vb6 con evento Resize.</remarks>
    Public Shadows Event Resize_vb6()
#End Region ' Resize

#End Region ' Objetos Vb6

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Llamada necesaria para el Diseñador.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        prvHelpContextId = 0
        prvLngIDAyuda = 0
        prvIntIndex = 0
    End Sub

#Region "Overrides Original"

    ''' <summary>
    ''' Painting is left entirely to the base control. The override adds nothing of its own.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

#End Region ' Overrides Original

#Region "Implementación IControlVb6 "

    ''' <summary>
    ''' BackColor en formato de número
    ''' </summary>
    ''' <remarks>
    ''' Para los controles Vb6 el BackColor se retorna y asigna en formato de número
    ''' en la interface se guarda en texto, por lo que se hace conversión.
    ''' </remarks>
    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' Numeric colours use the OLE layout with red in the low byte. Pure red reads as 255
            ' and pure blue as 16711680 (&HFF0000).
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            ' Every numeric colour is routed through ModGenerales.ColorTranslatorVB6, so values
            ' written here and values read back go through different helpers.
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    ''' <summary>
    ''' Font and Enabled are shadowed only so the IControlVb6 members exist. They pass straight
    ''' through to the base values.
    ''' </summary>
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
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Public Shadows Property WhatsThisHelpID() As Long
        Get
            ' This value is only stored. Nothing in this class reads it.
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Shadows Property Index() As Short
        Get
            ' Index is the number passed to ClickArray_vb6. It is otherwise only stored.
            Index = prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Shadows Property HelpContextId() As Long
        Get
            ' The backing field is an Integer, so only values in the Integer range fit in this
            ' Long property.
            HelpContextId = prvHelpContextId
        End Get
        Set(ByVal value As Long)
            prvHelpContextId = value
        End Set
    End Property


#End Region 'Implementación IControlVb6

#Region "Implementación IControlDataVb6 "

    ''' <summary>
    ''' The data-binding members are stubs. DataField, DataFormat and DataMember always read as ""
    ''' and drop whatever is assigned.
    ''' </summary>
    Public Property DataField() As String Implements IControlDataVb6.DataField
        Get
            Return ""
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property DataFormat() As String Implements IControlDataVb6.DataFormat
        Get
            Return ""
        End Get
        Set(ByVal value As String)

        End Set
    End Property


    Public Property DataMember() As String Implements IControlDataVb6.DataMember
        Get
            Return ""
        End Get
        Set(ByVal value As String)

        End Set
    End Property

    Public Property DataSource() As Object Implements IControlDataVb6.DataSource
        Get
            ' DataSource is kept as given and is not bound to anything by this class.
            Return prvObjDataSource
        End Get
        Set(ByVal value As Object)
            prvObjDataSource = value
        End Set
    End Property

#End Region 'Implementación IControlDataVb6 

#Region "UnoEec1toolTip "

    ''' <summary>
    ''' The property takes a parameter and is hidden from the designer, so it is never written to
    ''' designer code and must be set from code.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    <System.ComponentModel.Browsable(False)> _
    Public Shadows Property [ToolTipText](Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214")> _
        Get
            ' The getter ignores pToolTip and returns the text last assigned.
            Return prvStrTooltip
        End Get
        Set(ByVal value As [String])

            ' Tooltips MeltaVik 
            If pToolTip IsNot Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                prvStrTooltip = value
            End If
        End Set

    End Property

#End Region ' UnoEEC1toolTip 

#Region "Click"

    ''' <summary>
    ''' Implementa eventos y sus respectivas invocaciones para los eventos equivalentes .net.
    ''' Click y ClickArray
    ''' </summary>
    Private Sub UnoEEPictureBoxVb6_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles MyBase.Click
        ' Click_vb6 is raised first, then ClickArray_vb6, so handlers of both see the same click
        ' in that order.
        RaiseEvent Click_vb6()
        ' Index is passed ByRef, so a handler that changes the argument writes the new value back
        ' into Index.
        RaiseEvent ClickArray_vb6(Index)
    End Sub

#End Region ' Click

#Region "MouseDown"

    ''' <summary>
    ''' Implementa eventos y sus respectivas invocaciones para los eventos equivalentes .net.
    ''' MouseDown
    ''' </summary>
    Private Sub UnoEEPictureBoxVb6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
Handles MyBase.MouseDown
        ' Button and Shift are mapped to the numeric constants the old event expected. X and Y are
        ' passed in pixels as received.
        RaiseEvent MouseDown_vb6(ModGenerales.EquivMouseButton(e.Button), _
                                 ModGenerales.EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys), _
                                 e.X, e.Y)
    End Sub

#End Region ' MouseDown

#Region "MouseUp"

    ''' <summary>
    ''' Implementa eventos y sus respectivas invocaciones para los eventos equivalentes .net.
    ''' MouseUp
    ''' </summary>
    Private Sub UnoEEPictureBoxVb6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
Handles MyBase.MouseUp
        ' Same mapping as MouseDown. Coordinates stay in pixels.
        RaiseEvent MouseUp_vb6(ModGenerales.EquivMouseButton(e.Button), _
                               ModGenerales.EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys), _
                               e.X, e.Y)
    End Sub

#End Region ' MouseUp

#Region "Leave(Lostfocus)"

    ''' <summary>
    ''' Implementa eventos y sus respectivas invocaciones para los eventos equivalentes .net.
    ''' Leave(LostFocus)
    ''' </summary>
    Private Sub UnoEEPictureBoxVb6_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles Me.Leave
        ' No LostFocus_vb6 is raised when GenerarEventoControl says this control should not
        ' generate events.
        If Not GenerarEventoControl(Me) Then Exit Sub

        ' A disabled control never raises LostFocus_vb6, even though Leave still fires.
        If Enabled Then RaiseEvent LostFocus_vb6()

    End Sub

#End Region ' Lostfocus(Leave)

#Region "Resize"

    ''' <summary>
    ''' Implementa eventos y sus respectivas invocaciones para los eventos equivalentes .net
    ''' Resize
    ''' </summary>
    Private Sub UnoEEPictureBoxVb6_Resize(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles Me.Resize
        ' Raised on every resize, including size changes made through WidthVb6 and HeightVb6.
        RaiseEvent Resize_vb6()
    End Sub

#End Region ' Resize

#Region "MouseMove"

    ''' <summary>
    ''' Implementa eventos y sus respectivas invocaciones para los eventos equivalentes .net.
    ''' MouseMove
    ''' </summary>
    Private Sub UnoEEPictureBoxVb6_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
Handles MyBase.MouseMove
        Dim vlSngX As Integer
        Dim vlSngY As Integer

        ' Unlike MouseDown and MouseUp, this event reports the position in twips. At 96 dots per
        ' inch one pixel is 15 twips, so x = 10 px becomes 150.
        vlSngX = ModGenerales.PixelsToTwipsXVb6(Me, e.X)
        vlSngY = ModGenerales.PixelsToTwipsYVb6(Me, e.Y)

        RaiseEvent MouseMove_vb6(ModGenerales.EquivMouseButton(e.Button), _
                                 ModGenerales.EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys), _
                                 vlSngX, vlSngY)

        ConvertirTwipsToPixels(e.X, vlSngX, True)
        ConvertirTwipsToPixels(e.X, vlSngY, False)
    End Sub

#End Region ' MouseMove

#Region "Primeros Métodos - Deducidos "

    ''' <summary>
    ''' Función para convertir de Twips a Pixels basado en la configuracion del grafico para Eventos
    ''' </summary>
    ''' <param name="prIntPixel">Parámetro que recibe y devuelve con el valor Convertido</param>
    ''' <param name="pvBlnX">Parámetro que devuelve la posición (x) o (Y)</param>
    ''' <remarks>Uso Privado en la clase</remarks>
    Private Sub ConvertirTwipsToPixels(ByRef prIntPixel As Single, ByVal pvIntTwip As Single, ByVal pvBlnX As Boolean)

        ' pvBlnX selects the horizontal or vertical conversion, since the two axes can have
        ' different scales.
        If pvBlnX Then
            prIntPixel = ModGenerales.TwipsToPixelsXVb6(Me, pvIntTwip, _
                                                         ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        Else
            prIntPixel = ModGenerales.TwipsToPixelsYVb6(Me, pvIntTwip, _
                                                         ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End If

    End Sub

#End Region ' Primeros Métodos - Deducidos 

#Region "Deducidos en VB6 "

    ''' <summary>
    ''' Retorna o asigna una variable numérica que especifica la distancia interior entre el borde izquierdo de un 
    ''' objecto y el borde izquierdo de su contenedor.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property LeftVb6() As Single

        Get
            ' Reads convert pixels to twips. Example: Left = 10 px reads as 150 at 96 dots per
            ' inch.
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get

        Set(ByVal value As Single)
            ' Position setters pass pubEnumPropiedadControlNinguno and 0 because no current size
            ' is involved.
            MyBase.Left = ModGenerales.TwipsToPixelsXVb6(Me, value, _
                                                          ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set

    End Property

    ''' <summary>
    ''' Retorna o asigna una variable numérica que especifica la distancia entre el borde superior de un objeto 
    ''' y el borde superior de su contenedor.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property TopVb6() As Single
        Get
            ' Top uses the DeducirTamanoPropiedad helpers instead of the plain conversion used by
            ' LeftVb6. Keep the get and set on the same pair so values round-trip.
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
    Public Property WidthVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(ByVal value As Single)
            ' The Width kind and the current width are passed so the helper can take the existing
            ' size into account.
            MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, value, _
                                                           ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, _
                                                           MyBase.Width)
        End Set

    End Property

    ''' <summary>
    ''' Retorna o establece la altura del objeto
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property HeightVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(ByVal value As Single)
            ' Same as WidthVb6, using the vertical scale and the current height.
            MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, value, _
                                                          ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, _
                                                          MyBase.Height)
        End Set

    End Property

    ''' <summary>
    ''' Propiedad Utilizada para colocar una imagen en el control ImageBox.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property Picture() As System.Drawing.Image
        Get
            ' Picture is another name for Image. Setting either replaces the same displayed image.
            Return Me.Image
        End Get
        Set(ByVal value As System.Drawing.Image)
            Me.Image = value
        End Set
    End Property

#End Region 'Deducidos en VB6

End Class 'UnoEEPictureBoxVb6
