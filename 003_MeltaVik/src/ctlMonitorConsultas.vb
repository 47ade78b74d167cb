' Hosts a tree of query nodes and opens each node's control in its own tab. The control is created
' by reflection from the node's "assembly.class" name. A structure recordset assigned to
' PubRecEstructura fills the tree. Clicking a node creates that control, or switches to it if it
' is already open, and stores it in a collection keyed by node name. Each loaded entry carries a
' refresh flag; toolbar, navigator and filter actions set the flags, and tabPrincipal_Click raises
' ClickRefrescar only for the tab being shown. pubStrParametrosMonitor saves the open tabs as
' concatenated node ids and reopens them, so it must be set after the structure recordset.
Imports System.Reflection
Imports UnoEEDatos

Public Class ctlMonitorConsultas
#Region "Constantes"
    ''' <summary>
    ''' Keys of toolbar items in tblMonitor, passed to ToolHabilitar to enable, show or check a
    ''' button.
    ''' </summary>
    Private Const prvConsToolNavegador As String = "toolNavegar"
    Private Const prvConsToolFiltroAvanzado As String = "toolFiltroAvanzado"
    Private Const prvConsToolTreeView As String = "toolTreeview"

    Private Const prvConsToolRefrescar As String = "toolRefrescar"
    Private Const prvConsToolFiltro As String = "toolFiltro"
    Private Const prvConsToolCerrar As String = "toolCerrar"


#End Region

#Region "Declaraciones Variables"

    ''' <summary>
    ''' Structure recordset with one row per tree node: node key, parent key, alias, control name,
    ''' id, security id and default flag (f_monitor_* columns).
    ''' </summary>
    Private prvRecEstructura As clsRecordset

    ''' <summary>
    ''' Entry of the tab being handled; lookups in ExisteCtlEnColeccion overwrite it only when the
    ''' key is found, so on a miss it keeps the previous entry.
    ''' </summary>
    Private prvObjControlActivo As clsControlActivo 'se usa crear el nuevo control y almacenar los nodos cargados.
    ''' <summary>
    ''' Loaded entries keyed by node name, which is also the created control's Name; insertion order
    ''' matches tab order, as BuscarTabIndex and CrearParamestroMonitor rely on.
    ''' </summary>
    Private prvColCtlCargados As Collection 'varibles para recorrer todos los controles cargados.

    Private prvStrParametrosMonitor As String 'variable que se pasa para recordar las paginas abiertas.
    ''' <summary>
    ''' Set while CargarTabsDefault opens several tabs in a row so tabPrincipal_Click does not
    ''' refresh each one as it is opened.
    ''' </summary>
    Private prvBlnNoRefrescar As Boolean
#End Region

#Region "Eventos"
    Public Event ClickNavegador(pvLngRow As Long)
    Public Event ClickRefrescar(pvObjCtlActivo As Object, pvStrIdNodo As String)
    Public Event ClickFiltro(pvObjCtlActivo As Object, pvStrIdNodo As String)
    ''' <summary>
    ''' Handlers set pvBlnCancelar to True to stop the refresh of the loaded tabs.
    ''' </summary>
    Public Event ClickFiltroAvanzado(ByRef pvBlnCancelar As Boolean)

    Public Event InicializarInternoCtl(pvObjCtlActivo As Object, pvStrIdNodo As String)
    Public Event FinalizarInternoCtl(pvObjCtlActivo As Object, pvStrIdNodo As String)

    ''' <summary>
    ''' Raised for nodes with a non-zero security id; setting pvBlnCancelar to True keeps the node
    ''' out of the tree.
    ''' </summary>
    Public Event LeerPermisoLocalExt(pvLngIdSeguridad As Long, ByRef pvBlnCancelar As Boolean)
    Public Event LeerLicencia(pvStrProgId As String, pvStrLicenseKey As String)

#End Region

#Region "Eventos de la Forma"
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        'Agrega cualquier inicialización después de la llamada a InitializeComponent().
        AddHandler tabPrincipal.Click_vb6, AddressOf tabPrincipal_Click_vb6

        ' Initialize must run before PubRecEstructura is set, because the property setter may fill
        ' the tree and the later code uses the collection it creates.
        UserControl_Initialize()
        UserControl_ReadProperties()

        ' A fresh, empty recordset fails EsValidoRecordSet, so the tree stays empty until the host
        ' assigns a real structure.
        PubRecEstructura = New clsRecordset



    End Sub

    ''' <summary>
    ''' Errors are ignored, so a missing design-time tab does not stop construction.
    ''' </summary>
    Private Sub UserControl_Initialize()

        On Error Resume Next

        prvColCtlCargados = New Collection
        prvObjControlActivo = New clsControlActivo

        ' Removes the design-time tab; CurrTab -1 means no tab is selected, which
        ' tabPrincipal_Click treats as nothing to do.
        Me.tabPrincipal.RemoveTab(0)
        Me.tabPrincipal.CurrTab = -1

        Me.tabPrincipalAux.RemoveTab(0)
        Me.tabPrincipalAux.CurrTab = -1

    End Sub

    Private Sub ctlMonitorConsultas_Paint(eventSender As Object, eventArgs As PaintEventArgs) Handles Me.Paint
        UserControl_Paint()
    End Sub

    ''' <summary>
    ''' Stretches the panel and splitter to the control's size on every paint; errors during
    ''' resizing are ignored.
    ''' </summary>
    Private Sub UserControl_Paint()

        On Error Resume Next
        Me.pnlMonitor.Height = Me.Height
        Me.pnlMonitor.Width = Me.Width
        Me.ctlSplit.Width = Me.pnlMonitor.Width
    End Sub

    Private Sub UserControl_ReadProperties()
        ' A splitter width of 0 is replaced by a default of 126, so the tree starts visible.
        Me.WidthTreeView = IIf(Me.WidthTreeView <> 0, Me.WidthTreeView, 126)
    End Sub

    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(value As System.Drawing.Font)
            MyBase.Font = value
            Me.tblMonitor.Font = value
            Me.trePrincipal.Font = value
            Me.tabPrincipal.Font = value
        End Set
    End Property

    ''' <summary>
    ''' When the navigator moves to another row, every open tab is marked stale but only the current
    ''' tab refreshes now; the others refresh when they are next shown.
    ''' </summary>
    Private Sub CtlFlexNavegar_LlenarControles(ByRef lngRow As Long) Handles CtlFlexNavegar.LlenarControles

        RaiseEvent ClickNavegador(lngRow)

        Dim pVObjControlActivo As clsControlActivo

        For Each pVObjControlActivo In Me.prvColCtlCargados
            pVObjControlActivo.pubCtlBlnRefrescar = True
        Next

        tabPrincipal_Click()

        pVObjControlActivo = Nothing
    End Sub

#End Region

#Region "Eventos Soporte Barra Herramientas"
    Private Sub toolFiltroAvanzado_Click(sender As Object, e As EventArgs) Handles toolFiltroAvanzado.Click
        Dim pVObjControlActivo As clsControlActivo
        Dim pvBlnCancelar As Boolean
        Try


            ' The handler may cancel through the ByRef flag; otherwise all tabs are marked stale
            ' and the current one refreshes, as in the navigator handler.
            RaiseEvent ClickFiltroAvanzado(pvBlnCancelar)
            If pvBlnCancelar = False Then
                For Each pVObjControlActivo In Me.prvColCtlCargados
                    pVObjControlActivo.pubCtlBlnRefrescar = True
                Next
                tabPrincipal_Click()
                pVObjControlActivo = Nothing
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub toolTreeview_Click(sender As Object, e As EventArgs) Handles toolTreeview.Click
        ' Static, so the tree width saved on hiding survives until the next click restores it.
        Static lngAnchoTree As Long
        Try
            If trePrincipal.Visible = True Then
                ' Hiding saves splitter column 0's width and collapses it to 0; the button is left
                ' checked while the tree is hidden.
                lngAnchoTree = Me.ctlSplit(UnoEEC1SizerVB6.GridSettings.gsDefecto, -1).Columns.Item(0).Size
                Me.ctlSplit(UnoEEC1SizerVB6.GridSettings.gsDefecto, -1).Columns.Item(0).Size = 0
                trePrincipal.Visible = False
                ToolHabilitar(prvConsToolTreeView, True, True, True)
            Else
                trePrincipal.Visible = True
                ' Restores the saved width and clears it, so a show without an earlier hide sets
                ' the width to 0.
                Me.ctlSplit(UnoEEC1SizerVB6.GridSettings.gsDefecto, -1).Columns.Item(0).Size = lngAnchoTree
                lngAnchoTree = 0
                ToolHabilitar(prvConsToolTreeView, True, True, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub toolRefrescar_Click(sender As Object, e As EventArgs) Handles toolRefrescar.Click
        Try
            ' Passes the active control and its node id so the host can reload that tab's data.
            RaiseEvent ClickRefrescar(Me.prvObjControlActivo.pubCtlActivo, Me.prvObjControlActivo.pubStrIdNodo)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub toolFiltro_Click(sender As Object, e As EventArgs) Handles toolFiltro.Click
        Try
            RaiseEvent ClickFiltro(Me.prvObjControlActivo.pubCtlActivo, Me.prvObjControlActivo.pubStrIdNodo)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub toolCerrar_Click(sender As Object, e As EventArgs) Handles toolCerrar.Click
        Try

            ' Does nothing when no control is active, for example after the last tab was closed.
            If Me.prvObjControlActivo.pubCtlActivo IsNot Nothing Then
                ' Raised before removal so the host can release the control while it is still
                ' loaded.
                RaiseEvent FinalizarInternoCtl(Me.prvObjControlActivo.pubCtlActivo, Me.prvObjControlActivo.pubStrIdNodo)


                ' The control's Name is the node name, which is also the collection key, so the
                ' same string removes both entries.
                Me.prvColCtlCargados.Remove(Me.prvObjControlActivo.pubCtlActivo.Name)
                Me.Controls.RemoveByKey(Me.prvObjControlActivo.pubCtlActivo.Name)
                Me.prvObjControlActivo.pubCtlActivo = Nothing

                Me.tabPrincipal.RemoveTab(Me.tabPrincipal.CurrTab)

                ' After closing, the last remaining tab becomes current and may refresh; with no
                ' tabs left, the tab-dependent buttons are disabled.
                If Me.tabPrincipal.NumTabs > 0 Then
                    Me.tabPrincipal.CurrTab = Me.tabPrincipal.NumTabs - 1
                    tabPrincipal_Click()
                Else
                    Me.tabPrincipal.CurrTab = -1
                    ToolHabilitar(prvConsToolRefrescar, False, True, False)
                    ToolHabilitar(prvConsToolFiltro, False, True, False)
                    ToolHabilitar(prvConsToolCerrar, False, True, False)
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
#End Region


#Region "Eventos del Objeto"
    Private Sub tabPrincipal_Click_vb6()
        tabPrincipal_Click()
    End Sub
    ''' <summary>
    ''' Looks up the current tab's entry by the node name stored in TabData and refreshes it only
    ''' when its flag is set and batch loading is not under way; clearing the flag means each tab
    ''' refreshes once per change.
    ''' </summary>
    Private Sub tabPrincipal_Click()

        '30.07.14
        'Ahora actualizamos la tabla y los flexgrid de los tabs insertados. Estos últimos por si hay algun filtro vigente de modo que 
        'salgan los datos que cumplan con el filtro.

        If tabPrincipal.CurrTab < 0 Then Exit Sub

        ExisteCtlEnColeccion(Me.tabPrincipal.TabData(tabPrincipal.CurrTab), Me.prvObjControlActivo)

        If Me.prvObjControlActivo.pubCtlBlnRefrescar And Not (Me.prvBlnNoRefrescar) Then
            RaiseEvent ClickRefrescar(Me.prvObjControlActivo.pubCtlActivo, Me.prvObjControlActivo.pubStrIdNodo)
            Me.prvObjControlActivo.pubCtlBlnRefrescar = False
        End If


    End Sub

    ''' <summary>
    ''' Opens the control mapped to a tree node in a new tab, or selects its existing tab if the
    ''' node is already loaded.
    ''' </summary>
    Private Sub trePrincipal_NodeClick(pNode As TreeNode)

        Dim vTabCount As Integer
        Dim pvRecAux As clsRecordset
        Dim StrControlAssembly As String
        Dim strControlClase As String

        Dim varControl As Control
        Dim pvStrStub As Assembly

        Try
            pvRecAux = prvRecEstructura

            ' A node without an entry in the collection gets a new tab; a loaded node only
            ' switches tabs.
            If ExisteCtlEnColeccion(pNode.Name, Me.prvObjControlActivo) = False Then  '29.07.14

                ' Single quotes in the node name are doubled so the filter string stays valid.
                pvRecAux.Filter = "f_monitor_nodo = '" & Replace(pNode.Name, "'", "''") & "'"

                ' Nodes with a blank control name are grouping nodes and open nothing.
                If Not (CadenasIguales(pvRecAux.Fields("f_monitor_control").value, "")) Then

                    'Cargamos el nuevo form y el control
                    Me.prvObjControlActivo = New clsControlActivo

                    ' Read before AddTab, so it equals the index the new tab will get; with 2 tabs
                    ' open the new tab is index 2.
                    vTabCount = tabPrincipal.NumTabs

                    'Recuperar de la base nombre del control (assemnby y clase)
                    'Quitar extensiones. ctlMovimientos.dll -> ctlMovimientos
                    StrControlAssembly = pvRecAux.Fields("f_monitor_control").value.ToString.Split(".")(0)
                    ' The value is split on '.', taking the assembly from the first part and the
                    ' class from the second; "ctlA.ctlB" loads assembly ctlA and creates type
                    ' ctlB.
                    strControlClase = pvRecAux.Fields("f_monitor_control").value.ToString.Split(".")(1)

                    'https://stackoverflow.com/questions/50380365/getlogicaldrives-could-not-load-type-assembly-for-moving-source-code-to-vb-net?rq=1
                    'https://stackoverflow.com/a/43550102/3857234
                    varControl = New Control

                    ' Looks first among assemblies already loaded, matching any whose module file
                    ' name contains the assembly part.
                    pvStrStub = AppDomain.CurrentDomain.GetAssemblies().Where(Function(pAssembly) pAssembly.ManifestModule.Name.Contains(StrControlAssembly)).FirstOrDefault()

                    If pvStrStub Is Nothing Then
                        ' Not loaded yet: loads it by name and searches again; First throws if it
                        ' is still not found, and the Catch below reports the error.
                        System.AppDomain.CurrentDomain.Load(StrControlAssembly)

                        pvStrStub = AppDomain.CurrentDomain.GetAssemblies().Where(Function(pAssembly) pAssembly.ManifestModule.Name.Contains(StrControlAssembly)).First()
                    End If


                    ' Picks the exported type whose simple name equals the class part exactly and
                    ' creates it with its parameterless constructor.
                    varControl = Activator.CreateInstance(pvStrStub.GetExportedTypes().Where(Function(n) n.Name.Equals(strControlClase)).First().UnderlyingSystemType)

                    varControl.Dock = DockStyle.Fill
                    ' Named after the node so the control, its collection key and its TabData all
                    ' share one key.
                    varControl.Name = pNode.Name

                    'agregar el control al resto de controles pasadas por nodos
                    Me.prvObjControlActivo.pubCtlActivo = varControl
                    ' A new control starts stale so the refresh below loads its data the first
                    ' time it is shown.
                    Me.prvObjControlActivo.pubCtlBlnRefrescar = True
                    Me.prvObjControlActivo.pubCtlActivo.Visible = True
                    Me.prvObjControlActivo.pubStrIdNodo = pvRecAux.Fields("f_monitor_id").value

                    ' Lets the host set up the new control before it is stored and shown.
                    RaiseEvent InicializarInternoCtl(Me.prvObjControlActivo.pubCtlActivo, Me.prvObjControlActivo.pubStrIdNodo)

                    prvColCtlCargados.Add(Me.prvObjControlActivo, pNode.Name)

                    Me.tabPrincipal.AddTab(pvRecAux.Fields("f_monitor_nodo_alias").value)

                    'cargar la pestaña con control y nombre(obtenido de las estructuras)
                    Me.tabPrincipal.TabData(vTabCount) = pNode.Name
                    ' TabData keeps the node name so tabPrincipal_Click can find the entry when
                    ' the tab is selected.
                    Me.tabPrincipal.AttachPageToTab(Me.prvObjControlActivo.pubCtlActivo, vTabCount)
                    Me.tabPrincipal.CurrTab = vTabCount

                    'Inicializamos controles
                    tabPrincipal_Click()


                    ToolHabilitar(prvConsToolRefrescar, True, True, False)
                    ToolHabilitar(prvConsToolFiltro, True, True, False)
                    ToolHabilitar(prvConsToolCerrar, True, True, False)
                End If

                ' Clears the filter because the same recordset object also drives LlenarTreeView
                ' and later lookups.
                pvRecAux.Filter = Nothing
            Else

                ' BuscarTabIndex returns the position in the collection, which matches the tab
                ' index because tabs and entries are added and removed together.
                Me.tabPrincipal.CurrTab = BuscarTabIndex(pNode.Name)
            End If

            pvRecAux = Nothing

        Catch
            ' Any failure while loading the assembly or creating the control is only shown to the
            ' user; no tab is added if it fails before AddTab.
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Exit Sub

        End Try

    End Sub
    ''' <summary>
    ''' Searches the assemblies referenced by this one for a name containing the given text and
    ''' creates that type from the first match; any error is swallowed and Nothing is returned.
    ''' </summary>
    Private Function fetchInstance(fullyQualifiedClassName As String) As Object
        Dim instance As Object = Nothing
        'https://stackoverflow.com/questions/2383450/how-to-instantiate-a-class-given-a-string-with-the-class-name-or-full-path

        Try

            For Each assembly As System.Reflection.AssemblyName In System.Reflection.Assembly.GetExecutingAssembly().GetReferencedAssemblies()
                If assembly.Name.Contains(fullyQualifiedClassName) Then
                    instance = System.Reflection.Assembly.Load(assembly).CreateInstance(fullyQualifiedClassName)
                    Exit For
                End If
            Next


        Catch
        End Try
        Return instance
    End Function

    '19. 02.14. No borrar. Se modifica de dobleClic a un clic para que
    'se trabaje principalmente con el teclado
    Private Sub trePrincipal_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles trePrincipal.NodeMouseClick
        Dim pvNode As TreeNode

        ' A single click opens the node, so keyboard selection and mouse work the same way.
        pvNode = e.Node

        trePrincipal_NodeClick(pvNode)

    End Sub


#End Region

#Region "Propiedades del control"

    Public Property WidthTreeView As Integer
        Get
            On Error Resume Next
            ' Column 0 of the splitter holds the tree; errors are ignored, so the getter returns 0
            ' if the splitter is not ready.
            Return Me.ctlSplit(UnoEEC1SizerVB6.GridSettings.gsDefecto, -1).Columns.Item(0).Size
        End Get
        Set(ByVal vNewValue As Integer)
            On Error Resume Next
            Me.ctlSplit(UnoEEC1SizerVB6.GridSettings.gsDefecto, -1).Columns.Item(0).Size = vNewValue
        End Set
    End Property

    ''' <summary>
    ''' Sets every loaded tab's refresh flag; True also refreshes the current tab at once, while
    ''' False only cancels pending refreshes.
    ''' </summary>
    Public WriteOnly Property PubBlnRefrescarTabs As Boolean
        Set(value As Boolean)
            On Error GoTo L0
            Dim VObjControlActivo As clsControlActivo

            If prvColCtlCargados IsNot Nothing Then
                For Each VObjControlActivo In Me.prvColCtlCargados
                    VObjControlActivo.pubCtlBlnRefrescar = value
                Next
                If value Then
                    tabPrincipal_Click()
                End If

            End If


            VObjControlActivo = Nothing
            Exit Property
L0:
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Set
    End Property

    Public Property PubRecEstructura As clsRecordset
        Get
            Return Me.prvRecEstructura
        End Get
        Set(value As clsRecordset)
            Me.prvRecEstructura = value
            ' The tree is rebuilt only when the new recordset has rows; an empty one leaves the
            ' old tree in place.
            If EsValidoRecordSet(Me.prvRecEstructura) Then
                LlenarTreeView()
            End If
        End Set
    End Property
    Public Property PubCtlFlexNavegador As Object
        Get
            Return CtlFlexNavegar.pubFlexConsulta
        End Get
        Set(value As Object)
            CtlFlexNavegar.pubFlexConsulta = value
            ' The navigator is enabled only while a grid is assigned.
            CtlFlexNavegar.Enabled = (CtlFlexNavegar.pubFlexConsulta IsNot Nothing)
        End Set
    End Property

    Public Property pubStrParametrosMonitor As String
        Get
            ' Rebuilt from the open tabs on every read, so it always reflects what is open now.
            prvStrParametrosMonitor = CrearParamestroMonitor()
            Return prvStrParametrosMonitor

        End Get
        Set(value As String)
            prvStrParametrosMonitor = value
            ' Setting it reopens the listed tabs, which needs the structure recordset and tree to
            ' be loaded already.
            CargarTabsDefault()
        End Set
    End Property

    Public WriteOnly Property pubBlnEnabledToolFiltroAvanzado As Boolean
        Set(value As Boolean)
            ToolHabilitar(prvConsToolFiltroAvanzado, value)
        End Set
    End Property

    Public WriteOnly Property pubBlnEnabledToolExplorador As Boolean
        Set(value As Boolean)
            ToolHabilitar(prvConsToolTreeView, value)
        End Set
    End Property

    Public WriteOnly Property pubBlnEnabledToolRefrescar As Boolean
        Set(value As Boolean)
            ToolHabilitar(prvConsToolRefrescar, value)
        End Set
    End Property

    Public WriteOnly Property pubBlnEnabledToolFiltro As Boolean
        Set(value As Boolean)
            ToolHabilitar(prvConsToolFiltro, value)
        End Set
    End Property

#End Region

#Region "Funciones del control"

    ''' <summary>
    ''' Puts the toolbar in its no-tab state: navigator and tab-dependent buttons disabled until a
    ''' node is opened.
    ''' </summary>
    Public Sub InicializarInterno()
        Me.CtlFlexNavegar.Enabled = False
        ToolHabilitar(prvConsToolRefrescar, False, True, False)
        ToolHabilitar(prvConsToolFiltro, False, True, False)
        ToolHabilitar(prvConsToolCerrar, False, True, False)

    End Sub

    ''' <summary>
    ''' Closes the structure recordset and drops references to the active entry and the collection;
    ''' errors are ignored so it can run in any state.
    ''' </summary>
    Public Sub FinalizarInterno()
        On Error Resume Next
        Dim pVObjControlActivo As clsControlActivo

        Me.prvRecEstructura.Close()
        Me.prvRecEstructura = Nothing

        pVObjControlActivo = Nothing

        Me.prvObjControlActivo.pubCtlActivo = Nothing
        Me.prvObjControlActivo = Nothing

        For Each pVObjControlActivo In Me.prvColCtlCargados
            pVObjControlActivo = Nothing
        Next

        Me.prvColCtlCargados = Nothing
    End Sub

    '29.02.12
    'Llenar trePrincipal
    Private Sub LlenarTreeView()
        Dim strClave As String = ""
        Dim blnClaveIncorrecta As Boolean
        Dim pvRecAux As clsRecordset

        ' The tree is cleared first, so repeated assignments of the structure rebuild it rather
        ' than add to it.
        trePrincipal.NodesVb6.Clear()

        pvRecAux = prvRecEstructura
        pvRecAux.MoveFirst()
        While Not pvRecAux.EOF

            blnClaveIncorrecta = False

            ' Rows with security id 0 are always shown; others ask the host through
            ' LeerPermisoLocalExt.
            If pvRecAux.Fields("f_monitor_id_seguridad").value <> 0 Then

                RaiseEvent LeerPermisoLocalExt(pvRecAux.Fields("f_monitor_id_seguridad").value, blnClaveIncorrecta)

            End If

            If blnClaveIncorrecta = False Then
                ' A blank parent key (trimmed, case-insensitive) makes a root node; otherwise the
                ' node is added as a child of the parent key, so parent rows must come before
                ' their children in the recordset.
                If (CadenasIguales(pvRecAux.Fields("f_monitor_nodo_padre").value, "")) Then
                    trePrincipal.NodesVb6.Add(, 1, pvRecAux.Fields("f_monitor_nodo").value, pvRecAux.Fields("f_monitor_nodo_alias").value)
                Else
                    trePrincipal.NodesVb6.Add(pvRecAux.Fields("f_monitor_nodo_padre").value, UnoEETreeViewVb6.TreeRelationshipConstants.tvwChild, pvRecAux.Fields("f_monitor_nodo").value, pvRecAux.Fields("f_monitor_nodo_alias").value)
                End If

                If trePrincipal.Nodes(pvRecAux.Fields("f_monitor_nodo_padre").value).Expanded = False Then
                    trePrincipal.Nodes(pvRecAux.Fields("f_monitor_nodo_padre").value).Expanded = True
                End If

                ' Every added node is expanded, so the full tree is open after loading.
                trePrincipal.NodesVb6.Item(pvRecAux.Fields("f_monitor_nodo").value).Expanded = True
            End If

            ' Rows with a control raise LeerLicencia even when the node was hidden; from this
            ' statement on, On Error Resume Next stays active for the rest of the loop.
            If Not (EsBlanco(pvRecAux.Fields("f_monitor_control").value)) Then
                'Compatibilidad hacia atras
                On Error Resume Next
                RaiseEvent LeerLicencia(pvRecAux.Fields("f_monitor_control").value, strClave)
            End If


            pvRecAux.MoveNext()
        End While


        pvRecAux = Nothing
    End Sub

    '09.03.12
    Private Function ExisteCtlEnColeccion(svKey As String, ByRef CtlObjeto As clsControlActivo) As Boolean

        On Error GoTo L0

        ' Collection.Item throws for a missing key; the handler turns that into False and leaves
        ' CtlObjeto unchanged, while a hit overwrites it and returns True.
        CtlObjeto = prvColCtlCargados.Item(svKey)

        Return True
L0:
        ' Error 5 is how a missing key surfaces; other errors also end with the default False.
        If Err.Number = 5 Then ExisteCtlEnColeccion = False
    End Function

    '29.07.14
    Private Function BuscarTabIndex(ByVal svKey As String) As Integer

        Dim pVObjControlActivo As clsControlActivo
        Dim Vilng_Contador As Integer

        ' Counts entries until the control name matches; if no entry matches, the default 0 is
        ' returned.
        For Each pVObjControlActivo In prvColCtlCargados

            If svKey = pVObjControlActivo.pubCtlActivo.Name Then Return Vilng_Contador

            Vilng_Contador = Vilng_Contador + 1
        Next

    End Function

    'variable string con los tabs abiertos que se pasara como parametro entre monitor y consulta
    Private Function CrearParamestroMonitor() As String
        Dim pVObjControlActivo As New clsControlActivo
        Dim StrParametro As String = String.Empty

        ' Concatenates each open tab's node id in tab order; ids 01 and 03 give "0103".
        For Each pVObjControlActivo In prvColCtlCargados
            StrParametro &= pVObjControlActivo.pubStrIdNodo
        Next

        pVObjControlActivo = Nothing

        Return StrParametro
    End Function

    Private Sub CargarTabsDefault()

        On Error GoTo L0
        ' Batch opening suppresses refreshes; the flag is cleared on both the normal path and the
        ' error path.
        prvBlnNoRefrescar = True
        Me.tabPrincipalAux.Visible = True

        Dim vIntlng_Contador As Integer
        Dim pVarNode As UnoEETreeViewVb6.clsTreeNodevb6
        Dim RecAux As New clsRecordset

        ' Works on a clone so its filters do not disturb prvRecEstructura, which
        ' trePrincipal_NodeClick filters itself.
        RecAux = prvRecEstructura.Clone(clsRecordset.pubEnumLockTypeEnum.dbOptimisticLock)

        If Not (EsBlanco(prvStrParametrosMonitor)) Then

            vIntlng_Contador = 1

            ' Reads the parameter two characters at a time: "0103" opens the nodes with id "01"
            ' and then "03", stopping at the first blank pair.
            Do While Not EsBlanco(Mid(prvStrParametrosMonitor, vIntlng_Contador, 2))

                RecAux.Filter = "f_monitor_id = '" & Replace(Mid(prvStrParametrosMonitor, vIntlng_Contador, 2), "'", "''") & "'"

                If EsValidoRecordSet(RecAux) Then
                    pVarNode = Me.trePrincipal.NodesVb6.Item(RecAux.Fields("f_monitor_nodo").value)
                    trePrincipal_NodeClick(pVarNode)
                End If
                vIntlng_Contador = vIntlng_Contador + 2

            Loop
        Else
            ' With no saved parameter, opens every node whose default flag is 1.
            RecAux.Filter = "f_monitor_nodo_default = 1"

            If EsValidoRecordSet(RecAux) Then
                Do While Not (RecAux.EOF)
                    pVarNode = Me.trePrincipal.NodesVb6.Item(RecAux.Fields("f_monitor_nodo").value)
                    trePrincipal_NodeClick(pVarNode)
                    RecAux.MoveNext()
                Loop
            End If
        End If

        ' Refresh is re-enabled before tab 0 is selected, so any tabPrincipal_Click run by that
        ' selection can load the first tab, whose refresh flag is still set from opening.
        Me.tabPrincipal.CurrTab = -1
        prvBlnNoRefrescar = False
        Me.tabPrincipal.CurrTab = 0
        Me.tabPrincipalAux.Visible = False

        RecAux = Nothing
        pVarNode = Nothing
        Exit Sub

L0:
        Me.tabPrincipalAux.Visible = False
        prvBlnNoRefrescar = False
    End Sub

    ''' <summary>
    ''' Finds the toolbar item by key and sets it late-bound through CObj, so Checked is set
    ''' whatever the item's type; any error, such as an unknown key, is ignored.
    ''' </summary>
    Private Sub ToolHabilitar(strToolBar As String, Optional blnHabilitado As Boolean = True,
                              Optional blnVisible As Boolean = True,
                              Optional blnCheck As Boolean = False,
                              Optional strBand As String = "Toolbar")

        On Error Resume Next
        If Not EsBlanco(strBand) Then
            With CObj(Me.tblMonitor.Items.Item(strToolBar))
                .Enabled = blnHabilitado
                .Visible = blnVisible
                .Checked = blnCheck
            End With
        End If

    End Sub

    Private Function CadenasIguales(strVCadena1 As String, strVCadena2 As String) As Boolean
        ' Trimmed, case-insensitive comparison: " abc " and "ABC" count as equal.
        Return (StrComp(UCase(Trim(strVCadena1)), UCase(Trim(strVCadena2))) = 0)
    End Function

    Private Function EsBlanco(vStrString As String) As Boolean
        ' True for an empty string or one with only spaces.
        Return (StrComp(Trim(vStrString), "") = 0)
    End Function

    Private Function EsValidoRecordSet(VRec As clsRecordset) As Boolean
        On Error GoTo L0
        ' A recordset that is at both BOF and EOF has no rows; if reading either property fails,
        ' the result stays False.
        EsValidoRecordSet = Not (VRec.EOF And VRec.BOF)
        Exit Function
L0:
        Return EsValidoRecordSet
    End Function

    Public Function ObtenerVersion() As String
        On Error GoTo L0
        ' Returns Major.Minor.Build, for example "2.1.35", leaving out Revision; on error it
        ' returns the value assigned so far.
        ObtenerVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
        Exit Function
L0:
        Return ObtenerVersion
    End Function
#End Region

End Class
