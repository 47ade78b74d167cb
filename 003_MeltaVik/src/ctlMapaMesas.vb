' Shows one ctlMapaMesaItem per row of a clsRecordset inside pnlContainer, and places and sizes
' each item from the row's f_posicion_x, f_posicion_y, f_tam_alto and f_tam_ancho, stored as
' fractions of this control's size. Setting DataSourceExt rebuilds every item through CrearBotones
' and ItemAdicionado, and later RecordAdded events append more. In Disenio mode, and in Mixto mode
' for rows with f_ind_virtual = 0, the mouse handlers drag or resize an item and
' AjustarValoresDataSource writes the new fractions back to its row. The drag flags are fields
' shared by all items, so only one drag runs at a time. DefinicionColumnas is created on Load, and
' each column it names is applied only to the items that exist when it is set.
Imports UnoEEGeneral
Imports UnoEEDatos

Public Class ctlMapaMesas
    ''' <summary>
    ''' True while an item is being dragged to a new place; set on mouse down and cleared in
    ''' FinAccionMouse.
    ''' </summary>
    Private prvBlnMovimiento As Boolean
    Private prvPntInicio As Point
    ''' <summary>
    ''' Toggled on each move event during a drag, so the item is repositioned only on every second
    ''' MouseMovimiento call.
    ''' </summary>
    Private prvBlnMovimientoInterno As Boolean
    Private prvBlnAjustarTamanio As Boolean

    ''' <summary>
    ''' Item size at mouse down, the base for resizing from the right or bottom edge.
    ''' </summary>
    Private prvSzeTamanioInicial As Size
    ''' <summary>
    ''' Edge flags, recomputed by RevisarBordesControl on every mouse move while no drag is running;
    ''' at mouse down they choose resize over move and which edges follow the mouse.
    ''' </summary>
    Private prvBlnMouseBordeIzq As Boolean
    Private prvBlnMouseBordeDer As Boolean
    Private prvBlnMouseBordeSup As Boolean
    Private prvBlnMouseBordeInf As Boolean
    ''' <summary>
    ''' Set to MoverTamanio in ControlarBoton; the shown code assigns no other value, so the Mover
    ''' and Tamanio checks never return early.
    ''' </summary>
    Private prvShtTipoAccion As TipoAccion

    Public Event ItemRightClick(item As ctlMapaMesaItem, e As MouseEventArgs)
    Public Event RightClick(sender As Object, e As MouseEventArgs)
    Public Event DoEdit(item As ctlMapaMesaItem)
    Public Event ItemClick(item As ctlMapaMesaItem, e As MouseEventArgs)

    ''' <summary>
    ''' Index in prvLstBotones of the last item pressed; CambiarAnchoItem and CambiarAltoItem act on
    ''' it, and it is 0 before any press.
    ''' </summary>
    Private prvIntPosControlActual As Integer
    Private prvRstDatasourceExt As clsRecordset
    ''' <summary>
    ''' Items in recordset order, so list index, Tag and recordset row index (AbsolutePosition - 1)
    ''' all match.
    ''' </summary>
    Private prvLstBotones As List(Of ctlMapaMesaItem)
    Public Modo As pubEnumModo
    Public DefinicionColumnas As clsDefinicionColumnas

    Private Enum TipoAccion
        Mover
        Tamanio
        MoverTamanio
    End Enum

    ''' <summary>
    ''' Default values make colEnabled 0 and colChecked 1, so comparing f_tipo with colChecked
    ''' elsewhere is the same test as f_tipo = 1.
    ''' </summary>
    Private Enum prvEnumTipoColumna
        colEnabled
        colChecked
        colColor
        colVisible
        colAlerta

    End Enum
    Public Enum pubEnumModo
        Mapa
        Disenio
        Mixto
    End Enum

    ''' <summary>
    ''' Holds the recordset column name that drives each item property; each setter stores the name
    ''' and at once applies it to every current item through AsignacionColumna.
    ''' </summary>
    Public Class clsDefinicionColumnas
        Private prvCtlMapaMesas As ctlMapaMesas
        Private prvStrColumnaEnabled As String
        Private prvStrColumnaChecked As String
        Private prvStrColumnaColor As String
        Private prvStrColumnaVisible As String
        Private prvStrColumnaAlert As String
        Public Sub New(pvCtlMesa As ctlMapaMesas)
            prvCtlMapaMesas = pvCtlMesa
        End Sub
        Public Property ColumnaEnabled As String
            Get
                Return prvStrColumnaEnabled
            End Get
            Set(value As String)
                prvStrColumnaEnabled = value
                prvCtlMapaMesas.AsignacionColumna(prvStrColumnaEnabled, prvEnumTipoColumna.colEnabled)
            End Set
        End Property
        Public Property ColumnaChecked As String
            Get
                Return prvStrColumnaChecked
            End Get
            Set(value As String)
                prvStrColumnaChecked = value
                prvCtlMapaMesas.AsignacionColumna(prvStrColumnaChecked, prvEnumTipoColumna.colChecked)
            End Set
        End Property
        Public Property ColumnaColor As String
            Get
                Return prvStrColumnaColor
            End Get
            Set(value As String)
                prvStrColumnaColor = value
                prvCtlMapaMesas.AsignacionColumna(prvStrColumnaColor, prvEnumTipoColumna.colColor)
            End Set
        End Property
        Public Property ColumnaVisible As String
            Get
                Return prvStrColumnaVisible
            End Get
            Set(value As String)
                prvStrColumnaVisible = value
                prvCtlMapaMesas.AsignacionColumna(prvStrColumnaVisible, prvEnumTipoColumna.colVisible)
            End Set
        End Property
        Public Property ColumnaAlert As String
            Get
                Return prvStrColumnaAlert
            End Get
            Set(value As String)
                prvStrColumnaAlert = value
                prvCtlMapaMesas.AsignacionColumna(prvStrColumnaAlert, prvEnumTipoColumna.colAlerta)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Replacing the source detaches RecordAdded from the old recordset before CrearBotones
    ''' rebuilds the items; a source that is Nothing or fails GblEsValidoRecordSet just leaves the
    ''' container empty.
    ''' </summary>
    Public Property DataSourceExt As clsRecordset
        Get
            Return prvRstDatasourceExt
        End Get
        Set(ByVal value As clsRecordset)
            If Not prvRstDatasourceExt Is Nothing Then RemoveHandler prvRstDatasourceExt.RecordAdded, AddressOf ItemAdicionado
            prvRstDatasourceExt = value
            CrearBotones()
        End Set
    End Property

    ''' <summary>
    ''' Stretch makes the background image scale with the control, just as item positions scale as
    ''' fractions of its size.
    ''' </summary>
    Public Sub AsignarFondo(pvImgFondo As Image)
        Me.BackgroundImage = pvImgFondo
        Me.BackgroundImageLayout = ImageLayout.Stretch
    End Sub

    ''' <summary>
    ''' Walks every row and sets one property on the item at the same index (AbsolutePosition - 1).
    ''' A blank column name restores the default: unchecked, no status colour, enabled, visible, no
    ''' alert. On Error Resume Next skips any failing line, such as a missing column, and the loop
    ''' goes on to the next row.
    ''' </summary>
    Friend Sub AsignacionColumna(pvStrNombreCol As String, pvTipoCol As Short)
        On Error Resume Next
        If Not clsGenerales.GblEsValidoRecordSet(prvRstDatasourceExt) Then Exit Sub

        ' Leaves the recordset's current row at EOF afterwards.
        prvRstDatasourceExt.MoveFirst(False, True)
        While Not prvRstDatasourceExt.EOF(False)
            Select Case pvTipoCol
                Case prvEnumTipoColumna.colChecked
                    ' Check mode and state apply only to rows whose f_tipo is 1; every other row
                    ' is forced to unchecked.
                    If prvRstDatasourceExt.Fields("f_tipo").Value = 1 Then

                        If clsGenerales.GblEsBlanco(pvStrNombreCol) Then
                            prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).CheckMode = False
                            prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).Checked = False
                        Else
                            prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).CheckMode = True
                            prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).Checked = prvRstDatasourceExt.Fields(pvStrNombreCol).Value
                        End If
                    Else
                        prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).CheckMode = False
                        prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).Checked = False
                    End If
                Case prvEnumTipoColumna.colColor
                    ' Rows of other types keep their current status colour.
                    If prvRstDatasourceExt.Fields("f_tipo").Value = 1 Then

                        If clsGenerales.GblEsBlanco(pvStrNombreCol) Then
                            prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).ColorEstado = Color.Transparent
                            prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).lblStatus.Visible = False
                        Else
                            prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).ColorEstado = prvRstDatasourceExt.Fields(pvStrNombreCol).Value
                            prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).lblStatus.Visible = True
                        End If
                    End If
                Case prvEnumTipoColumna.colEnabled

                    If clsGenerales.GblEsBlanco(pvStrNombreCol) Then
                        prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).Enabled = True
                    Else
                        prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).Enabled = prvRstDatasourceExt.Fields(pvStrNombreCol).Value
                    End If
                Case prvEnumTipoColumna.colVisible
                    If clsGenerales.GblEsBlanco(pvStrNombreCol) Then
                        prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).Visible = True
                    Else
                        prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).Visible = prvRstDatasourceExt.Fields(pvStrNombreCol).Value
                    End If
                Case prvEnumTipoColumna.colAlerta
                    If clsGenerales.GblEsBlanco(pvStrNombreCol) Then
                        prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).pnlNoEnruto.Visible = False
                    Else
                        ' The alert panel shows only when the column equals EnumIndicadorSi; any
                        ' other value hides it.
                        prvLstBotones(prvRstDatasourceExt.AbsolutePosition - 1).pnlNoEnruto.Visible = prvRstDatasourceExt.Fields(pvStrNombreCol).Value = ModGenerales.EnumIndicador.EnumIndicadorSi
                    End If
            End Select

            ' MoveNext sits outside the Select, so rows of every type advance the loop.
            prvRstDatasourceExt.MoveNext(False)
        End While

    End Sub

    ''' <summary>
    ''' Tears down old items, then builds one item per row. Handlers come off before Dispose, and
    ''' each item's Font is disposed too because ItemAdicionado gives every item its own Font.
    ''' SuspendLayout and ResumeLayout(False) in Finally keep layout paused during the rebuild, even
    ''' if it throws.
    ''' </summary>
    Private Sub CrearBotones()


        Try
            If Not prvLstBotones Is Nothing Then
                For vinti As Short = 0 To prvLstBotones.Count - 1
                    DescontrolarBoton(prvLstBotones(vinti))
                    Dim vlocFntItem As Font = prvLstBotones(vinti).Font
                    prvLstBotones(vinti).Dispose()
                    vlocFntItem.Dispose()
                Next

                prvLstBotones.Clear()
            Else
                prvLstBotones = New List(Of ctlMapaMesaItem)
            End If

            pnlContainer.SuspendLayout()
            pnlContainer.Controls.Clear()
            If clsGenerales.GblEsValidoRecordSet(prvRstDatasourceExt) Then
                prvRstDatasourceExt.MoveFirst(False, True)

                While Not prvRstDatasourceExt.EOF(False)
                    ' ItemAdicionado reads whatever row is current, so it must run inside the row
                    ' loop.
                    ItemAdicionado()

                    prvRstDatasourceExt.MoveNext(False)
                End While
                ' Remove before Add keeps a single RecordAdded subscription when the same
                ' recordset is assigned again.
                RemoveHandler prvRstDatasourceExt.RecordAdded, AddressOf ItemAdicionado
                AddHandler prvRstDatasourceExt.RecordAdded, AddressOf ItemAdicionado

            End If
        Catch ex As Exception
            Throw ex
        Finally
            pnlContainer.ResumeLayout(False)

        End Try

    End Sub

    ''' <summary>
    ''' Builds the item for the recordset's last row by making it current first.
    ''' </summary>
    Private Sub AdicionarNuevoItem()
        prvRstDatasourceExt.MoveLast(False)
        ItemAdicionado()

    End Sub

    ''' <summary>
    ''' Builds an item from the current row and appends it to both prvLstBotones and pnlContainer.
    ''' As the RecordAdded handler, it needs the new record to be current when the event fires.
    ''' </summary>
    Private Sub ItemAdicionado()

        Dim vlocCtlItem As New ctlMapaMesaItem
        ' The item's Name holds the row's f_id.
        vlocCtlItem.Name = prvRstDatasourceExt.Fields("f_id").Value
        vlocCtlItem.Font = New System.Drawing.Font("Open Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        vlocCtlItem.Margin = New System.Windows.Forms.Padding(0)
        vlocCtlItem.ForeColor = Color.Black
        vlocCtlItem.Tipo = prvRstDatasourceExt.Fields("f_tipo").Value

        If Not IsDBNull(prvRstDatasourceExt.Fields("f_icono").Value) Then
            ' Items with an icon get a transparent background so the map image shows around them.
            vlocCtlItem.Icono = prvRstDatasourceExt.Fields("f_icono").Value
            vlocCtlItem.BackColor = Color.Transparent
        Else
            vlocCtlItem.Icono = Nothing
        End If

        ' Note the argument order: height (f_tam_alto) comes before width (f_tam_ancho), matching
        ' the signature.
        CalcularPosicionTamanio(vlocCtlItem, prvRstDatasourceExt.Fields("f_posicion_x").Value, prvRstDatasourceExt.Fields("f_posicion_y").Value, prvRstDatasourceExt.Fields("f_tam_alto").Value, prvRstDatasourceExt.Fields("f_tam_ancho").Value)


        ' TabIndex follows creation order, the same as the list index.
        vlocCtlItem.TabIndex = prvLstBotones.Count
        vlocCtlItem.Text = prvRstDatasourceExt.Fields("f_etiqueta").Value
        ' The record's row index (from 0, as GetField/SetField take it) is kept in Tag. Every later
        ' GetField/SetField call for this item uses it to find its row.
        vlocCtlItem.Tag = prvRstDatasourceExt.AbsolutePosition - 1
        ControlarBoton(vlocCtlItem)

        prvLstBotones.Add(vlocCtlItem)
        pnlContainer.Controls.Add(vlocCtlItem)

    End Sub

    ''' <summary>
    ''' Turns fractions into pixels against this control's current size and rounds up. Example: a
    ''' control of 800x600 with X 0.25, Y 0.5, H 0.1 and W 0.125 gives Location (200, 300) and Size
    ''' (100, 60).
    ''' </summary>
    Private Sub CalcularPosicionTamanio(ByRef pvCtlControl As Control, pvDblPorcX As Double, pvDblPorcY As Double, pvDblPorcH As Double, pvDblPorcW As Double)
        Dim vlocIntAlto As Integer
        Dim vlocIntAncho As Integer
        Dim vlocIntPosX As Integer
        Dim vlocIntPosY As Integer

        vlocIntAlto = CInt(Math.Ceiling(Me.Height * pvDblPorcH))
        vlocIntAncho = CInt(Math.Ceiling(Me.Width * pvDblPorcW))
        vlocIntPosX = CInt(Math.Ceiling(Me.Width * pvDblPorcX))
        vlocIntPosY = CInt(Math.Ceiling(Me.Height * pvDblPorcY))

        pvCtlControl.Size = New Size(vlocIntAncho, vlocIntAlto)
        pvCtlControl.Location = New Point(vlocIntPosX, vlocIntPosY)

    End Sub

    ''' <summary>
    ''' Resets the shared drag state and wires the item's mouse events to this control;
    ''' DescontrolarBoton must undo exactly these handlers before the item is disposed.
    ''' </summary>
    Private Sub ControlarBoton(pvCtlControl As ctlMapaMesaItem)
        prvBlnMovimiento = False
        prvBlnAjustarTamanio = False
        prvBlnMovimientoInterno = False
        prvPntInicio = Point.Empty
        prvBlnMouseBordeIzq = False
        prvBlnMouseBordeDer = False
        prvBlnMouseBordeSup = False
        prvBlnMouseBordeInf = False
        prvShtTipoAccion = TipoAccion.MoverTamanio


        AddHandler pvCtlControl.MouseHundir, AddressOf InicioAccionMouse
        AddHandler pvCtlControl.MouseSoltar, AddressOf FinAccionMouse
        AddHandler pvCtlControl.MouseMover, AddressOf MouseMovimiento
        AddHandler pvCtlControl.Click, AddressOf controlador_Click
        AddHandler pvCtlControl.LeftClick, AddressOf controlador_LeftClick


    End Sub

    Private Sub DescontrolarBoton(pvCtlControl As ctlMapaMesaItem)

        RemoveHandler pvCtlControl.MouseHundir, AddressOf InicioAccionMouse
        RemoveHandler pvCtlControl.MouseSoltar, AddressOf FinAccionMouse
        RemoveHandler pvCtlControl.MouseMover, AddressOf MouseMovimiento
        RemoveHandler pvCtlControl.Click, AddressOf controlador_Click
        RemoveHandler pvCtlControl.LeftClick, AddressOf controlador_LeftClick


    End Sub

    ''' <summary>
    ''' Only in Mapa mode and only for rows with f_tipo 1 (colChecked's value). It makes the clicked
    ''' row current, since Tag is 0-based and AbsolutePosition is 1-based, so ItemClick handlers can
    ''' read the recordset directly. Any error is swallowed.
    ''' </summary>
    Private Sub controlador_Click(sender As Object, e As EventArgs)
        Try
            If Not clsGenerales.GblEsValidoRecordSet(prvRstDatasourceExt) Then Exit Sub

            If Modo = pubEnumModo.Mapa And prvRstDatasourceExt.GetField(sender.tag, "f_tipo") = prvEnumTipoColumna.colChecked Then
                prvRstDatasourceExt.AbsolutePosition = sender.Tag + 1
                RaiseEvent ItemClick(sender, e)
            End If
        Catch ex As Exception

            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Passes the item's LeftClick on to listeners as ItemRightClick.
    ''' </summary>
    Private Sub controlador_LeftClick(item As ctlMapaMesaItem, e As MouseEventArgs)

        RaiseEvent ItemRightClick(item, e)


    End Sub

    ''' <summary>
    ''' The point is in the item's own coordinates. The left and top edges count within 6 px, the
    ''' right and bottom within 8 px. Example: for width 100, X = 95 gives |95 - 100| = 5, so the
    ''' right flag is set; X = 50 sets neither side flag.
    ''' </summary>
    Private Sub RevisarBordesControl(pvCtlControl As Control, prvPtnUbicacionMouse As Point)
        If prvShtTipoAccion = TipoAccion.Mover Then Exit Sub

        prvBlnMouseBordeIzq = Math.Abs(prvPtnUbicacionMouse.X) <= 6
        prvBlnMouseBordeDer = Math.Abs(prvPtnUbicacionMouse.X - pvCtlControl.Width) <= 8
        prvBlnMouseBordeSup = Math.Abs(prvPtnUbicacionMouse.Y) <= 6
        prvBlnMouseBordeInf = Math.Abs(prvPtnUbicacionMouse.Y - pvCtlControl.Height) <= 8

    End Sub

    ''' <summary>
    ''' Picks the cursor that shows the resize direction for the edge flags: a diagonal at corners,
    ''' horizontal or vertical on one side, default inside.
    ''' </summary>
    Private Sub CambiarCursorControl(pvCtlControl As Control)
        If prvShtTipoAccion = TipoAccion.Mover Then Exit Sub
        If prvBlnMouseBordeIzq Then
            If prvBlnMouseBordeSup Then
                pvCtlControl.Cursor = Cursors.SizeNWSE
            Else
                If prvBlnMouseBordeInf Then
                    pvCtlControl.Cursor = Cursors.SizeNESW
                Else
                    pvCtlControl.Cursor = Cursors.SizeWE
                End If

            End If
        Else
            If prvBlnMouseBordeDer Then
                If prvBlnMouseBordeSup Then
                    pvCtlControl.Cursor = Cursors.SizeNESW
                Else
                    If prvBlnMouseBordeInf Then
                        pvCtlControl.Cursor = Cursors.SizeNWSE
                    Else
                        pvCtlControl.Cursor = Cursors.SizeWE
                    End If

                End If
            Else
                If prvBlnMouseBordeSup Or prvBlnMouseBordeInf Then
                    pvCtlControl.Cursor = Cursors.SizeNS
                Else
                    pvCtlControl.Cursor = Cursors.Default
                End If

            End If
        End If


    End Sub

    ''' <summary>
    ''' Starts a drag. Outside Disenio mode, with no drag running, only Mixto rows with
    ''' f_ind_virtual = 0 go on, so a press in Mapa mode starts nothing. If the last mouse move left
    ''' any edge flag set, the press starts a resize; otherwise it starts a move. The press point is
    ''' kept in item coordinates as the base for the deltas.
    ''' </summary>
    Private Sub InicioAccionMouse(pvCtlControl As Object, e As MouseEventArgs)


        Try
            If Not prvBlnMovimiento And Not prvBlnAjustarTamanio And Not Modo = pubEnumModo.Disenio Then
                ' GetField takes the 0-based row index kept in the item's Tag.
                If Not (Modo = pubEnumModo.Mixto And prvRstDatasourceExt.GetField(pvCtlControl.tag, "f_ind_virtual") = 0) Then Exit Sub
            End If

            ' Records the pressed item for CambiarAnchoItem and CambiarAltoItem.
            prvIntPosControlActual = prvLstBotones.IndexOf(pvCtlControl)

            If Not prvShtTipoAccion = TipoAccion.Tamanio Then
                If prvBlnMouseBordeDer Or prvBlnMouseBordeIzq Or prvBlnMouseBordeSup Or prvBlnMouseBordeInf Then
                    prvBlnAjustarTamanio = True
                    prvSzeTamanioInicial = pvCtlControl.Size
                Else

                    If Not prvShtTipoAccion = TipoAccion.Tamanio Then
                        prvBlnMovimiento = True
                        pvCtlControl.Cursor = Cursors.SizeAll
                    End If

                End If
            End If
            prvPntInicio = New Point(e.X, e.Y)

        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Unlike mouse down, Mapa mode passes this gate, so edge cursors still update there even
    ''' though no drag can start.
    ''' </summary>
    Private Sub MouseMovimiento(pvCtlControl As Object, e As MouseEventArgs)


        Try
            If Not Modo = pubEnumModo.Disenio Then
                If Not (Modo = pubEnumModo.Mapa Or (Modo = pubEnumModo.Mixto And prvRstDatasourceExt.GetField(pvCtlControl.tag, "f_ind_virtual") = 0)) Then Exit Sub

            End If

            ' Edge flags are only recomputed between drags, so they stay fixed for a whole resize.
            If Not prvBlnAjustarTamanio And Not prvBlnMovimiento Then
                RevisarBordesControl(pvCtlControl, New Point(e.X, e.Y))
                CambiarCursorControl(pvCtlControl)
            End If

            ' The left and top edges move the item and shrink it by the same delta, because e is
            ' relative to the item, which moves with its Left and Top. The right and bottom edges
            ' rebuild the size from the initial size. Example: pressed at X = 98 with width 100,
            ' the mouse at X = 120 gives width 122.
            If prvBlnAjustarTamanio Then
                If prvBlnMouseBordeIzq Then
                    If prvBlnMouseBordeSup Then
                        'viene del superior izquierdo

                        pvCtlControl.Width -= e.X - prvPntInicio.X
                        pvCtlControl.Left += e.X - prvPntInicio.X
                        pvCtlControl.Height -= e.Y - prvPntInicio.Y
                        pvCtlControl.Top += e.Y - prvPntInicio.Y

                    Else

                        If prvBlnMouseBordeInf Then
                            'viene del inferior izquierdo
                            pvCtlControl.Width -= e.X - prvPntInicio.X
                            pvCtlControl.Left += e.X - prvPntInicio.X
                            pvCtlControl.Height = e.Y - prvPntInicio.Y + prvSzeTamanioInicial.Height
                        Else
                            'solo izquiedo
                            pvCtlControl.Width -= e.X - prvPntInicio.X
                            pvCtlControl.Left += e.X - prvPntInicio.X
                        End If

                    End If
                Else
                    If prvBlnMouseBordeDer Then
                        If prvBlnMouseBordeSup Then
                            'viene del superior derecho

                            pvCtlControl.Width = e.X - prvPntInicio.X + prvSzeTamanioInicial.Width
                            pvCtlControl.Height -= e.Y - prvPntInicio.Y
                            pvCtlControl.Top += e.Y - prvPntInicio.Y
                        Else

                            If prvBlnMouseBordeInf Then
                                'viene del inferior derecho
                                pvCtlControl.Width = e.X - prvPntInicio.X + prvSzeTamanioInicial.Width
                                pvCtlControl.Height = e.Y - prvPntInicio.Y + prvSzeTamanioInicial.Height
                            Else
                                ' solo derecho
                                pvCtlControl.Width = e.X - prvPntInicio.X + prvSzeTamanioInicial.Width
                            End If
                        End If
                    Else
                        If prvBlnMouseBordeSup Then
                            pvCtlControl.Height -= e.Y - prvPntInicio.Y
                            pvCtlControl.Top += e.Y - prvPntInicio.Y
                        Else
                            If prvBlnMouseBordeInf Then
                                pvCtlControl.Height = e.Y - prvPntInicio.Y + prvSzeTamanioInicial.Height
                            Else

                                FinAccionMouse(pvCtlControl, Nothing)
                            End If

                        End If

                    End If

                End If
                ' Minimum item size is 50 wide by 40 high, the same limits FinAccionMouse uses
                ' when saving.
                If pvCtlControl.Height < 40 Then pvCtlControl.Height = 40
                If pvCtlControl.Width < 50 Then pvCtlControl.Width = 50
            Else
                If prvBlnMovimiento Then
                    prvBlnMovimientoInterno = Not prvBlnMovimientoInterno

                    If prvBlnMovimientoInterno = False Then
                        ' The new location is the current location plus the mouse offset from the
                        ' press point, clamped to the parent.
                        RevisarLimitesControl(pvCtlControl, New Point(e.X - prvPntInicio.X + pvCtlControl.Left, e.Y - prvPntInicio.Y + pvCtlControl.Top))
                    End If

                End If
            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Ends a drag. If an item was moved or resized, its pixel bounds (clamped to at least 50x40)
    ''' are saved as fractions to its row. DoEdit is raised after a drag or on a right-button
    ''' release. The shared flags are then cleared and the cursor recomputed.
    ''' </summary>
    Private Sub FinAccionMouse(pvCtlControl As Object, e As MouseEventArgs)

        Try
            If Not Modo = pubEnumModo.Disenio Then
                If Not (Modo = pubEnumModo.Mapa Or (Modo = pubEnumModo.Mixto And prvRstDatasourceExt.GetField(pvCtlControl.tag, "f_ind_virtual") = 0)) Then Exit Sub
            End If

            Dim vlocIntAlto As Integer
            Dim vlocIntAncho As Integer

            vlocIntAlto = IIf(pvCtlControl.Size.Height < 40, 40, pvCtlControl.Size.Height)
            vlocIntAncho = IIf(pvCtlControl.Size.Width < 50, 50, pvCtlControl.Size.Width)
            If prvBlnAjustarTamanio Or prvBlnMovimiento Then AjustarValoresDataSource(pvCtlControl.Location.X, pvCtlControl.Location.Y, vlocIntAlto, vlocIntAncho, pvCtlControl.Tag)

            If prvBlnAjustarTamanio Or prvBlnMovimiento Or e.Button = MouseButtons.Right Then RaiseEvent DoEdit(pvCtlControl)

            prvBlnAjustarTamanio = False
            prvBlnMovimiento = False
            pvCtlControl.Capture = False

            CambiarCursorControl(pvCtlControl)


        Catch ex As Exception


        End Try


    End Sub

    ''' <summary>
    ''' Clamps a location so the item stays inside its parent's client area. Right and bottom are
    ''' checked before left and top, so an item larger than the parent is pinned to the left or top.
    ''' Example: a parent 500 wide, an item 100 wide and x = 450 give x = 400.
    ''' </summary>
    Private Sub RevisarLimitesControl(sender As Object, location As Point)

        If sender.IsHandleCreated Then
            Dim x As Integer = location.X
            Dim y As Integer = location.Y
            With sender.Parent.ClientRectangle

                If x > .Right - sender.Width Then
                    x = .Right - sender.Width
                End If

                If y > .Bottom - sender.Height Then
                    y = .Bottom - sender.Height
                End If

                If x < .Left Then
                    x = .Left
                End If

                If y < .Top Then
                    y = .Top
                End If
            End With

            sender.Location = New Point(x, y)
        End If
    End Sub

    ''' <summary>
    ''' Inverse of CalcularPosicionTamanio. The / operator yields a Double, so X 200 on a width of
    ''' 800 is stored as 0.25. Errors are swallowed, leaving the row unchanged.
    ''' </summary>
    Private Sub AjustarValoresDataSource(vIntPosX As Integer, vIntPosY As Integer, vIntAlto As Integer, vIntAncho As Integer, vIntIndiceRecordset As Integer)
        Try
            prvRstDatasourceExt.SetField(vIntIndiceRecordset, "f_posicion_x") = vIntPosX / Width
            prvRstDatasourceExt.SetField(vIntIndiceRecordset, "f_posicion_y") = vIntPosY / Height
            prvRstDatasourceExt.SetField(vIntIndiceRecordset, "f_tam_alto") = vIntAlto / Height
            prvRstDatasourceExt.SetField(vIntIndiceRecordset, "f_tam_ancho") = vIntAncho / Width


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Edge and drag flags start cleared, and double buffering reduces flicker while items are
    ''' dragged over the background.
    ''' </summary>
    Public Sub New()

        InitializeComponent()
        prvBlnMovimiento = False
        prvBlnAjustarTamanio = False
        prvBlnMovimientoInterno = False
        prvPntInicio = Point.Empty
        prvBlnMouseBordeIzq = False
        prvBlnMouseBordeDer = False
        prvBlnMouseBordeSup = False
        prvBlnMouseBordeInf = False

        prvRstDatasourceExt = Nothing

        DoubleBuffered = True
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

    End Sub

    Private Sub ctlMapaMesas_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' DefinicionColumnas is Nothing until Load has run, so column names can only be set after
        ' that.
        DefinicionColumnas = New clsDefinicionColumnas(Me)
    End Sub

    Private Sub pnlContainer_MouseDown(sender As Object, e As MouseEventArgs) Handles pnlContainer.MouseDown
        ' A right click on the empty map area, not on an item, raises RightClick with this control
        ' as sender.
        If e.Button = Windows.Forms.MouseButtons.Right Then RaiseEvent RightClick(Me, e)

    End Sub

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            ' WS_CLIPCHILDREN keeps this window from painting over its child controls, which cuts
            ' flicker behind the items.
            Const WS_CLIPCHILDREN As Integer = &H2000000
            Dim cp As CreateParams
            cp = MyBase.CreateParams
            cp.Style = cp.Style Or WS_CLIPCHILDREN
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Widens or narrows the last pressed item by 5 px and saves its width fraction; only rows with
    ''' f_tipo 1 qualify. The list index doubles as the row index. The 50 px guard is checked before
    ''' the step, so a width of 55 shrinks to 50 and then stops.
    ''' </summary>
    Public Sub CambiarAnchoItem(pvBlnAumenta As Boolean)
        If prvIntPosControlActual < 0 Or prvIntPosControlActual >= prvLstBotones.Count Then Exit Sub

        If prvRstDatasourceExt.GetField(prvIntPosControlActual, "f_tipo") <> prvEnumTipoColumna.colChecked Then Exit Sub

        If prvLstBotones(prvIntPosControlActual).Width <= 50 And Not pvBlnAumenta Then Exit Sub

        prvLstBotones(prvIntPosControlActual).Width += IIf(pvBlnAumenta, 5, -5)

        prvRstDatasourceExt.SetField(prvIntPosControlActual, "f_tam_ancho") = prvLstBotones(prvIntPosControlActual).Width / Me.Width

    End Sub
    ''' <summary>
    ''' Same as CambiarAnchoItem but for height, with a 40 px floor and the fraction taken against
    ''' this control's height.
    ''' </summary>
    Public Sub CambiarAltoItem(pvBlnAumenta As Boolean)
        If prvIntPosControlActual < 0 Or prvIntPosControlActual >= prvLstBotones.Count Then Exit Sub

        If prvRstDatasourceExt.GetField(prvIntPosControlActual, "f_tipo") <> prvEnumTipoColumna.colChecked Then Exit Sub

        If prvLstBotones(prvIntPosControlActual).Height <= 40 And Not pvBlnAumenta Then Exit Sub

        prvLstBotones(prvIntPosControlActual).Height += IIf(pvBlnAumenta, 5, -5)

        prvRstDatasourceExt.SetField(prvIntPosControlActual, "f_tam_alto") = prvLstBotones(prvIntPosControlActual).Height / Me.Height

    End Sub


End Class
