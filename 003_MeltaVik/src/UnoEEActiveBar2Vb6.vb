' Wraps a DevExpress bar manager (ActiveBar2) and its main bar (MainBar) in a VB6-style toolbar
' interface. Callers build the menu tree at run time with AgregarColgante, AgregarBoton and
' AgregarLabel. These create or take bar items, give them a category and tooltip, and link them
' either to MainBar or to a parent sub-item found by name. Item clicks become late-bound tool
' objects that are re-raised as the *_vb6 events; for sub-items a cancellable BandOpen_vb6 is
' raised first, and its shared cancel flag decides whether the sub-item's child links are shown or
' hidden. Single-tool property access looks items up by name in ActiveBar2.Items and understands
' only "Visible" and "Enabled". The lookup, item-building and event-handling members catch their
' own exceptions and show them through clsGenerales.GblMostrarMensajeExt instead of rethrowing.
Imports MeltaVik.MeltaVik
Imports UnoEEGeneral

''' <summary>
''' Depends on the designer-created ActiveBar2 manager and MainBar bar; every name or index lookup
''' searches the single ActiveBar2.Items collection, whatever band the item sits in.
''' </summary>
Public Class UnoEEActiveBar2Vb6

    Private prvIntIndex As Int16
    Private prvLngIDAyuda As Long
    Private prvHelpContextId As Integer
    ''' <summary>
    ''' Read by the Agregar* methods whenever an item is linked straight to MainBar, and only at
    ''' that moment, so changing it later does not update tooltips already assigned.
    ''' </summary>
    Private prvStrTooltipText As String
    ''' <summary>
    ''' Starts False, so double clicks raise nothing until a caller turns this on.
    ''' </summary>
    Private prvBlnFireDblClickEvent As Boolean = False
    ''' <summary>
    ''' Checked only for items added under a parent; items added directly to MainBar get a tooltip
    ''' whatever this holds.
    ''' </summary>
    Private prvBlnDisplayToolTips As Boolean = True
    ''' <summary>
    ''' Field initializers run after the base constructor and before InitializeComponent, so this
    ''' captures the control's Font at that point; only the name-based Agregar* overloads apply it.
    ''' </summary>
    Private prvFntChildBandFont As Font = Me.Font
    Private pubObjChildBandChangeEvent As Object = New ReturnValue(Of DevExpress.XtraBars.BarItemLinkCollection)(New DevExpress.XtraBars.BarItemLinkCollection)
    ''' <summary>
    ''' Shared, reusable cancel flag for BandOpen_vb6: declared As Object so its Value member is
    ''' reached late-bound, and passed ByRef, so a handler may set Value or replace the whole
    ''' object.
    ''' </summary>
    Public pubObjCancelBandOpenEvent As Object = New ReturnValue(Of Boolean)(False)

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' Forces the bar manager to finish initializing after the designer code, so MainBar and
        ' the Items collection are ready before callers start adding items.
        Me.ActiveBar2.ForceInitialize()
    End Sub

    ''' <summary>
    ''' Tool is an anonymous object carrying Name, Category (the category's name), ID and Caption of
    ''' the clicked item.
    ''' </summary>
    Public Event ToolClick_vb6(ByVal Tool As Object)
    ''' <summary>
    ''' Raised only while FireDblClickEvent is True; this tool object has no Caption member, unlike
    ''' the one for ToolClick_vb6.
    ''' </summary>
    Public Event ToolDobleClick_vb6(ByVal Tool As Object)
    ''' <summary>
    ''' Raised when MainBar's docking changes, with MainBar as the argument.
    ''' </summary>
    Public Event BandMove_vb6(ByVal Band As Object)
    ''' <summary>
    ''' Cancel receives pubObjCancelBandOpenEvent; a handler that sets Cancel.Value = True makes the
    ''' click handler hide the sub-item's direct child links.
    ''' </summary>
    Public Event BandOpen_vb6(ByVal Band As Object, ByRef Cancel As Object)
    Public Event ChildBandChange_vb6(ByVal Band As Object)

#Region "ActiveBar2"

    ''' <summary>
    ''' Default property by item name. When the lookup throws, or the item found is not a BarSubItem
    ''' (the implicit conversion fails), a message is shown and a new, unattached BarSubItem is
    ''' returned instead of an exception.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("")> _
    Default Public Overloads ReadOnly Property Bands(ByVal pvStrBandName As String) As DevExpress.XtraBars.BarSubItem
        Get
            Dim mObjBand As DevExpress.XtraBars.BarSubItem
            ' Fallback value, returned unchanged when the assignment below fails.
            mObjBand = New DevExpress.XtraBars.BarSubItem
            Try
                mObjBand = ActiveBar2.Items(pvStrBandName)
            Catch ex As Exception
                clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
            End Try
            Return mObjBand

        End Get
    End Property

    ''' <summary>
    ''' Same as the name overload, but by position in ActiveBar2.Items, which counts every item and
    ''' not only sub-items; for example, if position 0 holds a button, the conversion fails and the
    ''' empty fallback is returned.
    ''' </summary>
    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("")> _
    Default Public Overloads ReadOnly Property Bands(ByVal pvIntBandIndex As Integer) As DevExpress.XtraBars.BarSubItem
        Get
            Dim mObjBand As DevExpress.XtraBars.BarSubItem
            mObjBand = New DevExpress.XtraBars.BarSubItem
            Try
                mObjBand = ActiveBar2.Items(pvIntBandIndex)
            Catch ex As Exception
                clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
            End Try
            Return mObjBand
        End Get
    End Property

    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("")> _
   Public Property FireDblClickEvent() As Boolean
        Get
            Return prvBlnFireDblClickEvent
        End Get
        Set(ByVal value As Boolean)
            prvBlnFireDblClickEvent = value
        End Set
    End Property

    ''' <summary>
    ''' Stored directly as MainBar's Text, so it is read back from the bar rather than from a field.
    ''' </summary>
    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("A string that is displayed on Tabs, Windows Title, Grabhandle Area.")> _
    Public Property Caption() As String
        Get
            Return MainBar.Text
        End Get
        Set(ByVal Value As String)
            MainBar.Text = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("Specifies the default help file context ID for an object.")> _
    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal value As Long)
            prvLngIDAyuda = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("Returns/sets the number identifying a control in a control array.")> _
    Public Property Index() As System.Int16
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As System.Int16)
            prvIntIndex = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.Description("Returns/sets an associated context number for an object.")> _
    Public Property HelpContextId() As Integer
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Integer)
            prvHelpContextId = value
        End Set
    End Property

    ''' <summary>
    ''' Inverse of MainBar's border setting: XPLook = True turns DrawBorder off, and XPLook = False
    ''' turns it back on.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    Public Property XPLook() As Boolean
        Get
            Return Not MainBar.OptionsBar.DrawBorder
        End Get
        Set(ByVal value As Boolean)
            MainBar.OptionsBar.DrawBorder = Not value
        End Set
    End Property

    <System.ComponentModel.Browsable(True)> _
    Public Property TooltipText() As String
        Get
            Return prvStrTooltipText
        End Get
        Set(ByVal value As String)
            prvStrTooltipText = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
           System.ComponentModel.Description("Returns/sets the width of an object."), _
           System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property WidthVb6() As Single
        Get
            ' The getter converts the control's pixel width to twips through the helper; the
            ' setter hands the helper the twips value, the kind of property and the current pixel
            ' Width.
            Return PixelsToTwipsXVb6(Me, Width)
        End Get
        Set(ByVal Value As Single)
            Width = TwipsToPixelsXVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
          System.ComponentModel.Description("Returns/sets the height of an object."), _
          System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
       Public Property HeightVb6() As Single
        Get
            Return PixelsToTwipsYVb6(Me, Height)
        End Get
        Set(ByVal Value As Single)
            Height = TwipsToPixelsYVb6(Me, Value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Height)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description(""), _
          System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
      Public Property TopVb6() As Single
        Get
            ' Top uses the DeducirTamanoPropiedad helper pair rather than the twips converters
            ' used for Left, Width and Height.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description(""), _
          System.ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> _
      Public Property LeftVb6() As Single
        Get
            Return PixelsToTwipsXVb6(Me, Left)
        End Get
        Set(ByVal value As Single)
            ' Unlike Width and Height, this passes no property kind (Ninguno) and 0 instead of the
            ' current value.
            Left = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("")> _
    Public ReadOnly Property BandHeightVb6(ByVal pvIntBandIndex As Integer) As Single
        Get
            Dim mObjBand As DevExpress.XtraBars.BarSubItem
            mObjBand = New DevExpress.XtraBars.BarSubItem

            Try
                mObjBand = ActiveBar2.Items(pvIntBandIndex)
                Return mObjBand.Size.Height
            Catch ex As Exception
                clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
            End Try
        End Get
    End Property

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("")> _
     Public ReadOnly Property BandWidthVb6(ByVal pvIntBandIndex As Integer) As Single
        Get
            Dim mObjBand As DevExpress.XtraBars.BarSubItem
            mObjBand = New DevExpress.XtraBars.BarSubItem

            Try
                mObjBand = ActiveBar2.Items(pvIntBandIndex)
                Return mObjBand.Size.Width
            Catch ex As Exception
                clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
            End Try
        End Get
    End Property

    <System.ComponentModel.Browsable(True), _
 System.ComponentModel.Description("")> _
    Public Property DisplayToolTips() As Boolean
        Get
            Return prvBlnDisplayToolTips
        End Get
        Set(ByVal Value As Boolean)
            prvBlnDisplayToolTips = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Description("")> _
         Public Property ChildBandFont() As Font
        Get
            Return prvFntChildBandFont
        End Get
        Set(ByVal Value As Font)
            prvFntChildBandFont = Value
        End Set
    End Property

#End Region

#Region "ActiveBar2 Events"

    ''' <summary>
    ''' Bound to MainBar's DockChanged, so sender is MainBar itself.
    ''' </summary>
    Private Sub OnActiveBar2BandMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainBar.DockChanged
        RaiseEvent BandMove_vb6(sender)
    End Sub

    ''' <summary>
    ''' Order of work for every click: build the tool object; for sub-items, raise BandOpen_vb6 and
    ''' show or hide their child links; then raise ToolClick_vb6. An exception at any step shows a
    ''' message and skips the steps that remain.
    ''' </summary>
    Private Sub OnActiveBar2ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ActiveBar2.ItemClick
        Try
            If e.Item.Caption = "&Importar..." Then
                Debug.Print("Hola")
            End If
            ' Anonymous type; consumers read its members late-bound, such as Tool.Name or Tool.ID.
            Dim mObjTool As Object = New With {.Name = e.Item.Name, .Category = e.Item.Category.Name, .ID = e.Item.Id, .Caption = e.Item.Caption}
            Dim mObjBand As New DevExpress.XtraBars.BarSubItem
            ' Only sub-items (bands) go through the cancellable open step; buttons and labels go
            ' straight to ToolClick_vb6.
            If TypeOf e.Item Is DevExpress.XtraBars.BarSubItem Then
                mObjBand = TryCast(e.Item, DevExpress.XtraBars.BarSubItem)
                RaiseEvent BandOpen_vb6(mObjTool, pubObjCancelBandOpenEvent)
                ' Late-bound read of the ReturnValue's Value, which the BandOpen_vb6 handlers may
                ' have just set.
                If pubObjCancelBandOpenEvent.Value = True Then
                    ' A cancelled band hides every direct child link (False); the next open that
                    ' is not cancelled shows them all again (True), including any that were
                    ' hidden before the click.
                    MostrarTodosSusHijos(mObjBand, False)
                    ' Without this reset the flag would stay True and every later open would be
                    ' treated as cancelled.
                    pubObjCancelBandOpenEvent.Value = False
                Else
                    MostrarTodosSusHijos(mObjBand, True)
                End If
            End If
            ' Raised for every clicked item, bands included, after their child-link visibility has
            ' already been applied.
            RaiseEvent ToolClick_vb6(mObjTool)
        Catch ex As Exception
            clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub OnActiveBar2DoubleClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ActiveBar2.ItemDoubleClick
        Try
            Dim mObjTool As Object = New With {.Name = e.Item.Name, .Category = e.Item.Category.Name, .ID = e.Item.Id}
            ' The tool object is built even when the flag is off; only the event is skipped.
            If prvBlnFireDblClickEvent Then RaiseEvent ToolDobleClick_vb6(mObjTool)
        Catch ex As Exception
            clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
        End Try
    End Sub

#End Region

#Region "Funciones, Metodos y Propiedades Propios"

    ''' <summary>
    ''' Sets Visible on each direct link of the sub-item to the flag, so True shows and False hides;
    ''' links inside nested sub-items are left alone. The loop runs over a ToList copy of the links.
    ''' </summary>
    Private Sub MostrarTodosSusHijos(ByRef pvObjItemPadre As DevExpress.XtraBars.BarSubItem, ByVal pvBlnHide As Boolean)
        For Each mobjLink As DevExpress.XtraBars.BarItemLink In pvObjItemPadre.ItemLinks.ToList
            mobjLink.Visible = pvBlnHide
        Next
    End Sub

#End Region

#Region "Crear/Borrar Controles"

    ''' <summary>
    ''' Finds the tool by name in all of ActiveBar2.Items and reads one property through
    ''' ObtenerPropiedad; returns Nothing for an unknown property name or when the lookup fails.
    ''' </summary>
    Public Function ObtenerPropiedadBandToolVb6(ByVal pvintIndice As Integer, ByVal pvstrToolname As String, ByVal pvstrPropertyName As String) As Object

        Dim mObjTool As DevExpress.XtraBars.BarItem
        Dim mvarValor As Object = Nothing

        Try
            mObjTool = ActiveBar2.Items(pvstrToolname)
            mvarValor = ObtenerPropiedad(mObjTool, pvstrPropertyName)
        Catch ex As Exception
            clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
        End Try

        Return mvarValor

    End Function

    ''' <summary>
    ''' Same name lookup and result as the index overload.
    ''' </summary>
    Public Function ObtenerPropiedadBandToolVb6(ByVal pvstrBandName As String, ByVal pvstrToolname As String, ByVal pvstrPropertyName As String) As Object

        Dim mObjTool As DevExpress.XtraBars.BarItem
        Dim mvarValor As Object = Nothing

        Try
            mObjTool = ActiveBar2.Items(pvstrToolname)
            mvarValor = ObtenerPropiedad(mObjTool, pvstrPropertyName)
        Catch ex As Exception
            clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
        End Try

        Return mvarValor

    End Function

    ''' <summary>
    ''' Only "Visible" (mapped through RetornarVisibilidadItem) and "Enabled" are recognised; any
    ''' other name, or a Nothing tool, leaves the result as Nothing.
    ''' </summary>
    Private Function ObtenerPropiedad(ByVal probjTool As DevExpress.XtraBars.BarItem, ByVal pvstrPropertyName As String) As Object
        Dim mvarValor As Object = Nothing

        If Not probjTool Is Nothing Then
            Select Case pvstrPropertyName
                Case "Visible"
                    mvarValor = RetornarVisibilidadItem(probjTool.Visibility)
                Case "Enabled"
                    mvarValor = probjTool.Enabled
            End Select
        End If

        Return mvarValor

    End Function

    ''' <summary>
    ''' Collapses the visibility to a Boolean: Always gives True, while Never and any other value
    ''' (such as OnlyInRuntime) give False.
    ''' </summary>
    Private Function RetornarVisibilidadItem(ByVal pvObjItemVisibility As DevExpress.XtraBars.BarItemVisibility) As Boolean
        Dim mBlnVisible As Boolean = False

        Select Case pvObjItemVisibility
            Case DevExpress.XtraBars.BarItemVisibility.Always
                mBlnVisible = True
            Case DevExpress.XtraBars.BarItemVisibility.Never
                mBlnVisible = False
        End Select

        Return mBlnVisible

    End Function

    ''' <summary>
    ''' Finds the tool by name in all of ActiveBar2.Items and sets its image through
    ''' AsignarPictureTool.
    ''' </summary>
    Public Sub AsignarPictureBandToolVb6(ByVal pvintIndice As Integer, ByVal pvstrToolname As String, ByVal pvobjPicture As System.Drawing.Bitmap)

        Dim mObjTool As DevExpress.XtraBars.BarItem
        Try
            mObjTool = ActiveBar2.Items(pvstrToolname)
            AsignarPictureTool(mObjTool, pvobjPicture)
        Catch ex As Exception
            clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
        End Try

    End Sub

    Public Sub AsignarPictureBandToolVb6(ByVal pvstrBandName As String, ByVal pvstrToolname As String, ByVal pvobjPicture As System.Drawing.Bitmap)

        Dim mObjTool As DevExpress.XtraBars.BarItem
        Try
            mObjTool = ActiveBar2.Items(pvstrToolname)
            AsignarPictureTool(mObjTool, pvobjPicture)
        Catch ex As Exception
            clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Does nothing when the tool is Nothing; otherwise the bitmap becomes the item's image.
    ''' </summary>
    Private Sub AsignarPictureTool(ByRef probjTool As DevExpress.XtraBars.BarItem, ByVal pvobjPicture As System.Drawing.Bitmap)

        If Not probjTool Is Nothing Then
            With probjTool
                .ImageOptions.Image = pvobjPicture
            End With
        End If
    End Sub

    ''' <summary>
    ''' Finds the tool by name and passes the property name and value to AsignarPropiedadTool; any
    ''' conversion or lookup failure is caught here.
    ''' </summary>
    Public Sub AsignarPropiedadBandToolVb6(ByVal pvintIndice As Integer, ByVal pvstrToolname As String, ByVal pvstrPropertyName As String, ByVal pvobjValor As Object)

        Dim mObjTool As DevExpress.XtraBars.BarItem
        Try
            mObjTool = ActiveBar2.Items(pvstrToolname)
            AsignarPropiedadTool(mObjTool, pvstrPropertyName, pvobjValor)
        Catch ex As Exception
            clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
        End Try

    End Sub

    Public Sub AsignarPropiedadBandToolVb6(ByVal pvstrBandName As String, ByVal pvstrToolname As String, ByVal pvstrPropertyName As String, ByVal pvobjValor As Object)

        Dim mObjTool As DevExpress.XtraBars.BarItem
        Try
            mObjTool = ActiveBar2.Items(pvstrToolname)
            AsignarPropiedadTool(mObjTool, pvstrPropertyName, pvobjValor)
        Catch ex As Exception
            clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Has no handler of its own, so a value that cannot be converted to Boolean for "Visible" or
    ''' "Enabled" throws back into the public caller's Catch.
    ''' </summary>
    Private Sub AsignarPropiedadTool(ByRef probjTool As DevExpress.XtraBars.BarItem, ByRef pvstrPropertyName As String, ByVal pvobjValor As Object)
        If Not probjTool Is Nothing Then
            Select Case pvstrPropertyName

                Case "Visible"
                    MostrarItem(probjTool, pvobjValor)

                Case "Enabled"
                    HabilitarItem(probjTool, pvobjValor)
                Case "Custom"
            End Select
        End If
    End Sub

    Private Sub HabilitarItem(ByVal pvObjItem As DevExpress.XtraBars.BarItem, ByVal pvBlnHabilitado As Boolean)
        pvObjItem.Enabled = pvBlnHabilitado
    End Sub

    ''' <summary>
    ''' True maps to Always and False to Never, the two values RetornarVisibilidadItem turns back
    ''' into True and False, so a value set here reads back unchanged.
    ''' </summary>
    Private Sub MostrarItem(ByVal pvObjItem As DevExpress.XtraBars.BarItem, ByVal pvBlnMostrar As Boolean)
        If pvBlnMostrar Then
            pvObjItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        Else
            pvObjItem.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End If
    End Sub

    ''' <summary>
    ''' Returns the existing category of that name, or adds a new one; on an exception it shows a
    ''' message and returns Nothing, and the caller then assigns Nothing as the item's category.
    ''' </summary>
    Private Function AgregarCategoria(ByVal pvNombreCategoria As String) As DevExpress.XtraBars.BarManagerCategory
        Dim mObjCategoryItem As DevExpress.XtraBars.BarManagerCategory = Nothing
        Try
            If ExisteCategoria(pvNombreCategoria) Then
                mObjCategoryItem = ActiveBar2.Categories(pvNombreCategoria)
            Else
                mObjCategoryItem = ActiveBar2.Categories.Add(pvNombreCategoria)
            End If
        Catch ex As Exception
            clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
        End Try
        Return mObjCategoryItem
    End Function

    ''' <summary>
    ''' Under On Error Resume Next any failure leaves the index at -1, so the category is reported
    ''' as missing and AgregarCategoria goes on to add it.
    ''' </summary>
    Private Function ExisteCategoria(ByVal pvNombreCategoria As String) As Boolean
        Dim mIntIndex As Integer = -1
        Dim mBlnExisteCategoria = False

        On Error Resume Next


        mIntIndex = ActiveBar2.Categories.IndexOf(pvNombreCategoria)

        If mIntIndex <> -1 Then
            mBlnExisteCategoria = True
        End If

        Return mBlnExisteCategoria
    End Function

    ''' <summary>
    ''' Creates a new sub-item (band) and links it under the named parent sub-item, or under MainBar
    ''' when no parent is given; defaults such as -9999 and empty strings mean "leave unset".
    ''' </summary>
    Public Sub AgregarColgante(ByVal pvStrNombreItem As String, _
                        ByVal pvStrCaptionItem As String, _
                        Optional ByVal pvIntIdItem As Integer = -9999, _
                        Optional ByVal pvStrCategoriaItem As String = "", _
                        Optional ByVal pvStrNombrePadre As String = "", _
                        Optional ByVal pvStrToolTipItem As String = "", _
                        Optional ByVal pvBlnComienzaGrupo As Boolean = False)

        Dim mObjBandItem As DevExpress.XtraBars.BarSubItem
        Dim mObjCategoryItem As DevExpress.XtraBars.BarManagerCategory
        Dim mObjLink As DevExpress.XtraBars.BarItemLink
        Dim mObjBandPadreItem As DevExpress.XtraBars.BarSubItem

        Try
            mObjBandItem = New DevExpress.XtraBars.BarSubItem
            With mObjBandItem
                .Name = pvStrNombreItem
                .Caption = pvStrCaptionItem
                ' -9999 keeps whatever Id the new item already has; for example, pvIntIdItem = 12
                ' sets Id to 12, while leaving the argument out changes nothing.
                If pvIntIdItem <> -9999 Then .Id = pvIntIdItem
                If pvStrCategoriaItem <> String.Empty Then
                    mObjCategoryItem = AgregarCategoria(pvStrCategoriaItem)
                    .Category = mObjCategoryItem
                End If
                ' Applies ChildBandFont as it stands at this call.
                .ItemAppearance.SetFont(prvFntChildBandFont)
                ' Items show their caption when they sit inside a menu.
                .PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
            End With
            If pvStrNombrePadre <> String.Empty Then
                With mObjBandItem
                    ' Child items get a tooltip only when DisplayToolTips is on and a tooltip text
                    ' was given; otherwise they keep whatever SuperTip they had.
                    If prvBlnDisplayToolTips Then
                        If pvStrToolTipItem <> String.Empty Then
                            .SuperTip = New DevExpress.Utils.SuperToolTip
                            .SuperTip.Items.Add(pvStrToolTipItem)
                        End If
                    End If
                End With

                ' The parent must already exist and be a sub-item; a button or label parent makes
                ' CType throw, and the new item is then left unlinked.
                mObjBandPadreItem = CType(ActiveBar2.Items(pvStrNombrePadre), DevExpress.XtraBars.BarSubItem)
                mObjLink = mObjBandPadreItem.AddItem(mObjBandItem)
            Else
                With mObjBandItem
                    ' Items on MainBar always get the shared TooltipText, ignoring both
                    ' DisplayToolTips and pvStrToolTipItem.
                    .SuperTip = New DevExpress.Utils.SuperToolTip
                    .SuperTip.Items.Add(prvStrTooltipText)
                End With
                mObjLink = MainBar.AddItem(mObjBandItem)
            End If
            With mObjLink
                ' BeginGroup is set on the link rather than the item, so it starts a group only at
                ' this position in the parent.
                .BeginGroup = pvBlnComienzaGrupo
            End With
        Catch ex As Exception
            clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
        Finally
            ' Clears only the local references; the item stays reachable through the bar it was
            ' linked to.
            mObjBandItem = Nothing
            mObjCategoryItem = Nothing
            mObjLink = Nothing
            mObjBandPadreItem = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Links an existing sub-item supplied by the caller instead of creating one; it sets no Id and
    ''' no font, so the item keeps its own appearance.
    ''' </summary>
    Public Sub AgregarColgante(ByVal vObjColgante As DevExpress.XtraBars.BarSubItem, _
                        Optional ByVal pvStrCategoriaItem As String = "", _
                        Optional ByVal pvStrNombrePadre As String = "", _
                        Optional ByVal pvStrToolTipItem As String = "", _
                        Optional ByVal pvBlnComienzaGrupo As Boolean = False)

        Dim mObjCategoryItem As DevExpress.XtraBars.BarManagerCategory
        Dim mObjLink As DevExpress.XtraBars.BarItemLink
        Dim mObjBandPadreItem As DevExpress.XtraBars.BarSubItem

        Try
            With vObjColgante
                .Name = vObjColgante.Name
                .Caption = vObjColgante.Caption
                If pvStrCategoriaItem <> String.Empty Then
                    mObjCategoryItem = AgregarCategoria(pvStrCategoriaItem)
                    .Category = mObjCategoryItem
                End If
                .PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
            End With
            If pvStrNombrePadre <> String.Empty Then
                With vObjColgante
                    If prvBlnDisplayToolTips Then
                        If pvStrToolTipItem <> String.Empty Then
                            .SuperTip = New DevExpress.Utils.SuperToolTip
                            .SuperTip.Items.Add(pvStrToolTipItem)
                        End If
                    End If
                End With

                mObjBandPadreItem = CType(ActiveBar2.Items(pvStrNombrePadre), DevExpress.XtraBars.BarSubItem)
                mObjLink = mObjBandPadreItem.AddItem(vObjColgante)
            Else
                With vObjColgante
                    .SuperTip = New DevExpress.Utils.SuperToolTip
                    .SuperTip.Items.Add(prvStrTooltipText)
                End With
                mObjLink = MainBar.AddItem(vObjColgante)
            End If
            With mObjLink
                .BeginGroup = pvBlnComienzaGrupo
            End With
        Catch ex As Exception
            clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
        Finally
            ' The parameter is ByVal, so clearing it does not touch the caller's variable or the
            ' linked item.
            vObjColgante = Nothing
            mObjCategoryItem = Nothing
            mObjLink = Nothing
            mObjBandPadreItem = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as the name-based AgregarColgante, but creates a BarButtonItem; mObjBandItem holds
    ''' the parent sub-item here.
    ''' </summary>
    Public Sub AgregarBoton(ByVal pvStrNombreItem As String, _
                        ByVal pvStrCaptionItem As String, _
                        Optional ByVal pvIntIdItem As Integer = -9999, _
                        Optional ByVal pvStrCategoriaItem As String = "", _
                        Optional ByVal pvStrNombrePadre As String = "", _
                        Optional ByVal pvStrToolTipItem As String = "", _
                        Optional ByVal pvBlnComienzaGrupo As Boolean = False)

        Dim mObjBandItem As DevExpress.XtraBars.BarSubItem
        Dim mObjBotonItem As DevExpress.XtraBars.BarButtonItem
        Dim mObjCategoryItem As DevExpress.XtraBars.BarManagerCategory
        Dim mObjLink As DevExpress.XtraBars.BarItemLink


        Try
            mObjBotonItem = New DevExpress.XtraBars.BarButtonItem
            With mObjBotonItem
                .Name = pvStrNombreItem
                .Caption = pvStrCaptionItem
                If pvIntIdItem <> -9999 Then .Id = pvIntIdItem
                If pvStrCategoriaItem <> String.Empty Then
                    mObjCategoryItem = AgregarCategoria(pvStrCategoriaItem)
                    .Category = mObjCategoryItem
                End If
                .ItemAppearance.SetFont(prvFntChildBandFont)
                .PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
            End With
            If pvStrNombrePadre <> String.Empty Then
                With mObjBotonItem
                    If prvBlnDisplayToolTips Then
                        If pvStrToolTipItem <> String.Empty Then
                            .SuperTip = New DevExpress.Utils.SuperToolTip
                            .SuperTip.Items.Add(pvStrToolTipItem)
                        End If
                    End If
                End With

                ' A parent that is not a sub-item makes CType throw, and the button is then never
                ' linked.
                mObjBandItem = CType(ActiveBar2.Items(pvStrNombrePadre), DevExpress.XtraBars.BarSubItem)
                mObjLink = mObjBandItem.AddItem(mObjBotonItem)
            Else
                With mObjBotonItem
                    .SuperTip = New DevExpress.Utils.SuperToolTip
                    .SuperTip.Items.Add(prvStrTooltipText)
                End With
                mObjLink = MainBar.AddItem(mObjBotonItem)
            End If
            With mObjLink
                .BeginGroup = pvBlnComienzaGrupo
            End With
        Catch ex As Exception
            clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
        Finally
            mObjBandItem = Nothing
            mObjBotonItem = Nothing
            mObjCategoryItem = Nothing
            mObjLink = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Links an existing button with the same parent, tooltip and group rules as AgregarColgante's
    ''' object overload; the button's Id and font are left as they are.
    ''' </summary>
    Public Sub AgregarBoton(ByVal vObjBoton As DevExpress.XtraBars.BarButtonItem, _
                        Optional ByVal pvStrCategoriaItem As String = "", _
                        Optional ByVal pvStrNombrePadre As String = "", _
                        Optional ByVal pvStrToolTipItem As String = "", _
                        Optional ByVal pvBlnComienzaGrupo As Boolean = False)

        Dim mObjCategoryItem As DevExpress.XtraBars.BarManagerCategory
        Dim mObjLink As DevExpress.XtraBars.BarItemLink
        Dim mObjBandPadreItem As DevExpress.XtraBars.BarSubItem

        Try
            With vObjBoton
                .Name = vObjBoton.Name
                .Caption = vObjBoton.Caption
                If pvStrCategoriaItem <> String.Empty Then
                    mObjCategoryItem = AgregarCategoria(pvStrCategoriaItem)
                    .Category = mObjCategoryItem
                End If
                .PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
            End With
            If pvStrNombrePadre <> String.Empty Then
                With vObjBoton
                    If prvBlnDisplayToolTips Then
                        If pvStrToolTipItem <> String.Empty Then
                            .SuperTip = New DevExpress.Utils.SuperToolTip
                            .SuperTip.Items.Add(pvStrToolTipItem)
                        End If
                    End If
                End With

                mObjBandPadreItem = CType(ActiveBar2.Items(pvStrNombrePadre), DevExpress.XtraBars.BarSubItem)
                mObjLink = mObjBandPadreItem.AddItem(vObjBoton)
            Else
                With vObjBoton
                    .SuperTip = New DevExpress.Utils.SuperToolTip
                    .SuperTip.Items.Add(prvStrTooltipText)
                End With
                mObjLink = MainBar.AddItem(vObjBoton)
            End If
            With mObjLink
                .BeginGroup = pvBlnComienzaGrupo
            End With
        Catch ex As Exception
            clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
        Finally
            mObjBandPadreItem = Nothing
            ' ByVal parameter, so clearing it leaves the caller's reference to the button intact.
            vObjBoton = Nothing
            mObjCategoryItem = Nothing
            mObjLink = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Same flow as the name-based AgregarColgante, but creates a BarStaticItem that shows text;
    ''' like other items, it is still reported through ItemClick.
    ''' </summary>
    Public Sub AgregarLabel(ByVal pvStrNombreItem As String, _
                        ByVal pvStrCaptionItem As String, _
                        Optional ByVal pvIntIdItem As Integer = -9999, _
                        Optional ByVal pvStrCategoriaItem As String = "", _
                        Optional ByVal pvStrNombrePadre As String = "", _
                        Optional ByVal pvStrToolTipItem As String = "", _
                        Optional ByVal pvBlnComienzaGrupo As Boolean = False)

        Dim mObjBandItem As DevExpress.XtraBars.BarSubItem
        Dim mObjLabelItem As DevExpress.XtraBars.BarStaticItem
        Dim mObjCategoryItem As DevExpress.XtraBars.BarManagerCategory
        Dim mObjLink As DevExpress.XtraBars.BarItemLink

        Try
            mObjLabelItem = New DevExpress.XtraBars.BarStaticItem
            With mObjLabelItem
                .Name = pvStrNombreItem
                .Caption = pvStrCaptionItem
                If pvIntIdItem <> -9999 Then .Id = pvIntIdItem
                If pvStrCategoriaItem <> String.Empty Then
                    mObjCategoryItem = AgregarCategoria(pvStrCategoriaItem)
                    .Category = mObjCategoryItem
                End If
                .ItemAppearance.SetFont(prvFntChildBandFont)
                .PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
            End With
            If pvStrNombrePadre <> String.Empty Then
                With mObjLabelItem
                    If prvBlnDisplayToolTips Then
                        If pvStrToolTipItem <> String.Empty Then
                            .SuperTip = New DevExpress.Utils.SuperToolTip
                            .SuperTip.Items.Add(pvStrToolTipItem)
                        End If
                    End If
                End With

                ' The parent is looked up by name and must be a sub-item, as for buttons and
                ' bands.
                mObjBandItem = CType(ActiveBar2.Items(pvStrNombrePadre), DevExpress.XtraBars.BarSubItem)
                mObjLink = mObjBandItem.AddItem(mObjLabelItem)
            Else
                With mObjLabelItem
                    .SuperTip = New DevExpress.Utils.SuperToolTip
                    .SuperTip.Items.Add(prvStrTooltipText)
                End With
                mObjLink = MainBar.AddItem(mObjLabelItem)
            End If
            With mObjLink
                .BeginGroup = pvBlnComienzaGrupo
            End With
        Catch ex As Exception
            clsGenerales.GblMostrarMensajeExt(Err.Number, Err.Description, MsgBoxStyle.Critical)
        Finally
            mObjBandItem = Nothing
            mObjLabelItem = Nothing
            mObjCategoryItem = Nothing
            mObjLink = Nothing
        End Try

    End Sub

#End Region

End Class
