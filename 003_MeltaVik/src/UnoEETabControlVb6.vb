Imports System.ComponentModel

''' <summary>
''' Keeps the old tab-control properties and events on a WinForms TabControl. Every page is
''' addressed by its Index, which does not change when pages are hidden or shown. Every page in
''' TabPages must be a UnoEETabPageVb6, because the loops here cast each page to that type.
''' </summary>
Public Class UnoEETabControlVb6
    Inherits UnoEETabControl
    Implements IControlVb6
    Public Event GotFocus_vb6()
    Public Event Click_vb6(ByRef PreviousTab As Short)
    Public Event DblClick_Vb6()
    Public Event KeyPress_vb6(ByRef KeyAscii As Short)
    Public Event LostFocus_Vb6()
    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short
    Private prvIntIndexPageAnterior As Short
    Private prvIntTabs As Long
    ''' <summary>
    ''' Holds the pages hidden through TabVisible. They are taken out of TabPages, so the full tab
    ''' count is always TabPages.Count plus the count of this list.
    ''' </summary>
    Private prvListaTabsVisibles As List(Of UnoEETabPageVb6)
    ''' <summary>
    ''' Stays True until AcomodarIndex has numbered the pages once.
    ''' </summary>
    Private prvBlnValidarAcomodar As Boolean
    ''' <summary>
    ''' 15 * 25 = 375 twips. HeightVb6 subtracts this from the height it returns.
    ''' </summary>
    Private Const prvIntTabHeight As Short = 15 * 25
    Private prvListaTabs As TabControl.TabPageCollection
    Private prvTabPerRow As Short
    Private prvStrTooltip As String
    ''' <summary>Inicializa La tabulacion y el Index del control. [ABSTRACTO]</summary>
    ''' <remarks>
    ''' <example>
    ''' | Resultado Esperado: |
    ''' </example>
    ''' </remarks>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")>
    Public Sub New()
        InitializeComponent()
        prvLngIDAyuda = 0
        prvIntIndex = 0
        Me.HelpContextId = 0
        prvIntIndexPageAnterior = 0
        prvListaTabsVisibles = New List(Of UnoEETabPageVb6)
        prvBlnValidarAcomodar = True
        prvListaTabs = Me.TabPages
    End Sub

    ''' <summary>
    ''' Retorna o asigna la página actual del control de fichas. [ABSTRACTO]
    ''' </summary>
    ''' <remarks>
    ''' <example>
    ''' | Resultado Esperado: |
    ''' </example>
    ''' </remarks>
    Public Property Tab() As Short
        Get
            ' With every page hidden there is no SelectedTab, so the control's own Index is
            ' returned instead.
            If IsNothing(SelectedTab) Then
                Return Index ' para cuando el control no tiene ninguna pagina visible desde la propiedad tabsvisibles
            Else
                AcomodarIndex()
                Return CType(SelectedTab, UnoEETabPageVb6).Index
            End If
        End Get
        Set(ByVal value As Short)
            Dim TabABuscar As UnoEETabPageVb6 = BuscarTabs(value, Me.TabPages)
            If TabABuscar IsNot Nothing Then
                Me.SelectedTab = TabABuscar
            End If
        End Set
    End Property

    ''' <summary>
    ''' Número de fichas visibles en la zona de tabulación. [ABSTRACTO]
    ''' </summary>
    ''' <remarks>
    ''' <example>
    ''' | Resultado Esperado: |
    ''' </example>
    ''' </remarks>
    Public Property TabsPerRow() As Short
        Get
            Return prvTabPerRow
        End Get
        Set(ByVal value As Short)
            prvTabPerRow = value
            ' A value of 0 or less is stored but leaves the layout as it is.
            If value > 0 Then
                MyBase.Multiline = True
                MyBase.SizeMode = TabSizeMode.Fixed
                ' Each fixed tab gets the control width, minus one pixel per page, divided by the
                ' tabs per row. Example: width 400 with 4 pages and 3 per row gives (400 - 4) / 3
                ' = 132.
                Me.ItemSize = New Size(((Me.Width - Me.TabPages.Count) / value), Me.ItemSize.Height)
            End If
        End Set
    End Property

    Private Sub UnoEETabControlVb6_Deselected(sender As Object, e As TabControlEventArgs) Handles Me.Deselected
        ' Deselected fires before the new page is selected, so this keeps the position the user is
        ' leaving for Click_vb6. It is a position in TabPages, not a page Index.
        prvIntIndexPageAnterior = e.TabPageIndex
    End Sub

    Private Sub UnoEETabControlVb6_Click(sender As Object, e As EventArgs) Handles Me.Click
        ' PreviousTab is passed ByRef on the field, so a handler that assigns it overwrites the
        ' stored previous position.
        RaiseEvent Click_vb6(prvIntIndexPageAnterior)
    End Sub

    Private Sub UnoEETabControlVb6_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        RaiseEvent GotFocus_vb6()
    End Sub

    ''' <summary>
    '''   Accomodar el Index de los objetos TabControl dentro de la propiedad SelectedIndex
    ''' </summary>
    ''' <remarks>
    '''   <example>Resultado Esperado:
    '''     <para>Primera ltervencion</para>
    '''   </example>
    ''' </remarks>
    Private Sub AcomodarIndex()
        ' Numbering waits until the control has a parent, then runs only once. It gives the pages
        ' Index 0, 1, 2... in their TabPages order. Pages added later get their Index from
        ' AddTabs.
        If prvBlnValidarAcomodar And Me.Parent IsNot Nothing Then
            Dim intIndex As Short = 0
            For Each Tab As UnoEETabPageVb6 In Me.TabPages
                Tab.Index = intIndex
                Tab.Visible = True
                intIndex += 1
            Next
            prvBlnValidarAcomodar = False
        End If
    End Sub

    ''' <summary>
    '''   Metodo para Eliminar Tabs
    ''' </summary>
    ''' <param name="pIntTabsCantidad"></param>
    ''' <remarks>
    '''   <example>Resultado Esperado:
    '''     <para>Elimino los tabs y restauro la propiedad Tabs que contiene el numero de tabs.</para>
    '''   </example>
    ''' </remarks>
    Private Sub EliminarTabs(pIntTabsCantidad As Integer)
        Dim TabElimnar As New UnoEETabPageVb6
        Dim TabAEliminar As New UnoEETabPageVb6
        Dim intIndex As Integer
        Dim intTabsCantidadTotales As Integer

        ' Index values must exist before they are compared below.
        AcomodarIndex()

        intTabsCantidadTotales = Me.TabPages.Count + prvListaTabsVisibles.Count

        ' Runs only if at least one tab would be left. The Tabs setter refreshes prvIntTabs with
        ' the full count just before this call.
        If prvIntTabs - pIntTabsCantidad >= 1 Then
            ' Runs (total - requested) times and drops one tab per pass. Example: 5 tabs and a
            ' request for 3 removes 2.
            For intIndex = intTabsCantidadTotales - pIntTabsCantidad To 1 Step -1
                If Me.TabPages.Count > 0 Then
                    TabAEliminar = Me.TabPages.Item(Me.TabPages.Count - 1)
                Else
                    TabAEliminar = Nothing
                End If
                If prvListaTabsVisibles.Count > 0 Then
                    TabElimnar = prvListaTabsVisibles.OrderBy(Function(t) t.Index).Last
                Else
                    ' With no hidden pages, this placeholder has Index 0, so the comparison below
                    ' always takes the last shown page.
                    TabElimnar.Index = 0
                End If
                ' Removes whichever of the last shown page and the highest-Index hidden page has the
                ' higher Index, so the highest-numbered tabs go first.
                If TabAEliminar Is Nothing OrElse TabElimnar.Index > TabAEliminar.Index Then
                    prvListaTabsVisibles.Remove(TabElimnar)
                    TabElimnar.Dispose()
                Else
                    Me.TabPages.Remove(TabAEliminar)
                    TabAEliminar.Dispose()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    '''   Metodo para buscar de unnna coleccion de Fichas un index
    ''' </summary>
    ''' <param name="pIndex"></param>
    ''' <param name="pCollection"></param>
    ''' <returns></returns>
    ''' <remarks>
    '''   <example>Resultado Esperado:
    '''     <para>Me devuelve el Tab con el Index que se envio cuano lo busco en la coleccion enviada.</para>
    '''   </example>
    ''' </remarks>
    Private Function BuscarTabs(pIndex As Integer, pCollection As Object) As UnoEETabPageVb6
        Dim TabABuscar As UnoEETabPageVb6

        AcomodarIndex()

        ' Compares by Index, not by position, so it works for both TabPages and the hidden list.
        ' Returns Nothing when no page matches.
        For Each TabABuscar In pCollection
            If TabABuscar.Index = pIndex Then
                Return TabABuscar
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    '''   Metodo para agrpegar un arreglo de tabs
    ''' </summary>
    ''' <param name="pIntTabsCantidad"></param>
    ''' <remarks>
    '''   <example>Resultado Esperado:
    '''     <para>Me adiciona a la coleccion un array de Fichas que se envian en un entero.</para>
    '''   </example>
    ''' </remarks>
    Private Sub AddTabs(pIntTabsCantidad As Integer)
        Dim intTabsCantidadActual As Integer
        Dim intCPT As Integer
        Dim NewTab As UnoEETabPageVb6 = Nothing

        AcomodarIndex()

        intTabsCantidadActual = Me.TabPages.Count + prvListaTabsVisibles.Count

        ' The count of new pages depends on all shown and hidden pages. Example: 3 tabs and a
        ' request for 5 adds 2 pages.
        For intCPT = 1 To pIntTabsCantidad - intTabsCantidadActual
            NewTab = New UnoEETabPageVb6
            ' The caption and Index take the next number after all shown and hidden pages.
            ' Example: with 3 tabs, the new page is "Tab3" with Index 3.
            NewTab.Text = "Tab" & (Me.TabPages.Count + prvListaTabsVisibles.Count).ToString
            NewTab.TabIndex = Me.TabPages.Count
            NewTab.Index = Me.TabPages.Count + prvListaTabsVisibles.Count
            Me.TabPages.Add(NewTab)
        Next intCPT
    End Sub

    Private Sub VisibleTabPages(pIndex As Integer, pEnable As Boolean)
        Dim TabABuscar As UnoEETabPageVb6

        AcomodarIndex()

        ' A page that is already in the requested state is not in the list being searched, so
        ' nothing happens.
        If pEnable Then
            TabABuscar = BuscarTabs(pIndex, prvListaTabsVisibles)

            If TabABuscar IsNot Nothing Then
                TabABuscar.Visible = pEnable
                If Me.TabPages.Count = 0 Then
                    ' With no page shown, the page goes in first, whatever its Index.
                    Me.TabPages.Insert(Me.TabPages.Count, TabABuscar)
                Else
                    ' The page goes back after the shown pages with a lower Index, so the strip stays
                    ' in Index order.
                    Me.TabPages.Insert(Me.TabPages.Cast(Of UnoEETabPageVb6)().Count(Function(t) t.Index < TabABuscar.Index), TabABuscar)
                End If
                prvListaTabsVisibles.Remove(TabABuscar)
            End If
        Else
            TabABuscar = BuscarTabs(pIndex, Me.TabPages)
            If TabABuscar IsNot Nothing Then
                TabABuscar = BuscarTabs(pIndex, Me.TabPages)
                TabABuscar.Visible = pEnable
                ' The page leaves TabPages but stays in the hidden list, so Tabs still counts it
                ' and its caption and enabled state can still be set.
                prvListaTabsVisibles.Add(TabABuscar)
                Me.TabPages.Remove(TabABuscar)
            End If
        End If
    End Sub

    ''' <summary>
    '''   Retorna propiedades de los Tab
    ''' </summary>
    ''' <param name="pIndex"></param>
    ''' <param name="pStrPropiedad"></param>
    ''' <returns></returns>
    ''' <remarks>
    '''   <example>Resultado Esperado:
    '''     <para>Me retorna el valor de una propiedad de las enviadas si la encuntra si no me retorna el Objeto.te</para>
    '''   </example>
    ''' </remarks>
    Public Function RetornarPropiedad(pIndex As Object, pStrPropiedad As Object) As Object
        Dim TabABuscar As UnoEETabPageVb6

        Try
            ' The hidden list is searched first, then the shown pages.
            TabABuscar = BuscarTabs(pIndex, prvListaTabsVisibles)

            If TabABuscar Is Nothing Then
                TabABuscar = BuscarTabs(pIndex, Me.TabPages)
            End If

            Select Case pStrPropiedad
                Case "TabCaption"
                    Return TabABuscar.Text

                Case "TabVisible"
                    Return TabABuscar.Visible

                Case "TabEnable"
                    Return TabABuscar.Enabled
                ' An unknown property name returns the page itself.
                Case Else
                    Return TabABuscar
            End Select
        Catch ex As NullReferenceException
            Console.WriteLine(ex)
        End Try
    End Function

    Private Sub UnoEETabControlVb6_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick
        RaiseEvent DblClick_Vb6()
    End Sub

    Private Sub UnoEETabControlVb6_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' A handler that sets KeyAscii to 0 drops the key; another value changes the typed character.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        ModGenerales.DevolverKeyAscii(e, KeyAscii)
    End Sub

    Private Sub UnoEETabControlVb6_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        ' No LostFocus_Vb6 is raised when GenerarEventoControl returns False or when the control
        ' is disabled.
        If Not ModGenerales.GenerarEventoControl(Me) Then Exit Sub
        If Not Enabled Then Exit Sub
        RaiseEvent LostFocus_Vb6()
    End Sub

    ''' <summary>
    ''' Establecen o devuelven el número de fichas visibles en la zona de tabulación. [ABSTRACTO]
    ''' </summary>
    ''' <remarks>
    ''' <example>
    ''' | Resultado Esperado: |
    ''' </example>
    ''' </remarks>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public Property Tabs() As Long
        Get
            ' The count is recomputed on every read, so it always includes the hidden pages.
            prvIntTabs = Me.TabPages.Count + prvListaTabsVisibles.Count

            Return prvIntTabs
        End Get
        Set(value As Long)
            prvIntTabs = Me.TabPages.Count + prvListaTabsVisibles.Count

            ' A value of 0 or less is ignored, and an equal value changes nothing.
            If prvIntTabs > value And value > 0 Then
                EliminarTabs(value)
            ElseIf prvIntTabs < value Then
                AddTabs(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Establecen o devuelven la altura de la zona de tabulación. [ABSTRACTO]
    ''' </summary>
    ''' <remarks>
    ''' <example>
    ''' | Resultado Esperado: |
    ''' </example>
    ''' </remarks>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public ReadOnly Property tabHeight() As Integer
        Get
            Return prvIntTabHeight
        End Get
    End Property

    ''' <summary>
    ''' Establecen o devuelven el texto de la etiqueta de una página del control de fichas. [ABSTRACTO]
    ''' </summary>
    ''' <remarks>
    ''' <example>
    ''' | Resultado Esperado: |
    ''' </example>
    ''' </remarks>
    Default Public Property TabCaption(pIndex As Integer) As String
        Get
            ' Indexed access such as ctl(2) reaches this default property.
            Return RetornarPropiedad(pIndex, "TabCaption")
        End Get
        Set(value As String)
            Dim TabABuscar As UnoEETabPageVb6

            TabABuscar = BuscarTabs(pIndex, prvListaTabsVisibles)

            If TabABuscar IsNot Nothing Then
                TabABuscar.Text = value
            Else
                TabABuscar = BuscarTabs(pIndex, Me.TabPages)

                If TabABuscar IsNot Nothing Then
                    TabABuscar.Text = value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Establecen o devuelven si la página del control de fichas está o no visible. [ABSTRACTO]
    ''' </summary>
    ''' <remarks>
    ''' <example>
    ''' | Resultado Esperado: |
    ''' </example>
    ''' </remarks>
    Public Property TabVisible(pIndex As Integer) As Boolean
        Get
            Return RetornarPropiedad(pIndex, "TabVisible")
        End Get
        Set(value As Boolean)
            VisibleTabPages(pIndex, value)
        End Set
    End Property

    ''' <summary>
    ''' Establecen o devuelven si la página del control de fichas permite o no interacción con el usuario. [ABSTRACTO]
    ''' </summary>
    ''' <remarks>
    ''' <example>
    ''' | Resultado Esperado: |
    ''' </example>
    ''' </remarks>
    Public Property TabEnabled(pIndex As Integer) As Boolean
        Get
            ' The key is "TabEnable", which is what RetornarPropiedad expects.
            Return RetornarPropiedad(pIndex, "TabEnable")
        End Get
        Set(value As Boolean)
            Dim TabABuscar As UnoEETabPageVb6

            TabABuscar = BuscarTabs(pIndex, prvListaTabsVisibles)

            If TabABuscar IsNot Nothing Then
                TabABuscar.Enabled = value
            Else
                TabABuscar = BuscarTabs(pIndex, Me.TabPages)

                If TabABuscar IsNot Nothing Then
                    TabABuscar.Enabled = value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Retorna o asigna el texto que contiene un Título ó una Ficha del control de fichas. [ABSTRACTO]
    ''' </summary>
    ''' <remarks>
    ''' <example>
    ''' | Resultado Esperado: |
    ''' </example>
    ''' </remarks>
    Public Property Caption() As String
        Get
            ' Reads the page whose Index equals the selected page's TabIndex.
            Return TabCaption(Tab)
        End Get
        Set(value As String)
            TabCaption(Tab) = value
        End Set
    End Property

    Public Shadows Property BackColor As Long Implements IControlVb6.BackColor
        Get
            ' Works in OLE color values as Long, as the old code expects.
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property Font As Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(Value As Font)
            MyBase.Font = Value
        End Set
    End Property

    Public Overloads Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    Public Property WhatsThisHelpID As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Overloads Property ToolTipText(Optional pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(value As String)
            ' The tooltip is shown only when a UnoEEToolTip is passed. Otherwise the text is only
            ' stored.
            If pToolTip IsNot Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                prvStrTooltip = value
            End If
        End Set
    End Property

    Public Property Index As Short
        Get
            Return prvIntIndex
        End Get
        Set(value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Overloads Property HelpContextId As Long
        Get
            Return MyBase.HelpContextId
        End Get
        Set(value As Long)
            MyBase.HelpContextId = value
        End Set
    End Property

    ''' <summary>
    ''' Establecen o devuelven la posición interior de UnoEETabControlVb6 respecto al borde izquierdo del objeto contenedor.
    ''' </summary>
    ''' <remarks>
    ''' <example>
    ''' Dim lngPosicionInterior As Long = UnoEETabControlVb6.LeftVb6 '
    ''' </example>
    ''' </remarks>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property LeftVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(Value As Single)
            MyBase.Left = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    ''' <summary>
    ''' Establecen o devuelven la posición interior de UnoEETabControlVb6 respecto al borde superior del objeto contenedor.
    ''' </summary>
    ''' <remarks>
    ''' <example>
    ''' Dim lngPosicionInterior As Long = UnoEETabControlVb6.TopVb6 '
    ''' </example>
    ''' </remarks>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property TopVb6 As Single
        Get
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(Value As Single)
            MyBase.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property

    ''' <summary>
    ''' Establecen o devuelven el ancho del UnoEETabControlVb6. Incluidas las bandas del UnoEETabControlVb6.
    ''' </summary>
    ''' <remarks>
    ''' <example>
    ''' Dim lngPosicionInterior As Long = UnoEETabControlVb6.WidthVb6 '
    ''' </example>
    ''' </remarks>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property WidthVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(Value As Single)
            MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth,
                            MyBase.Width)
        End Set
    End Property

    ''' <summary>
    ''' Establecen o devuelven el alto "interior" del UnoEETabControlVb6. No incluye las barras del UnoEETabControlVb6.
    ''' </summary>
    ''' <remarks>
    ''' <example>
    ''' Dim lngPosicionInterior As Long = UnoEETabControlVb6.HeightVb6 '
    ''' </example>
    ''' </remarks>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property HeightVb6 As Single
        Get
            ' The height leaves out the 375-twip tab strip: the getter subtracts it and the setter adds it.
            Return ModGenerales.PixelsToTwipsYVb6(Me, MyBase.Height) - Me.tabHeight
        End Get
        Set(Value As Single)
            MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, Value + Me.tabHeight,
                ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property
End Class

<Serializable>
Public Class TabCaption
End Class
