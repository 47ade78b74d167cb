''' <summary>
''' Shows one item of a tray list, such as a ticket line, as three labels (description, extra info,
''' price) inside a table layout, and holds the item's Guid and monetary values. AlturaFila must be
''' set before Alineacion, because the alignment setter computes the layout row heights from the
''' stored height. SetValues fills the labels and values, and shrinks the description font when the
''' text does not fit. Focus drives the look: entering and leaving swap the background between the
''' selection and normal colours, and clicks on the labels send focus to the control itself. Arrow
''' keys, Enter and right clicks become events so the container can move focus between items or act
''' on one.
''' </summary>
Public Class ctlItemTiquete
    '***********************************************************************************
    '* Control que permite la creación o construcción de un item de operaciones para *
    '* una bandeja tal es el caso del tiquete de la P.O.S. y de Recursos Humanos *
    '***********************************************************************************
    '*EVENTOS
    '****************************************************************************************
    Public Event KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs)
    ''' <summary>
    ''' The control's Location is passed along so a handler can work out which neighbouring item
    ''' should take focus.
    ''' </summary>
    Public Event TeclaPress(Ubicacion As Point, Tecla As Keys, PvItem As ctlItemTiquete)
    Public Event ItemSeleccionado(pvControl As ctlItemTiquete)
    Enum pubEnumTipoAlineacion
        DescripcionCompleta 'Precio inferior derecho
        DosFilasItem
        UnaFilaItem
    End Enum

    Dim prvAlineacion As pubEnumTipoAlineacion

    Dim prvColorSeleccionado As Color
    Dim prvColorNormal As Color
    ''' <summary>
    ''' Row height read by Alineacion to size the layout rows and by ProcessCmdKey to detect the
    ''' first and last row. It stays 0 until AlturaFila is assigned.
    ''' </summary>
    Dim prvIntAltura As Integer

    'Propiedad pública de obtención o asignación de la alineación para el fondo del ctl
    Public Property Alineacion() As pubEnumTipoAlineacion
        Get
            Return prvAlineacion
        End Get
        Set(value As pubEnumTipoAlineacion)
            prvAlineacion = value
            ' Description spans both columns of row 0 and the price drops to row 1, with the
            ' height split evenly. With height 40 each row gets 20. With 41, CInt(20.5) rounds to
            ' even and gives 20.
            If prvAlineacion = pubEnumTipoAlineacion.DescripcionCompleta Then
                tplContenedor.SetColumnSpan(Me.lblDescripcion, 2)
                tplContenedor.SetRow(Me.lblPrecio, 1)
                tplContenedor.RowStyles(0).Height = CInt(prvIntAltura / 2)
                tplContenedor.RowStyles(1).Height = CInt(prvIntAltura / 2)
            ElseIf prvAlineacion = pubEnumTipoAlineacion.DosFilasItem Then
                tplContenedor.SetColumnSpan(Me.lblDescripcion, 1)
                tplContenedor.SetRow(Me.lblPrecio, 1)
                tplContenedor.RowStyles(0).Height = CInt(prvIntAltura / 2)
                tplContenedor.RowStyles(1).Height = CInt(prvIntAltura / 2)
            ElseIf prvAlineacion = pubEnumTipoAlineacion.UnaFilaItem Then
                tplContenedor.SetColumnSpan(Me.lblDescripcion, 1)
                tplContenedor.SetRow(Me.lblPrecio, 0)

                Me.lblinfoExtra.Visible = False
                tplContenedor.RowStyles(0).Height = prvIntAltura
                tplContenedor.RowStyles(1).Height = 0

            End If
        End Set
    End Property
    Public Property FuenteDescripcion As Font
        Get
            Return lblDescripcion.Font
        End Get
        Set(value As Font)
            lblDescripcion.Font = value
        End Set
    End Property

    Public Property FuenteInformacion As Font
        Get
            Return lblinfoExtra.Font
        End Get
        Set(value As Font)
            lblinfoExtra.Font = value
        End Set
    End Property
    Public Property FuentePrecio As Font
        Get
            Return lblPrecio.Font
        End Get
        Set(value As Font)
            lblPrecio.Font = value
        End Set
    End Property
    Public Property ColorSeleccion As Color
        Get
            Return prvColorSeleccionado
        End Get
        Set(value As Color)
            prvColorSeleccionado = value
        End Set
    End Property

    Public Property ColorNormal As Color
        Get
            Return prvColorNormal
        End Get
        Set(value As Color)
            prvColorNormal = value
            ' The normal colour is applied at once, while a new selection colour only shows at the
            ' next Enter.
            Me.BackColor = prvColorNormal
        End Set
    End Property
    Private prvGuid As Guid
    Public Property AlturaFila As Integer
        Get
            Return prvIntAltura
        End Get
        Set(value As Integer)
            prvIntAltura = value
            ' The control's own height follows the row height.
            Me.Height = prvIntAltura
        End Set
    End Property
    Public Property ItemGUID As Guid
        Get
            Return prvGuid
        End Get
        Set(value As Guid)
            prvGuid = value
        End Set
    End Property
    Dim prvDecValEgreso, prvDecValIngreso As Decimal
    Public pubDecVlrImpuesto, pubDecVlrDescuento As Decimal
    Public pubDblCantidad1, pubDblCantidad2 As Double
    Public Property pubDecValorEgreso As Decimal
        Get
            Return prvDecValEgreso
        End Get
        Set(value As Decimal)
            prvDecValEgreso = CDec(value)
        End Set
    End Property
    Public Property pubDecValorIngreso As Decimal
        Get
            Return prvDecValIngreso
        End Get
        Set(value As Decimal)
            prvDecValIngreso = value
        End Set
    End Property
   
    Public Sub SetValues(pvStrDescrip As String, pvStrInfo As String, pvStrPrecio As String, pvGuid As Guid, pvDecValIngr As Decimal, pvDecValEgr As Decimal, Optional pvDblCantidad1 As Double = 0, Optional pvCantidad2 As Double = 0, Optional pvDecVlrDesc As Decimal = 0, Optional pvDecVlrImpto As Decimal = 0)
        ' CR and LF are stripped so the description stays on a single line before it is measured.
        pvStrDescrip = pvStrDescrip.Replace(vbCr, String.Empty)
        pvStrDescrip = pvStrDescrip.Replace(vbLf, String.Empty)
        Me.lblDescripcion.Text = pvStrDescrip
        Me.lblinfoExtra.Text = pvStrInfo
        Me.lblPrecio.Text = pvStrPrecio
        prvDecValEgreso = pvDecValEgr
        prvDecValIngreso = pvDecValIngr
        prvGuid = pvGuid

        Dim pvSIndiceTamano As Size
        'Cuando la longitud del texto excede lo que se puede mostrar dentro de la columna se reduce la fuente
        Using bmpMedida As New Bitmap(1, 1), grafico As Graphics = Graphics.FromImage(bmpMedida)

            pvSIndiceTamano = TextRenderer.MeasureText(Me.lblDescripcion.Text, Me.lblDescripcion.Font)

        End Using
        ' When the measured width exceeds the label, the text is aligned top-left and the font
        ' drops to one point below the control's own Font size, keeping the label's font family.
        ' In DescripcionCompleta row 0 also grows by 10%, for example 20 becomes 22, while the
        ' control height is unchanged.
        If pvSIndiceTamano.Width > lblDescripcion.Width Then
            lblDescripcion.TextAlign = ContentAlignment.TopLeft
            lblDescripcion.Font = New Font(lblDescripcion.Font.Name, Me.Font.Size - 1)
            If prvAlineacion = pubEnumTipoAlineacion.DescripcionCompleta Then
                tplContenedor.RowStyles(0).Height += CInt(tplContenedor.RowStyles(0).Height * 0.1)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Entering and leaving swap the background, so the focused item stands out from the rest of
    ''' the list.
    ''' </summary>
    Private Sub ctlItemTiquete_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        Me.BackColor = prvColorSeleccionado
    End Sub

    Private Sub ctlItemTiquete_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        Me.BackColor = prvColorNormal

    End Sub

    ''' <summary>
    ''' Sends focus from the layout panel back to the control, as the label click handlers also do.
    ''' </summary>
    Private Sub tbpContenedor_Enter(sender As Object, e As EventArgs) Handles tplContenedor.Enter
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Down requires Parent to be an UnoeeTableLayoutPanel. The last row is reached when Y is at
    ''' least (row count − 1) × height, so with 5 rows of 30 that means Y ≥ 120. Up treats Y below
    ''' one control height as the top row.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As System.Windows.Forms.Keys) As Boolean
        'Pregunto si es alguna tecla que me indica que debo hacer el proceso
        If keyData = Keys.Down Then
            'Envío la posición en la que está, para saber cuál debe recuperar el foco
            If Me.Location.Y >= (CType(Me.Parent, UnoeeTableLayoutPanel).RowStyles.Count - 1) * prvIntAltura Then
                RaiseEvent TeclaPress(Me.Location, keyData, Me)
                ' On the last row the key is consumed. On other rows it falls through to the
                ' base, so default navigation also runs.
                Return True
            Else
                RaiseEvent TeclaPress(Me.Location, keyData, Me)
            End If

        ElseIf keyData = Keys.Up Then
            If Me.Location.Y < Me.Height Then
                RaiseEvent TeclaPress(Me.Location, keyData, Me)
                Return True
            Else
                RaiseEvent TeclaPress(Me.Location, keyData, Me)
            End If
        ElseIf keyData = Keys.Left Then
            ' Left raises the control's own KeyUp event with a synthesized KeyEventArgs and
            ' consumes the key.
            RaiseEvent KeyUp(Me, New KeyEventArgs(keyData))
            Return True
        ElseIf ((keyData = Keys.Right) Or (keyData = Keys.Enter)) Then
            RaiseEvent ItemSeleccionado(Me)

            Return True
        End If
        ' Every other key, and Up or Down away from the edge rows, reaches the default processing.
        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function


    Private Sub lblDescripcion_Click(sender As Object, e As EventArgs) Handles lblDescripcion.Click
        Me.Focus()
    End Sub

    Private Sub lblinfoExtra_Click(sender As Object, e As EventArgs) Handles lblinfoExtra.Click
        Me.Focus()
    End Sub

    Private Sub lblPrecio_Click(sender As Object, e As EventArgs) Handles lblPrecio.Click
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Sets the defaults: full-description layout with gray and light gray backgrounds. The row
    ''' height is left at 0 until the caller sets AlturaFila.
    ''' </summary>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        prvAlineacion = pubEnumTipoAlineacion.DescripcionCompleta
        prvColorSeleccionado = Color.Gray
        prvColorNormal = Color.LightGray

    End Sub

    ''' <summary>
    ''' Shared by all three labels. Any button focuses the control, and a right click also selects
    ''' the item, as Right or Enter does.
    ''' </summary>
    Private Sub lblDescripcion_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lblDescripcion.MouseClick, lblinfoExtra.MouseClick, lblPrecio.MouseClick

        Me.Focus()
        If e.Button = Windows.Forms.MouseButtons.Right Then
            RaiseEvent ItemSeleccionado(Me)
        End If
    End Sub
End Class
