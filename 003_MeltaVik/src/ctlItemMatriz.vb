' Implements a selectable tile for a grid of items, showing an icon, a title and an optional
' bracketed complement inside the table layout tlpContenedor. The orientation and photo-mode
' fields decide how that layout is built and which of its columns or rows get resized.
' CambiarOrientacion rebuilds the row and column styles, and CambiarModoFoto,
' CambiarPorcentajeFoto and MostrarDatoComplementario then change those styles by index, so they
' rely on the positions it creates. A click, the Return key or RealizarClick paints the active
' background and raises Seleccionado. Navigation keys are reported through itemKeyfire along with
' the tile's Location, so the owner can move focus between tiles.
Imports UnoEEGeneral

Public Class ctlItemMatriz

    Private prvorientacionControl As ItemOrientacion = ItemOrientacion.OrientacionVertical
    Private prvStrTecla As String = String.Empty
    Private prvStrDato As Object = Nothing
    Private prvStrDatoExt As String = String.Empty
    ''' <summary>
    ''' Field initializers run before the constructor body and so before InitializeComponent, so
    ''' this captures the BackColor from before any designer settings; Leave restores this colour.
    ''' </summary>
    Private prvClrFondoNormal As Color = Me.BackColor
    Private prvClrFondoActivo As Color = Color.DarkGray
    Private prvStrCategoria As String = String.Empty
    Private prvStrIdListado As String = String.Empty
    Private prvStrIdItem As String = String.Empty
    Private prvClrBorde As Color
    ''' <summary>
    ''' Kept as a Short and compared against EnumModoFoto. CambiarModoFoto changes the layout only
    ''' for 0 or 1, so any other value leaves it as it is.
    ''' </summary>
    Private prvModoFoto As Short
    Private Enum EnumModoFoto As Short
        SinFoto = 0
        ConFoto = 1
    End Enum
    ''' <summary>
    ''' Carries the tile's Location inside its parent together with the key, so a handler can work
    ''' out which neighbouring tile to move to.
    ''' </summary>
    Public Event itemKeyfire(ByVal pvUbicacion As System.Drawing.Point, ByVal pvkey As System.Windows.Forms.Keys)
    Public Event Seleccionado(ByVal pvObjSender As ctlItemMatriz)
    Public Enum ItemOrientacion
        OrientacionVertical
        OrientacionHorizontal
    End Enum
    Public Property IconoAlineacion As PictureBoxSizeMode
        Get
            Return imgIcono.SizeMode
        End Get
        Set(value As PictureBoxSizeMode)
            imgIcono.SizeMode = value
        End Set
    End Property

    Public Property ColorBorder() As Color
        Get
            Return prvClrBorde
        End Get
        Set(ByVal value As Color)
            prvClrBorde = value
        End Set
    End Property

    ''' <summary>
    ''' The setter relayouts on every assignment, even when the value has not changed.
    ''' </summary>
    Public Property ModoFoto As Short
        Get
            Return prvModoFoto
        End Get
        Set(value As Short)
            prvModoFoto = value
            CambiarModoFoto()
        End Set
    End Property

    Public Property Fuente As Font
        Get
            Return lblTitulo.Font
        End Get
        Set(value As Font)
            lblTitulo.Font = value
        End Set
    End Property

    Public Property Icono As Image
        Get
            Return Me.imgIcono.Image
        End Get
        Set(value As Image)
            imgIcono.Image = value
            ' A new image switches to ConFoto only when the tile is currently SinFoto, and
            ' clearing the image always collapses the icon. For example, setting Nothing while in
            ' ConFoto hides the icon and sets its row or column to 0.
            If value IsNot Nothing And prvModoFoto = EnumModoFoto.SinFoto Then
                Me.ModoFoto = EnumModoFoto.ConFoto
            ElseIf value Is Nothing Then
                Me.ModoFoto = EnumModoFoto.SinFoto
            End If
        End Set
    End Property

    Public Property ColorIcono As Color
        Get
            Return Me.imgIcono.BackColor
        End Get
        Set(value As Color)
            imgIcono.BackColor = value
        End Set
    End Property

    Public Property Texto() As String
        Get
            Return lblTitulo.Text
        End Get
        Set(ByVal value As String)
            lblTitulo.Text = value
        End Set
    End Property

    Public Property ColorLetra() As Color
        Get
            ' Only the title colour is read back, but the setter paints both labels.
            Return lblTitulo.ForeColor
        End Get
        Set(ByVal value As Color)
            lblTitulo.ForeColor = value
            lblComplemento.ForeColor = value
        End Set
    End Property

    Public Property ColorActivo As Color
        Get
            Return prvClrFondoActivo
        End Get
        Set(value As Color)
            prvClrFondoActivo = value
        End Set
    End Property

    Public Property ColorNormal As Color
        Get
            Return prvClrFondoNormal
        End Get
        Set(value As Color)
            prvClrFondoNormal = value
        End Set
    End Property

    Public Property orientacion As ItemOrientacion
        Get
            Return prvorientacionControl
        End Get
        Set(ByVal value As ItemOrientacion)
            ' The guard matters because CambiarOrientacion rescales Size on each call. Setting the
            ' same orientation twice would otherwise stretch or shrink the tile again.
            If value <> prvorientacionControl Then
                prvorientacionControl = value
                Call CambiarOrientacion()
            End If
        End Set
    End Property

    Public Property Tecla() As String
        Get
            Return prvStrTecla
        End Get
        Set(ByVal value As String)
            prvStrTecla = value
        End Set
    End Property

    Public Property Dato() As Object
        Get
            Return prvStrDato
        End Get
        Set(ByVal value As Object)
            prvStrDato = value
        End Set
    End Property

    Public Property DatoExt() As String
        Get
            Return prvStrDatoExt
        End Get
        Set(ByVal value As String)
            prvStrDatoExt = value
        End Set
    End Property

    Public Property Categoria() As String
        Get
            Return prvStrCategoria
        End Get
        Set(ByVal value As String)
            prvStrCategoria = value
        End Set
    End Property

    Public Property IDListado() As String
        Get
            Return prvStrIdListado
        End Get
        Set(ByVal value As String)
            prvStrIdListado = value
        End Set
    End Property

    Public Property IDItem() As String
        Get
            Return prvStrIdItem
        End Get
        Set(ByVal value As String)
            prvStrIdItem = value
        End Set
    End Property

    Public WriteOnly Property DatoComplemento As String
        Set(value As String)
            ' The brackets are added only to a non-blank value. A blank value clears the label and
            ' collapses the complement row.
            If GblEsBlanco(value) Then
                Me.lblComplemento.Text = String.Empty
            Else
                Me.lblComplemento.Text = "(" & value & ")"
            End If
            Me.MostrarDatoComplementario()
        End Set
    End Property

    Private Sub CambiarModoFoto()
        If prvModoFoto = EnumModoFoto.SinFoto Then
            Me.imgIcono.Visible = False
            If prvorientacionControl = ItemOrientacion.OrientacionHorizontal Then
                Me.tlpContenedor.ColumnStyles(0).Width = 0
            Else
                Me.tlpContenedor.RowStyles(0).Height = 0
            End If
        ElseIf prvModoFoto = EnumModoFoto.ConFoto Then
            Me.imgIcono.Visible = True
            If prvorientacionControl = ItemOrientacion.OrientacionHorizontal Then
                Me.tlpContenedor.ColumnStyles(0).SizeType = SizeType.Percent
                Me.tlpContenedor.ColumnStyles(0).Width = 35
            Else
                Me.tlpContenedor.ColumnStyles(0).SizeType = SizeType.Percent
                Me.tlpContenedor.RowStyles(0).Height = 72
            End If
        End If
    End Sub

    Private Sub CambiarOrientacion()

        If prvorientacionControl = ItemOrientacion.OrientacionHorizontal Then
            Me.tlpContenedor.RowCount = 2
            Me.tlpContenedor.ColumnCount = 2

            ' The width grows by half and the height is halved, e.g. 150x150 becomes 225 wide and
            ' 75 tall.
            Me.Size = New Size(CInt(Me.Size.Width * 1.5), CInt(Me.Size.Height / 2))

            ' The icon spans both rows so it fills the full height beside the title in row 0 and
            ' the complement in row 1.
            tlpContenedor.SetColumn(imgIcono, 0)
            tlpContenedor.SetRow(imgIcono, 0)
            tlpContenedor.SetRowSpan(imgIcono, 2)

            tlpContenedor.SetColumn(lblTitulo, 1)
            tlpContenedor.SetRow(lblTitulo, 0)
            tlpContenedor.SetColumn(lblComplemento, 1)
            tlpContenedor.SetRow(lblComplemento, 1)

            ' The styles are rebuilt rather than edited, so column 0 is the icon at 35%, column 1
            ' is the text at 65%, row 0 is the title and row 1 is the complement. The later
            ' methods index exactly these positions.
            tlpContenedor.ColumnStyles.Clear()
            tlpContenedor.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 35))
            tlpContenedor.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 65))

            tlpContenedor.RowStyles.Clear()
            tlpContenedor.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
            ' The complement row starts at 0 or 25 according to the current label text, matching
            ' the heights MostrarDatoComplementario uses.
            If GblEsBlanco(lblComplemento.Text) Then
                tlpContenedor.RowStyles.Add(New RowStyle(SizeType.Absolute, 0))
            Else
                tlpContenedor.RowStyles.Add(New RowStyle(SizeType.Absolute, 25))
            End If

            ' The right margin is dropped so the icon sits flush against the text column.
            imgIcono.Margin = New Padding(2, 2, 0, 2)

        ElseIf prvorientacionControl = ItemOrientacion.OrientacionVertical Then
            tlpContenedor.RowCount = 3
            tlpContenedor.ColumnCount = 1

            ' The horizontal resize is undone, e.g. 225x75 becomes 150 wide and 150
            ' tall.
            Me.Size = New Size(CInt(Me.Size.Width / 1.5), Me.Size.Height * 2)

            tlpContenedor.SetRow(imgIcono, 0)
            tlpContenedor.SetColumn(imgIcono, 0)
            ' Resets the two-row span left over from the horizontal layout so the icon again
            ' occupies only row 0.
            tlpContenedor.SetRowSpan(imgIcono, 1)

            tlpContenedor.SetRow(lblTitulo, 1)
            tlpContenedor.SetColumn(lblTitulo, 0)
            tlpContenedor.SetRow(lblComplemento, 2)
            tlpContenedor.SetColumn(lblComplemento, 0)

            tlpContenedor.ColumnStyles.Clear()
            tlpContenedor.RowStyles.Clear()
            ' Row 0 holds the icon at 72%, row 1 the title at 28%, and row 2 the complement at a
            ' fixed height.
            tlpContenedor.RowStyles.Add(New RowStyle(SizeType.Percent, 72))
            tlpContenedor.RowStyles.Add(New RowStyle(SizeType.Percent, 28))
            If GblEsBlanco(lblComplemento.Text) Then
                tlpContenedor.RowStyles.Add(New RowStyle(SizeType.Absolute, 0))
            Else
                tlpContenedor.RowStyles.Add(New RowStyle(SizeType.Absolute, 25))
            End If
            tlpContenedor.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            imgIcono.Margin = New Padding(2, 2, 2, 0)
        End If

        ' The rebuilt styles always give the icon 35% or 72%, so without an image CambiarModoFoto
        ' is run again to collapse that space.
        If imgIcono.Image Is Nothing Then
            CambiarModoFoto()
        End If
    End Sub


    Protected Overrides Function ProcessCmdKey(ByRef msg As Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' This matches only the tile in the top-left cell, whose Location is smaller than one tile
        ' in both directions. Left or Up from there is reported and consumed, so the key does not
        ' leave the grid.
        If Me.Location.Y < Me.Height And Me.Location.X < Me.Width And (keyData = Keys.Left Or keyData = Keys.Up) Then

            RaiseEvent itemKeyfire(Location, keyData)

            Return True

        ElseIf Me.Location.Y > CType(CType(Me.Parent, UnoeeTableLayoutPanel).RowStyles.Count - 1, Integer) * (Me.Height) And Me.Location.X > CType(CType(Me.Parent, UnoeeTableLayoutPanel).Controls.Count Mod CType(Me.Parent, UnoeeTableLayoutPanel).ColumnStyles.Count - 1, Integer) * Me.Width And (keyData = Keys.Right Or keyData = Keys.Down) Then

            Return True

        ElseIf keyData = Keys.Return Then

            ' Return paints the active colour and selects the tile but does not call Focus, unlike
            ' a click.
            Me.BackColor = prvClrFondoActivo

            RaiseEvent Seleccionado(Me)

            Return True

        ElseIf keyData = (Keys.Shift Or Keys.Tab) Or keyData = Keys.Tab Then

            RaiseEvent itemKeyfire(Location, keyData)

            Return True

        Else

            ' Any other key is reported and then still passed on to the normal processing.
            RaiseEvent itemKeyfire(Location, keyData)
            Return MyBase.ProcessCmdKey(msg, keyData)

        End If


    End Function
    Private Sub imgIcono_Click(sender As Object, e As EventArgs) Handles imgIcono.Click
        EjecutarSeleccionado()
    End Sub
    Private Sub lblTitulo_Click(sender As Object, e As EventArgs) Handles lblTitulo.Click
        EjecutarSeleccionado()
    End Sub

    Private Sub lblComplemento_Click(sender As Object, e As EventArgs) Handles lblComplemento.Click
        EjecutarSeleccionado()
    End Sub

    ''' <summary>
    ''' Entering the inner panel moves focus to the tile itself, so its own Enter and Leave handlers
    ''' control the background colour.
    ''' </summary>
    Private Sub UnoeeTableLayoutPanel1_Enter(sender As Object, e As EventArgs) Handles tlpContenedor.Enter
        Me.Focus()
    End Sub

    Private Sub ctlItemMatriz_Click(sender As Object, e As EventArgs) Handles Me.Click
        EjecutarSeleccionado()
    End Sub

    Private Sub ctlItemMatriz_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        BackColor = prvClrFondoActivo
    End Sub

    Private Sub ctlItemMatriz_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        BackColor = prvClrFondoNormal
    End Sub

    Public Sub RealizarClick()
        EjecutarSeleccionado()
    End Sub

    Private Sub EjecutarSeleccionado()
        ' Focus raises Enter only if the tile was not already focused, so the colour is also set
        ' explicitly before Seleccionado is raised.
        Me.Focus()
        Me.BackColor = prvClrFondoActivo
        RaiseEvent Seleccionado(Me)
    End Sub

    ''' <summary>
    ''' Values above 90 are ignored. For example, 40 in horizontal mode makes the icon column 40%
    ''' and the text column 60%. In vertical mode it makes icon row 0 40% and title row 1 60%, and
    ''' the fixed complement row keeps its height.
    ''' </summary>
    Public Sub CambiarPorcentajeFoto(pvIntPorcentaje As Integer)
        Dim pintPorcentajeIcono As Single
        Dim pintPorcentajeDatos As Single
        If pvIntPorcentaje <= 90 Then
            Select Case prvorientacionControl
                Case ItemOrientacion.OrientacionHorizontal
                    pintPorcentajeIcono = pvIntPorcentaje
                    pintPorcentajeDatos = (100 - pvIntPorcentaje)
                    Me.tlpContenedor.ColumnStyles(0).Width = pintPorcentajeIcono
                    Me.tlpContenedor.ColumnStyles(1).Width = pintPorcentajeDatos
                Case ItemOrientacion.OrientacionVertical
                    pintPorcentajeIcono = pvIntPorcentaje
                    pintPorcentajeDatos = (100 - pvIntPorcentaje)
                    Me.tlpContenedor.RowStyles(0).Height = pintPorcentajeIcono
                    Me.tlpContenedor.RowStyles(1).Height = pintPorcentajeDatos
            End Select

        End If
    End Sub

    ''' <summary>
    ''' The complement row is index 1 in the horizontal layout and index 2 in the vertical one. Its
    ''' height is 0 when the text is blank and 25 otherwise.
    ''' </summary>
    Private Sub MostrarDatoComplementario()
        If GblEsBlanco(Me.lblComplemento.Text) Then
            Select Case prvorientacionControl
                Case ItemOrientacion.OrientacionHorizontal
                    Me.tlpContenedor.RowStyles(1).Height = 0
                Case ItemOrientacion.OrientacionVertical
                    Me.tlpContenedor.RowStyles(2).Height = 0
            End Select
        Else
            Select Case prvorientacionControl
                Case ItemOrientacion.OrientacionHorizontal
                    Me.tlpContenedor.RowStyles(1).Height = 25
                Case ItemOrientacion.OrientacionVertical
                    Me.tlpContenedor.RowStyles(2).Height = 25
            End Select
        End If
    End Sub

    ''' <summary>
    ''' A hidden indicator is also sent behind the other children, and a shown one is brought in
    ''' front of them. pvBlnCorrecto only matters when pvBlnMostrar is True.
    ''' </summary>
    Public Sub MostrarEstado(pvBlnMostrar As Boolean, pvBlnCorrecto As Boolean)
        If pvBlnMostrar = False Then
            pnlIconoEstado.Visible = False
            pnlIconoEstado.SendToBack()
        Else
            If pvBlnCorrecto Then
                pnlIconoEstado.BackgroundImage = My.Resources.imgFliaOk
            Else
                pnlIconoEstado.BackgroundImage = My.Resources.imgFliaFail
            End If
            pnlIconoEstado.Visible = True
            pnlIconoEstado.BringToFront()
        End If
    End Sub

    Public Sub New()

        ' Double buffering is turned on before the child controls are created, which reduces
        ' flicker when the background colour changes.
        DoubleBuffered = True
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        InitializeComponent()
        ' Set directly instead of through ModoFoto, so the designer's layout is left as it is. The
        ' field would otherwise default to 0, which is SinFoto.
        prvModoFoto = EnumModoFoto.ConFoto
        prvClrBorde = Color.FromArgb(100, 100, 100)
        imgIcono.BackColor = Color.White
    End Sub
End Class
