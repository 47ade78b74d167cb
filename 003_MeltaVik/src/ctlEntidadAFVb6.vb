' Wraps ctlEntidadAF with a VB6-style surface. Colors are exposed as OLE color numbers, positions
' and sizes in twips, and help and index values are held in private fields. Key events are
' re-raised with VB6 signatures. The twips properties convert through ModGenerales on every get
' and set, so the pixel Left, Top, Width and Height remain the only stored geometry. Each key
' handler raises the plain event first and then the array event carrying Index.
Imports System.ComponentModel

<Designer(GetType(CtlEntidadDesigner))> _
Partial Public Class ctlEntidadAFVb6
    Inherits ctlEntidadAF
    Implements IControlVb6

    ''' <summary>
    ''' Backing store for WhatsThisHelpID. It is kept only here and is not passed to the base
    ''' control.
    ''' </summary>
    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short
    ''' <summary>
    ''' Declared Integer although HelpContextId is Long, so every value given to the setter is
    ''' narrowed.
    ''' </summary>
    Private prvHelpContextId As Integer

    ''' <summary>
    '''Simula el BackColor de VB6. 
    ''' </summary>
    '''  
    Public Shadows Property BackColor As Long Implements IControlVb6.BackColor
        Get
            ' ToOle turns the base control's Color into an OLE color number, so the value reads
            ' back as a VB6-style numeric color.
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property
    ''' <summary>
    '''Simula el ForeColor de VB6. 
    ''' </summary>
    '''  
    Public Shadows Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Property WhatsThisHelpID As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property
    Public Property Index As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property
    Public Property HelpContextId As Long
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Long)
            ' CInt raises OverflowException when the Long is outside the Integer range, so such
            ' values are rejected instead of stored.
            prvHelpContextId = CInt(value)
        End Set
    End Property

    Public Shadows Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property
    Public Shadows Property Font As System.Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property
#Region "Conversiones a Twips"
    ''' <summary>
    ''' Browsable(False) and the Hidden setting keep these twips views out of the property grid and
    ''' out of designer-generated code, so only the pixel properties are serialized.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibility( _
           System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property LeftVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(ByVal Value As Single)
            Me.Left = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
    <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibility( _
           System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property TopVb6() As Single
        Get
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal Value As Single)
            ' Top goes through the DeducirTamanoPropiedad helpers instead of the Y twips
            ' conversion used by HeightVb6.
            Me.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property
    <System.ComponentModel.Browsable(False), _
        System.ComponentModel.DesignerSerializationVisibility( _
            System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property WidthVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(ByVal Value As Single)
            ' Passes the current pixel Width along with the Width kind, whereas LeftVb6 passes the
            ' none kind and 0.
            Me.Width = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property
    <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibility( _
           System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property HeightVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(ByVal Value As Single)
            Me.Height = ModGenerales.TwipsToPixelsYVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property
#End Region

    Public Event KeyDown_Vb6(ByRef KeyCode As Integer, ByRef Shift As Integer)
    Public Event KeyPress_vb6(ByRef KeyAscii As Short)
    Public Event KeyUp_vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Public Event KeyDownArray_Vb6(ByRef Index As Short, ByRef KeyCode As Integer, ByRef Shift As Integer)
    Public Event KeyPressArray_vb6(ByRef Index As Short, ByRef KeyAscii As Short)
    Public Event KeyUpArray_vb6(ByRef Index As Short, ByRef KeyCode As Short, ByRef Shift As Short)


    Private Sub ctlEntidadAFVb6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' e.KeyCode is read-only, so a handler that assigns KeyCode through ByRef does not change
        ' the event. Shift is rebuilt from Control.ModifierKeys at this moment instead of being
        ' taken from e.
        RaiseEvent KeyDown_Vb6(e.KeyCode, ModGenerales.EquivShiftConstants(Control.ModifierKeys))
        RaiseEvent KeyDownArray_Vb6(Me.Index, e.KeyCode, ModGenerales.EquivShiftConstants(Control.ModifierKeys))
    End Sub
    Private Sub ctlEntidadVehiculo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Both events share this one local, so a change made by a KeyPress_vb6 handler is what
        ' KeyPressArray_vb6 receives.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        RaiseEvent KeyPressArray_vb6(Me.Index, KeyAscii)
        ' Hands the value left by the handlers back to e, after both events have run.
        ModGenerales.DevolverKeyAscii(e, KeyAscii)
    End Sub
    Private Sub ctlEntidadVehiculo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' The KeyUp events take Short parameters, so KeyCode and the shift value are narrowed
        ' here, unlike the Integer KeyDown signature.
        RaiseEvent KeyUp_vb6(e.KeyCode, ModGenerales.EquivShiftConstants(Control.ModifierKeys))
        RaiseEvent KeyUpArray_vb6(Me.Index, e.KeyCode, ModGenerales.EquivShiftConstants(Control.ModifierKeys))

    End Sub

End Class
