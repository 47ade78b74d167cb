' Wraps a WinForms tab control so callers can address tabs by a fixed logical number, as the VB6
' tab did, even while some tabs are hidden. Each page's Tag is a three-slot list: visible flag,
' data text and logical number. Hiding a page takes it out of the tab control and parks it in a
' dictionary under that number, and showing it puts it back in number order. BuscarTabs finds
' visible pages by number, and the public members check the dictionary first for hidden ones.
' Deselected, Selecting and Click turn native selection into VB6-style Switch, Switch_vb6 and
' Click_vb6 events, and two flags keep Click_vb6 from firing twice or during a switch.
Imports MeltaVik.ModGenerales
Imports MeltaVik.clsGeneral

Public Class ctlTabOneVb6
    Inherits System.Windows.Forms.UserControl

#Region "Variables Privadas"
    Private prvBlnTabVisible As Boolean
    Private prvIntTabSigueinte As Integer
    Private prvIntTabAnterior As Integer
    Private prvStrTabData As String
    Private prvIntNumTabs As Integer
    ''' <summary>
    ''' Holds the logical number of the current tab, not its position in TabPages; Selecting writes
    ''' it before Switch runs and puts the old number back if Switch cancels.
    ''' </summary>
    Private prvIntCurrTab As Integer

    Private prvIntWidth As Integer
    Private prvIntHeight As Integer

    ''' <summary>
    ''' Hidden pages live only here, keyed by their logical number, so NumTabs must add this count
    ''' to TabCount and every lookup checks here before calling BuscarTabs.
    ''' </summary>
    Private prvDicHiddenPages As Dictionary(Of Integer, TabPage)
    Private prvTabPage As TabPage
    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short
    Private prvHelpContextId As Integer

    ''' <summary>
    ''' True only while Selecting assigns CurrTab, so the setter stores the number and selects the
    ''' page without raising Click_vb6.
    ''' </summary>
    Private prvBlnNotClickvb6 As Boolean = False
    ''' <summary>
    ''' Cleared by each Switch and set again once a click has raised Click_vb6, so one switch yields
    ''' at most one click event.
    ''' </summary>
    Private prvBlnNotClick As Boolean = False

#End Region

#Region "Constructo"
    Public Property TabHeight As Integer
#End Region


#Region "Constructor"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        prvDicHiddenPages = New Dictionary(Of Integer, TabPage)

        ' Gives the page at position 0 the same three-slot Tag that AddTab builds, with logical
        ' number 0, so the Tag lookups in the event handlers and in BuscarTabs work on it.
        ctlUnoEETabVb6.TabPages(0).Tag = New List(Of Object)

        ctlUnoEETabVb6.TabPages(0).Tag.insert(0, True)
        ctlUnoEETabVb6.TabPages(0).Tag.insert(1, "")
        ctlUnoEETabVb6.TabPages(0).Tag.insert(2, 0)

    End Sub
#End Region

#Region "Eventos Compatibilidad VB6"

    Public Event Switch(ByVal OldTab As Integer, ByVal NewTab As Integer, ByRef Cancel As Integer)
    Public Event Click_vb6()

#End Region



    Private Sub ctlUnoEETabVb6_Deselected(sender As System.Object, e As System.Windows.Forms.TabControlEventArgs) Handles ctlUnoEETabVb6.Deselected
        Try
            ' Keeps the logical number of the page being left; Selecting then passes it to Switch
            ' as the old tab.
            prvIntTabAnterior = CInt(e.TabPage.Tag.item(2))
        Catch
            'Ocurre solo cuando tabcount = 0 y se esta inicializando y no hay Tag por eso es necesario controlarlo Controlado
        End Try
    End Sub

    Private Sub ctlUnoEETabVb6_Selecting(sender As System.Object, e As System.Windows.Forms.TabControlCancelEventArgs) Handles ctlUnoEETabVb6.Selecting
        Try
            ' The flag stops the CurrTab setter from raising Click_vb6 for a change that comes
            ' from the tab control itself.
            prvBlnNotClickvb6 = True
            CurrTab = CInt(e.TabPage.Tag.item(2))
            prvBlnNotClickvb6 = False

            prvIntTabSigueinte = CInt(e.TabPage.Tag.item(2))

            ' Deselected runs before Selecting, so the old tab number is already stored here.
            ' CInt(True) is -1, so Cancel arrives as -1 or 0. It is passed ByRef, so a handler's
            ' nonzero Cancel is copied back into e.Cancel, which keeps the tab, and CurrTab with it.
            RaiseEvent Switch(prvIntTabAnterior, prvIntTabSigueinte, e.Cancel)
            ' Writes the field directly rather than through CurrTab, so a cancelled switch neither
            ' reselects a page nor raises Click_vb6.
            If e.Cancel Then prvIntCurrTab = prvIntTabAnterior
        Catch
            'Ocurre solo cuando tabcount = 0 y se esta inicializando y no hay Tag por eso es necesario controlarlo Controlado
        End Try
    End Sub

#Region "Metodos Compatibilidad"


    ''' <summary>
    ''' Deletes the tab with logical number pIndex, hidden or shown, then shifts every higher number
    ''' down by one so the numbers stay contiguous. For tabs 0 to 3 with tab 2 hidden, RemoveTab(1)
    ''' drops tab 1, rekeys hidden tab 2 as 1 and renumbers tab 3 as 2.
    ''' </summary>
    Public Sub RemoveTab(ByVal pIndex As Integer)
        Dim NuevaDic = New Dictionary(Of Integer, TabPage)

        If prvDicHiddenPages.ContainsKey(pIndex) Then
            prvDicHiddenPages.Remove(pIndex)
        Else
            ctlUnoEETabVb6.TabPages.Remove(BuscarTabs(pIndex))
        End If

        ' The dictionary is rebuilt rather than edited in place because its keys must follow the
        ' new numbers, and a dictionary cannot be rekeyed while it is being enumerated.
        For Each res As TabPage In prvDicHiddenPages.Values
            If res.Tag.item(2) > pIndex Then
                res.Tag.item(2) = res.Tag.item(2) - 1
            End If
            NuevaDic.Add(res.Tag.item(2), res)
        Next
        prvDicHiddenPages = NuevaDic

        For Each res As TabPage In ctlUnoEETabVb6.TabPages
            If res.Tag.item(2) > pIndex Then
                res.Tag.item(2) = res.Tag.item(2) - 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Retorna o Asigna texto o bander en el tag de la ficha
    ''' </summary>
    ''' <param name="pIntIndex">Ficha donde se le desea encontrar el Tag</param>
    ''' <param name="pIntIndexTag">Indice del tag a buscar o asignar.</param>
    ''' <param name="pBlnAsignar">Ver si se va a asignar o recuperar.</param>
    ''' <param name="pValue">Valor a asignar.</param>
    ''' <returns>Si es asignar podra retornar la seguridad o El texto capturado.</returns>
    ''' <remarks>Se pasa el indice por referencia  en la llamada a la coleccion tag</remarks>
    Public Function RetornaroAsignarTab(ByVal pIntIndex As Integer, ByVal pIntIndexTag As Integer, Optional pBlnAsignar As Boolean = False, Optional pValue As Object = Nothing) As Object

        ' Hidden pages are checked first because BuscarTabs only walks visible pages. Assigning
        ' stores pValue as text and returns Nothing; reading returns the slot as it is stored.
        If pBlnAsignar Then
            If prvDicHiddenPages.ContainsKey(pIntIndex) Then
                prvDicHiddenPages(pIntIndex).Tag.item(pIntIndexTag) = pValue.ToString
            Else
                BuscarTabs(pIntIndex).Tag.item(pIntIndexTag) = pValue.ToString
            End If
        Else
            If prvDicHiddenPages.ContainsKey(pIntIndex) Then
                Return prvDicHiddenPages(pIntIndex).Tag.item(pIntIndexTag)
            Else
                Return BuscarTabs(pIntIndex).Tag.item(pIntIndexTag)
            End If

        End If
    End Function

    ''' <summary>
    ''' Returns the first visible page whose Tag holds logical number pIndex, or Nothing when none
    ''' matches; the comparison is late-bound because Tag is typed Object.
    ''' </summary>
    Private Function BuscarTabs(ByVal pIndex As Object) As Object
        For Each TabP As TabPage In ctlUnoEETabVb6.TabPages
            If TabP.Tag.item(2) = pIndex Then
                Return TabP
            End If
        Next
    End Function

    ''' <summary>
    ''' Puts a control on the tab with logical number pIndex, whether that tab is hidden or shown;
    ''' any exception is caught and discarded.
    ''' </summary>
    Public Sub AttachPageToTab(ByVal pObjControl As Object, ByVal pIndex As Integer)
        Try
            If prvDicHiddenPages.ContainsKey(pIndex) Then
                prvDicHiddenPages(pIndex).Controls.Add(pObjControl)
            Else
                BuscarTabs(pIndex).Controls.Add(pObjControl)
            End If

        Catch ex As Exception
        End Try
    End Sub


#End Region

#Region "Metodos privadas"

#Region "Metodo visibilidad Fichas"
    'En vb6 cunado las fichas se encontraban ocultas su indice no cambiaban,
    'este es un moro para eso
    'asi asigni siempre veamos la 1 ficha el 3 .net le asigina la tab 1
    'Uso el tag de Net
    Private Sub TabsHidden(ByVal pIndexPage As Integer, ByVal pVisibilidad As Boolean)
        Dim pBlnBuscar As Boolean = True
        Dim filatab As Integer = 0

        prvTabPage = New TabPage()

        ' Showing inserts the page before the first visible page with a higher logical number, or
        ' appends it if none is higher, so the visible order matches the numbering. For visible
        ' tabs 0 and 3, showing tab 2 passes tab 0 (filatab becomes 1), stops at tab 3 and inserts
        ' at position 1.
        If pVisibilidad And prvDicHiddenPages.Keys.Contains(pIndexPage) Then
            prvTabPage = prvDicHiddenPages(pIndexPage)
            prvTabPage.Tag.item(0) = pVisibilidad
            If ctlUnoEETabVb6.TabCount <> 0 Then
                For Each TabTem As TabPage In ctlUnoEETabVb6.TabPages
                    If pIndexPage < TabTem.Tag.item(2) Then
                        ctlUnoEETabVb6.TabPages.Insert(filatab, prvTabPage)
                        pBlnBuscar = False
                        Exit For
                    End If
                    filatab = filatab + 1
                Next
                If pBlnBuscar Then
                    ctlUnoEETabVb6.TabPages.Add(prvTabPage)
                End If
            Else
                ctlUnoEETabVb6.TabPages.Add(prvTabPage)
            End If
            prvDicHiddenPages.Remove(pIndexPage)
        ElseIf pVisibilidad = False And Not prvDicHiddenPages.Keys.Contains(pIndexPage) Then
            ' Hiding flags the visible page and moves it into the dictionary under its own number.
            ' Showing a visible tab or hiding a hidden one matches neither branch and does
            ' nothing.
            prvTabPage = BuscarTabs(pIndexPage)
            prvTabPage.Tag.item(0) = pVisibilidad
            prvDicHiddenPages.Add(prvTabPage.Tag.item(2), prvTabPage)
            ctlUnoEETabVb6.TabPages.Remove(prvTabPage)
        End If

    End Sub

#End Region

#End Region

#Region "Metodos Publicos"

    <System.ComponentModel.Description("Adds a tab to the control.")> _
    Public Sub AddTab(ByVal pStrText)
        prvTabPage = New TabPage

        prvTabPage.Text = pStrText
        prvTabPage.Tag = New List(Of Object)

        prvTabPage.Tag.Insert(0, True)
        prvTabPage.Tag.Insert(1, "")
        ' NumTabs counts hidden pages as well, so the new tab gets the next number after every
        ' existing tab; with three visible tabs and one hidden, it gets 4.
        prvTabPage.Tag.Insert(2, Me.NumTabs)


        ' The name suffix is the visible page count at this point, so it can differ from the
        ' logical number when tabs are hidden.
        prvTabPage.Name = ctlUnoEETabVb6.Parent.Name & "_page_" & CStr(ctlUnoEETabVb6.TabPages.Count)

        ctlUnoEETabVb6.TabPages.Add(prvTabPage)
    End Sub

#End Region


#Region "Propiedades Microsoft"
    <System.ComponentModel.Description("Gets or sets the visible status for a given tab.")> _
    <System.ComponentModel.Browsable(False)> _
    Default Public Property TabVisible(ByVal pIndex As Integer) As Boolean
        Get
            ' Reads Tag slot 0 of a hidden or shown page; setting goes through TabsHidden, which
            ' moves the page in or out of the tab control.
            prvBlnTabVisible = RetornaroAsignarTab(pIndex, 0, False, Nothing)
            Return prvBlnTabVisible
        End Get
        Set(ByVal value As Boolean)
            TabsHidden(pIndex, value)
        End Set
    End Property

    <System.ComponentModel.Description("Gets or sets the Tab data.")> _
    Public Property TabData(ByVal pIndex As Integer)
        Get
            ' Tag slot 1 holds the text; the setter stores the value converted with ToString.
            prvStrTabData = RetornaroAsignarTab(pIndex, 1, False, Nothing)
            Return prvStrTabData
        End Get
        Set(ByVal value)
            RetornaroAsignarTab(pIndex, 1, True, value)
        End Set
    End Property

    <System.ComponentModel.Description("Gets the number of tabs ")> _
    Public ReadOnly Property NumTabs As Integer
        Get
            prvIntNumTabs = ctlUnoEETabVb6.TabCount + prvDicHiddenPages.Count
            Return prvIntNumTabs
        End Get
    End Property

    <System.ComponentModel.Description("Gets o Sets the Current Tab")> _
    Public Property CurrTab() As Integer
        Get
            Return prvIntCurrTab
        End Get
        Set(ByVal value As Integer)
            ' Click_vb6 is raised only when the number changes and the call does not come from
            ' Selecting. A number with no visible page is still stored, but no page is selected.
            Dim Click As Boolean = False

            Dim SelectTab As TabPage = Nothing

            SelectTab = BuscarTabs(value)

            Click = prvIntCurrTab.Equals(value)

            prvIntCurrTab = value

            If SelectTab IsNot Nothing Then
                ctlUnoEETabVb6.SelectTab(SelectTab)
            End If

            If Click = False And prvBlnNotClickvb6 = False Then
                RaiseEvent Click_vb6()
            End If
        End Set

    End Property

    Public Property WhatsThisHelpID As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal value As Long)
            prvLngIDAyuda = value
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


    Public Property HelpContextId As Integer
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Integer)
            prvHelpContextId = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute( _
    System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property LeftVb6 As Single
        Get
            ' The Vb6 position and size properties convert between the control's pixels and twips
            ' through the ModGenerales helpers. The attributes keep them out of the property grid
            ' and out of designer-generated code.
            Return PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(value As Single)
            MyBase.Left = TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute( _
    System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property TopVb6() As Single
        Get
            Return DeducirTamanoPropiedadGetVb6(Me, pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(value As Single)
            MyBase.Top = DeducirTamanoPropiedadSetVb6(Me, pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute( _
    System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property WidthVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(value As Single)
            MyBase.Width = TwipsToPixelsXVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property


    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibilityAttribute( _
    System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(value As Single)
            MyBase.Height = TwipsToPixelsYVb6(Me, value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property
#End Region


    Public Event Switch_vb6(ByRef OldTab As Integer, ByRef NewTab As Integer, ByRef Cancel As Integer)

    ''' <summary>
    ''' Cancel is passed ByRef into Switch_vb6, so a handler's value flows back through Switch into
    ''' e.Cancel in Selecting. OldTab and NewTab are copies here, so changing them has no effect on
    ''' the switch. Clearing the flag afterwards arms the next Click.
    ''' </summary>
    Private Sub ctlTabOneVb6_Switch(ByVal OldTab As Integer, ByVal NewTab As Integer, ByRef Cancel As Integer) Handles Me.Switch
        'Funcion para forzar a que el click suceda despues del switch

        RaiseEvent Switch_vb6(OldTab, NewTab, Cancel)
        prvBlnNotClick = False
    End Sub


    Private Sub ctlUnoEETabVb6_Click(sender As System.Object, e As System.EventArgs) Handles ctlUnoEETabVb6.Click
        ' When the old and current numbers match, the click did not change tabs, or the switch was
        ' cancelled and the old number was restored, so no Click_vb6 is raised.
        If prvIntTabAnterior = prvIntCurrTab Then
            prvBlnNotClick = True
        End If
        If Not prvBlnNotClick Then
            RaiseEvent Click_vb6()
            prvBlnNotClick = True
        End If
    End Sub

    Public Property Appearance As Single
        Get
            Return ctlUnoEETabVb6.Appearance
        End Get
        Set(value As Single)
            ' The Single is cast to TabAppearance, so 0, 1 and 2 select Normal, Buttons and
            ' FlatButtons; the getter returns the enum value as a number.
            ctlUnoEETabVb6.Appearance = CType(value, System.Windows.Forms.TabAppearance)
        End Set
    End Property

    Public Property ItemSize As System.Drawing.Size
        Get
            Return ctlUnoEETabVb6.ItemSize
        End Get
        Set(value As System.Drawing.Size)
            ctlUnoEETabVb6.ItemSize = value
        End Set
    End Property

    Public Property SizeMode As System.Windows.Forms.TabSizeMode
        Get
            Return ctlUnoEETabVb6.SizeMode
        End Get
        Set(value As System.Windows.Forms.TabSizeMode)
            ctlUnoEETabVb6.SizeMode = value
        End Set
    End Property
End Class
