Option Explicit On

''' <summary>
''' Wraps ctlEntidadVehiculo with the legacy member set: OLE colors as Long, twip-based position and
''' size, and events that repeat the WinForms ones in legacy argument form. All the members added
''' here are Browsable(False) and serialization Hidden. They never appear in the property grid and
''' are never written into designer code, so values must be assigned at run time.
''' </summary>
<System.ComponentModel.Designer(GetType(MeltaVik.CtlEntidadDesigner))> _
Public Class ctlEntidadVehiculoVb6
    Inherits ctlEntidadVehiculo
    Implements IControlVb6

#Region "Declaraciones de eventos "
    '''<summary>Gestión de teclas. Se produce cuando el usuario presiona una tecla mientras el control tiene el foco.</summary>
    '''<param name="KeyCode">DevuelveByRef  Un valor entero que contiene el código de teclado original de la tecla presionada.</param>
    '''<param name="Shift">Valor entero que corresponde al estado de las teclas MAYÚS, CONTROL y ALT en el momento en que la tecla se presionó. Los valores de los tres bits bajos de Shift corresponden a las constantes de teclas de modificación de Visual Basic vbShiftMask (valor +1), vbCtrlMask (+2), y vbAltMask (+4).<ul><li>0 (ninguno)</li><li>1 (SHIFT)</li><li>2 (CTRL)</li><li>4 (ALT)</li></ul>Los valores válidos para los tres bits son    1 (SHIFT)    2 (CTRL y SHIFT juntos)    4 (ALT)    3 (ALT y MAYÚS juntos)    6 (ALT y CTRL juntos)    7 (ALT, CTRL y MAYÚS juntos)</param>
    '''<remarks>KeyPreview debe ser TRUE si el formulario usa la función de control de teclado. Los eventos KeyDown/KeyUp se producen al presionar cualquier tecla o combinación de teclas en los teclados mapeados en los EE.UU.. Los datos KeyDown/KeyUp informan específicamente del estado físico de las teclas, mientras que los datos KeyPress informan del carácter generado por un combinación de claves. Puede utilizar las constantes de teclas de teclado de código de KeyCodeConstants (2KBKEY.TXT) en cualquier lugar del código del programa.</remarks>
    Public Event KeyDown_Vb6(ByRef KeyCode As Integer, ByRef Shift As Integer)

    '''<summary>Se produce cuando el usuario presiona el botón del mouse mientras el puntero del mouse está sobre el control.</summary>
    '''<param name="Button">Valor integer que corresponde al botón del mouse que ha accionado a cada evento. Devuelve un valor que corresponde a una constante del mouse. La constante vbLeftButton es +1, vbRightButton +2, vbMiddleButton +4, y vbXButton1 y vbXButton2 son los botones añadidos del mouse. Sólo puede estar presionado uno de estos botones, el que ha causado el evento MouseDown en ese momento.</param>
    '''<param name="Shift">Valor entero que corresponde al estado de las teclas MAYÚS, CONTROL y ALT en el momento en que la el botón del mouse se presionó. Los valores de los tres bits bajos de Shift corresponden a las constantes de teclas de modificación de Visual Basic vbShiftMask (valor +1), vbCtrlMask (+2), y vbAltMask (+4).<ul><li>0 (ninguno)</li><li>1 (SHIFT)</li><li>2 (CTRL)</li><li>4 (ALT)</li></ul>Los valores válidos para los tres bits son    1 (SHIFT)    2 (CTRL y SHIFT juntos)    4 (ALT)    3 (ALT y MAYÚS juntos)    6 (ALT y CTRL juntos)    7 (ALT, CTRL y MAYÚS juntos)</param>
    '''<param name="X">Devuelve una posición x en el origen (0, 0) del mouse, utilizando la escala del control.</param>
    '''<param name="Y">Devuelve una posición y en el origen (0, 0) del mouse, utilizando la escala del control.</param>
    Public Event MouseDown_Vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    '''<summary>Se produce cuando el usuario mueve el cursor del mouse.</summary>
    '''<param name="Button">Valor integer que corresponde al botón del mouse que ha accionado a cada evento. Devuelve un valor que corresponde a una constante del mouse. La constante vbLeftButton es +1, vbRightButton +2, vbMiddleButton +4, y vbXButton1 y vbXButton2 son los botones añadidos del mouse. Sólo puede estar presionado uno de estos botones, el que ha causado el evento MouseDown en ese momento.</param>
    '''<param name="Shift">Valor entero que corresponde al estado de las teclas MAYÚS, CONTROL y ALT en el momento en que la el botón del mouse se presionó. Los valores de los tres bits bajos de Shift corresponden a las constantes de teclas de modificación de Visual Basic vbShiftMask (valor +1), vbCtrlMask (+2), y vbAltMask (+4).<ul><li>0 (ninguno)</li><li>1 (SHIFT)</li><li>2 (CTRL)</li><li>4 (ALT)</li></ul>Los valores válidos para los tres bits son    1 (SHIFT)    2 (CTRL y SHIFT juntos)    4 (ALT)    3 (ALT y MAYÚS juntos)    6 (ALT y CTRL juntos)    7 (ALT, CTRL y MAYÚS juntos)</param>
    '''<param name="X">Devuelve una posición x en el origen (0, 0) del mouse, utilizando la escala del control.</param>
    '''<param name="Y">Devuelve una posición y en el origen (0, 0) del mouse, utilizando la escala del control.</param>
    Public Event MouseMove_Vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    '''<summary>Se produce cuando el usuario suelta el botón del mouse mientras el puntero del mouse está sobre el control.</summary>
    '''<param name="Button">Valor integer que corresponde al botón del mouse que ha accionado a cada evento. Devuelve un valor que corresponde a una constante del mouse. La constante vbLeftButton es +1, vbRightButton +2, vbMiddleButton +4, y vbXButton1 y vbXButton2 son los botones añadidos del mouse. Sólo puede estar presionado uno de estos botones, el que ha causado el evento MouseDown en ese momento.</param>
    '''<param name="Shift">Valor entero que corresponde al estado de las teclas MAYÚS, CONTROL y ALT en el momento en que la el botón del mouse se presionó. Los valores de los tres bits bajos de Shift corresponden a las constantes de teclas de modificación de Visual Basic vbShiftMask (valor +1), vbCtrlMask (+2), y vbAltMask (+4).<ul><li>0 (ninguno)</li><li>1 (SHIFT)</li><li>2 (CTRL)</li><li>4 (ALT)</li></ul>Los valores válidos para los tres bits son    1 (SHIFT)    2 (CTRL y SHIFT juntos)    4 (ALT)    3 (ALT y MAYÚS juntos)    6 (ALT y CTRL juntos)    7 (ALT, CTRL y MAYÚS juntos)</param>
    '''<param name="X">Devuelve una posición x en el origen (0, 0) del mouse, utilizando la escala del control.</param>
    '''<param name="Y">Devuelve una posición y en el origen (0, 0) del mouse, utilizando la escala del control.</param>
    Public Event MouseUp_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    '''<summary>Se produce cuando el usuario presiona y suelta una tecla ANSI</summary>
    '''<param name="KeyAscii">DevuelveByRef Devuelve o establece un valor entero que devuelve carácter(es) ANSI.</param>
    '''<remarks>Este evento se produce cuando el usuario presiona y suelta una tecla ANSI.</remarks>
    Public Event KeyPress_vb6(ByRef KeyAscii As Short)

    '''<summary>Se produce cuando el usuario suelta una tecla mientras el cuadro de texto tiene el foco.</summary>
    '''<param name="KeyCode">DevuelveByRef Valor entero que contiene el código de teclado físico.</param>
    '''<param name="Shift">Valor entero que corresponde al estado de las teclas MAYÚS, CONTROL y ALT en el momento en que la el botón del mouse se presionó. Los valores de los tres bits bajos de Shift corresponden a las constantes de teclas de modificación de Visual Basic vbShiftMask (valor +1), vbCtrlMask (+2), y vbAltMask (+4).<ul><li>0 (ninguno)</li><li>1 (SHIFT)</li><li>2 (CTRL)</li><li>4 (ALT)</li></ul>Los valores válidos para los tres bits son    1 (SHIFT)    2 (CTRL y SHIFT juntos)    4 (ALT)    3 (ALT y MAYÚS juntos)    6 (ALT y CTRL juntos)    7 (ALT, CTRL y MAYÚS juntos)</param>
    '''<remarks>El argumento KeyCode es devuelto por referencia, y al establecerlo en cero, no se pasarán los caracteres asignados a la tecla al control. Puede utilizar las constantes de teclas de teclado de código de KeyCodeConstants (2KBKEY.TXT) en cualquier lugar del código del programa. KeyPreview debe ser TRUE si el formulario usa la función de control de teclado. Los eventos KeyDown/KeyUp se producen al presionar cualquier tecla o combinación de teclas en los teclados mapeados en los EE.UU.. Los datos KeyDown/KeyUp informan específicamente del estado físico de las teclas, mientras que los datos KeyPress informan del carácter generado por una combinación de teclas.</remarks>
    Public Event KeyUp_vb6(ByRef KeyCode As Short, ByRef Shift As Short)

    '''<summary>Gestión de teclas. Se produce cuando el usuario presiona una tecla mientras el control tiene el foco.</summary>
    '''<param name="Index">El número del control utilizado en una matriz de controles. Tenga en cuenta que el argumento Index está delimitado por paréntesis en la declaración de evento.</param>
    '''<param name="KeyCode">DevuelveByRef  Un valor entero que contiene el código de teclado original de la tecla presionada.</param>
    '''<param name="Shift">Valor entero que corresponde al estado de las teclas MAYÚS, CONTROL y ALT en el momento en que la tecla se presionó. Los valores de los tres bits bajos de Shift corresponden a las constantes de teclas de modificación de Visual Basic vbShiftMask (valor +1), vbCtrlMask (+2), y vbAltMask (+4).<ul><li>0 (ninguno)</li><li>1 (SHIFT)</li><li>2 (CTRL)</li><li>4 (ALT)</li></ul>Los valores válidos para los tres bits son    1 (SHIFT)    2 (CTRL y SHIFT juntos)    4 (ALT)    3 (ALT y MAYÚS juntos)    6 (ALT y CTRL juntos)    7 (ALT, CTRL y MAYÚS juntos)</param>
    '''<remarks>KeyPreview debe ser TRUE si el formulario usa la función de control de teclado. Los eventos KeyDown/KeyUp se producen al presionar cualquier tecla o combinación de teclas en los teclados mapeados en los EE.UU.. Los datos KeyDown/KeyUp informan específicamente del estado físico de las teclas, mientras que los datos KeyPress informan del carácter generado por un combinación de claves. Puede utilizar las constantes de teclas de teclado de código de KeyCodeConstants (2KBKEY.TXT) en cualquier lugar del código del programa.</remarks>
    Public Event KeyDownArray_Vb6(ByRef Index As Short, ByRef KeyCode As Integer, ByRef Shift As Integer)

    '''<summary>Se produce cuando el usuario presiona el botón del mouse mientras el puntero del mouse está sobre el control.</summary>
    '''<param name="Index">El número del control utilizado en una matriz de controles. Tenga en cuenta que el argumento Index está delimitado por paréntesis en la declaración de evento.</param>
    '''<param name="Button">Valor integer que corresponde al botón del mouse que ha accionado a cada evento. Devuelve un valor que corresponde a una constante del mouse. La constante vbLeftButton es +1, vbRightButton +2, vbMiddleButton +4, y vbXButton1 y vbXButton2 son los botones añadidos del mouse. Sólo puede estar presionado uno de estos botones, el que ha causado el evento MouseDown en ese momento.</param>
    '''<param name="Shift">Valor entero que corresponde al estado de las teclas MAYÚS, CONTROL y ALT en el momento en que la el botón del mouse se presionó. Los valores de los tres bits bajos de Shift corresponden a las constantes de teclas de modificación de Visual Basic vbShiftMask (valor +1), vbCtrlMask (+2), y vbAltMask (+4).<ul><li>0 (ninguno)</li><li>1 (SHIFT)</li><li>2 (CTRL)</li><li>4 (ALT)</li></ul>Los valores válidos para los tres bits son    1 (SHIFT)    2 (CTRL y SHIFT juntos)    4 (ALT)    3 (ALT y MAYÚS juntos)    6 (ALT y CTRL juntos)    7 (ALT, CTRL y MAYÚS juntos)</param>
    '''<param name="X">Devuelve una posición x en el origen (0, 0) del mouse, utilizando la escala del control.</param>
    '''<param name="Y">Devuelve una posición y en el origen (0, 0) del mouse, utilizando la escala del control.</param>
    Public Event MouseDownArray_Vb6(ByRef Index As Short, ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    '''<summary>Se produce cuando el usuario mueve el cursor del mouse.</summary>
    '''<param name="Index">El número del control utilizado en una matriz de controles. Tenga en cuenta que el argumento Index está delimitado por paréntesis en la declaración de evento.</param>
    '''<param name="Button">Valor integer que corresponde al botón del mouse que ha accionado a cada evento. Devuelve un valor que corresponde a una constante del mouse. La constante vbLeftButton es +1, vbRightButton +2, vbMiddleButton +4, y vbXButton1 y vbXButton2 son los botones añadidos del mouse. Sólo puede estar presionado uno de estos botones, el que ha causado el evento MouseDown en ese momento.</param>
    '''<param name="Shift">Valor entero que corresponde al estado de las teclas MAYÚS, CONTROL y ALT en el momento en que la el botón del mouse se presionó. Los valores de los tres bits bajos de Shift corresponden a las constantes de teclas de modificación de Visual Basic vbShiftMask (valor +1), vbCtrlMask (+2), y vbAltMask (+4).<ul><li>0 (ninguno)</li><li>1 (SHIFT)</li><li>2 (CTRL)</li><li>4 (ALT)</li></ul>Los valores válidos para los tres bits son    1 (SHIFT)    2 (CTRL y SHIFT juntos)    4 (ALT)    3 (ALT y MAYÚS juntos)    6 (ALT y CTRL juntos)    7 (ALT, CTRL y MAYÚS juntos)</param>
    '''<param name="X">Devuelve una posición x en el origen (0, 0) del mouse, utilizando la escala del control.</param>
    '''<param name="Y">Devuelve una posición y en el origen (0, 0) del mouse, utilizando la escala del control.</param>
    Public Event MouseMoveArray_Vb6(ByRef Index As Short, ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    '''<summary>Se produce cuando el usuario suelta el botón del mouse mientras el puntero del mouse está sobre el control.</summary>
    '''<param name="Index">El número del control utilizado en una matriz de controles. Tenga en cuenta que el argumento Index está delimitado por paréntesis en la declaración de evento.</param>
    '''<param name="Button">Valor integer que corresponde al botón del mouse que ha accionado a cada evento. Devuelve un valor que corresponde a una constante del mouse. La constante vbLeftButton es +1, vbRightButton +2, vbMiddleButton +4, y vbXButton1 y vbXButton2 son los botones añadidos del mouse. Sólo puede estar presionado uno de estos botones, el que ha causado el evento MouseDown en ese momento.</param>
    '''<param name="Shift">Valor entero que corresponde al estado de las teclas MAYÚS, CONTROL y ALT en el momento en que la el botón del mouse se presionó. Los valores de los tres bits bajos de Shift corresponden a las constantes de teclas de modificación de Visual Basic vbShiftMask (valor +1), vbCtrlMask (+2), y vbAltMask (+4).<ul><li>0 (ninguno)</li><li>1 (SHIFT)</li><li>2 (CTRL)</li><li>4 (ALT)</li></ul>Los valores válidos para los tres bits son    1 (SHIFT)    2 (CTRL y SHIFT juntos)    4 (ALT)    3 (ALT y MAYÚS juntos)    6 (ALT y CTRL juntos)    7 (ALT, CTRL y MAYÚS juntos)</param>
    '''<param name="X">Devuelve una posición x en el origen (0, 0) del mouse, utilizando la escala del control.</param>
    '''<param name="Y">Devuelve una posición y en el origen (0, 0) del mouse, utilizando la escala del control.</param>
    Public Event MouseUpArray_Vb6(ByRef Index As Short, ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    '''<summary>Se produce cuando el usuario presiona y suelta una tecla ANSI</summary>
    '''<param name="Index">El número del control utilizado en una matriz de controles. Tenga en cuenta que el argumento Index está delimitado por paréntesis en la declaración de evento.</param>
    '''<param name="KeyAscii">DevuelveByRef Devuelve o establece un valor entero que devuelve carácter(es) ANSI.</param>
    '''<remarks>Este evento se produce cuando el usuario presiona y suelta una tecla ANSI.</remarks>
    Public Event KeyPressArray_Vb6(ByRef Index As Short, ByRef KeyAscii As Short)

    '''<summary>Se produce cuando el usuario suelta una tecla mientras el cuadro de texto tiene el foco.</summary>
    '''<param name="Index">El número del control utilizado en una matriz de controles. Tenga en cuenta que el argumento Index está delimitado por paréntesis en la declaración de evento.</param>
    '''<param name="KeyCode">DevuelveByRef Valor entero que contiene el código de teclado físico.</param>
    '''<param name="Shift">Valor entero que corresponde al estado de las teclas MAYÚS, CONTROL y ALT en el momento en que la el botón del mouse se presionó. Los valores de los tres bits bajos de Shift corresponden a las constantes de teclas de modificación de Visual Basic vbShiftMask (valor +1), vbCtrlMask (+2), y vbAltMask (+4).<ul><li>0 (ninguno)</li><li>1 (SHIFT)</li><li>2 (CTRL)</li><li>4 (ALT)</li></ul>Los valores válidos para los tres bits son    1 (SHIFT)    2 (CTRL y SHIFT juntos)    4 (ALT)    3 (ALT y MAYÚS juntos)    6 (ALT y CTRL juntos)    7 (ALT, CTRL y MAYÚS juntos)</param>
    '''<remarks>El argumento KeyCode es devuelto por referencia, y al establecerlo en cero, no se pasarán los caracteres asignados a la tecla al control. Puede utilizar las constantes de teclas de teclado de código de KeyCodeConstants (2KBKEY.TXT) en cualquier lugar del código del programa. KeyPreview debe ser TRUE si el formulario usa la función de control de teclado. Los eventos KeyDown/KeyUp se producen al presionar cualquier tecla o combinación de teclas en los teclados mapeados en los EE.UU.. Los datos KeyDown/KeyUp informan específicamente del estado físico de las teclas, mientras que los datos KeyPress informan del carácter generado por una combinación de teclas.</remarks>
    Public Event KeyUpArray_Vb6(ByRef Index As Short, ByRef KeyCode As Short, ByRef Shift As Short)
#End Region

#Region "Propiedades generadas para VB6"
    ''' <summary>
    ''' Overloads hides the base Color property by name only. Code that holds the control as
    ''' ctlEntidadVehiculo or Control still gets the Color property, while code typed as this class
    ''' or as IControlVb6 gets the Long.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' ToOle returns an Integer OLE color that widens to Long, so the getter always yields
            ' a value in the Int32 range.
            BackColor = System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal Value As Long)
            ' The incoming Long is converted by ModGenerales.ColorTranslatorVB6 rather than
            ' ColorTranslator.FromOle.
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(Value)
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            ForeColor = System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(Value)
        End Set
    End Property
    ''' <summary>
    ''' This value is only stored and returned, and nothing in this class reads it.
    ''' </summary>
    Private prvLngIDAyuda As Long
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property WhatsThisHelpID() As Long
        Get
            ' Returns 0 until the property is set.
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property
    ''' <summary>
    ''' Defaults to 0. It is the Index passed to every *Array_Vb6 event, so each control in an array
    ''' needs a distinct value set before events fire.
    ''' </summary>
    Private prvIntIndex As Short
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property
    ''' <summary>
    ''' The backing field is Int32 while the property is Long. Option Strict is not on in this file,
    ''' so the setter narrows implicitly, and a value outside the Int32 range raises
    ''' OverflowException instead of being stored.
    ''' </summary>
    Private prvHelpContextId As Int32
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property HelpContextId() As Long
        Get
            ' Widens the stored Int32 to Long on the way out.
            Return prvHelpContextId
        End Get
        Set(ByVal Value As Long)
            prvHelpContextId = Value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            ' This is a pass-through to the base property, kept so the class satisfies
            ' IControlVb6.Enabled.
            Enabled = MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property Font() As System.Drawing.Font Implements IControlVb6.Font
        Get
            ' This is a pass-through to the base property, kept so the class satisfies
            ' IControlVb6.Font. The Font object is shared with the base control, not copied.
            Font = MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Control.ModifierKeys is read at raise time and evaluated separately for each RaiseEvent. A
    ''' modifier pressed or released between the two calls can make the plain and array events
    ''' report different Shift values.
    ''' </summary>
    Private Sub ctlEntidadVehiculoVb6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Each handler raises the plain event first and the array variant second, so a form that
        ' handles both sees them in that order. The arguments are expressions, not variables: a
        ' conversion result, and e.X converted from Integer to Single. VB passes them ByRef
        ' through temporary copies, so a handler that changes Button, Shift, X or Y does not
        ' affect e or the second event. X and Y are e.X and e.Y in pixels, not twips, although the
        ' size properties below use twips.
        RaiseEvent MouseDown_Vb6(EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
        RaiseEvent MouseDownArray_Vb6(Me.Index, EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub ctlEntidadVehiculoVb6_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        RaiseEvent MouseMove_Vb6(EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
        RaiseEvent MouseMoveArray_Vb6(Me.Index, EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub ctlEntidadVehiculoVb6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        RaiseEvent MouseUp_vb6(EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
        RaiseEvent MouseUpArray_Vb6(Me.Index, EquivMouseButton(e.Button), EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub ctlEntidadVehiculoVb6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' e.KeyCode is a Keys value converted to the Integer ByRef parameter through a temporary.
        ' Setting KeyCode to 0 in a handler therefore changes only the copy and does not suppress
        ' the key in e. The same holds for the Short KeyCode in KeyUp.
        RaiseEvent KeyDown_Vb6(e.KeyCode, EquivShiftConstants(Control.ModifierKeys))
        RaiseEvent KeyDownArray_Vb6(Me.Index, e.KeyCode, EquivShiftConstants(Control.ModifierKeys))
    End Sub

    Private Sub ctlEntidadVehiculoVb6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Asc gives the character code in the system ANSI code page, not the Unicode code point
        ' that AscW would return. For example, "A" gives 65.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        RaiseEvent KeyPressArray_Vb6(Me.Index, KeyAscii)
        ModGenerales.DevolverKeyAscii(e, KeyAscii)
    End Sub

    Private Sub ctlEntidadVehiculoVb6_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        RaiseEvent KeyUp_vb6(e.KeyCode, EquivShiftConstants(Control.ModifierKeys))
        RaiseEvent KeyUpArray_Vb6(Me.Index, e.KeyCode, EquivShiftConstants(Control.ModifierKeys))
    End Sub

    ''' <summary>
    ''' Position and size are exposed in twips, 1440 per inch. At 96 DPI that is 15 twips per pixel,
    ''' so a control at Left = 100 px reads as 1500. The Single value goes through the ModGenerales
    ''' converters both ways.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property LeftVb6() As Single
        Get
            ' Left and Width use the X conversion and Height the Y conversion, because horizontal
            ' and vertical DPI can differ.
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(ByVal Value As Single)
            ' The setter passes pubEnumPropiedadControlNinguno with 0, unlike WidthVb6, which
            ' passes its property kind and the current width.
            MyBase.Left = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property TopVb6() As Single
        Get
            ' Top goes through DeducirTamanoPropiedadGetVb6 and DeducirTamanoPropiedadSetVb6 with
            ' the Top property kind, not through the plain twip converters that LeftVb6 uses. Get
            ' and set must stay paired on the same path.
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal Value As Single)
            ' The final False argument is passed as given. Keep it matched with whatever
            ' DeducirTamanoPropiedadSetVb6 expects for Top.
            MyBase.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property WidthVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(ByVal Value As Single)
            ' The current pixel width is passed along with the Width property kind, so the
            ' conversion receives the old size as well as the new twip value.
            MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property HeightVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(ByVal Value As Single)
            ' The current pixel height is passed along with the Height property kind, mirroring
            ' WidthVb6 on the Y axis.
            MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property WidthtxtIdVb6() As Integer
        Get
            ' The property is Integer while the converter result is assigned implicitly. Any
            ' fractional twip value is converted to Integer on the way out.
            WidthtxtIdVb6 = ModGenerales.PixelsToTwipsXVb6(Me, txtID.Width)
        End Get
        Set(ByVal Value As Integer)
            ' The inner textbox width must be set before UserControl_Resize runs, because the
            ' relayout reads the new width.
            txtID.Width = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
            ' This relayout is needed after changing an inner control's width. Without it, the
            ' textbox, the command buttons and the control's own size can get out of step until
            ' the next resize.
            UserControl_Resize()
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property WidthCommandVb6() As Integer
        Get
            ' This reports cmdEntidad's current pixel width in twips, so it reflects any change
            ' made by the relayout, not only the last value set.
            Return ModGenerales.PixelsToTwipsXVb6(Me, cmdEntidad.Width)
        End Get
        Set(ByVal Value As Integer)
            ' The command button width is assigned first and the relayout follows, in the same
            ' order as WidthtxtIdVb6.
            cmdEntidad.Width = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
            ' This relayout is needed for the same reason as in WidthtxtIdVb6.
            UserControl_Resize()
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property WidthCmdCambiarEntVb6() As Integer
        Get
            ' This reports cmdCambiarEntidad's current pixel width in twips, under the same rule
            ' as WidthCommandVb6.
            Return ModGenerales.PixelsToTwipsXVb6(Me, cmdCambiarEntidad.Width)
        End Get
        Set(ByVal Value As Integer)
            ' The second button's width is assigned before the relayout.
            cmdCambiarEntidad.Width = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
            ' This relayout is needed for the same reason as in WidthtxtIdVb6.
            UserControl_Resize()
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property LeftIdVb6() As Single
        Get
            ' This reads txtID.Left relative to this control, not to the form, converted to twips
            ' on the X axis.
            Return ModGenerales.PixelsToTwipsXVb6(Me, txtID.Left)
        End Get
        Set(ByVal Value As Single)
            ' Unlike the width setters, this moves txtID without calling UserControl_Resize. The
            ' other inner controls are not rearranged around the new position.
            txtID.Left = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
End Class
