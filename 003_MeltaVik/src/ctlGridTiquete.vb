' Shows a scrollable list of ticket lines, each a ctlItemTiquete stacked as a fixed-height row in
' tplItems, which sits inside pnlContenedor. Scrolling never uses scroll bars: the code moves
' tplItems.Top, going negative as the list scrolls down, from the mouse wheel, from arrow or Tab
' keys that the rows report, and from the moverXxx methods. _prvArrItems and tplItems.Controls
' hold the same rows in the same order. Add, delete and clear must change both lists, the row
' styles and tplItems.Height together, so that the height is always the row count times AltoFilas.
Option Strict On
Option Explicit On
Public Class ctlGridTiquete
    Implements IEnumerable
    ''' <summary>
    ''' Raised with the grid as sender, both for a KeyUp on any row and when Down or Tab is pressed
    ''' on the last row.
    ''' </summary>
    Public Shadows Event KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    ''' <summary>
    ''' Rows in the order they were added, matching tplItems.Controls index for index; GetEnumerator
    ''' walks this list.
    ''' </summary>
    Public _prvArrItems As ArrayList
    ''' <summary>
    ''' Passing negativo to AddFila paints that row's text red.
    ''' </summary>
    Enum pubEnumTipoValor As Short
        positivo = 0
        negativo = 1
    End Enum

    ''' <summary>
    ''' True after moverultimaFila, or after Down or Tab on the last row while the list is taller
    ''' than the panel; cleared by any later key navigation, moverprimerFila and LimpiarGridTiquete.
    ''' </summary>
    Public ReadOnly Property UltimaFila As Boolean
        Get
            Return prvBlnUltimaFinal
        End Get
    End Property

    ''' <summary>
    ''' Wheel units in one notch, so each notch scrolls three rows.
    ''' </summary>
    Private prvConsInt_WHEEL_DELTA As Integer = 120

    Private prvintAltoFilas As Integer
    ''' <summary>
    ''' Setting it resizes the existing row styles only; rows already added keep their own
    ''' AlturaFila, and tplItems.Height is not recomputed.
    ''' </summary>
    Public Property AltoFilas As Integer
        Get
            Return Me.prvintAltoFilas
        End Get
        Set(ByVal value As Integer)

            Me.prvintAltoFilas = value

            Me.CambiarAlturaFilas()
        End Set
    End Property

    Private prvColorNormal As System.Drawing.Color
    ''' <summary>
    ''' Define el color del backcolor del objeto item cuando no se encuentra seleccionado
    ''' </summary>
    Public Property ColorNormal As System.Drawing.Color
        Get
            Return prvColorNormal
        End Get
        Set(ByVal value As System.Drawing.Color)
            prvColorNormal = value
        End Set
    End Property

    Private prvColorSeleccionado As System.Drawing.Color
    ''' <summary>
    ''' Define el color del backcolor del objeto item cuando se encuentra seleccionado
    ''' </summary>
    Public Property ColorSeleccionado As System.Drawing.Color
        Get
            Return prvColorSeleccionado
        End Get
        Set(ByVal value As System.Drawing.Color)
            prvColorSeleccionado = value
        End Set
    End Property

    ''' <summary>
    ''' The alignment, colors and fonts are copied into each row when AddFila creates it, so
    ''' changing them later leaves existing rows as they are.
    ''' </summary>
    Private prvAlineacionItems As ctlItemTiquete.pubEnumTipoAlineacion
    ''' <summary>
    ''' Cambia la alineacion de los items en el control, ocultando campos    
    ''' </summary>
    Public Property AlineacionItems As ctlItemTiquete.pubEnumTipoAlineacion
        Get
            Return prvAlineacionItems
        End Get
        Set(ByVal value As ctlItemTiquete.pubEnumTipoAlineacion)
            prvAlineacionItems = value

        End Set
    End Property

    Private prvFntFuentePrecio As System.Drawing.Font
    ''' <summary>
    ''' Establece un fuente el valor de los items
    ''' </summary>
    Public Property FuentePrecio As System.Drawing.Font
        Get
            Return prvFntFuentePrecio
        End Get
        Set(ByVal value As System.Drawing.Font)
            prvFntFuentePrecio = value

        End Set
    End Property

    Private prvFntFuenteInform As System.Drawing.Font
    ''' <summary>
    ''' Define la fuente del cuadro de información adicional
    ''' </summary>
    Public Property FuenteInformacion As System.Drawing.Font
        Get
            Return prvFntFuenteInform
        End Get
        Set(ByVal value As System.Drawing.Font)
            prvFntFuenteInform = value    
        End Set
    End Property

    Private prvFntFuenteDescripcion As System.Drawing.Font
    ''' <summary>
    '''  define la fuente del cuadro de Descripcion
    ''' </summary>
    Public Property FuenteDescripcion As System.Drawing.Font
        Get
            Return Me.prvFntFuenteDescripcion
        End Get
        Set(ByVal value As System.Drawing.Font)
            prvFntFuenteDescripcion = value 

        End Set
    End Property

    Private prvIntbookmark As Integer
    ''' <summary>
    ''' retorna la fila del grid
    ''' </summary>
    Default Public ReadOnly Property Fila(ByVal pvIntIndex As Integer) As ctlItemTiquete
        Get
            ' With an empty table it returns Nothing; with rows, an out-of-range index throws from
            ' the controls collection.
            If tplItems.Controls.Count > 0 Then
                Return CType(tplItems.Controls(pvIntIndex), ctlItemTiquete)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return _prvArrItems.GetEnumerator

    End Function


    Private Sub CambiarAlturaFilas()
        Dim intIndiceFilas As Integer
        intIndiceFilas = 0
        For intIndiceFilas = 0 To tplItems.RowStyles.Count - 1
            With Me.tplItems.RowStyles(intIndiceFilas)
                .Height = Me.prvintAltoFilas
            End With

        Next
       

    End Sub

    ''' <summary>
    ''' A first row reuses the single row style that the table has when empty, as LimpiarGridTiquete
    ''' recreates it; every later row adds a RowStyle and one row of height. Example: AltoFilas 50
    ''' and three calls give tplItems.Height 150 and three row styles.
    ''' </summary>
    Public Sub AddFila(ByVal pvStrDescrip As String, ByVal pvStrInfo As String, ByVal pvStrPrecio As String, ByVal pvGuidItem As System.Guid, ByVal pvDecValorIng As Decimal, ByVal pvDecValorEgr As Decimal, Optional ByVal pubShtIndValor As pubEnumTipoValor = pubEnumTipoValor.positivo)
        Dim objItem As New ctlItemTiquete()

        ' The four trailing arguments are passed as zeros.
        objItem.SetValues(pvStrDescrip, pvStrInfo, pvStrPrecio, pvGuidItem, pvDecValorIng, pvDecValorEgr, 0.0, 0.0, 0D, 0D)

        objItem.AlturaFila = Me.prvintAltoFilas
        objItem.Alineacion = Me.prvAlineacionItems
        objItem.ColorSeleccion = Me.prvColorSeleccionado
        objItem.ColorNormal = Me.prvColorNormal
        objItem.Dock = DockStyle.Fill
        objItem.Margin = New Padding(3, 0, 0, 3)
        objItem.FuenteDescripcion = prvFntFuenteDescripcion
        objItem.FuenteInformacion = prvFntFuenteInform
        objItem.FuentePrecio = prvFntFuentePrecio

        If pubShtIndValor = pubEnumTipoValor.negativo Then objItem.ForeColor = Color.Red

        Me._prvArrItems.Add(objItem)
        ' Routes the row's navigation keys into navegacionFilas and its KeyUp out through the
        ' grid's KeyUp; DescartarItem removes both handlers.
        AddHandler objItem.TeclaPress, AddressOf navegacionFilas
        AddHandler objItem.KeyUp, AddressOf ctlGridTiquete_KeyUp
        If tplItems.Controls.Count = 0 Then

            tplItems.Controls.Add(objItem)
            Me.tplItems.RowStyles(0).Height = Me.prvintAltoFilas
            Me.tplItems.Height = Me.AltoFilas


        Else
            Me.tplItems.RowCount += 1
            Me.tplItems.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, Me.prvintAltoFilas))
            tplItems.Controls.Add(objItem)


            tplItems.Height += Me.AltoFilas

        End If

    End Sub
    ''' <summary>
    ''' Scrolls the table so that the row the cursor moves to is fully visible, taking
    ''' pvPtUbicacion.Y as the current row's top inside tplItems and pnlContenedor.Height as the
    ''' viewport.
    ''' </summary>
    Private Sub navegacionFilas(pvPtUbicacion As System.Drawing.Point, pvKeyTecla As Keys, pvItem As ctlItemTiquete)

        prvBlnUltimaFinal = False
        Dim intfilaActual As Integer = _prvArrItems.IndexOf(pvItem)
        If pvKeyTecla = Keys.Down Or pvKeyTecla = Keys.Tab Then

            ' True for every row except the last.
            If pvPtUbicacion.Y < ((Me.tplItems.RowStyles.Count - 1) * prvintAltoFilas) Then
                'y está en una zona intermedia

                'Si la tabla despues de seleccionar la última parte una más se sale por el panel inferior
                If (pvPtUbicacion.Y + tplItems.Top + (Me.prvintAltoFilas * 2)) > Me.pnlContenedor.Height Then

                    'Se mueve la tabla el tamaño de la fila, para que no se vea ningún faltante
                    If Me.tplItems.Bottom > Me.pnlContenedor.Height Then
                        ' Aligns the next row's bottom with the panel's bottom. Example: height
                        ' 50, panel 200, Top 0, Y 150: 150+0+100 = 250 > 200, so Top becomes -50
                        ' and the next row spans 150 to 200 on screen.
                        Me.tplItems.Top = Me.tplItems.Top + ((Me.pnlContenedor.Height) - (pvPtUbicacion.Y + tplItems.Top + (Me.prvintAltoFilas * 2)))

                    End If
                ElseIf pvPtUbicacion.Y < ((Me.tplItems.RowStyles.Count - 1) * prvintAltoFilas) Then
                    If pvPtUbicacion.Y + prvintAltoFilas + tplItems.Top < 0 Then
                        ' The next row lies above the viewport, so Top is raised until that row's
                        ' top sits at 0.
                        tplItems.Top = tplItems.Top - (pvPtUbicacion.Y + prvintAltoFilas + tplItems.Top)
                    End If

                End If
            Else
                'esta en la última parte
                If Me.tplItems.Bottom > Me.pnlContenedor.Height Then

                    ' Aligns the current last row's bottom with the panel's bottom. The outer
                    ' KeyUp then lets the form react to leaving the list.
                    Me.tplItems.Top = Me.tplItems.Top + ((Me.pnlContenedor.Height) - (pvPtUbicacion.Y + tplItems.Top + Me.prvintAltoFilas))
                    prvBlnUltimaFinal = True
                End If
                RaiseEvent KeyUp(Me, New KeyEventArgs(pvKeyTecla))
            End If
        ElseIf pvKeyTecla = Keys.Up Or pvKeyTecla = (Keys.Tab Or Keys.Shift) Then
            ' On the first row: the whole table is brought back to the top.
            If pvPtUbicacion.Y < Me.prvintAltoFilas Then
                'si el y es menor al tamaño de una row
                'Moverlo hacia abajo
                If Me.tplItems.Top < 0 Then
                    Me.tplItems.Top = 0
                End If

            ElseIf pvPtUbicacion.Y + tplItems.Top < tplItems.Controls(0).Height Then

                'lo mueve hacia abajo
                If Me.tplItems.Top < 0 Then
                    ' Moves the previous row into view at the top. Example: height 50, Top -60, Y
                    ' 100: 100-60 = 40 < 50, so Top becomes -50 and the row above starts at 0.
                    Me.tplItems.Top = Me.tplItems.Top + (Me.prvintAltoFilas - (pvPtUbicacion.Y + tplItems.Top))

                End If

            ElseIf pvPtUbicacion.Y - prvintAltoFilas + tplItems.Top >= pnlContenedor.Height Then
                ' The current row is below the viewport; Top is lowered so its top sits at the
                ' panel's bottom, which leaves the previous row showing as the bottom row.
                tplItems.Top = tplItems.Top - ((pvPtUbicacion.Y + tplItems.Top) - Me.pnlContenedor.Height)

            End If
        End If
    End Sub

    Private Sub moverHaciaArriba()
        If Me.tplItems.Bottom > Me.pnlContenedor.Height Then


            ' Moves up by the part of a row that the panel height leaves cut off. Example: panel
            ' 230, row 50: 230 Mod 50 = 30, so it moves 20.
            Me.tplItems.Top = Me.tplItems.Top - (Me.prvintAltoFilas - (Me.pnlContenedor.Height Mod Me.prvintAltoFilas))

        End If
    End Sub

    Private Sub moverHaciaAbajo()
        If Me.tplItems.Top < 0 Then
            Me.tplItems.Top = Me.tplItems.Top + (Me.prvintAltoFilas + 2)

        End If
    End Sub

    Public Sub New()

        ' Must come before the AltoFilas assignment, because its setter touches
        ' tplItems.RowStyles.
        Me.InitializeComponent()
        _prvArrItems = New ArrayList()
        Me.AltoFilas = 50
        prvColorNormal = System.Drawing.Color.Gray
        prvColorSeleccionado = Color.LightGray

        prvAlineacionItems = ctlItemTiquete.pubEnumTipoAlineacion.DescripcionCompleta
        ' The fonts start as the grid's own Font at construction time.
        prvFntFuentePrecio = Me.Font
        prvFntFuenteInform = Me.Font
        prvFntFuenteDescripcion = Me.Font
        prvIntbookmark = 0


    End Sub

    Private Sub ctlGridTiquete_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        Me.tplItems.BackColor = Me.BackColor
        Me.pnlContenedor.BackColor = Me.BackColor
        
    End Sub

    Private Sub ctlGridTiquete_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        RaiseEvent KeyUp(Me, e)

    End Sub

    Private prvBlnUltimaFinal As Boolean
    ''' <summary>
    ''' Does nothing unless the table is at least as tall as the panel.
    ''' </summary>
    Private Sub ctlGridTiquete_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel

        If Me.tplItems.Height >= pnlContenedor.Height Then

            Dim intDesplazarY As Integer

            If e.Delta < 0 Then


                ' Example: Delta -120, row height 50: 120/120*150 = 150 pixels.
                intDesplazarY = CInt((((e.Delta * -1) / prvConsInt_WHEEL_DELTA) * (3 * Me.prvintAltoFilas)))
                'asigna la distancia que falta para llegar a el final del todo
                If ((Me.tplItems.Top + Me.tplItems.Height) - Me.pnlContenedor.Height) < intDesplazarY Then
                    ' Clamps to what is still hidden below. Example: Top 0, Height 300, panel 200:
                    ' only 100 remain, so Top ends at -100.
                    intDesplazarY = Me.tplItems.Top + Me.tplItems.Height - Me.pnlContenedor.Height


                End If

                Me.tplItems.Top = Me.tplItems.Top - intDesplazarY


            Else
                intDesplazarY = CInt((((e.Delta * 1) / prvConsInt_WHEEL_DELTA) * (3 * Me.prvintAltoFilas)))

                If Me.tplItems.Top < 0 Then

                    ' Clamps so Top never goes above 0.
                    If Me.tplItems.Top + intDesplazarY > 0 Then
                        intDesplazarY = Me.tplItems.Top * -1
                    End If
                    Me.tplItems.Top = Me.tplItems.Top + intDesplazarY

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Undoes what the add joined to a removed line and releases it.
    ''' </summary>
    Private Sub DescartarItem(ByVal objItem As ctlItemTiquete)
        RemoveHandler objItem.TeclaPress, AddressOf navegacionFilas
        RemoveHandler objItem.KeyUp, AddressOf ctlGridTiquete_KeyUp
        objItem.Dispose()
    End Sub

    Public Sub EliminarUltimaFila()

        ' Requires at least one row; with none, the index would be -1.
        Dim objItem As ctlItemTiquete = CType(tplItems.Controls(tplItems.Controls.Count - 1), ctlItemTiquete)
        tplItems.Controls.RemoveAt(tplItems.Controls.Count - 1)
        DescartarItem(objItem)
        ' When the only row is removed, its row style and one row of height stay, which is the
        ' empty shape AddFila expects for a first row.
        If tplItems.Controls.Count > 0 Then
            Me.tplItems.RowStyles.RemoveAt(Me.tplItems.RowStyles.Count - 1)

            Me.tplItems.RowCount -= 1
            Me.tplItems.Height -= Me.prvintAltoFilas
        End If

        _prvArrItems.RemoveAt(_prvArrItems.Count - 1)
        ' Selects the new last row and pins the table's bottom to the panel's bottom.
        moverultimaFila()

    End Sub
    Public Sub moverprimerFila()
        prvBlnUltimaFinal = False
        ' Requires at least one row.
        tplItems.Controls(0).Select()
        Me.tplItems.Top = 0
    End Sub
    Public Sub moverPenultimaFila()
        'penultima
        tplItems.Controls(tplItems.Controls.Count - 2).Select()
        If (pnlContenedor.Height - tplItems.Height) < 0 Then
            tplItems.Top = pnlContenedor.Height - tplItems.Height
        End If
    End Sub

    Public Sub moverultimaFila()
        If tplItems.Controls.Count = 0 Then Exit Sub
        'ultima
        tplItems.Controls(tplItems.Controls.Count - 1).Select()
        prvBlnUltimaFinal = True

        If (pnlContenedor.Height - tplItems.Height) < 0 Then
            ' Example: panel 200, table 350: Top becomes -150, so the last row touches the panel's
            ' bottom.
            tplItems.Top = pnlContenedor.Height - tplItems.Height
        End If

    End Sub
    Public Sub LimpiarGridTiquete()
        ' Iterates _prvArrItems rather than tplItems.Controls, because disposing a control takes
        ' it out of its parent's collection during the loop.
        For Each objItem As ctlItemTiquete In _prvArrItems
            DescartarItem(objItem)
        Next
        tplItems.Controls.Clear()
        _prvArrItems.Clear()
        Me.tplItems.Height = Me.prvintAltoFilas
        Me.tplItems.Top = 0
        prvBlnUltimaFinal = False
        ' Leaves one absolute row of AltoFilas and RowCount 1, the state that AddFila's first-row
        ' branch relies on.
        tplItems.RowStyles.Clear()
        tplItems.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, Me.prvintAltoFilas))
        tplItems.RowCount = 1

    End Sub
   
End Class
