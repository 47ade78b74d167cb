Option Strict Off
Option Explicit On

Imports UnoEEDatos
Imports UnoEEGeneral
Imports UnoEEGeneral.clsGenerales

Partial Public Class UnoEEListBoxVb6
	Implements IControlVb6, IControlDataVb6

    ''' <summary>
    ''' This holds one Integer per row, parallel to Items by position. It is Nothing until the first
    ''' item is added and again after Clear.
    ''' </summary>
    Private prvObjItemData As Integer()
    ''' <summary>
    ''' This is the position of the last added or inserted row. It is unchanged when a blank append
    ''' is skipped.
    ''' </summary>
    Private prvIntNewIndex As Short

    ''' Almacena el objeto que contiene los datos que se hará visible al usuario
    Private prvObjDataSource As Object

    ''' Almacena el nombre del campo del DataSource que se hará visible al usuario
    Private prvStrDataField As String

    ''' Almacena el nombre del DataSource cuando se quiere emular el estilo VB6
    ''' mediante la propiedad DataSourceVb6 
    Private prvStrDataSource As String

    ''' Almacena el texto del tooltip de este control
    Private prvStrTooltip As String


    ''' Almacena el ID del tema de ayuda asociada a este control
    Private prvLngIDAyuda As Long

    ''' <summary>
    ''' This is the position of this control in a control array. It is passed to the array events.
    ''' </summary>
    Private prvIntIndex As Short

    ''' Se lanza cuando se hace clic sobre el control
    '''     Click()

    Public Event Click_vb6()

    ''' Se lanza cuando se hace doble clic sobre el control
    '''     DblClick()
    Public Event DblClick_vb6()

    ''' Cuando se hace clic sobre el control con el botón del mouse presionado
    '''     MouseDown(Button As Short, Shift As Short, X As Single, Y As Single)
    Public Event MouseDown_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    ''' Cuando se pierde el foco del control
    '''     LostFocus()
    Public Event LostFocus_vb6()

    ''' Cuando se hace doble clic sobre el control
    '''     DblClick(Index As Short)
    Public Event DblClickArray_vb6(ByRef Index As Short)

    ''' Cuando se hace clic sobre el control con el botón del mouse presionado
    '''     MouseDown(Index As Short, Button As Short, Shift As Short, X As Single, Y As Single)
    Public Event MouseDownArray_vb6(ByRef Index As Short)

    ''' Cuando se pierde el foco del control
    '''     LostFocus(Index As Short)
    Public Event LostFocusArray_vb6(ByRef Index As Short)

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
   
        'Inicializar propiedades personalizadas
        prvLngIDAyuda = 0
		prvIntIndex = 0

        'Establece el ID de la ayuda WhatsThis (por defecto se usa la asociada al
        'Formulario que lo contiene
        Me.HelpContextId = 0


    End Sub


    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)


    End Sub

#Region "Propiedades"


    '    Se emula en el estilo vb6 la propiedad Font.Size
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public Property FontSize As Integer
        Get
            ' Font.Size is a Single, so this conversion rounds, turning 8.25 into 8. Setting the
            ' value builds a new Font with the same family and style.
            Return Font.Size
        End Get
        Set(value As Integer)
            Font = New Font(Font.FontFamily, value, Font.Style)
        End Set
    End Property


    ''' Estas dos propiedades se emulan a partir de las propiedades de sistema
    ''' para usar Ole Color

    ''' (de lectura/escritura)
    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' ToOle returns the OLE BGR value, so Color.Red gives 255 and system colors give
            ' values with the high bit set.
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.BackColor = ColorTranslatorVB6(Value)
        End Set
    End Property

    ''' Sólo-lectura en tiempo de ejecución
    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(Value)
        End Set
    End Property

    ''' Emulando el estilo VB6: existe una propiedad Font,
    ''' no un método SetFont como en .NET
    ''' 
    Public Shadows Property Font() As System.Drawing.Font Implements IControlVb6.Font
        Get
            Font = MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

    ''' (de lectura/escritura)
    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    ''' ID de la ayuda asociada a este control
    ''' (de lectura/escritura)
    ''' Si se ha especificado, se llama automáticamente cuando
    ''' aparece el Help WhatsThis (un knowbase de QuikSoft) o
    ''' DHTML (si se define HelpWhatsThisId).
    Public Property WhatsThisHelpID() As Long
        Get
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    ''' Index del control (elemento de un array de controles)
    ''' (de lectura/escritura)
    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set


    End Property

    ''' Tooltip asociado a este control
    ''' (de lectura/escritura)
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    <System.ComponentModel.Browsable(False)>
    Public Property ToolTipText(Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(ByVal Value As String)
            'Cambiar el tooltip del control
            If pToolTip IsNot Nothing Then
                'Asociar el tooltip al objeto Tooltip del form contenedor
                prvStrTooltip = Value
                ' The text is stored in both branches, but it is shown only when a UnoEEToolTip is
                ' passed.
                pToolTip.SetToolTip(Me, Value)
            Else
                prvStrTooltip = Value
            End If
        End Set
    End Property

    ''' Sólo lectura/escritura en tiempo de ejecución

    Public Shadows Property HelpContextId() As Long
        Get
            Return MyBase.HelpContextId
        End Get
        Set(ByVal value As Long)
            MyBase.HelpContextId = value
        End Set
    End Property

#End Region

#Region "Implementación del Interface IControlDataVb6"
    Public Property DataField() As String Implements IControlDataVb6.DataField
        Get
            DataField = prvStrDataField
        End Get
        Set(ByVal Value As String)
            prvStrDataField = Value
        End Set
    End Property

    ''' <summary>
    ''' Indica si el contenido del control son datos o caracteres
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DataFormat() As String Implements IControlDataVb6.DataFormat
        Get
            Return ""
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    ''' <summary>
    ''' Recibe el nombre de la tabla en la base de datos que se requiere mostrar 
    ''' en el control
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DataMember() As String Implements IControlDataVb6.DataMember
        Get
            Return ""
        End Get
        Set(ByVal Value As String)

        End Set
    End Property

    ''' Objeto que contiene los datos a enlazar con el control
    ''' (de lectura/escritura en tiempo de diseño y ejecución)
    Public Property DataSource() As Object Implements IControlDataVb6.DataSource
        Get
            DataSource = prvObjDataSource
        End Get
        Set(ByVal value As Object)
            prvObjDataSource = value
            ' The value is always stored, but the base list is bound only when it is a valid
            ' clsRecordset. Any other object is just kept and returned by the getter.
            If value IsNot Nothing AndAlso GblCadenasIguales(value.GetType.Name, "clsRecordset") Then
                If GblEsValidoRecordSet(prvObjDataSource) Then
                    'Creamos la fuente de datos 
                    MyBase.DataSource = prvObjDataSource.pubObjDtTabla

                    ' DataField fills DisplayMember and ValueMember only while they are blank, and
                    ' only at this moment. DataField must therefore be assigned before DataSource
                    ' to take effect.
                    If Not GblEsBlanco(prvStrDataField) Then
                        If GblEsBlanco(Me.DisplayMember) Then
                            Me.DisplayMember = prvStrDataField
                        End If
                        If GblEsBlanco(Me.ValueMember) Then
                            Me.ValueMember = prvStrDataField
                        End If
                    End If

                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Se emula el comportamiento vb6 del DataSource. En las versiones de vb6 la 
    ''' prp DS es un String, en .net lo es un object.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property DataSourceVb6() As String

        Get
            Return prvStrDataSource
        End Get
        Set(ByVal value As String)
            prvStrDataSource = value
            ' This stores the string directly and skips the DataSource setter. The base binding is
            ' left as it was, and DataSource then returns this string.
            prvObjDataSource = prvStrDataSource
        End Set
    End Property

#End Region

    Public Property ItemData As Integer()
        Get
            Return prvObjItemData
        End Get
        Set(value As Integer())
            prvObjItemData = value
        End Set
    End Property

    ' Gets or sets the currently selected item in the control.
    '
    ' Returns:
    '     The zero-based index of the currently selected item. A value of negative one
    '     (-1) is returned if no item is selected.
    Public Property ListIndex As Short
        Get
            ' SelectedIndex is -1 when nothing is selected, so ListIndex returns -1 then.
            Return CShort(SelectedIndex)
        End Get
        Set(value As Short)
            ' The base control throws for indexes below -1 or at or beyond the item count.
            SelectedIndex = value
        End Set
    End Property

    '
    ' Resumen:
    '     Gets the index of the item added most recently.
    '
    ' Devuelve:
    '     The index of the item added most recently or negative one (-1) if no items
    '     have been added.
    Public ReadOnly Property NewIndex As Short
        Get
            Return prvIntNewIndex
        End Get
    End Property

    '
    ' Parámetros:
    '   index:
    '     The zero-based index where the item should be inserted in the control.
    '
    Public Sub AddItem(pvStrItem As String, Optional pvIntIndex As Integer = -1)

        ' A negative index means append. A blank string is then ignored, leaving Items, ItemData
        ' and NewIndex untouched. An explicit index inserts even blank strings.
        If (pvIntIndex < 0) Then
            If Not GblEsBlanco(pvStrItem) Then
                Items.Add(pvStrItem)
                ' CShort throws OverflowException once the list holds more than 32768 items.
                prvIntNewIndex = CShort(Items.Count - 1)
                ' ItemData is resized so its length equals Items.Count. With 3 items, NewIndex is
                ' 2 and ItemData has length 3. Existing values are preserved.
                ReDim Preserve Me.prvObjItemData(prvIntNewIndex)
            End If
        Else
            Items.Insert(pvIntIndex, pvStrItem)
            prvIntNewIndex = pvIntIndex
            ' ItemData is passed ByRef, so the helpers replace the field itself. The base list
            ' must already hold the new item before this shift runs.
            AdicionarElementoALista(prvObjItemData, pvIntIndex)
        End If
    End Sub

    Private Function AdicionarEspacioEnLista(ByRef prArrIntlista As Integer()) As Integer()
        ' ReDim Preserve takes an upper bound, so this grows the array by exactly one slot. A
        ' Nothing array becomes length 1, and a length-3 array becomes length 4. The new array
        ' reaches the caller only through the ByRef parameter, because callers ignore the return
        ' value.
        ReDim Preserve prArrIntlista(If(prArrIntlista Is Nothing, 0, prArrIntlista.Count))
        Return prArrIntlista
    End Function

    Public Sub RemoveItem(pIndex As Integer)
        Dim lObjLista As New List(Of Integer)
        ' The base list is changed first; an out-of-range index throws here before ItemData is
        ' touched. The same index is then removed from ItemData to keep both arrays row-aligned.
        Items.RemoveAt(pIndex)
        lObjLista = prvObjItemData.ToList()
        lObjLista.RemoveAt(pIndex)
        prvObjItemData = lObjLista.ToArray()


    End Sub

    Public Sub Clear()
        Items.Clear()
        ' After Clear, ItemData is Nothing until the next AddItem, and NewIndex reads 0.
        prvObjItemData = Nothing
        prvIntNewIndex = 0
        SelectedIndex = -1
    End Sub

#Region "Propiedades emuladas VB6"

    ''' Propiedad Left (de .net) en twips

    ''' (de lectura/escritura en tiempo de diseño y ejecución)
    ''' Página 89-90 del libro: Curtis, Wright "Visual Basic released for the .NET Framework"
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property LeftVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(ByVal Value As Single)
            Me.Left = TwipsToPixelsXVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    ''' Propiedad Top (de .net) en twips
    ''' (de lectura/escritura en tiempo de diseño y ejecución)
    ''' Página 89-90 del libro: Curtis, Wright "Visual Basic released for the .NET Framework"
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6() As Single
        Get
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal Value As Single)
            Me.Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property

    ''' Propiedad Width (de .net) en twips

    ''' (de lectura/escritura en tiempo de diseño y ejecución)
    ''' Página 89-90 del libro: Curtis, Wright "Visual Basic released for the .NET Framework"
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(ByVal Value As Single)
            Me.Width = TwipsToPixelsXVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    ''' Propiedad Height (de .net) en twips

    ''' (de lectura/escritura en tiempo de diseño y ejecución)
    ''' Página 89-90 del libro: Curtis, Wright "Visual Basic released for the .NET Framework"
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(ByVal Value As Single)
            Me.Height = TwipsToPixelsYVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property


#End Region

    Public Shadows Function ListCount() As Integer
        Return Me.Items.Count
    End Function

    ' Returns/sets the string contained in the specified position in a control.
    '
    ' Parámetros:
    '   index:
    '     The zero-based index of the item.
    '
    ' Devuelve:
    '     The string contained in the specified position in a control.
    Public Shadows Property List(pvintIndex As Short) As String
        Get
            ' Each item is returned as its ToString value. The Short parameter limits the index to
            ' 32767.
            Return Me.Items.Item(pvintIndex).ToString
        End Get
        Set(value As String)
            Me.Items.Item(pvintIndex) = value
        End Set
    End Property

    '
    ' Resumen:
    '     Gets or selects items in a multiple-selection List box or ComboBox drop-down
    '     list.
    '
    ' Parámetros:
    '   index:
    '     The zero-based index of the item to be inspected or set.
    '
    ' Devuelve:
    '     True if specified item is selected; otherwise false.
    Public Shadows Property Selected(pvintIndex As Short) As Boolean
        Get
            ' The check uses the row index, so duplicate strings in other rows do not affect it.
            Return GetSelected(pvintIndex)
        End Get
        Set(value As Boolean)
            SetSelected(pvintIndex, value)
        End Set
    End Property

    '
    ' Resumen:
    '     Gets the number of currently selected items.
    '
    ' Devuelve:
    '     The number of currently selected items.
    Public Shadows Readonly Property SelCount As Short
        Get
            Return CShort(SelectedItems.Count)
        End Get

    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property BoundText As String
        Get
            ' With Option Strict Off, the Object SelectedValue is converted to String. When bound,
            ' it holds the ValueMember column of the selected row.
            Return SelectedValue
        End Get
        Set(value As String)
            SelectedValue = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Shadows Property RowSource As Object
        Get
            Return DataSource
        End Get
        Set(value As Object)
            ' This goes through the shadowed DataSource, so it follows the same recordset rules.
            DataSource = value
        End Set
    End Property


    Private Sub UnoEEListBoxVb6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MyBase.SelectedIndexChanged

        ' se verifica si se debe generar el evento
        If Not GenerarEventoControl(Me) Then
            Exit Sub
        End If

        ' This is raised on selection change, not on mouse click. Setting ListIndex or
        ' SelectedIndex from code raises it too, unless GenerarEventoControl returns False.
        RaiseEvent Click_vb6()

    End Sub

    Private Sub UnoEEListBoxVb6_DoubleClick(sender As Object, e As EventArgs) Handles MyBase.DoubleClick
        ' Aqui se genera el respectivo evento del control de VB6
        RaiseEvent DblClick_vb6()

        ' Se genera el evento con índice
        RaiseEvent DblClickArray_vb6(Index)

    End Sub


    Private Sub UnoEEListBoxVb6_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown

 
        ' X and Y are the pixel coordinates from MouseEventArgs, not twips. The arguments are
        ' passed ByRef as temporary copies, so changes a handler makes are not read back. Unlike
        ' Click and LostFocus, this event is not gated.
        RaiseEvent MouseDown_vb6(CShort(EquivMouseButton(e.Button)), CShort(EquivShiftConstants(CType(Control.ModifierKeys, System.Windows.Forms.Keys))), e.X, e.Y)

        ' tambien se debe lanzar el evento con el indice
        RaiseEvent MouseDownArray_vb6(Index)

    End Sub


    ''' <summary>
    ''' Se produce cuando el control pierde el foco
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub UnoEEListBoxVb6_Leave(sender As Object, e As EventArgs) Handles MyBase.Leave

        ' se verifica si se debe generar el evento
        If Not GenerarEventoControl(Me) Then
            Exit Sub
        End If

        'Este evento no tiene comportamiento en versiones anteriores, 
        'pera en .net fue modificado, se coloca aquí para compatibilizar 
        'el comportamiento

        ' Se genera el evento LostFocus de VB6 para mantener compatibilidad con la versión anterior
        ' de vb6
        RaiseEvent LostFocus_vb6()

        ' se genera el evento con índice (por aparte)
        RaiseEvent LostFocusArray_vb6(Index)

    End Sub


    Private Sub AdicionarElementoALista(ByRef prArrIntlista As Integer(), pvIntPosicion As Integer)

        AdicionarEspacioEnLista(prArrIntlista)
        MoverElementosSiguientePosicion(pvIntPosicion, prArrIntlista)
        prArrIntlista(pvIntPosicion) = 0
    End Sub

    Private Sub MoverElementosSiguientePosicion(pvIntPosicionInicial As Integer, ByRef prArrIntlista As Integer())
        ' This runs from the end backwards so that each value is copied before it is overwritten.
        ' For example, [a,b,c] grown to [a,b,c,0] with an insert at 1 becomes [a,b,b,c].
        For lIntPosicion As Integer = prArrIntlista.Count - 1 To pvIntPosicionInicial + 1 Step -1
            prArrIntlista(lIntPosicion) = prArrIntlista(lIntPosicion - 1)
        Next
    End Sub

End Class
