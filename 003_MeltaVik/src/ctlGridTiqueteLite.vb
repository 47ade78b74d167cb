''' <summary>
''' Keeps every ticket line as a ctlItemTiquete in one ordered list, but shows only a contiguous
''' slice of that list in the inner table inside the container panel, so the table works as a
''' sliding window. AddFila and AddFilas style each new row from the shared fields (height, colors,
''' fonts, value-column width), hook its events and append it to the list; when the window is full
''' they drop leading rows so the newest rows show. Keyboard navigation, the mouse wheel and
''' moverultimaFila move the window by refilling the table from a computed list index and by
''' shifting the table's Top, with moverHaciaArriba and moverHaciaAbajo aligning the table to the
''' panel edges. The list and the table's row styles, RowCount and Height are kept in step by hand
''' on every add, removal and rebuild. Row key presses and selections are relayed outward as this
''' control's own events.
''' </summary>
Public Class ctlGridTiqueteLite

#Region "clase privada"
    ''' <summary>
    ''' One wheel notch; the MouseWheel handler divides it by e.Delta, so a single notch of 120
    ''' scrolls exactly the system's wheel-scroll line count in rows.
    ''' </summary>
    Private Const prvConsInt_WHEEL_DELTA As Integer = 120

#Region "propiedades y metodos pPrivate"
    ''' <summary>
    ''' Every row ever added, in the order added, including rows not currently placed in the table;
    ''' the table always holds a run of consecutive items from this list.
    ''' </summary>
    Dim _prvLstFilas As List(Of ctlItemTiquete)
    ''' <summary>
    ''' Row height in pixels (50 by default); used for row styles, for growing or shrinking the
    ''' table one row at a time, and for all scroll arithmetic.
    ''' </summary>
    Dim prvintAltoFilas As Integer

    Dim prvColorNormal As Drawing.Color
    Dim prvColorSeleccionado As Drawing.Color
    Dim prvAlineacionItems As ctlItemTiquete.pubEnumTipoAlineacion

    Dim prvFntFuentePrecio As System.Drawing.Font
    Dim prvFntFuenteInform As System.Drawing.Font
    Dim prvFntFuenteDescripcion As System.Drawing.Font
    ''' <summary>
    ''' List index of the row that keyboard navigation last moved to.
    ''' </summary>
    Dim prvIntbookmark As Integer
    Dim prvBlnUltimaFinal As Boolean
    ''' <summary>
    ''' Percentage width of the value column in each row; the row's first column gets the rest, so
    ''' the default of 40 gives 60/40.
    ''' </summary>
    Dim prvIntAnchoColumnaValor As Object
    ''' <summary>
    ''' Format strings used only by AddFilas for Item rows: quantity, unit price and line total.
    ''' </summary>
    Public pubStrFormatoCantidad As String
    Public pubStrformatoUnidad As String
    Public pubStrformatoTotal As String

#Region "Enumeraciones publicas"
    ''' <summary>
    ''' negativo makes AddFila paint the row text red.
    ''' </summary>
    Public Enum pubEnumTipoValor As Short
        positivo
        negativo
    End Enum
    ''' <summary>
    ''' Chooses how AddFilas builds a row's text from the recordset fields.
    ''' </summary>
    Public Enum pubEnumTipoItem As Short
        MedioPago
        Item
    End Enum
#End Region

#Region "Eventos publicos"
    ''' <summary>
    ''' Raised for any row's KeyUp and also when Down or Tab is pressed on the last row, so the host
    ''' can move focus past the grid.
    ''' </summary>
    Public Event KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    ''' <summary>
    ''' ScreenPos is the screen position of the row's top-left corner.
    ''' </summary>
    Public Event Item_Selected(ByVal ScreenPos As Point, ByVal pvObjItem As ctlItemTiquete)
    ''' <summary>
    ''' Not raised when the removal leaves exactly one row, because EliminarItem then clears the
    ''' whole grid.
    ''' </summary>
    Public Event ItemEliminado(ByVal pvItem As ctlItemTiquete)
#End Region

    ''' <summary>
    ''' Applies the current row height to every existing row style, then scrolls back to the last
    ''' row; the rows' own heights and the table height are not changed here.
    ''' </summary>
    Private Sub CambiarAlturaFilas()
        Dim pvIntContCont As Integer
        For pvIntContCont = 0 To tlpItems.RowStyles.Count - 1
            tlpItems.RowStyles(pvIntContCont).Height = Me.prvintAltoFilas
        Next
        moverultimaFila()
    End Sub

#End Region
#End Region

#Region "propiedades y metodos publicos"
    ''' <summary>
    ''' Removes the table's last control and row style, shrinks the table by one row, and drops the
    ''' last list item; the two are the same row when the window shows the end of the list. Any
    ''' exception is caught and ignored.
    ''' </summary>
    Public Sub EliminarUltimaFila()
        Try
            If tlpItems.Controls.Count > 0 Then
                tlpItems.Controls.RemoveAt(tlpItems.Controls.Count - 1)
                tlpItems.RowStyles.RemoveAt(tlpItems.RowStyles.Count - 1)
                tlpItems.RowCount -= 1
                tlpItems.Height -= prvintAltoFilas
                _prvLstFilas.RemoveAt(_prvLstFilas.Count - 1)
                moverultimaFila()
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    Public Sub AddFila(ByVal pvStrDescrip As String, ByVal pvStrInfo As String, ByVal pvStrPrecio As String, ByVal pvGuidItem As Guid, ByVal pvDecValorIng As Decimal, ByVal pvDecValorEgr As Decimal, Optional ByVal pubShtIndValor As pubEnumTipoValor = pubEnumTipoValor.positivo)
        Dim prvObjFila As New ctlItemTiquete
        ' Rows added one at a time carry zero for the four extra values that AddFilas fills from
        ' the recordset.
        prvObjFila.SetValues(pvStrDescrip, pvStrInfo, pvStrPrecio, pvGuidItem, pvDecValorIng, pvDecValorEgr, 0, 0, 0, 0)
        prvObjFila.AlturaFila = prvintAltoFilas
        ' With the default width of 40 this sets the columns to 60 and 40.
        prvObjFila.tplContenedor.ColumnStyles(0).Width = 100 - prvIntAnchoColumnaValor
        prvObjFila.tplContenedor.ColumnStyles(1).Width = prvIntAnchoColumnaValor
        prvObjFila.Alineacion = Me.prvAlineacionItems
        prvObjFila.ColorSeleccion = Me.prvColorSeleccionado
        prvObjFila.ColorNormal = Me.prvColorNormal
        prvObjFila.Dock = DockStyle.Fill
        prvObjFila.Margin = New Padding(0, 0, 0, 0)

        prvObjFila.FuenteDescripcion = prvFntFuenteDescripcion
        prvObjFila.FuenteInformacion = prvFntFuenteInform
        prvObjFila.FuentePrecio = prvFntFuentePrecio

        If pubShtIndValor = pubEnumTipoValor.negativo Then
            prvObjFila.ForeColor = Color.Red
        End If
        ' Navigation keys, key-ups and selection from the row are routed back through this
        ' control.
        AddHandler prvObjFila.TeclaPress, AddressOf navegacionFilas
        AddHandler prvObjFila.KeyUp, AddressOf ctlGridTiquete_KeyUp
        AddHandler prvObjFila.ItemSeleccionado, AddressOf ctlgridTiquete_selItem
        _prvLstFilas.Add(prvObjFila)
        ' True while the rows before this one still fit: with a 300-pixel panel and 50-pixel rows,
        ' the 6th row (5*50=250) is appended, the 7th (6*50=300) takes the else branch.
        If (_prvLstFilas.Count - 1) * prvintAltoFilas < pnlContenedor.Height Then
            If tlpItems.Controls.Count = 0 Then
                tlpItems.Controls.Add(prvObjFila)
                ' The table may already hold a row style from the designer; one is added only when
                ' none exists.
                If tlpItems.RowStyles.Count = 0 Then
                    tlpItems.RowStyles.Add(New RowStyle(SizeType.Absolute, prvintAltoFilas))
                End If
                tlpItems.RowStyles(0).Height = prvintAltoFilas
                tlpItems.Height = AltoFilas
            Else
                tlpItems.RowCount += 1
                tlpItems.RowStyles.Add(New RowStyle(SizeType.Absolute, prvintAltoFilas))
                tlpItems.Controls.Add(prvObjFila)
                tlpItems.Height += AltoFilas
            End If
        Else
            ' Window full: the top row leaves the table, the new row joins at the end, and each
            ' remaining control's child index and row are renumbered 0..n-1 so the cells stay in
            ' list order; row count and height stay the same.
            tlpItems.Controls.RemoveAt(0)
            tlpItems.Controls.Add(prvObjFila)
            For prvIntConta As Integer = 0 To tlpItems.Controls.Count - 1
                tlpItems.Controls.SetChildIndex(tlpItems.Controls(prvIntConta), prvIntConta)
                tlpItems.SetRow(tlpItems.Controls(prvIntConta), prvIntConta)
            Next
        End If
        ' Pulls the table up so its overflowing bottom row lines up with the panel's bottom.
        If tlpItems.Bottom > pnlContenedor.Height Then moverHaciaArriba()
        prvObjFila = Nothing
    End Sub

    ''' <summary>
    ''' Reads the recordset from its current position to EOF, adding one row per record to the list;
    ''' RecordCount decides how many leading records are kept out of the table.
    ''' </summary>
    Public Sub AddFilas(ByVal pvRecFilas As UnoEEDatos.clsRecordset, ByVal pvStrColDescrip As String, ByVal pvStrColPrecio As String, ByVal pvStrColIngreso As String, ByVal pvStrColEgreso As String, ByVal pvStrColGUID As String, Optional ByVal pvStrColCant1 As String = "", Optional ByVal pvStrColCant2 As String = "", Optional ByVal pvStrColDesc As String = "", Optional ByVal pvStrColImp As String = "", Optional ByVal pvStrColDecim As String = "", Optional ByVal pvTipoItem As pubEnumTipoItem = pubEnumTipoItem.MedioPago)

        Dim pvIntCantidadFilas As Integer = 0
        ' Rows that fit the panel, rounded by CInt: 320/50 gives 6, 330/50 gives 7.
        Dim pvIntMaxCantidadFilas As Integer = CInt(Me.pnlContenedor.Height / Me.prvintAltoFilas)
        ' Leading records kept only in the list. With 10 records and room for 6, records whose
        ' AbsolutePosition (from 1) is 4 or less are not put on screen.
        pvIntCantidadFilas = pvRecFilas.RecordCount() - pvIntMaxCantidadFilas
        If pvIntCantidadFilas < 0 Then pvIntCantidadFilas = 0
        Me.tlpItems.SuspendLayout()
        ' All new records fit the window. If they exceed the free slots, the table is rebuilt from
        ' the tail of the existing list: with room for 6, 5 rows in the list and 3 records, the
        ' start index is 5-(6-3)-1 = 1, so list rows 1 to 4 are re-added before the 3 new ones.
        If pvIntCantidadFilas = 0 Then
            If pvRecFilas.RecordCount() > (pvIntMaxCantidadFilas - Me.tlpItems.Controls.Count) Then
                Dim pvIntInicioLista As Integer = _prvLstFilas.Count - (pvIntMaxCantidadFilas - pvRecFilas.RecordCount)
                pvIntInicioLista = pvIntInicioLista - 1
                Me.tlpItems.RowCount = 0
                Me.tlpItems.RowStyles.Clear()
                Me.tlpItems.Controls.Clear()
                For x As Integer = pvIntInicioLista To _prvLstFilas.Count - 1
                    If tlpItems.Controls.Count = 0 Then
                        tlpItems.Controls.Add(_prvLstFilas(x))
                        tlpItems.RowStyles.Add(New RowStyle(SizeType.Absolute, prvintAltoFilas))
                        tlpItems.Height = AltoFilas
                        tlpItems.RowCount = 1
                    Else
                        tlpItems.RowCount += 1
                        tlpItems.RowStyles.Add(New RowStyle(SizeType.Absolute, prvintAltoFilas))
                        tlpItems.Controls.Add(_prvLstFilas(x))
                        tlpItems.Height += AltoFilas
                    End If
                Next
            End If
        Else
            ' More records than fit: the table is emptied, and only records past the leading ones
            ' are placed in it below.
            Me.tlpItems.Controls.Clear()
            Me.tlpItems.RowStyles.Clear()
            Me.tlpItems.RowCount = 0
            Me.tlpItems.Height = 0
        End If
        Do While Not (pvRecFilas.EOF())
            Dim prvObjFila As New ctlItemTiquete
            ' Item rows show the description, a "quantity x unit price" line and the formatted
            ' total, and carry both quantities, discount and tax as extra values.
            If pvTipoItem = pubEnumTipoItem.Item Then
                ' When the pvStrColDecim value is above zero, a point and zeros are appended to the
                ' quantity format; a pvStrColDecim of 2 gives ".00".
                Dim pvStrDecimales As String = IIf(pvRecFilas.Fields(pvStrColDecim).Value > 0, "." & StrDup(pvRecFilas.Fields(pvStrColDecim).Value, "0"), "")
                ' The ten leading spaces indent the quantity inside the info text.
                Dim pvStrCantidadComplete As String = "          " & UnoEEGeneral.clsGenerales.GblFormat(pvRecFilas.Fields(pvStrColCant1).Value, Me.pubStrFormatoCantidad & pvStrDecimales)
                Dim pvStrPrecio As String = pvStrCantidadComplete & " x " & UnoEEGeneral.clsGenerales.GblFormat(pvRecFilas.Fields(pvStrColPrecio).Value, Me.pubStrformatoUnidad)
                prvObjFila.SetValues(pvRecFilas.Fields(pvStrColDescrip).Value, pvStrPrecio, UnoEEGeneral.clsGenerales.GblFormat(pvRecFilas.Fields(pvStrColIngreso).Value, Me.pubStrformatoTotal), CType(pvRecFilas.Fields(pvStrColGUID).Value, Guid), pvRecFilas.Fields(pvStrColIngreso).Value, 0, pvRecFilas.Fields(pvStrColCant1).Value, pvRecFilas.Fields(pvStrColCant2).Value, pvRecFilas.Fields(pvStrColDesc).Value, pvRecFilas.Fields(pvStrColImp).Value)
            Else
                ' Payment rows leave the description empty, show the field's description as info
                ' text and the amount as a currency label, and carry both income and outgoing
                ' values.
                prvObjFila.SetValues("", pvRecFilas.Fields(pvStrColDescrip).Value, UnoEEGeneral.clsGenerales.GblFormatearLabelMoneda(pvRecFilas.Fields(pvStrColIngreso).Value, "###.###.###,00"), CType(pvRecFilas.Fields(pvStrColGUID).Value, Guid), pvRecFilas.Fields(pvStrColIngreso).Value, pvRecFilas.Fields(pvStrColEgreso).Value)
            End If
            prvObjFila.AlturaFila = prvintAltoFilas
            prvObjFila.tplContenedor.ColumnStyles(0).Width = 100 - prvIntAnchoColumnaValor
            prvObjFila.tplContenedor.ColumnStyles(1).Width = prvIntAnchoColumnaValor
            prvObjFila.Alineacion = Me.prvAlineacionItems
            prvObjFila.ColorSeleccion = Me.prvColorSeleccionado
            prvObjFila.ColorNormal = Me.prvColorNormal
            prvObjFila.Dock = DockStyle.Fill
            prvObjFila.Margin = New Padding(0, 0, 0, 0)

            prvObjFila.FuenteDescripcion = prvFntFuenteDescripcion
            prvObjFila.FuenteInformacion = prvFntFuenteInform
            prvObjFila.FuentePrecio = prvFntFuentePrecio

            AddHandler prvObjFila.TeclaPress, AddressOf navegacionFilas
            AddHandler prvObjFila.KeyUp, AddressOf ctlGridTiquete_KeyUp
            AddHandler prvObjFila.ItemSeleccionado, AddressOf ctlgridTiquete_selItem
            _prvLstFilas.Add(prvObjFila)
            ' Every record goes to the list, but only those whose 1-based position is past the
            ' leading count are placed in the table.
            If Not (pvRecFilas.AbsolutePosition <= pvIntCantidadFilas) Then
                If tlpItems.Controls.Count = 0 Then
                    If tlpItems.RowStyles.Count = 0 Then tlpItems.RowStyles.Add(New RowStyle(SizeType.Absolute, prvintAltoFilas))
                    tlpItems.Controls.Add(prvObjFila)
                    tlpItems.RowStyles(0).Height = prvintAltoFilas
                    tlpItems.Height = AltoFilas
                    tlpItems.RowCount = 1
                Else

                    tlpItems.RowCount += 1
                    tlpItems.RowStyles.Add(New RowStyle(SizeType.Absolute, prvintAltoFilas))
                    tlpItems.Controls.Add(prvObjFila)
                    tlpItems.Height += AltoFilas
                End If
            End If
            pvRecFilas.MoveNext()
            prvObjFila = Nothing
        Loop
        tlpItems.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Converts the row's own origin to screen coordinates so the host can position something next
    ''' to it.
    ''' </summary>
    Private Sub ctlgridTiquete_selItem(ByVal pvObjItem As ctlItemTiquete)
        RaiseEvent Item_Selected(pvObjItem.PointToScreen(New Point(0, 0)), pvObjItem)
    End Sub

    ''' <summary>
    ''' pvPtUbicacion.Y is the row's position inside the table; adding the table's Top gives its
    ''' position inside the panel, which decides whether the window must shift or swap rows.
    ''' </summary>
    Private Sub navegacionFilas(ByVal pvPtUbicacion As Point, ByVal pvKeyTecla As System.Windows.Forms.Keys, ByVal pvItemTiquete As ctlItemTiquete)
        Dim pvIntY As Integer
        Dim pvIntIndice As Integer = _prvLstFilas.IndexOf(pvItemTiquete)
        If pvKeyTecla = Keys.Down Or pvKeyTecla = Keys.Tab Then
            ' Space from the row's top to the panel's bottom; below two row heights the next row
            ' is not fully visible.
            pvIntY = pnlContenedor.Height - (pvPtUbicacion.Y + tlpItems.Top)
            If pvIntIndice = _prvLstFilas.Count - 1 Then
                RaiseEvent KeyUp(Me, New System.Windows.Forms.KeyEventArgs(pvKeyTecla))
            Else
                If pvIntY < prvintAltoFilas * 2 Then
                    If pvIntY > prvintAltoFilas Or pvIntY < prvintAltoFilas Then
                        ' Shifts the table up so the next row's bottom meets the panel's bottom:
                        ' with 50-pixel rows and Y=70, the table moves up 30.
                        tlpItems.Top = tlpItems.Top - ((prvintAltoFilas * 2) - pvIntY)
                    ElseIf pvIntY = prvintAltoFilas Then
                        Dim pvIntContadorItems As Integer
                        tlpItems.Controls.RemoveAt(0)
                        For pvIntContadorItems = 0 To tlpItems.Controls.Count - 1
                            tlpItems.SetRow(tlpItems.Controls(pvIntContadorItems), pvIntContadorItems)
                        Next
                        tlpItems.Controls.Add(_prvLstFilas(pvIntIndice + 1))
                        tlpItems.Controls.SetChildIndex(_prvLstFilas(pvIntIndice + 1), tlpItems.Controls.Count - 1)
                        tlpItems.Controls(tlpItems.Controls.Count - 1).Select()
                        tlpItems.SetRow(tlpItems.Controls(tlpItems.Controls.Count - 1), tlpItems.RowCount - 1)
                    End If
                    prvIntbookmark = pvIntIndice + 1
                End If
            End If
        ElseIf pvKeyTecla = Keys.Up Or pvKeyTecla = (Keys.Tab Or Keys.Shift) Then
            tlpItems.SuspendLayout()
            ' Row's top inside the panel; below one row height the previous row is hidden or cut
            ' off above the panel.
            pvIntY = pvPtUbicacion.Y + tlpItems.Top
            ' The first list row has nothing above it, so nothing happens.
            If pvIntIndice = 0 Then
            ElseIf pvIntY < prvintAltoFilas Then
                'el item esta siendo cortado
                If pvIntY = 0 Then
                    tlpItems.Controls.RemoveAt(tlpItems.Controls.Count - 1)
                    For pvIntContadorItems As Integer = tlpItems.Controls.Count - 1 To 0 Step -1
                        tlpItems.SetRow(tlpItems.Controls(pvIntContadorItems), pvIntContadorItems + 1)
                    Next
                    tlpItems.Controls.Add(_prvLstFilas(pvIntIndice - 1), 0, 0)
                    tlpItems.Controls.SetChildIndex(_prvLstFilas(pvIntIndice - 1), 0)
                    _prvLstFilas(pvIntIndice - 1).Select()
                    tlpItems.SetRow(_prvLstFilas(pvIntIndice - 1), 0)
                Else
                    ' Moves the table down so the previous row's top reaches 0: with Y=20 and
                    ' 50-pixel rows the table drops 30.
                    tlpItems.Top = tlpItems.Top + (prvintAltoFilas - pvIntY)
                End If
                prvIntbookmark = pvIntIndice - 1
            End If
            tlpItems.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' Relays a row's KeyUp with this control as sender.
    ''' </summary>
    Private Sub ctlGridTiquete_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        RaiseEvent KeyUp(Me, e)
    End Sub

    ''' <summary>
    ''' Shifts the table up by one row minus the panel's leftover pixels: a 320-pixel panel with
    ''' 50-pixel rows leaves 20, so the table rises 30 and a 350-pixel table ends at 320; with a
    ''' 300-pixel panel it rises a full 50.
    ''' </summary>
    Friend Sub moverHaciaArriba()
        If tlpItems.Bottom > pnlContenedor.Height Then
            tlpItems.Top = tlpItems.Top - (prvintAltoFilas - (pnlContenedor.Height Mod prvintAltoFilas))
        End If
    End Sub

    ''' <summary>
    ''' Undoes any upward shift so the first shown row starts at the panel's top.
    ''' </summary>
    Friend Sub moverHaciaAbajo()
        If tlpItems.Top < 0 Then tlpItems.Top = 0
    End Sub

    ''' <summary>
    ''' Keeps the inner panel and table painted in the control's background color.
    ''' </summary>
    Private Sub ctlGridTiquete_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged
        tlpItems.BackColor = Me.BackColor
        pnlContenedor.BackColor = Me.BackColor
    End Sub

#Region "propiedades expuestas al diseñador"

    ''' <summary>
    ''' Accepted range is 10 to 90 inclusive; other values throw. Read only when a row is created,
    ''' so existing rows keep their widths.
    ''' </summary>
    Public Property AnchoColumnaValor() As Single
        Get
            Return prvIntAnchoColumnaValor
        End Get
        Set(ByVal value As Single)
            If value > 90 Or value < 10 Then
                Throw New Exception("El valor de ancho debe ser entre 10 y 90 %")
            Else
                prvIntAnchoColumnaValor = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Setting resizes the existing row styles at once through CambiarAlturaFilas.
    ''' </summary>
    Public Property AltoFilas() As Integer
        Get
            Return prvintAltoFilas
        End Get
        Set(ByVal value As Integer)
            prvintAltoFilas = value
            CambiarAlturaFilas()
        End Set
    End Property

    ''' <summary>
    ''' Counts all rows in the list, not just the ones shown.
    ''' </summary>
    Public ReadOnly Property FilasCant() As Integer
        Get
            Return _prvLstFilas.Count
        End Get
    End Property

    ''' <summary>
    ''' Like the selection color, alignment and font properties below, read only when AddFila or
    ''' AddFilas creates a row, so changing it does not restyle existing rows.
    ''' </summary>
    Public Property ColorNormal() As Drawing.Color
        Get
            Return prvColorNormal
        End Get
        Set(ByVal value As Drawing.Color)
            prvColorNormal = value
        End Set
    End Property

    Public Property ColorSeleccionado() As Drawing.Color
        Get
            Return prvColorSeleccionado
        End Get
        Set(ByVal value As Drawing.Color)
            prvColorSeleccionado = value
        End Set
    End Property

    Public Property AlineacionItems() As ctlItemTiquete.pubEnumTipoAlineacion
        Get
            Return prvAlineacionItems
        End Get
        Set(ByVal value As ctlItemTiquete.pubEnumTipoAlineacion)
            prvAlineacionItems = value
        End Set
    End Property

    Public Property FuenteDescripcion() As Font
        Get
            Return Me.prvFntFuenteDescripcion
        End Get
        Set(ByVal value As Font)
            Me.prvFntFuenteDescripcion = value
        End Set
    End Property
    Public Property FuenteInformacion() As Font
        Get
            Return Me.prvFntFuenteInform
        End Get
        Set(ByVal value As Font)
            Me.prvFntFuenteInform = value
        End Set
    End Property

    Public Property FuentePrecio() As Font
        Get
            Return Me.prvFntFuentePrecio
        End Get
        Set(ByVal value As Font)
            Me.prvFntFuentePrecio = value
        End Set
    End Property

#End Region

#Region "properties publicos"
    ''' <summary>
    ''' Indexes the full list, shown or not; returns Nothing when the grid is empty, while an
    ''' out-of-range index on a non-empty list still throws.
    ''' </summary>
    Default Public ReadOnly Property Fila(ByVal pvIntIndex As Integer) As ctlItemTiquete
        Get
            If _prvLstFilas.Count > 0 Then
                Return _prvLstFilas(pvIntIndex)
            Else
                Return Nothing
            End If
        End Get
    End Property
#End Region

#End Region

#Region "constructores"
    Public Sub New()
        Me.InitializeComponent()
        ' Double buffering reduces flicker while the table is rebuilt and shifted.
        Me.DoubleBuffered = True
        _prvLstFilas = New List(Of ctlItemTiquete)
        prvintAltoFilas = 50
        prvColorNormal = Color.Gray
        prvColorSeleccionado = Color.LightGray
        prvAlineacionItems = ctlItemTiquete.pubEnumTipoAlineacion.DescripcionCompleta
        ' All three fonts start as the control's font at construction time.
        prvFntFuentePrecio = Me.Font
        prvFntFuenteInform = Me.Font
        prvFntFuenteDescripcion = Me.Font
        prvIntAnchoColumnaValor = 40
        prvIntbookmark = 0
    End Sub
#End Region

#Region "eventos"

    ''' <summary>
    ''' Scrolls to the end, then selects the second-to-last list row when the table holds more than
    ''' one control.
    ''' </summary>
    Public Sub moverPenultimaFila()

        Call moverultimaFila()
        If tlpItems.Controls.Count > 1 Then
            _prvLstFilas.Item(_prvLstFilas.Count - 2).Select()
        End If
    End Sub

    ''' <summary>
    ''' If the last list row is in the table, it is selected and the table is raised until its
    ''' bottom is visible; otherwise the table is refilled with the last RowCount list rows.
    ''' </summary>
    Public Sub moverultimaFila()
        If tlpItems.Controls.Count = 0 Then Exit Sub
        If Not (tlpItems.Controls.IndexOf(_prvLstFilas(_prvLstFilas.Count - 1)) = -1) Then
            _prvLstFilas(_prvLstFilas.Count - 1).Select()
            ' Space from the last row's top to the panel's bottom: a row starting 270 pixels down
            ' a 300-pixel panel gives 30, so the table rises 20.
            Dim pvIntposY As Integer = pnlContenedor.Height - (_prvLstFilas(_prvLstFilas.Count - 1).Location.Y + tlpItems.Top)
            If pvIntposY < prvintAltoFilas Then tlpItems.Top = tlpItems.Top - (prvintAltoFilas - pvIntposY)
        Else
            tlpItems.SuspendLayout()
            moverHaciaArriba()
            tlpItems.Controls.Clear()
            ' Starts one before the window and is incremented before each use: with 10 rows and 6
            ' table rows it places list rows 4 to 9.
            Dim pvIntContador As Integer = _prvLstFilas.Count - 1 - tlpItems.RowCount
            For prvIntcontador2 As Integer = 0 To tlpItems.RowCount - 1
                pvIntContador += 1
                tlpItems.Controls.Add(_prvLstFilas(pvIntContador))
                tlpItems.Controls.SetChildIndex(_prvLstFilas(pvIntContador), prvIntcontador2)
                tlpItems.SetRow(_prvLstFilas(pvIntContador), prvIntcontador2)
            Next
            tlpItems.Controls(tlpItems.Controls.Count - 1).Select()
            tlpItems.ResumeLayout()
        End If
    End Sub


    ''' <summary>
    ''' The list index minus the table index gives the list index of the first row shown, used below
    ''' to refill the table in the same place.
    ''' </summary>
    Public Sub EliminarItem(ByVal pvItem As ctlItemTiquete)

        Dim pvIntIndexItem As Integer = _prvLstFilas.IndexOf(pvItem)
        Dim pvIntIndexControl As Integer = tlpItems.Controls.IndexOf(pvItem)
        Dim pvIntIndexAux As Integer = pvIntIndexItem - pvIntIndexControl

        _prvLstFilas.Remove(pvItem)
        ' When only one row would remain, the whole grid is cleared, that row included.
        If _prvLstFilas.Count = 1 Then
            _prvLstFilas.Clear()
            tlpItems.RowStyles.Clear()
            tlpItems.Controls.Clear()
            tlpItems.Height = 0
        Else
            tlpItems.Controls.Clear()
            ' The table shrinks by one row only when fewer rows remain than it holds: a 300-pixel
            ' table of 50-pixel rows holds 6, so 5 remaining rows remove the deleted row's style.
            If _prvLstFilas.Count < System.Math.Floor(tlpItems.Height / prvintAltoFilas) Then
                tlpItems.RowStyles.RemoveAt(pvIntIndexControl)
                tlpItems.RowCount -= 1
                tlpItems.Height -= prvintAltoFilas
            End If
            ' Refills from the first shown row onward, stopping early at the end of the list.
            For i As Integer = 0 To tlpItems.RowCount - 1
                If Not (pvIntIndexAux < _prvLstFilas.Count) Then Exit For
                tlpItems.Controls.Add(_prvLstFilas(pvIntIndexAux))
                tlpItems.Controls.SetChildIndex(_prvLstFilas(pvIntIndexAux), i)
                tlpItems.SetRow(_prvLstFilas(pvIntIndexAux), i)
                pvIntIndexAux += 1
            Next
            RaiseEvent ItemEliminado(pvItem)
        End If

    End Sub

    Private Sub ctlGridTiqueteListe_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        ' Nothing to scroll when every row fits the panel.
        If tlpItems.Height < pnlContenedor.Height Then Exit Sub
        ' Rows per wheel event: one notch (Delta 120) with 3 scroll lines gives 3; a Delta of 240
        ' gives 1.5, which CInt rounds to 2.
        Dim prvIntFilasScroll As Integer = Math.Abs(CInt((prvConsInt_WHEEL_DELTA / e.Delta) * My.Computer.Mouse.WheelScrollLines))
        Dim pvIntIndexItem As Integer
        Dim pvInicioLista As Integer
        ' Negative Delta is the wheel turned toward the user, which scrolls down.
        If e.Delta < 0 Then
            'scroll hacia abajo
            pvIntIndexItem = _prvLstFilas.IndexOf(tlpItems.Controls(tlpItems.Controls.Count - 1))
            If pvIntIndexItem = _prvLstFilas.Count - 1 Then Exit Sub
            ' Never scrolls past the last list row.
            If _prvLstFilas.Count - 1 - pvIntIndexItem < prvIntFilasScroll Then prvIntFilasScroll = _prvLstFilas.Count - 1 - pvIntIndexItem
            tlpItems.SuspendLayout()
            moverHaciaArriba()
            tlpItems.Controls.Clear()
            ' The new window ends scroll rows after the last shown row; the index is incremented
            ' before use, so with the last shown row at 5, 3 rows of scroll and 6 table rows, list
            ' rows 3 to 8 are placed.
            pvInicioLista = pvIntIndexItem + prvIntFilasScroll - tlpItems.RowCount
            For i As Integer = 0 To tlpItems.RowCount - 1
                pvInicioLista += 1
                tlpItems.Controls.Add(_prvLstFilas(pvInicioLista))
                tlpItems.Controls.SetChildIndex(_prvLstFilas(pvInicioLista), i)
                tlpItems.SetRow(_prvLstFilas(pvInicioLista), i)
            Next
            tlpItems.Controls(tlpItems.Controls.Count - 1).Select()
            tlpItems.ResumeLayout()
        Else
            pvIntIndexItem = _prvLstFilas.IndexOf(tlpItems.Controls(0))
            If pvIntIndexItem = 0 Then Exit Sub
            ' Never scrolls above the first list row.
            If pvIntIndexItem < prvIntFilasScroll Then prvIntFilasScroll = pvIntIndexItem
            ' With the first shown row at 4 and 3 rows of scroll, the window restarts at list row
            ' 1.
            pvInicioLista = pvIntIndexItem - prvIntFilasScroll
            tlpItems.SuspendLayout()
            moverHaciaAbajo()
            tlpItems.Controls.Clear()
            For i As Integer = 0 To tlpItems.RowCount - 1
                tlpItems.Controls.Add(_prvLstFilas(pvInicioLista))
                tlpItems.Controls.SetChildIndex(_prvLstFilas(pvInicioLista), i)
                tlpItems.SetRow(_prvLstFilas(pvInicioLista), i)
                pvInicioLista += 1
            Next
            tlpItems.Controls(0).Select()
            tlpItems.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' Empties both the list and the table, leaving no row styles and zero height.
    ''' </summary>
    Public Sub LimpiarGrid()
        _prvLstFilas.Clear()
        tlpItems.Controls.Clear()
        tlpItems.RowCount = 0
        tlpItems.RowStyles.Clear()
        tlpItems.Height = 0
    End Sub

#End Region


End Class
