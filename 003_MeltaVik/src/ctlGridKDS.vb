' Renders one kitchen display ticket as a user control with three parts: a header with timer,
' order and step labels, a grid of order lines, and a footer with table, waiter and locator.
' AsignarTamano must run before pubIntNroRegistros is set, because the height calculation uses the
' size and row height it stores. Both must run before InicializarControl, which applies
' pubIntAlturaGrid as the control height, rewrites line descriptions, paints the first color state
' and starts the timer. Each tick reruns EvaluaTiempoComanda, which compares elapsed time with the
' suggested finish time to pick a color and marks lines whose preparation has started. Clicks and
' double clicks on any part are reported through events carrying pubGuidDoctoKDS.
Imports UnoEEDatos
Imports UnoEEGeneral
Imports UnoEEGeneral.clsGenerales
Public Class ctlGridKDS
  ''' <summary>
  ''' Raised on a double click on any part of the ticket, with pubGuidDoctoKDS identifying the
  ''' document.
  ''' </summary>
  Public Event TerminarTiquete(pvGuidDoctoKDS As System.Guid)
  ''' <summary>
  ''' Raised on a single click on any part of the ticket; this control always passes True as the
  ''' flag.
  ''' </summary>
  Public Event TiqueteSeleccionado(pvGuidDoctoKDS As System.Guid, pvBlnIndClic As Boolean)
  ''' <summary>
  ''' Start of preparation; elapsed time is measured from here, and the timer does nothing until Now
  ''' reaches it.
  ''' </summary>
  Public pubDtmTiempoInicio As Date
  Public pubDtmTiempoFin As Date
  ''' <summary>
  ''' Target finish time; every color state is defined as an offset before or after it.
  ''' </summary>
  Public pubDtmTiempoSugerido As Date
  Public pubShtIndRecall As Short
  ''' <summary>
  ''' Holds a pubEnumTipoTiquete value that decides which header and footer parts AjustesGrid hides
  ''' and which edges SeleccionarTiquete pads.
  ''' </summary>
  Public pubShtIndTipoTiquete As Short
  Public pubIntTiempoSugerido As Integer
  ''' <summary>
  ''' Last color state applied, as a prvEnumEstadoPreparacion value, so alert states are repainted
  ''' only when they change.
  ''' </summary>
  Public pubShtIndEstadoPreparacion As Short
  ''' <summary>
  ''' When 2, elapsed time is frozen at pubDtmTiempoFin minus pubDtmTiempoInicio instead of running
  ''' against the clock.
  ''' </summary>
  Public pubShtIndEstadoComanda As Short
  ''' <summary>
  ''' Seconds before pubDtmTiempoSugerido at which the ticket turns to the alert color.
  ''' </summary>
  Public pubIntTiempoAlerta As Integer
  ''' <summary>
  ''' Seconds after pubDtmTiempoSugerido during which the post-final color is shown before the
  ''' overdue color.
  ''' </summary>
  Public pubIntTiempoAlertaPostFinal As Integer
  ''' <summary>
  ''' Computed ticket height in pixels; calcularTamano sets it and AjustesGrid applies it as the
  ''' control height.
  ''' </summary>
  Public pubIntAlturaGrid As Integer
  ''' <summary>
  ''' Width from which calcularTamano derives the description column width.
  ''' </summary>
  Public pubIntAnchoGrid As Integer
  Private prvInNroRegistros As Integer
  Public pubStrMesero As String
  Public pubStrNroComanda As String
  Public pubStrIdNroDocto As String
  Public pubStrMesa As String
  Public pubStrPaso As String
  ''' <summary>
  ''' Zero means no locator; it changes which footer labels are shown and whether the footer
  ''' shrinks.
  ''' </summary>
  Public pubIntLocalizador As Integer
  Private prvRstInfoComanda As clsRecordset
  Private prvIntTiempoAvance As Integer
  Private prvObjInicio As System.TimeSpan
  Private pubStrIdComanda As String
  Private pubShtNroTiquete As Short
  Private prvShtTkSeleccionado As Short
  ''' <summary>
  ''' Elapsed time from the last evaluation; AsignarImagenPreparacion also reads it.
  ''' </summary>
  Private prvObjTiempoTranscurrido As System.TimeSpan
  Private prvObjTiempoAlerta As System.TimeSpan
  Private prvObjTiempoAlertaPostFinal As System.TimeSpan
  ''' <summary>
  ''' Default heights that AsignarTamano overwrites; the header or footer may later be cut to 60
  ''' percent when step or locator data is absent.
  ''' </summary>
  Public prvIntAlturaHeader As Int32 = 90
  Public prvIntAlturaFooter As Int32 = 90
  ''' <summary>
  ''' Guards calcultarAlturaFooter so the 60 percent reduction happens once per AsignarTamano call,
  ''' not on every height recalculation.
  ''' </summary>
  Private prvBlnAlturaFooterCalculada As Boolean
  Private prvIntAlturaFila As Int32
  Public pubGuidDoctoKDS As System.Guid
  ''' <summary>
  ''' Selection colors for the grid with and without focus; ModificarEstadoControl sets both to the
  ''' current state color.
  ''' </summary>
  Private prvClrSelectionBackColorGotFocus As Color = Color.White
  Private prvClrSelectionBackColorLostFOcus As Color
  Public pubShtIndCancelado As Short
  Private prvShtIndSize As pubEnumSize
  Public pubStrFormatoCompraVenta As String
  Public pubStrSimboloMoneda As String
  Public pubStrFormatoValorTiquete As String
  Public Enum pubEnumTipoTiquete
    Ninguno
    Encabezado
    Pie
    Todos
  End Enum
  Public Enum pubEnumSize
    Normal
    Mediano
    Grande
  End Enum
  Private Enum prvEnumPaneles
    Header
    LineaSup
    Centro
    LineaInf
    Footer
  End Enum
  Public Enum pubEnumEstado
    invisible = 0
    proceso = 1
    soloLectura = 2
    cerrado = 9
  End Enum
  ''' <summary>
  ''' Stored as Short in pubShtIndEstadoPreparacion and passed to ModificarEstadoControl; 0 is
  ''' Preparacion, the value InicializarControl resets to.
  ''' </summary>
  Private Enum prvEnumEstadoPreparacion
    Preparacion
    AlertaAmarilla
    AlertaPostFinal
    AlertaRoja
    AlertaCancelado
    RecupSinTiempo
  End Enum
  ''' <summary>
  ''' Text colors for modifier and addition lines, applied in the CellFormatting handler.
  ''' </summary>
  Public Enum pubEnumColorAdicionesModif
    Negro
    Rojo
    Verde
    Azul
  End Enum
  Private prvShtColorModificadores As pubEnumColorAdicionesModif
  Private prvShtColorAdiciones As pubEnumColorAdicionesModif
  ''' <summary>
  ''' The constructor gives defaults to three of these, and InicializarControl replaces any that are
  ''' passed as a non-empty Color.
  ''' </summary>
  Private prvClrAlertar As Color
  Private prvClrAlertaPostFinal As Color
  Private prvClrTiempoCumplido As Color
  Private prvClrRecupSinTiemp As Color
  Public ReadOnly Property pubIntAlturaFila As Integer
    Get
      Return prvIntAlturaFila
    End Get
  End Property
  ''' <summary>
  ''' Reads and writes the grid's DataSourceExt directly; AjustarValoresRst,
  ''' AsignarImagenPreparacion and the CellFormatting handler all walk this same recordset.
  ''' </summary>
  Public Property pubRstInfoComanda As UnoEEDatos.clsRecordset
    Get
      Return Me.grdComanda.DataSourceExt
    End Get
    Set(value As UnoEEDatos.clsRecordset)
      Me.grdComanda.DataSourceExt = value
    End Set
  End Property
  ''' <summary>
  ''' Setting the count triggers a full height recalculation and then captures the current control
  ''' width; calcularTamano does not use the count itself, it walks the grid rows.
  ''' </summary>
  Public Property pubIntNroRegistros As Integer
    Get
      Return prvInNroRegistros
    End Get
    Set(value As Integer)
      prvInNroRegistros = value
      pubIntAlturaGrid = calcularTamano()
      pubIntAnchoGrid = Me.Width
    End Set
  End Property
  ''' <summary>
  ''' Estimates ticket height by measuring each description in the current size's font and wrapping
  ''' it to the description column width. Example at Normal with pubIntAnchoGrid 320: the column is
  ''' 290 px, and a 600 px description needs Ceiling(600 / 290) = 3 lines, adding 3 times
  ''' prvIntAlturaFila. Header, footer and a 25 px margin are added last. Any exception makes the
  ''' function return 0.
  ''' </summary>
  Public Function calcularTamano() As Integer
    Try
      Dim liAnchoColDesc As Integer
      Dim liAlturaDescri As Integer
      Dim liNroFilas As Integer
      Dim oFont As Font = Nothing

      ' Shrinks the footer first so the total below uses the final footer height.
      calcultarAlturaFooter()

      pubIntAlturaGrid = 0
      Select Case prvShtIndSize
        Case pubEnumSize.Normal
          liAnchoColDesc = pubIntAnchoGrid - 30
          oFont = New Font("Segoe UI", 11.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Case pubEnumSize.Mediano
          liAnchoColDesc = pubIntAnchoGrid - 45
          oFont = New Font("Segoe UI", 17.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Case pubEnumSize.Grande
          liAnchoColDesc = pubIntAnchoGrid - 50
          oFont = New Font("Segoe UI", 22.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
      End Select
      ' Measures the text of column 1 as it is at call time, with line breaks turned into spaces
      ' so the description is treated as one wrapped run.
      For i As Int16 = 0 To Me.grdComanda.Rows.Count - 1
        Try
          liAlturaDescri = CInt(Me.CreateGraphics.MeasureString(CStr(Me.grdComanda.Rows(i).Cells(1).Value).Replace(vbCrLf, " "), oFont).Width)
        Catch ex As Exception
          ' A value that cannot be measured counts as exactly one column width, which is one line.
          liAlturaDescri = liAnchoColDesc
        End Try
        ' An empty description measures 0 wide and so adds no height.
        liNroFilas = Math.Ceiling(CDbl(liAlturaDescri / liAnchoColDesc))
        If liNroFilas > 1 Then
          pubIntAlturaGrid += liNroFilas * prvIntAlturaFila
        Else
          pubIntAlturaGrid += liNroFilas * prvIntAlturaFila
        End If
      Next

      pubIntAlturaGrid += prvIntAlturaHeader + prvIntAlturaFooter + 25
      Return pubIntAlturaGrid
    Catch ex As Exception

    End Try
  End Function
  ''' <summary>
  ''' Reduces the footer to 60 percent when the locator is zero, or when there is a locator but no
  ''' table; only a ticket with both keeps the full footer. At Mediano, 90 becomes 54.
  ''' </summary>
  Private Sub calcultarAlturaFooter()
    Try
      If prvBlnAlturaFooterCalculada Then Exit Sub
      prvBlnAlturaFooterCalculada = True
      If (pubIntLocalizador = 0 And GblEsBlanco(pubStrMesa)) Or (pubIntLocalizador = 0 And Not GblEsBlanco(pubStrMesa)) Then
        prvIntAlturaFooter = prvIntAlturaFooter * 0.6
      ElseIf pubIntLocalizador > 0 And GblEsBlanco(pubStrMesa) Then
        prvIntAlturaFooter = prvIntAlturaFooter * 0.6
      End If

    Catch ex As Exception

    End Try
  End Sub


  ''' <summary>
  ''' Grid columns come from the designer, so automatic column generation is off; the size defaults
  ''' to Normal, and default colors are set for the alert, overdue and post-final states.
  ''' </summary>
  Public Sub New()
    InitializeComponent()

    Me.grdComanda.AutoGenerateColumns = False
    Me.prvShtIndSize = pubEnumSize.Normal
    prvClrAlertar = Color.FromArgb(253, 239, 113)
    prvClrTiempoCumplido = Color.FromArgb(255, 94, 94)
    prvClrAlertaPostFinal = Color.FromArgb(253, 239, 113)

  End Sub
  ''' <summary>
  ''' Sets header, footer and text row heights for the chosen size, and clears the footer flag so
  ''' the next calcularTamano reduces the freshly reset footer again. The row height is the measured
  ''' height of a short sample string in the font calcularTamano wraps with.
  ''' </summary>
  Public Sub AsignarTamano(pvShtIndSize As pubEnumSize)
    prvShtIndSize = pvShtIndSize
    prvBlnAlturaFooterCalculada = False

    Select Case prvShtIndSize
      Case pubEnumSize.Normal
        prvIntAlturaHeader = 60
        prvIntAlturaFooter = 60
        prvIntAlturaFila = Me.CreateGraphics.MeasureString("TEX", New Font("Segoe UI", 11.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))).Height
      Case pubEnumSize.Mediano
        prvIntAlturaHeader = 90
        prvIntAlturaFooter = 90
        prvIntAlturaFila = Me.CreateGraphics.MeasureString("TEX", New Font("Segoe UI", 17.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))).Height
      Case pubEnumSize.Grande
        prvIntAlturaHeader = 120
        prvIntAlturaFooter = 120
        prvIntAlturaFila = Me.CreateGraphics.MeasureString("TEX", New Font("Segoe UI", 22.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))).Height
    End Select

  End Sub
  ''' <summary>
  ''' Applies the fixed layout for the current size, overrides the width with pvIntAnchoGrid, stores
  ''' colors, fills labels, formats lines and runs a first evaluation before starting the timer. Any
  ''' exception is swallowed, leaving the control partly set up, possibly with the timer not
  ''' started.
  ''' </summary>
  Public Sub InicializarControl(pvIntAnchoGrid As Integer, pvShtClrAdiciones As pubEnumColorAdicionesModif, pvShtClrModificadores As pubEnumColorAdicionesModif, pvClrAlerta As Color, pvClrAlertarPostFinal As Color, pvClrTiempoCumplido As Color, pvClrRecupSinTiemp As Color)
    Try
      Me.SuspendLayout()
      prvShtColorModificadores = pvShtClrModificadores
      prvShtColorAdiciones = pvShtClrAdiciones

      ' Each size sets pixel positions and fonts for header, footer, separators and grid; the
      ' fonts match those used by calcularTamano and AsignarTamano for the same size.
      Select Case prvShtIndSize
        Case pubEnumSize.Normal
          'footer
          Me.tlpContenedor.RowStyles(0).Height = 65
          Me.tlpContenedor.RowStyles(4).Height = 65
          Me.tlpContenedor.Size = New System.Drawing.Size(320, 280)
          Me.pnlLineaSup.Location = New System.Drawing.Point(10, 65)
          Me.pnlLineaSup.Size = New System.Drawing.Size(300, 1)
          Me.pnlHeader.Size = New System.Drawing.Size(320, 65)
          'Paso o servicio
          Me.lblPasos.Font = New Font("Segoe UI", 12.75, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblPasos.Location = New System.Drawing.Point(215, 30)
          Me.lblPasos.Size = New System.Drawing.Size(106, 23)
          Me.lblDocto.Font = New Font("Segoe UI", 12.75, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblDocto.Location = New System.Drawing.Point(8, 30)
          Me.lblDocto.Size = New System.Drawing.Size(68, 23)
          Me.lblComanda.Font = New Font("Segoe UI", 12.75, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblComanda.Size = New System.Drawing.Size(68, 23)

          'Timer
          Me.lblTimer.Font = New Font("Segoe UI", 13.5, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblTimer.Location = New System.Drawing.Point(215, 5)
          Me.lblTimer.Size = New System.Drawing.Size(80, 25)

          Me.pnlFooter.Location = New System.Drawing.Point(0, 215)
          Me.pnlFooter.Size = New System.Drawing.Size(320, 65)

          'Label Mesa
          Me.lblLocalizador.Font = New Font("Segoe UI", 13.5)
          Me.lblLocalizador.Location = New System.Drawing.Point(15, 32)
          Me.lblLocalizador.Size = New System.Drawing.Size(105, 25)
          Me.lblMesa.Font = New Font("Segoe UI", 13.5, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblMesa.Size = New System.Drawing.Size(69, 25)
          Me.lblMesero.Font = New Font("Segoe UI", 13.5, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblMesero.Location = New System.Drawing.Point(220, 7)
          Me.lblMesero.Size = New System.Drawing.Size(71, 25)

          'grid comanda 
          Me.grdComanda.Location = New System.Drawing.Point(0, 66)
          Me.grdComanda.Size = New System.Drawing.Size(320, 148)

          Me.pnlLineaInf.Location = New System.Drawing.Point(10, 214)
          Me.pnlLineaInf.Size = New System.Drawing.Size(300, 1)
          Me.f_semaforo.FillWeight = 25
          Me.f_semaforo.MinimumWidth = 25
          Me.f_semaforo.Width = 25
          Me.f_descripcion.DefaultCellStyle.Font = New Font("Segoe UI", 11.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

          Me.Size = New System.Drawing.Size(320, 280)
        Case pubEnumSize.Mediano
          'footer
          Me.tlpContenedor.RowStyles(0).Height = 80
          Me.tlpContenedor.RowStyles(4).Height = 80
          Me.tlpContenedor.Size = New System.Drawing.Size(400, 360)
          Me.pnlLineaSup.Location = New System.Drawing.Point(10, 80)
          Me.pnlLineaSup.Size = New System.Drawing.Size(380, 1)
          Me.pnlHeader.Size = New System.Drawing.Size(400, 80)
          Me.lblPasos.Font = New Font("Segoe UI", 17.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblPasos.Location = New System.Drawing.Point(250, 40)
          Me.lblDocto.Location = New System.Drawing.Point(8, 40)
          Me.lblPasos.Size = New System.Drawing.Size(144, 31)
          Me.lblComanda.Font = New Font("Segoe UI", 17.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblComanda.Size = New System.Drawing.Size(91, 31)
          Me.lblDocto.Font = New Font("Segoe UI", 17.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblDocto.Size = New System.Drawing.Size(91, 31)


          Me.lblTimer.Font = New Font("Segoe UI", 18, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblTimer.Location = New System.Drawing.Point(250, 5)
          Me.lblTimer.Size = New System.Drawing.Size(103, 32)


          Me.pnlFooter.Location = New System.Drawing.Point(0, 280)
          Me.pnlFooter.Size = New System.Drawing.Size(400, 80)

          Me.lblLocalizador.Font = New Font("Segoe UI", 17.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblLocalizador.Location = New System.Drawing.Point(15, 40)
          Me.lblLocalizador.Size = New System.Drawing.Size(135, 31)
          Me.lblMesa.Font = New Font("Segoe UI", 17.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblMesa.Size = New System.Drawing.Size(87, 31)
          Me.lblMesero.Font = New Font("Segoe UI", 17.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblMesero.Location = New System.Drawing.Point(240, 7)
          Me.lblMesero.Size = New System.Drawing.Size(90, 31)

          'grid comanda
          Me.grdComanda.Location = New System.Drawing.Point(0, 81)
          Me.grdComanda.Size = New System.Drawing.Size(400, 198)



          Me.pnlLineaInf.Location = New System.Drawing.Point(10, 279)
          Me.pnlLineaInf.Size = New System.Drawing.Size(380, 1)
          Me.f_semaforo.FillWeight = 30
          Me.f_semaforo.MinimumWidth = 30
          Me.f_semaforo.Width = 30
          Me.f_descripcion.DefaultCellStyle.Font = New Font("Segoe UI", 17.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.Size = New System.Drawing.Size(400, 360)

        Case pubEnumSize.Grande
          'footer
          Me.tlpContenedor.RowStyles(0).Height = 95
          Me.tlpContenedor.RowStyles(4).Height = 95
          Me.tlpContenedor.Size = New System.Drawing.Size(500, 450)
          Me.pnlLineaSup.Location = New System.Drawing.Point(10, 95)
          Me.pnlLineaSup.Size = New System.Drawing.Size(475, 1)
          Me.pnlHeader.Size = New System.Drawing.Size(500, 95)
          Me.lblPasos.Font = New Font("Segoe UI", 22.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblPasos.Location = New System.Drawing.Point(280, 50)
          Me.lblDocto.Location = New System.Drawing.Point(8, 50)
          Me.lblPasos.Size = New System.Drawing.Size(194, 41)
          Me.lblComanda.Font = New Font("Segoe UI", 22.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblComanda.Size = New System.Drawing.Size(121, 41)
          Me.lblDocto.Font = New Font("Segoe UI", 22.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblDocto.Size = New System.Drawing.Size(121, 41)

          Me.lblTimer.Font = New Font("Segoe UI", 23, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblTimer.Location = New System.Drawing.Point(280, 5)
          Me.lblTimer.Size = New System.Drawing.Size(131, 41)


          Me.pnlFooter.Location = New System.Drawing.Point(0, 360)
          Me.pnlFooter.Size = New System.Drawing.Size(500, 100)

          Me.lblLocalizador.Font = New Font("Segoe UI", 22.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblLocalizador.Location = New System.Drawing.Point(15, 50)
          Me.lblLocalizador.Size = New System.Drawing.Size(172, 41)
          Me.lblMesa.Font = New Font("Segoe UI", 22.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblMesa.Size = New System.Drawing.Size(126, 41)
          Me.lblMesero.Font = New Font("Segoe UI", 22.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.lblMesero.Location = New System.Drawing.Point(260, 7)
          Me.lblMesero.Size = New System.Drawing.Size(112, 41)

          'grid comanda
          Me.grdComanda.Location = New System.Drawing.Point(0, 99)
          Me.grdComanda.Size = New System.Drawing.Size(500, 247)


          Me.pnlLineaInf.Location = New System.Drawing.Point(10, 360)
          Me.pnlLineaInf.Size = New System.Drawing.Size(475, 1)
          Me.f_semaforo.FillWeight = 40
          Me.f_semaforo.MinimumWidth = 40
          Me.f_semaforo.Width = 40
          Me.f_descripcion.DefaultCellStyle.Font = New Font("Segoe UI", 22.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
          Me.Size = New System.Drawing.Size(500, 450)

      End Select

      ' The caller's width replaces the width set above; AjustesGrid sets the height later.
      Me.Width = pvIntAnchoGrid
      Me.grdComanda.Width = pvIntAnchoGrid

      ' Comparing with Nothing compares against Color.Empty, so passing Color.Empty keeps the
      ' default. The recovered-without-time color has no default and stays empty unless passed.
      If pvClrAlerta <> Nothing Then
        prvClrAlertar = pvClrAlerta
      End If

      If pvClrAlertarPostFinal <> Nothing Then
        prvClrAlertaPostFinal = pvClrAlertarPostFinal
      End If
      If pvClrTiempoCumplido <> Nothing Then
        prvClrTiempoCumplido = pvClrTiempoCumplido
      End If
      If pvClrRecupSinTiemp <> Nothing Then
        prvClrRecupSinTiemp = pvClrRecupSinTiemp
      End If

      ' A cancelled ticket gets a bold timer shifted 20 px left.
      If pubShtIndCancelado <> 0 Then
        lblTimer.Left = lblTimer.Left - 20
        lblTimer.Font = New Font(lblTimer.Font, FontStyle.Bold)
      End If

      ' Without a step, the step label is hidden and the header row shrinks to 60 percent.
      ' pubIntAlturaGrid is corrected by the difference: at Normal, 60 becomes 36, removing 24 px.
      If GblEsBlanco(pubStrPaso) Then
        lblPasos.Visible = False
        pubIntAlturaGrid -= prvIntAlturaHeader
        prvIntAlturaHeader = Int(prvIntAlturaHeader * 0.6)
        Me.tlpContenedor.RowStyles(0).Height = prvIntAlturaHeader
        pubIntAlturaGrid += prvIntAlturaHeader
      End If

      ' With no locator, the locator label is hidden. With a locator but no table, the table label
      ' is hidden and the locator takes its place. In both cases the footer row uses
      ' prvIntAlturaFooter, which calcularTamano may already have reduced.
      If (pubIntLocalizador = 0 And pubStrMesa = String.Empty) Or (pubIntLocalizador = 0 And pubStrMesa <> String.Empty) Then
        lblLocalizador.Visible = False
        tlpContenedor.RowStyles(4).Height = prvIntAlturaFooter
      ElseIf pubIntLocalizador > 0 And GblEsBlanco(pubStrMesa) Then
        lblMesa.Visible = False
        lblLocalizador.Location = lblMesa.Location
        tlpContenedor.RowStyles(4).Height = prvIntAlturaFooter
      End If

      lblMesa.Text = pubStrMesa
      lblMesero.Text = pubStrMesero
      lblComanda.Text = pubStrNroComanda
      lblDocto.Text = pubStrIdNroDocto

      ' The step label takes the document label's original spot. Then either the document label is
      ' hidden when blank, or it moves onto the order number's spot and the order number is
      ' hidden, so only one identifier shows.
      lblPasos.Location = lblDocto.Location
      lblPasos.Anchor = AnchorStyles.Left + AnchorStyles.Top

      If GblEsBlanco(lblDocto.Text) Then
        lblDocto.Visible = False
      Else
        lblDocto.Location = lblComanda.Location
        lblComanda.Visible = False
      End If

      lblPasos.Text = pubStrPaso
      lblLocalizador.Text = CStr("Localizador: " & pubIntLocalizador)

      ' AjustesGrid applies pubIntAlturaGrid, so it runs after the header correction above.
      ' AjustarValoresRst rewrites descriptions in place and should run only once per loaded
      ' recordset.
      AjustesGrid()
      AjustarValoresRst()

      prvObjInicio = pubDtmTiempoInicio.TimeOfDay

      ' Thresholds are converted to TimeSpan once; resetting the state to 0 (Preparacion) makes
      ' the first evaluation paint any alert state.
      prvObjTiempoAlerta = TimeSpan.FromSeconds(pubIntTiempoAlerta)
      prvObjTiempoAlertaPostFinal = TimeSpan.FromSeconds(pubIntTiempoAlertaPostFinal)
      pubShtIndEstadoPreparacion = 0
      EvaluaTiempoComanda()
      Me.ResumeLayout()

      ' The timer starts only after the first evaluation, so colors are already correct before the
      ' first tick.
      Me.tmrTiempo.Start()
    Catch ex As Exception

    End Try
  End Sub
  Private Sub AjustesGrid()
    Try
      Try
        Me.Height = pubIntAlturaGrid
        Select Case pubShtIndTipoTiquete
          Case pubEnumTipoTiquete.Ninguno
            pnlLineaSup.Visible = True
            pnlLineaInf.Visible = True
          Case pubEnumTipoTiquete.Encabezado
            lblMesero.Visible = False
            lblMesa.Visible = False
            lblLocalizador.Visible = False
            pnlFooter.BackgroundImage = My.Resources.footer_cmd_kds
            pnlLineaInf.Visible = False
            pnlLineaSup.Visible = True
          Case pubEnumTipoTiquete.Todos
            lblTimer.Visible = False
            lblComanda.Visible = False
            lblDocto.Visible = False
            lblPasos.Visible = False
            pnlHeader.BackgroundImage = My.Resources.header_cmd_kds
            pnlLineaSup.Visible = False
            lblMesero.Visible = False
            lblMesa.Visible = False
            lblLocalizador.Visible = False
            pnlFooter.BackgroundImage = My.Resources.footer_cmd_kds
            pnlLineaInf.Visible = False
          Case pubEnumTipoTiquete.Pie
            lblTimer.Visible = False
            lblComanda.Visible = False
            lblDocto.Visible = False
            lblPasos.Visible = False
            pnlHeader.BackgroundImage = My.Resources.header_cmd_kds
            pnlLineaSup.Visible = False
            pnlLineaInf.Visible = True
        End Select

      Catch ex As Exception

      End Try
    Finally
    End Try

  End Sub
  Private Sub tmrTiempo_Tick(sender As Object, e As System.EventArgs) Handles tmrTiempo.Tick
    ' No evaluation runs before the start time, so a ticket starting in the future keeps its
    ' initial look.
    If Now >= pubDtmTiempoInicio Then
      EvaluaTiempoComanda()
    End If

  End Sub
  ''' <summary>
  ''' Picks the color state from where start plus elapsed (Now, or the finish time) falls around the
  ''' suggested time. Example with alert 120 s, post-final 60 s and suggested 12:10:00: up to
  ''' 12:07:59 is Preparacion, 12:08:00 on is the alert color, 12:10:00 through 12:11:00 is
  ''' post-final, and later is overdue. Cancelled is checked first, then finished with a recovery
  ''' color.
  ''' </summary>
  Public Sub EvaluaTiempoComanda()
    Try


      If pubShtIndEstadoComanda = 2 Then
        prvObjTiempoTranscurrido = pubDtmTiempoFin.Subtract(pubDtmTiempoInicio)
      Else
        prvObjTiempoTranscurrido = Now.Subtract(pubDtmTiempoInicio)
      End If


      ' Cancelled and finished-with-recovery-color skip the stored state, so they are repainted on
      ' every call.
      If pubShtIndCancelado <> 0 Then
        lblTimer.Text = "CANCELADO"
        ModificarEstadoControl(prvEnumEstadoPreparacion.AlertaCancelado)
      ElseIf pubShtIndEstadoComanda = 2 And prvClrRecupSinTiemp <> Nothing Then
        ModificarEstadoControl(prvEnumEstadoPreparacion.RecupSinTiempo)
      Else
        If pubDtmTiempoInicio.Add(prvObjTiempoTranscurrido) >= pubDtmTiempoSugerido Then
          If pubDtmTiempoInicio.Add(prvObjTiempoTranscurrido) <= pubDtmTiempoSugerido.Add(prvObjTiempoAlertaPostFinal) Then
            ' Alert states are applied only on change; Preparacion below has no such check and
            ' repaints on every tick.
            If pubShtIndEstadoPreparacion <> prvEnumEstadoPreparacion.AlertaPostFinal Then
              pubShtIndEstadoPreparacion = prvEnumEstadoPreparacion.AlertaPostFinal
              ModificarEstadoControl(prvEnumEstadoPreparacion.AlertaPostFinal)
            End If
          Else
            If pubShtIndEstadoPreparacion <> prvEnumEstadoPreparacion.AlertaRoja Then
              pubShtIndEstadoPreparacion = prvEnumEstadoPreparacion.AlertaRoja
              ModificarEstadoControl(prvEnumEstadoPreparacion.AlertaRoja)
            End If
          End If
        Else
          If pubDtmTiempoInicio.Add(prvObjTiempoTranscurrido) >= pubDtmTiempoSugerido.Subtract(prvObjTiempoAlerta) Then
            If pubShtIndEstadoPreparacion <> prvEnumEstadoPreparacion.AlertaAmarilla Then
              pubShtIndEstadoPreparacion = prvEnumEstadoPreparacion.AlertaAmarilla
              ModificarEstadoControl(prvEnumEstadoPreparacion.AlertaAmarilla)
            End If
          Else
            ModificarEstadoControl(prvEnumEstadoPreparacion.Preparacion)
          End If
        End If
      End If

      ' Shows the hours, minutes and seconds components of elapsed time. Zero or negative elapsed
      ' time leaves the text unchanged, and CANCELADO stays only when the cancel flag is exactly
      ' 1.
      If prvObjTiempoTranscurrido.CompareTo(TimeSpan.Zero) > 0 And pubShtIndCancelado <> 1 Then
        lblTimer.Text = CStr(prvObjTiempoTranscurrido.Hours.ToString.PadLeft(2, "0"c) & ":" & prvObjTiempoTranscurrido.Minutes.ToString.PadLeft(2, "0"c) & ":" & prvObjTiempoTranscurrido.Seconds.ToString.PadLeft(2, "0"c))
      End If
      ' Runs after elapsed time is updated so line icons use the same point in time as the colors.
      AsignarImagenPreparacion()
    Catch ex As Exception

    End Try

  End Sub
  ''' <summary>
  ''' Paints every part of the ticket with one state color. The grid selection color is set to the
  ''' lost-focus value here, and grdComanda_GotFocus switches it to the focus value; in every state
  ''' both equal the state color.
  ''' </summary>
  Private Sub ModificarEstadoControl(pvShtEstadoPreparacion As Short)
    Dim lclrColor As Color
    Select Case pvShtEstadoPreparacion
      Case prvEnumEstadoPreparacion.Preparacion
        lclrColor = Color.White
        prvClrSelectionBackColorGotFocus = Color.White
        prvClrSelectionBackColorLostFOcus = Color.White
      Case prvEnumEstadoPreparacion.AlertaAmarilla
        lclrColor = prvClrAlertar
        prvClrSelectionBackColorGotFocus = prvClrAlertar
        prvClrSelectionBackColorLostFOcus = prvClrAlertar
        prvClrSelectionBackColorGotFocus = prvClrAlertar
      Case prvEnumEstadoPreparacion.AlertaPostFinal
        lclrColor = prvClrAlertaPostFinal
        prvClrSelectionBackColorGotFocus = prvClrAlertaPostFinal
        prvClrSelectionBackColorLostFOcus = prvClrAlertaPostFinal
      Case prvEnumEstadoPreparacion.AlertaRoja
        lclrColor = prvClrTiempoCumplido
        prvClrSelectionBackColorGotFocus = prvClrTiempoCumplido
        prvClrSelectionBackColorLostFOcus = prvClrTiempoCumplido
      Case prvEnumEstadoPreparacion.AlertaCancelado
        lclrColor = Color.DimGray
        prvClrSelectionBackColorLostFOcus = Color.DimGray
        prvClrSelectionBackColorGotFocus = Color.DimGray
        prvClrSelectionBackColorLostFOcus = Color.DimGray
      Case prvEnumEstadoPreparacion.RecupSinTiempo
        lclrColor = prvClrRecupSinTiemp
        prvClrSelectionBackColorGotFocus = prvClrRecupSinTiemp
        prvClrSelectionBackColorLostFOcus = prvClrRecupSinTiemp
    End Select

    Me.grdComanda.BackgroundColor = lclrColor
    grdComanda.RowsDefaultCellStyle.BackColor = lclrColor

    grdComanda.DefaultCellStyle.SelectionBackColor = prvClrSelectionBackColorLostFOcus
    Me.pnlHeader.BackColor = lclrColor
    Me.pnlFooter.BackColor = lclrColor
    Me.lblComanda.BackColor = lclrColor
    Me.lblDocto.BackColor = lclrColor
    Me.lblMesa.BackColor = lclrColor
    Me.lblMesero.BackColor = lclrColor
    Me.lblLocalizador.BackColor = lclrColor
    Me.lblTimer.BackColor = lclrColor
    Me.lblPasos.BackColor = lclrColor
    Me.tlpContenedor.BackColor = lclrColor
  End Sub

  ''' <summary>
  ''' Double clicking any part raises the finish event. In Windows Forms a Click normally comes
  ''' first, so the host also receives a selection.
  ''' </summary>
  Private Sub control_DoubleClick(sender As Object, e As System.EventArgs) Handles grdComanda.DoubleClick, lblTimer.DoubleClick, pnlHeader.DoubleClick, pnlFooter.DoubleClick, lblMesa.DoubleClick, lblDocto.DoubleClick, tlpContenedor.DoubleClick, lblComanda.DoubleClick, lblMesero.DoubleClick, lblPasos.DoubleClick, lblLocalizador.DoubleClick, Me.DoubleClick
    RaiseEvent TerminarTiquete(pubGuidDoctoKDS)
  End Sub
  ''' <summary>
  ''' Rewrites f_descripcion in each record. Line type 3 is indented 2 spaces when f_decimales_um is
  ''' 1, otherwise 4. For item types 3 and 4 the text gets Sin for a negative quantity, Con up to 1,
  ''' or Extra followed by X and the formatted quantity above 1. Other lines get the quantity, three
  ''' spaces and the description. Running it again adds a second prefix.
  ''' </summary>
  Public Sub AjustarValoresRst()
    Dim lstrValor As String = String.Empty
    Dim lstrMas As String = String.Empty
    Try

      grdComanda.DataSourceExt.MoveFirst()
      Do Until grdComanda.DataSourceExt.EOF
        If grdComanda.DataSourceExt.Fields("f_tipo_linea").Value = 3 Then 'servicios
          If grdComanda.DataSourceExt.Fields("f_decimales_um").Value = 1 Then
            lstrMas = New String(" "c, 2)
          Else
            lstrMas = New String(" "c, 4)
          End If
          lstrValor = lstrMas
          If grdComanda.DataSourceExt.Fields("f_tipo_item").Value = 3 Or grdComanda.DataSourceExt.Fields("f_tipo_item").Value = 4 Then
            If grdComanda.DataSourceExt.Fields("f_cantidad").Value < 0 Then
              lstrValor = lstrValor & "Sin " & grdComanda.DataSourceExt.Fields("f_descripcion").Value
            ElseIf grdComanda.DataSourceExt.Fields("f_cantidad").Value <= 1 Then
              lstrValor = lstrValor & "Con " & grdComanda.DataSourceExt.Fields("f_descripcion").Value
            ElseIf grdComanda.DataSourceExt.Fields("f_cantidad").Value > 1 Then
              lstrValor = lstrValor & "Extra " & grdComanda.DataSourceExt.Fields("f_descripcion").Value & " X " & GblFormat(grdComanda.DataSourceExt.Fields("f_cantidad").Value, "###,###,###,##0")
            End If
          Else
            lstrValor = lstrMas & grdComanda.DataSourceExt.Fields("f_descripcion").Value
          End If

          grdComanda.DataSourceExt.Fields("f_descripcion").Value = lstrValor

        Else
          ' The format pattern gains one # decimal place per f_decimales_um: with 2 it is
          ' ###,###,###,##0.##, and with 0 it has no decimal part.
          grdComanda.DataSourceExt.Fields("f_descripcion").Value = _
              GblFormat(grdComanda.DataSourceExt.Fields("f_cantidad").Value, "###,###,###,##0" _
              & IIf(grdComanda.DataSourceExt.Fields("f_decimales_um").Value > 0, "." & StrDup(CInt(grdComanda.DataSourceExt.Fields("f_decimales_um").Value), "#"), "")) _
              & "   " & grdComanda.DataSourceExt.Fields("f_descripcion").Value
        End If

        grdComanda.DataSourceExt.MoveNext()
      Loop
      ' Leaves the cursor on the first record for the other code that walks the same recordset.
      grdComanda.DataSourceExt.MoveFirst()


    Catch ex As Exception

    End Try
  End Sub

  Private Sub grdComanda_GotFocus(sender As Object, e As System.EventArgs) Handles grdComanda.GotFocus
    grdComanda.DefaultCellStyle.SelectionBackColor = prvClrSelectionBackColorGotFocus
  End Sub

  Private Sub control_Click(sender As Object, e As System.EventArgs) Handles grdComanda.Click, tlpContenedor.Click, pnlHeader.Click, lblTimer.Click, lblMesa.Click, lblDocto.Click, lblMesero.Click, lblComanda.Click, lblPasos.Click, lblLocalizador.Click, pnlFooter.Click, Me.Click
    RaiseEvent TiqueteSeleccionado(pubGuidDoctoKDS, True)
  End Sub

  Public Sub SeleccionarTiquete(pvShtSeleccionar As Short)
    If pvShtSeleccionar = 1 Then
      Select Case pubShtIndTipoTiquete
        Case pubEnumTipoTiquete.Ninguno
          Me.Padding = New System.Windows.Forms.Padding(4)
        Case pubEnumTipoTiquete.Encabezado
          Me.Padding = New System.Windows.Forms.Padding(4, 4, 4, 0)
        Case pubEnumTipoTiquete.Todos
          Me.Padding = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Case pubEnumTipoTiquete.Pie
          Me.Padding = New System.Windows.Forms.Padding(4, 0, 4, 4)
      End Select

    Else
      Me.Padding = New System.Windows.Forms.Padding(0)
    End If

    ' Update and Refresh repaint at once instead of waiting for the next paint message.
    Me.Update()
    Me.Refresh()

  End Sub

  ''' <summary>
  ''' Stretching makes the header and footer images fill their panels; line icons are set once here,
  ''' before the first tick.
  ''' </summary>
  Private Sub ctlGridKDS_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    pnlHeader.BackgroundImageLayout = ImageLayout.Stretch
    pnlFooter.BackgroundImageLayout = ImageLayout.Stretch
    AsignarImagenPreparacion()
  End Sub

  ''' <summary>
  ''' Walks the recordset with a parallel counter used as the grid row index, so record order must
  ''' match row order. A line gets the cooking icon once start plus elapsed reaches its
  ''' f_ts_inicio_prepa, and nothing here removes the icon.
  ''' </summary>
  Private Sub AsignarImagenPreparacion()
    Dim lintDesp As Integer = 0
    Try
      grdComanda.SuspendLayout()
      grdComanda.DataSourceExt.MoveFirst()
      Do Until grdComanda.DataSourceExt.EOF
        If pubDtmTiempoInicio.Add(prvObjTiempoTranscurrido) >= grdComanda.DataSourceExt.Fields("f_ts_inicio_prepa").Value Then
          Dim limgIconoAux As Image = My.Resources.cooking_on
          grdComanda.Rows.Item(lintDesp).Cells.Item("f_semaforo").Value = limgIconoAux
        End If
        lintDesp = lintDesp + 1
        grdComanda.DataSourceExt.MoveNext()
      Loop
      grdComanda.DataSourceExt.MoveFirst()
      grdComanda.ResumeLayout()
    Catch ex As Exception

    End Try
  End Sub
  ''' <summary>
  ''' Colors each row by its record: item type 3 on a line type other than 0 uses the modifier
  ''' color, and item type 4 uses the addition color. The row style is rewritten on every formatting
  ''' call, and cells whose value is DBNull are skipped.
  ''' </summary>
  Private Sub DataGridView1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles grdComanda.CellFormatting

    Try

      If IsDBNull(e.Value) Then
        Return
      End If

      If (grdComanda.DataSourceExt.GetField(e.RowIndex, "f_tipo_item") = 3 And grdComanda.DataSourceExt.GetField(e.RowIndex, "f_tipo_linea") <> 0) Then
        Select Case prvShtColorModificadores
          Case pubEnumColorAdicionesModif.Azul
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Blue
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Blue
          Case pubEnumColorAdicionesModif.Negro
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Black
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Black
          Case pubEnumColorAdicionesModif.Rojo
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Red
          Case pubEnumColorAdicionesModif.Verde
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.DarkGreen
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.DarkGreen
        End Select
      End If

      If grdComanda.DataSourceExt.GetField(e.RowIndex, "f_tipo_item") = 4 Then  'adiciones
        Select Case prvShtColorAdiciones
          Case pubEnumColorAdicionesModif.Azul
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Blue
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Blue
          Case pubEnumColorAdicionesModif.Negro
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Black
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Black
          Case pubEnumColorAdicionesModif.Rojo
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.Red
          Case pubEnumColorAdicionesModif.Verde
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.DarkGreen
            grdComanda.Rows(e.RowIndex).DefaultCellStyle.SelectionForeColor = Color.DarkGreen
        End Select
      End If



    Catch ex As Exception

    End Try

  End Sub
  Private Sub grdComanda_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdComanda.CellClick

  End Sub

End Class
