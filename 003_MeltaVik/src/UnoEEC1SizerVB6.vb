' Wraps the UnoEESizer grid container so code written against VB6 conventions can drive it: colors
' pass as OLE integers, positions and sizes as twips, and grid rows and columns through one
' indexed property keyed by GridSettings. Pixel and twip conversions go through ModGenerales
' helpers, with the control itself passed as the reference for the scale. The private flag
' prvBlnNotResizeChildren links the size setters to the Resize handler, so a size change made
' through WidthVb6 or HeightVb6 does not raise ResizeChildren_vb6. Splitter moves and handle
' creation raise the same VB6-style events that callers use to lay out child controls.
Imports System.Windows.Forms

Partial Public Class UnoEEC1SizerVB6
    Inherits UnoEESizer
    Implements IControlVb6

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Zeroing the VB6 help and index fields and making the inherited border transparent sets
        ' the starting state before any caller sets properties.
        prvLngWhatsHelpID = 0
        prvintIndex = 0
        prvintHelpContextId = 0
        MyBase.Border.Color = Color.Transparent
    End Sub

#Region "Implementación de IControlVb6"


    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' ToOle packs the color as a BGR integer in VB6 order, and the result widens to Long
            ' for the interface.
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property


    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property


    Public Shadows Property Font() As System.Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            MyBase.Font = value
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

    Private prvLngWhatsHelpID As Long

    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngWhatsHelpID
        End Get
        Set(ByVal value As Long)
            prvLngWhatsHelpID = value
        End Set
    End Property

    Private prvintIndex As Short

    Public Property Index() As Short
        Get
            Return prvintIndex
        End Get
        Set(ByVal value As Short)
            prvintIndex = value
        End Set
    End Property

    Private prvintHelpContextId As Integer

    ''' <summary>
    ''' The property is Long but the backing field is Integer, so assigning a value outside the
    ''' Integer range raises OverflowException.
    ''' </summary>
    Public Property HelpContextId() As Long
        Get
            Return prvintHelpContextId
        End Get
        Set(ByVal value As Long)
            prvintHelpContextId = value
        End Set
    End Property

#End Region

#Region "Implementación de IControlVB6 de propiedades vb6"

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property LeftVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(ByVal Value As Single)
            ' CInt rounds the twip value to a whole number, with ties going to even, before
            ' conversion; passing the Ninguno kind with a zero current size asks for a plain
            ' conversion.
            MyBase.Left = TwipsToPixelsXVb6(Me, CInt(Value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property


    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property TopVb6() As Single
        Get

            ' Unlike LeftVb6, Top is read and written through the DeducirTamanoPropiedad helpers
            ' rather than by direct twip conversion.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)

        End Get
        Set(ByVal Value As Single)

            MyBase.Top = CInt(DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False))

        End Set
    End Property

    ''' <summary>
    ''' True only while WidthVb6 or HeightVb6 is assigning the base size; the Resize handler reads
    ''' it to skip ResizeChildren_vb6 for that change.
    ''' </summary>
    Private prvBlnNotResizeChildren As Boolean = False

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(ByVal Value As Single)


            ' The flag must be set before the assignment, because Resize fires synchronously
            ' inside it and the handler checks the flag then.
            prvBlnNotResizeChildren = True

            MyBase.Width = TwipsToPixelsXVb6(Me, CInt(Value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)

            prvBlnNotResizeChildren = False

        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(ByVal Value As Single)


            ' Same bracketing as WidthVb6: a height change made through this property raises no
            ' ResizeChildren_vb6.
            prvBlnNotResizeChildren = True

            MyBase.Height = TwipsToPixelsYVb6(Me, CInt(Value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)

            prvBlnNotResizeChildren = False

        End Set
    End Property

#End Region

#Region "Métodos de IControlVb6"

#Region "Propiedades Invisibles para el Diseñador"

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
    Public Shadows Property Container()
        Get
            Container = MyBase.Parent
        End Get
        Set(ByVal value)
            MyBase.Parent = value
        End Set
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
    Public Shadows Property GridRows() As Integer
        Get
            GridRows = MyBase.Grid.Rows.Count
        End Get
        Set(ByVal value As Integer)

            ' El valor predeterminado de VB6 en el control es de 2x2 celdas

            Dim intCounter As Short

            ' The loop bound is read once, so the loop removes the row at position 0 exactly as
            ' many times as there were rows at the start. A single existing row is left in place.
            If MyBase.Grid.Rows.Count > 1 Then
                For intCounter = 0 To MyBase.Grid.Rows.Count - 1
                    MyBase.Grid.Rows.Remove(0)
                Next
            End If

            ' Inserts value minus one rows at the front; a value of 1 or less inserts none.
            ' Example: starting from 1 row, value 3 inserts 2 rows, giving 3.
            For intCounter = 1 To value - 1
                MyBase.Grid.Rows.Insert(0)
            Next

        End Set
    End Property

    Public Property ChildSpacing() As Integer
        Get
            ' Spacing between children is the base sizer's splitter width, with no unit
            ' conversion.
            ChildSpacing = MyBase.SplitterWidth
        End Get
        Set(ByVal value As Integer)
            MyBase.SplitterWidth = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Selects which grid fact the Grid property reads or writes. The members count up from 0 in
    ''' order, and gsDefecto is -1.
    ''' </summary>
    Public Enum GridSettings
        gsRows
        gsCols
        gsRowTop
        gsColLeft
        gsRowHeight
        gsColWidth
        gsRowFixed
        gsColFixed
        gsRowSplitter
        gsColSplitter
        gsInsertRow
        gsInsertCol
        gsDeleteRow
        gsDeleteCol
        gsDefecto = -1
    End Enum

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), _
     System.ComponentModel.Browsable(False)> _
    Default Public Shadows Property Grid(ByVal pEnum As GridSettings, Optional ByVal pItem As Integer = -1) As Object
        Get
            ' Any error, such as a pItem out of range, is swallowed here, and the property then
            ' returns Nothing.
            On Error Resume Next
            Select Case pEnum
                Case GridSettings.gsRows
                    Grid = MyBase.Grid.Rows.Count
                Case GridSettings.gsCols
                    Grid = MyBase.Grid.Columns.Count
                Case GridSettings.gsRowTop
                    ' Row top and height are converted on the Y axis and column left and width on
                    ' the X axis, so each uses its own twips-per-pixel scale.
                    Grid = PixelsToTwipsYVb6(Me, MyBase.Grid.Rows(pItem).Bounds.Top)
                Case GridSettings.gsColLeft
                    Grid = PixelsToTwipsXVb6(Me, MyBase.Grid.Columns(pItem).Bounds.Left)
                Case GridSettings.gsRowHeight
                    Grid = PixelsToTwipsYVb6(Me, MyBase.Grid.Rows(pItem).Size)
                Case GridSettings.gsColWidth
                    Grid = PixelsToTwipsXVb6(Me, MyBase.Grid.Columns(pItem).Size)
                Case GridSettings.gsRowFixed
                    Grid = MyBase.Grid.Rows(pItem).IsFixedSize
                Case GridSettings.gsColFixed
                    Grid = MyBase.Grid.Columns(pItem).IsFixedSize
                Case GridSettings.gsRowSplitter
                    Grid = MyBase.Grid.Rows(pItem).IsSplitter
                Case GridSettings.gsColSplitter
                    Grid = MyBase.Grid.Columns(pItem).IsSplitter
                Case GridSettings.gsDefecto
                    ' gsDefecto hands back the underlying grid object itself, giving callers
                    ' members this wrapper does not expose.
                    Grid = MyBase.Grid
            End Select
        End Get
        Set(ByVal value As Object)


            ' The setter has no error trap, so a bad pItem raises an error to the caller. Settings
            ' without a Case here are ignored.
            Select Case pEnum

                Case GridSettings.gsRowHeight

                    MyBase.Grid.Rows(pItem).Size = TwipsToPixelsYVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)

                Case GridSettings.gsColWidth

                    MyBase.Grid.Columns(pItem).Size = TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)

                Case GridSettings.gsRowFixed

                    ' value arrives as Object and is converted to Boolean at run time when
                    ' assigned to the band flag.
                    CType(MyBase.Grid.Rows(pItem), C1.Win.C1Sizer.Band).IsFixedSize = value

                Case GridSettings.gsColFixed

                    CType(MyBase.Grid.Columns(pItem), C1.Win.C1Sizer.Band).IsFixedSize = value

                Case GridSettings.gsRowSplitter

                    CType(MyBase.Grid.Rows(pItem), C1.Win.C1Sizer.Band).IsSplitter = value

                Case GridSettings.gsColSplitter

                    CType(MyBase.Grid.Columns(pItem), C1.Win.C1Sizer.Band).IsSplitter = value

            End Select

        End Set
    End Property

    ''' <summary>
    ''' Each omitted argument keeps the current value. IIf evaluates both branches, so every current
    ''' getter is also read when an argument is given. Properties are set in the order Left, Top,
    ''' Width, Height.
    ''' </summary>
    Public Sub MoveVb6(ByRef Left As Object, Optional ByRef Top As Object = Nothing, Optional ByRef Width As Object = Nothing, Optional ByRef Height As Object = Nothing)

        LeftVb6 = IIf(Left IsNot Nothing, Left, LeftVb6)
        TopVb6 = IIf(Top IsNot Nothing, Top, TopVb6)
        WidthVb6 = IIf(Width IsNot Nothing, Width, WidthVb6)
        HeightVb6 = IIf(Height IsNot Nothing, Height, HeightVb6)

    End Sub

#Region "Propiedades Invisibles para el Diseñador"

    Public ReadOnly Property hWnd() As Integer
        Get
            ' Reading Handle creates the window handle if it does not exist yet.
            hWnd = MyBase.Handle.ToInt32
        End Get
    End Property

    Public Event MouseMove_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)

    Private Sub UnoEEC1SizerVB6_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Button and shift state pass through ModGenerales equivalence helpers, while X and Y stay
        ' in pixels. The arguments are temporaries, so changes a handler makes to its ByRef
        ' parameters are not seen here.
        RaiseEvent MouseMove_vb6(ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(Control.ModifierKeys), e.X, e.Y)
    End Sub

    Public Event ResizeChildren_vb6()

    Private Sub UnoEEC1SizerVB6_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Skipped while a size is being set through WidthVb6 or HeightVb6.
        If Not prvBlnNotResizeChildren Then
            RaiseEvent ResizeChildren_vb6()
        End If

    End Sub

#End Region

#End Region

#Region "Manejo de eventos de slider para recortar las filas y celdas"

    Public Event ResizeGridRow_vb6(ByVal Row As Short)

    ''' <summary>
    ''' Dragging a splitter raises both events every time, with no check of the suppression flag:
    ''' first the band's index converted to Short, then the children relayout.
    ''' </summary>
    Private Sub UnoEEC1SizerVB6_SplitterMoved(ByVal sender As Object, ByVal e As C1.Win.C1Sizer.C1SizerEventArgs) Handles MyBase.SplitterMoved

        ' Se mueve la barra de un control de celdas

        RaiseEvent ResizeGridRow_vb6(e.Band.Index)

        ' Se necesita hacer un resize a los controles

        RaiseEvent ResizeChildren_vb6()

    End Sub

    Private Sub UnoEEC1SizerVB6_RegionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.RegionChanged

    End Sub

    Private Sub UnoEEC1SizerVB6_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated

        ' In Grid auto-size mode, the first layout is announced once the handle exists, so
        ' children can be placed in their cells.
        If MyBase.AutoSizeMode = C1.Win.C1Sizer.AutoSizeEnum.Grid Then
            RaiseEvent ResizeChildren_vb6()
        End If

    End Sub

#End Region

End Class
