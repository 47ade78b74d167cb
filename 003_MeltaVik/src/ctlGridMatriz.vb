' Lays out ctlItemMatriz items as a paged grid: each item goes into the next cell of a
' TableLayoutPanel, and that panel sits inside a fixed visible area. Paging works by moving the
' panel's Top by one page of rows. Row height comes from dividing the visible area height by the
' visible row count, and that height sets the panel's size as rows are added or removed. Column
' and row counts only take effect while the grid is empty. Load sizes the area through
' LimpiarMatriz, and scroll buttons and key navigation raise ScrollGrid or DevolverFoco for the
' host.
Imports UnoEEGeneral

Public Class ctlGridMatriz

#Region "Eventos"

    ''' <summary>
    ''' Raised by navegacionItems when Left or Up is pressed on the item in the first column and
    ''' first row.
    ''' </summary>
    Public Delegate Sub DevolverFocoEventHandler()
    Event DevolverFoco As DevolverFocoEventHandler 'Evento de retorno de foco

    ''' <summary>
    ''' The direction is 1 from ScrollUP and 0 from ScrollDown, raised before the panel is moved.
    ''' </summary>
    Public Delegate Sub ScrollGridEventHandler(ByVal pvIntDireccion As Int16)
    Event ScrollGrid As ScrollGridEventHandler 'Evento de scroll del grid

#End Region

#Region "Declaraci¢n de Variables"

    Private prvIntVisibilidadCols As Integer
    Private prvIntVisibilidadRows As Integer
    ''' <summary>
    ''' Height in pixels of one item row, taken from the visible area height divided by
    ''' prvIntVisibilidadRows; the panel grows or shrinks by this amount per row.
    ''' </summary>
    Private prvIntAlturaFilas As Integer
    ''' <summary>
    ''' These style fields are only copied onto an item inside agregarItem, so changing them later
    ''' leaves items already added unchanged.
    ''' </summary>
    Private prvClrItemActivo As Color = Color.DimGray
    Private prvClrItemNormal As Color = Me.BackColor
    Private prvClrBorderItem As Color = Color.Black
    Private prvClrLetraItems As Color = Color.White
    Private prvIntItemOrientacion As ctlItemMatriz.ItemOrientacion
    Private prvShtAlineacionIcono As PictureBoxSizeMode
    ''' <summary>
    ''' Insertion cursor: the cell (column, row) where agregarItem places the next item.
    ''' </summary>
    Private prvIntColumnaActiva As Integer
    Private prvIntFilaActiva As Integer
    Private prvFntLetraItems As Font
    Private prvBlnMostrarScroll As Boolean = False
    ''' <summary>
    ''' Scroll row height saved when MostrarScroll hides the row, so it can be restored when the row
    ''' is shown again.
    ''' </summary>
    Private prvSngAlturaScroll As Single
    ''' <summary>
    ''' Visible area height as LimpiarMatriz last set it; used to tell whether the area was resized
    ''' since then.
    ''' </summary>
    Private prvIntAlturaAreaAjustada As Integer

#End Region

#Region "Declaraci¢n de Objetos"

    Public ReadOnly Property pubPnlItems() As MeltaVik.UnoeeTableLayoutPanel
        Get
            Return tblPnlItems
        End Get
    End Property

#End Region

#Region "Declaraci¢n de procedimientos"

    Public Property VisibilidadColumnas() As Integer
        Get
            Return prvIntVisibilidadCols
        End Get
        Set(ByVal Value As Integer)
            ' Columns are rebuilt only if the grid holds no items; otherwise only the stored count
            ' changes.
            prvIntVisibilidadCols = Value
            cambiarConfiguracionVisibilidad()
        End Set
    End Property

    Public Property VisibilidadFilas() As Integer
        Get
            Return prvIntVisibilidadRows
        End Get
        Set(ByVal Value As Integer)
            prvIntVisibilidadRows = Value
            cambiarConfiguracionVisibilidad()
        End Set
    End Property

    Public Property MostrarScroll() As Boolean
        Get
            Return prvBlnMostrarScroll
        End Get
        Set(ByVal Value As Boolean)
            '
            prvBlnMostrarScroll = Value
            '
            If prvBlnMostrarScroll = True Then
                If pnlContenedorGeneral.RowStyles(1).Height = 0 Then pnlContenedorGeneral.RowStyles(1).Height = prvSngAlturaScroll
                tblPnlScroll.Visible = True
            Else
                ' The height is saved only when it is above zero, so hiding the row twice does not
                ' overwrite the saved height with 0.
                If pnlContenedorGeneral.RowStyles(1).Height > 0 Then prvSngAlturaScroll = pnlContenedorGeneral.RowStyles(1).Height
                pnlContenedorGeneral.RowStyles(1).Height = 0
                tblPnlScroll.Visible = False
            End If
        End Set
    End Property

    Public Property ColorItemActivo() As Color
        Get
            Return prvClrItemActivo
        End Get
        Set(ByVal Value As Color)
            prvClrItemActivo = Value
        End Set
    End Property

    Public Property ColorItemNormal() As Color
        Get
            Return prvClrItemNormal
        End Get
        Set(ByVal Value As Color)
            prvClrItemNormal = Value
        End Set
    End Property

    Public Property ColorItemBorder() As Color
        Get
            Return prvClrBorderItem
        End Get
        Set(ByVal Value As Color)
            prvClrBorderItem = Value
        End Set
    End Property

    Public Property ColorLetraItem() As Color
        Get
            Return prvClrLetraItems
        End Get
        Set(ByVal Value As Color)
            prvClrLetraItems = Value
        End Set
    End Property

    Public Property FuenteItems() As Font
        Get
            Return prvFntLetraItems
        End Get
        Set(ByVal Value As Font)
            prvFntLetraItems = Value
        End Set
    End Property

    Public Property AlineacionIconos() As PictureBoxSizeMode
        Get
            Return prvShtAlineacionIcono
        End Get
        Set(ByVal Value As PictureBoxSizeMode)
            prvShtAlineacionIcono = Value
        End Set
    End Property

    Public Property OrientacionItems() As ctlItemMatriz.ItemOrientacion
        Get
            Return prvIntItemOrientacion
        End Get
        Set(ByVal Value As ctlItemMatriz.ItemOrientacion)
            prvIntItemOrientacion = Value
        End Set
    End Property


#End Region

#Region "Implementaci¢n de procedimientos"

    ''' <summary>
    ''' When ScrollUP reports no page above, the button disables itself; Down is always re-enabled
    ''' because moving up leaves content below.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click

        If ScrollUP() = False Then
            btnUp.Enabled = False
        End If

        btnDown.Enabled = True

    End Sub

    ''' <summary>
    ''' Moves the panel down by one page, which is the visible rows times the height of cell (0,0)
    ''' plus twice its top margin. Example: 4 rows with 40 px cells and margin 1 give 4 × 42 = 168
    ''' px. The function returns True while content is still hidden above. When already at the top
    ''' it returns Nothing, which as a Boolean is False.
    ''' </summary>
    Public Function ScrollUP() As Boolean

        If tblPnlItems.Top < 0 Then

            RaiseEvent ScrollGrid(1)

            tblPnlItems.Top = tblPnlItems.Top + (prvIntVisibilidadRows * (tblPnlItems.GetControlFromPosition(0, 0).Height + tblPnlItems.GetControlFromPosition(0, 0).Margin.Top * 2))

            If tblPnlItems.Top < 0 Then
                Return True
            Else
                Return False
            End If
        Else
            Return Nothing
        End If
    End Function

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click

        If ScrollDown() = False Then
            btnDown.Enabled = False
        End If

        btnUp.Enabled = True

    End Sub

    Public Function ScrollDown() As Boolean

        ' Scrolls only while the panel's bottom extends past the visible area.
        If tblPnlItems.Bottom > pnlAreaVisible.Height Then

            RaiseEvent ScrollGrid(0)

            tblPnlItems.Top = tblPnlItems.Top - (prvIntVisibilidadRows * (tblPnlItems.GetControlFromPosition(0, 0).Height + tblPnlItems.GetControlFromPosition(0, 0).Margin.Top * 2))

            ' Reports more pages only if the hidden part is at least 80% of a row. Example: with
            ' 50 px rows, at least 40 px must remain below, so a small leftover counts as the end.
            If tblPnlItems.Bottom > pnlAreaVisible.Height And (tblPnlItems.Bottom - pnlAreaVisible.Height) >= prvIntAlturaFilas * 0.8 Then
                Return True
            Else
                Return False
            End If
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Applies the stored style to the item, wires its key and selection events, and places it at
    ''' the insertion cursor.
    ''' </summary>
    Public Function agregarItem(ByVal pvobjItem As ctlItemMatriz) As Boolean

        'Carga las caracteristicas programadas para el item
        pvobjItem.ColorActivo = prvClrItemActivo
        pvobjItem.ColorNormal = prvClrItemNormal
        pvobjItem.BackColor = prvClrItemNormal
        pvobjItem.ColorBorder = prvClrBorderItem
        pvobjItem.orientacion = prvIntItemOrientacion
        pvobjItem.Fuente = prvFntLetraItems
        pvobjItem.ColorLetra = prvClrLetraItems
        pvobjItem.Margin = New Padding(1)
        pvobjItem.Dock = DockStyle.Fill

        pvobjItem.IconoAlineacion = prvShtAlineacionIcono

        AddHandler pvobjItem.itemKeyfire, AddressOf Me.navegacionItems
        AddHandler pvobjItem.Seleccionado, AddressOf Me.ItemSeleccionado

        'Detecta si se ocupa una nueva fila en la matriz
        If ((tblPnlItems.Controls.Count Mod tblPnlItems.ColumnCount) = 0) And tblPnlItems.Controls.Count > 0 Then

            prvIntColumnaActiva = 0
            prvIntFilaActiva += 1

            tblPnlItems.Height = tblPnlItems.Height + prvIntAlturaFilas

            tblPnlItems.RowStyles.Add(New RowStyle(SizeType.Percent, 100))

            tblPnlItems.RowCount += 1

        End If

        'Agrega el Item en el grid
        tblPnlItems.Controls.Add(pvobjItem, prvIntColumnaActiva, prvIntFilaActiva)
        ' The cursor only advances here; wrapping to a new row happens on the next add.
        prvIntColumnaActiva += 1

        ' Only enables Down once content exceeds the area; nothing here disables it.
        If Me.tblPnlItems.Height > pnlAreaVisible.Height Then
            Me.btnDown.Enabled = True
        End If

        Return True

    End Function

    ''' <summary>
    ''' Resets the grid to one empty row, moves the cursor home, resizes the visible area to a whole
    ''' number of rows and returns to the first page with both scroll buttons off.
    ''' </summary>
    Public Sub LimpiarMatriz()

        tblPnlItems.RowStyles.Clear()
        tblPnlItems.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
        tblPnlItems.RowCount = 1

        tblPnlItems.Controls.Clear()

        prvIntColumnaActiva = 0
        prvIntFilaActiva = 0


        ' The row height is recomputed only if the area changed since the last adjustment.
        ' Example: a 200 px area with 4 rows gives ceil(50) - 2 = 48, and the area becomes 192. A
        ' second call sees 192 unchanged and keeps 48, instead of recomputing 46 and shrinking the
        ' area on every clear.
        If pnlAreaVisible.Height <> prvIntAlturaAreaAjustada Then
            prvIntAlturaFilas = Math.Ceiling(pnlAreaVisible.Height / prvIntVisibilidadRows) - 2
        End If
        tblPnlItems.Height = prvIntAlturaFilas
        pnlAreaVisible.Height = prvIntAlturaFilas * prvIntVisibilidadRows
        prvIntAlturaAreaAjustada = pnlAreaVisible.Height

        btnDown.Enabled = False
        btnUp.Enabled = False
        tblPnlItems.Top = 0

    End Sub

    ''' <summary>
    ''' Rebuilds equal percent columns and rounds the visible area up to whole rows, but only while
    ''' the grid is empty. Example: a 190 px area with 4 rows gives ceil(47.5) = 48 and a 192 px
    ''' area.
    ''' </summary>
    Private Sub cambiarConfiguracionVisibilidad()

        If tblPnlItems.Controls.Count = 0 Then
            tblPnlItems.ColumnCount = prvIntVisibilidadCols

            tblPnlItems.ColumnStyles.Clear()

            For i As Integer = 0 To prvIntVisibilidadCols - 1
                tblPnlItems.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            Next

            prvIntAlturaFilas = (Math.Ceiling(pnlAreaVisible.Height / prvIntVisibilidadRows))
            pnlAreaVisible.Height = prvIntAlturaFilas * prvIntVisibilidadRows
        End If

    End Sub

    ''' <summary>
    ''' Defaults are 3 columns and 4 rows, with row height computed from the designer-set area
    ''' height using the same rounding as cambiarConfiguracionVisibilidad.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        DoubleBuffered = True
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        prvIntVisibilidadCols = 3
        prvIntVisibilidadRows = 4

        prvIntAlturaFilas = (Math.Ceiling(pnlAreaVisible.Height / prvIntVisibilidadRows))
        tblPnlItems.Height = prvIntAlturaFilas
        pnlAreaVisible.Height = prvIntAlturaFilas * prvIntVisibilidadRows

        prvIntItemOrientacion = ctlItemMatriz.ItemOrientacion.OrientacionVertical
        prvIntColumnaActiva = 0
        prvIntFilaActiva = 0
        prvBlnMostrarScroll = False

        FuenteItems = New Font("Verdana", 7)

    End Sub

    ''' <summary>
    ''' The item's location is compared with multiples of the first item's size to find the last
    ''' column, first column and visible row edges.
    ''' </summary>
    Private Sub navegacionItems(ByVal pvUbicacion As Point, ByVal pvkey As Keys)

        Select Case pvkey
            ' Right or Down in the last column pages down when the item sits in the last visible
            ' row, which is its Y plus the panel's negative Top.
            Case Keys.Right, Keys.Down
                If pvUbicacion.X > (tblPnlItems.Controls(0).Width * (prvIntVisibilidadCols - 1)) Then
                    ' No paging happens when Y is past the first item's height times the item
                    ' count.
                    If pvUbicacion.Y > (tblPnlItems.Controls(0).Height * tblPnlItems.Controls.Count) Then
                    Else
                        If (pvUbicacion.Y + tblPnlItems.Top) > (((prvIntVisibilidadRows - 1) * tblPnlItems.Controls(0).Height)) Then
                            btnDown.PerformClick()
                        End If

                    End If
                End If

            ' Left or Up in the first column hands focus back from the top row; from a lower row
            ' it pages up when the item is in the first visible row.
            Case Keys.Left, Keys.Up
                If pvUbicacion.X < tblPnlItems.Controls(0).Width Then
                    If pvUbicacion.Y < tblPnlItems.Controls(0).Height Then
                        RaiseEvent DevolverFoco()
                    Else
                        If (pvUbicacion.Y + tblPnlItems.Top) < (tblPnlItems.Controls(0).Height) Then
                            btnUp.PerformClick()
                        End If
                    End If
                End If
            ' Tab moves focus onward within the grandparent container, starting after the last
            ' item; the combined key value moves focus backward starting from this control.
            Case Keys.Tab, Keys.Back + Keys.Shift + Keys.LButton
                If pvkey = Keys.Tab Then
                    Me.Parent.Parent.SelectNextControl(tblPnlItems.Controls(tblPnlItems.Controls.Count - 1), True, True, True, True)
                ElseIf pvkey = Keys.Back + Keys.Shift + Keys.LButton Then
                    Me.Parent.Parent.SelectNextControl(Me, False, True, True, True)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' EnabledChanged fires on every change made by the scroll methods, so the image and border
    ''' always match the button state.
    ''' </summary>
    Private Sub btnDown_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.EnabledChanged

        If btnDown.Enabled = True Then
            btnDown.BackgroundImage = My.Resources.scrollDown
            btnDown.FlatAppearance.BorderColor = Color.White
        Else
            btnDown.BackgroundImage = My.Resources.scrollDownDis
            btnDown.FlatAppearance.BorderColor = Color.LightGray
        End If

    End Sub

    Private Sub btnUp_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.EnabledChanged

        If btnUp.Enabled = True Then
            btnUp.BackgroundImage = My.Resources.scrollUp
            btnUp.FlatAppearance.BorderColor = Color.White
        Else
            btnUp.BackgroundImage = My.Resources.scrollUpDis
            btnUp.FlatAppearance.BorderColor = Color.LightGray
        End If

    End Sub

    ''' <summary>
    ''' Runs the MostrarScroll setter once, then LimpiarMatriz, so rows are sized against the
    ''' control's loaded dimensions.
    ''' </summary>
    Private Sub ctlGridMatriz_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        btnUp.FlatAppearance.BorderColor = Color.LightGray

        ' The scroll row is shown or collapsed as the property setter does.
        MostrarScroll = prvBlnMostrarScroll

        LimpiarMatriz()

    End Sub

    ''' <summary>
    ''' Returns to the first page without raising ScrollGrid.
    ''' </summary>
    Public Sub IrPrimerPagina()

        tblPnlItems.Top = 0
        btnUp.Enabled = False
        If Me.tblPnlItems.Height > pnlAreaVisible.Height Then Me.btnDown.Enabled = True

    End Sub

    ''' <summary>
    ''' Toggles Visible off and on for the panel, each item and each item's first child to force
    ''' them to redraw at the new size; every item must contain at least one child control.
    ''' </summary>
    Private Sub ctlGridMatriz_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        Me.tblPnlItems.Visible = False
        Me.tblPnlItems.Visible = True

        For i As Int16 = 0 To Me.tblPnlItems.Controls.Count - 1
            Me.tblPnlItems.Controls.Item(i).Visible = False
            Me.tblPnlItems.Controls.Item(i).Visible = True
            Me.tblPnlItems.Controls.Item(i).Controls.Item(0).Visible = False
            Me.tblPnlItems.Controls.Item(i).Controls.Item(0).Visible = True
        Next

    End Sub

    ''' <summary>
    ''' Resets the back colour of every item whose Name differs from the selected one. The CType
    ''' assumes each child of the panel is a ctlItemMatriz.
    ''' </summary>
    Private Sub ItemSeleccionado(ByVal pvCtlObj As ctlItemMatriz)

        For i As Int16 = 0 To Me.tblPnlItems.Controls.Count - 1
            If clsGenerales.GblCadenasIguales(pvCtlObj.Name, Me.tblPnlItems.Controls.Item(i).Name) = False Then
                Me.tblPnlItems.Controls.Item(i).BackColor = CType(Me.tblPnlItems.Controls.Item(i), ctlItemMatriz).ColorNormal
            End If
        Next

    End Sub

    ''' <summary>
    ''' Removes the last item. When the remaining count is a nonzero multiple of ColumnCount, the
    ''' removed item was alone in its row, so that row and its height are dropped. Example: with 3
    ''' columns, going from 4 to 3 items drops row 1. Otherwise the cursor just steps back one
    ''' column, for example from 5 to 4 items moves column 2 to 1. The grid must hold at least one
    ''' item.
    ''' </summary>
    Public Function EliminarUltimoItem() As Boolean

        Me.tblPnlItems.Controls.RemoveAt(Me.tblPnlItems.Controls.Count - 1)

        If (Me.tblPnlItems.Controls.Count Mod tblPnlItems.ColumnCount) = 0 And Me.tblPnlItems.Controls.Count > 0 Then

            Me.prvIntColumnaActiva = tblPnlItems.ColumnCount - 1
            Me.prvIntFilaActiva -= 1

            Me.tblPnlItems.Height = tblPnlItems.Height - prvIntAlturaFilas

            tblPnlItems.RowStyles.RemoveAt(tblPnlItems.RowStyles.Count - 1)

            tblPnlItems.RowCount -= 1
        Else
            prvIntColumnaActiva -= 1
        End If

        ' As in agregarItem, Down is only ever enabled here, never disabled.
        If Me.tblPnlItems.Height > pnlAreaVisible.Height Then Me.btnDown.Enabled = True

    End Function

#End Region

End Class
