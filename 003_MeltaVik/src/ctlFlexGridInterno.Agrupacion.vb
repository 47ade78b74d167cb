' Maintains a group-by strip above a C1FlexGrid in which each grouped column is shown as a
' bordered label, and lays those labels out as a descending staircase joined by short connector
' lines. CrearControlGrupo grows prvGroupInfo by one slot, creates the label, wires its events and
' increments pubIntTotalGrupos. ResizeUserControl then recomputes everything from the header row
' height: it pushes the grids down to make room, sorts the groups by the labels' horizontal
' position, renumbers their Tags and places them. It also records every rectangle and line in
' vEstadoDelGraficoSombra and vEstadoDelGraficoLinea, because ctlFlexGridInterno_Paint replays
' those lists on each repaint. configuracionHeightRows must run first, since every offset derives
' from the row height it sets.
Imports C1.Win.C1FlexGrid

Partial Public Class ctlFlexGridInterno
    Inherits UserControl


#Region "Variables Globales"

    'Vector para guardar las líneas sombreadas en los bordes

    '--- Modif 01-Ago-2023 Saber si el grupo es de tipo árbol. Es una funcionalidad nueva en la 2.0

#End Region

#Region "Funciones de Agrupación"

    ''' <summary>
    ''' Appends one group for grid column intIndexCol. When blnIndexCol is True the width comes from
    ''' the measured header text plus 20 px, so text measuring 60 px gives an 80 px label; otherwise
    ''' it copies the column's current width.
    ''' </summary>
    Private Sub CrearControlGrupo(ByRef intIndexCol As Integer, ByVal blnIndexCol As Boolean)
        'blnIndexCol: Indica si el grupo se crea al guardar una config, con una columna de indices
        Dim edtLabel As UnoEELabel
        Dim intIndex As Integer
        ' PageUnit is set to Pixel so that MeasureString returns pixels, in the same unit as
        ' control widths; the Graphics is disposed as soon as the measurement is taken.
        Dim g As Graphics = CreateGraphics()
        Dim intWidth As Integer = 0
        g.PageUnit = GraphicsUnit.Pixel


        ' ReDim uses the old count as its upper bound, which adds exactly one slot. With 2 groups,
        ' ReDim (2) gives slots 0 to 2, the count becomes 3 and the new group goes into slot 2.
        ReDim Preserve prvGroupInfo(pubObjEstructuraConsulta.pubIntTotalGrupos) '--- 16-Dic-2021 Se corrige el redim que debe ser total grupos, ya que es la cantidad actual
        pubObjEstructuraConsulta.pubIntTotalGrupos += 1 'Sumar uno al contador para saber el total actual
        intIndex = pubObjEstructuraConsulta.pubIntTotalGrupos - 1
        ' prvIntNewCtl only ever increases, so label names stay unique even after groups are
        ' reordered or removed.
        prvIntNewCtl += 1
        edtLabel = New UnoEELabel()
        edtLabel.AutoSize = False
        edtLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        edtLabel.BorderStyle = BorderStyle.FixedSingle

        If blnIndexCol Then
            intWidth = g.MeasureString(CStr(flexConsulta.GetData(0, intIndexCol)), Me.Font).Width + 20
        Else
            intWidth = flexConsulta.Cols(intIndexCol).Width
        End If
        g.Dispose()

        edtLabel.Name = "picGrupo" + prvIntNewCtl.ToString
        ' The Tag starts as the slot index; ResizeUserControl rewrites it as a string after
        ' sorting, so handlers must treat it as the current position, not a fixed id.
        edtLabel.Tag = intIndex
        edtLabel.Width = intWidth
        edtLabel.BackColor = DefaultBackColor
        ' These bounds put the label over the column's header cell; ResizeUserControl later moves
        ' it into its staircase position.
        edtLabel.SetBounds(flexConsulta.Cols(intIndexCol).Left, flexConsulta.Top, intWidth, flexConsulta.Rows(0).HeightDisplay)

        ' Click, key, mouse-drag and paint events of every label go to shared handlers, which tell
        ' the labels apart through sender and its Tag.
        AddHandler edtLabel.Click, AddressOf Me.picGrupo_Click
        AddHandler edtLabel.PreviewKeyDown, AddressOf Me.picGrupo_PreviewKeyDown
        AddHandler edtLabel.MouseDown, AddressOf Me.picGrupo_MouseDown
        AddHandler edtLabel.MouseMove, AddressOf Me.picGrupo_MouseMove
        AddHandler edtLabel.MouseUp, AddressOf Me.picGrupo_MouseUp
        AddHandler edtLabel.Paint, AddressOf Me.picGrupo_rePaint

        'Agregar el objeto al arreglo
        prvGroupInfo(intIndex).ctl = edtLabel
        ' The group's text is taken from the column's UserData, not from its visible header
        ' caption.
        prvGroupInfo(intIndex).text = CStr(flexConsulta.Cols(intIndexCol).UserData)
        prvPictureboxes.Add(edtLabel)
        Controls.Add(edtLabel)

        'Cuando se agrega un nuevo grupo el origen del dato debe ser el flexConsulta
        ActualizarEstructura_Nivel_Grupo(intIndexCol)

    End Sub

    ''' <summary>
    ''' Stretches both grids to the control's width. With no groups, it restores the hint text in
    ''' lblGrupo, which is empty in tree-view mode, using the same placement as ResizeUserControl.
    ''' </summary>
    Private Sub ResizeGrid()
        '--Para redimensionar los Grid cuando se corre el ancho del usercontrol
        flexConsulta.Width = Width
        flexFiltro.Width = Width
        Dim intAltoFila As Single
        intAltoFila = flexConsulta.Rows(0).HeightDisplay

        If pubObjEstructuraConsulta.pubIntTotalGrupos = 0 Then
            lblGrupo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            lblGrupo.Text = IIf(pubBlnTreeView = False, "Arrastre hasta aquí un título de columna para agrupar los elementos por este críterio con boton derecho del mouse.", "")
            ' The hint sits half a header row from the top; with a 20 px row, Top becomes 10.
            lblGrupo.Top = intAltoFila / 2
            lblGrupo.Left = 5
            lblGrupo.ForeColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Full relayout of grids and group labels. Call it after any change to the group list, font,
    ''' filter flag or control size, because it also rebuilds the shape lists that the Paint handler
    ''' draws.
    ''' </summary>
    Private Sub ResizeUserControl()
        Dim intIndex As Integer, intResult As Integer
        Dim parrFormato As ModFlexGrid.ctlGrupos
        Dim sngTop As Single
        Dim sngLeft As Single

        ' ---- PARA IDENTIFICAR EL ALTO DE LA FILAS ----
        ' -- FLEXCOSULTA --
        configuracionHeightRows()

        ' Half a row is the vertical step between successive group labels in the staircase.
        Dim intRowHeight1 As Single = flexConsulta.Rows(0).HeightDisplay
        Dim intRowHeight2 As Single = intRowHeight1 / 2
        Dim intTopGrupo As Single

        ' The grid starts two rows down, plus half a row for each group beyond the first. For
        ' example, a 20 px row with 3 groups gives 40 + 2 * 10 = 60.
        intTopGrupo = 2 * flexConsulta.Rows(0).HeightDisplay
        If pubObjEstructuraConsulta.pubIntTotalGrupos > 0 Then
            intTopGrupo = intTopGrupo + (pubObjEstructuraConsulta.pubIntTotalGrupos - 1) * intRowHeight2
        End If

        flexConsulta.Top = intTopGrupo

        ' The variable is reused for the height left below the grid's top, clamped to 0 for a very
        ' small control. For example, Height 300 with top 60 leaves 240.
        intTopGrupo = Me.Height - intTopGrupo
        If intTopGrupo < 0 Then intTopGrupo = 0

        '==== Redimensión de los grupos ====
        flexFiltro.Rows(0).HeightDisplay = intRowHeight1

        ' The filter grid is one header row tall plus 2 px.
        flexFiltro.Height = flexFiltro.Rows(0).HeightDisplay + 2

        ' When the filter row is on, it takes the computed top and the consult grid moves down and
        ' shrinks by the same amount. For example, 240 px left with a 22 px filter gives a 218 px
        ' grid.
        If pubObjEstructuraConsulta.pubInt_Ind_Filtro = 1 Then
            flexFiltro.Top = flexConsulta.Top
            flexConsulta.Top = flexConsulta.Top + flexFiltro.Height
            flexConsulta.Height = intTopGrupo - flexFiltro.Height
        Else
            flexConsulta.Height = intTopGrupo 'intAltoFila
        End If

        '//--- Para dejar vacío el Label del Grupo si ya tiene Grupos asignados
        If pubObjEstructuraConsulta.pubIntTotalGrupos = 0 Then
            lblGrupo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            lblGrupo.Text = IIf(pubBlnTreeView = False, "Arrastre hasta aquí un título de columna para agrupar los elementos por este críterio con boton derecho del mouse.", "")
            lblGrupo.Top = intRowHeight1 / 2
            lblGrupo.Left = 5
            lblGrupo.ForeColor = Color.White
        Else
            lblGrupo.Text = ""
        End If

        ' Bubble sort by label Left. intResult starts at its default of 0, so at least one pass
        ' runs; a pass with no swap leaves it at -1 and ends the loop. With 0 or 1 groups the
        ' inner For does not run at all. The grouping order therefore follows where the user has
        ' dragged the labels.
        Do While intResult <> -1
            intResult = -1
            For intIndex = 0 To pubObjEstructuraConsulta.pubIntTotalGrupos - 2
                If prvGroupInfo(intIndex).ctl.Left > prvGroupInfo(intIndex + 1).ctl.Left Then
                    'Reordena el grupo
                    intResult = 0
                    ' The whole structure is swapped, so each label stays paired with its text.
                    parrFormato = prvGroupInfo(intIndex)
                    prvGroupInfo(intIndex) = prvGroupInfo(intIndex + 1)
                    prvGroupInfo(intIndex + 1) = parrFormato
                End If
            Next
        Loop

        '===== control repaint del grupo =====
        prvPictureboxes.Clear()
        ' prvPictureboxes is rebuilt in sorted order, and each Tag is set to its new position as a
        ' string.
        For intIndex = 0 To pubObjEstructuraConsulta.pubIntTotalGrupos - 1
            prvGroupInfo(intIndex).ctl.Tag = CStr(intIndex)
            prvPictureboxes.Add(prvGroupInfo(intIndex).ctl)
        Next
        '===== control repaint del grupo =====

        intTopGrupo = intRowHeight1 / 2
        ' Layout starts half a row from the top-left corner. Each next label is half a row lower
        ' and sits right of the previous one by its width plus a third of a row. With a 24 px row
        ' and an 80 px first label: (12,12), then (100,24).
        sngTop = intTopGrupo
        sngLeft = sngTop

        'Cargar todos los pictureboxes dinámicos para saber los left y top.
        vEstadoDelGraficoLinea.Clear()
        vEstadoDelGraficoSombra.Clear()
        For intIndex = 0 To pubObjEstructuraConsulta.pubIntTotalGrupos - 1
            With prvGroupInfo(intIndex).ctl
                ' sngTop and sngLeft are advanced right after placing this label, so from here on
                ' inside the block they refer to the next label's position.
                .Height = flexConsulta.Rows(0).HeightDisplay
                .Left = sngLeft
                .Top = sngTop

                sngTop = sngTop + intRowHeight2
                sngLeft = sngLeft + .Width + intRowHeight1 / 3

                '==================================================================
                Dim objGr As Graphics = CreateGraphics()
                Dim pnPen As Pen = Nothing

                ' Every label except the last gets a connector: a horizontal line running 2/3 row
                ' leftward from the next label's left edge at 2/3 row below its top, and a 3 px
                ' upward tick at its left end. With a 24 px row and the next label at (100,24),
                ' the line runs from (100,40) to (84,40) and the tick from (84,37) to (84,40).
                If Not pubObjEstructuraConsulta.pubIntTotalGrupos - 1 = intIndex Then
                    pnPen = New Pen(Color.Black, 1)

                    ' Drawing through CreateGraphics does not persist, so the same coordinates are
                    ' stored for ctlFlexGridInterno_Paint to redraw later.
                    objGr.DrawLine(pnPen, sngLeft, CInt(sngTop + 2 / 3 * intRowHeight1), CInt(sngLeft - (intRowHeight1 * 2 / 3)), CInt(sngTop + 2 / 3 * intRowHeight1))
                    Dim PruebaADD(3) As Single
                    PruebaADD(0) = sngLeft
                    PruebaADD(1) = CInt(sngTop + 2 / 3 * intRowHeight1)
                    PruebaADD(2) = CInt(sngLeft - (intRowHeight1 * 2 / 3))
                    PruebaADD(3) = CInt(sngTop + 2 / 3 * intRowHeight1)
                    vEstadoDelGraficoLinea.Add(PruebaADD)
                    objGr.DrawLine(pnPen, CInt(sngLeft - (intRowHeight1 * 2 / 3)), CInt(sngTop + 2 / 3 * intRowHeight1 - 3), CInt(sngLeft - (intRowHeight1 * 2 / 3)), CInt(sngTop + 2 / 3 * intRowHeight1))

                    ' This array is Integer while the previous one is Single; the Paint handler
                    ' reads both through late-bound Object indexing, so either type works.
                    Dim PruebaADD1(3) As Integer
                    PruebaADD1(0) = CInt(sngLeft - (intRowHeight1 * 2 / 3))
                    PruebaADD1(1) = CInt(sngTop + 2 / 3 * intRowHeight1 - 3)
                    PruebaADD1(2) = CInt(sngLeft - (intRowHeight1 * 2 / 3))
                    PruebaADD1(3) = CInt(sngTop + 2 / 3 * intRowHeight1)
                    vEstadoDelGraficoLinea.Add(PruebaADD1)
                    pnPen.Dispose()
                End If

                pnPen = New Pen(Color.Black, 1)
                ' Width - 1 and Height - 1 are used because DrawRectangle covers one extra pixel
                ' in each direction; this keeps the outline within the label's bounds.
                objGr.DrawRectangle(pnPen, New Rectangle(.Left, .Top, .Width - 1, .Height - 1))

                Dim vecEstadoDelGraficoSombra(3) As Integer
                vecEstadoDelGraficoSombra(0) = .Left
                vecEstadoDelGraficoSombra(1) = .Top
                vecEstadoDelGraficoSombra(2) = .Width - 1
                vecEstadoDelGraficoSombra(3) = .Height - 1
                vEstadoDelGraficoSombra.Add(vecEstadoDelGraficoSombra)
                pnPen.Dispose()
                objGr.Dispose()
                '==================================================================
            End With
        Next

        ' Refresh raises this control's Paint event, which replays the recorded shapes;
        ' picGrupo_Paint is then called for each label in the sorted order.
        MyBase.Refresh()
        For intIndex = 0 To pubObjEstructuraConsulta.pubIntTotalGrupos - 1
            picGrupo_Paint(prvGroupInfo(intIndex).ctl)
        Next
    End Sub
    ' ----- PARA IDENTIFICAR LOS ATOS DE LAS FILAS ----
    Private Sub configuracionHeightRows()

        ' Sets flexConsulta's default row height from a table keyed by font name and a size bucket
        ' from 1 to 22. Only Arial, Verdana and Tahoma have a table.
        Dim intAlto As Integer = 0
        Dim strFontAtual As String = ""
        Dim dicFuentes As New Dictionary(Of String, Integer)

        ' The font name is matched by exact string comparison, so any other family name, or a
        ' variant of one of the three, takes the Exit Sub branch.
        strFontAtual = flexConsulta.Font.Name

        ' Para las diferentes tipos de letras

        If strFontAtual = "Arial" Then

            '>>+ 1.3425
            dicFuentes.Add(strFontAtual & " 1", 5)
            '>>+ 1.675
            dicFuentes.Add(strFontAtual & " 2", 6)
            '>>+ 2.01
            dicFuentes.Add(strFontAtual & " 3", 7)
            '>>+ 2.345
            dicFuentes.Add(strFontAtual & " 4", 8)
            '>>+ 2.68
            dicFuentes.Add(strFontAtual & " 5", 9)
            '>>+ 3.015
            dicFuentes.Add(strFontAtual & " 6", 10)
            '>>+ 3.35
            dicFuentes.Add(strFontAtual & " 7", 11)
            '>>+ 3.685
            dicFuentes.Add(strFontAtual & " 8", 12)
            '>>+ 4.355
            dicFuentes.Add(strFontAtual & " 9", 14)
            '>>+ 4.69
            dicFuentes.Add(strFontAtual & " 10", 15)
            '>>+ 5.025
            dicFuentes.Add(strFontAtual & " 11", 16)
            '>>+ 6.03
            dicFuentes.Add(strFontAtual & " 12", 19)
            '>>+ 6.365
            dicFuentes.Add(strFontAtual & " 13", 20)
            '>>+ 6.7
            dicFuentes.Add(strFontAtual & " 14", 21)
            '>>+ 7.375
            dicFuentes.Add(strFontAtual & " 15", 23)
            '>>+ 7.71
            dicFuentes.Add(strFontAtual & " 16", 24)
            '>>+ 8.38
            dicFuentes.Add(strFontAtual & " 17", 26)
            '>>+ 9.05
            dicFuentes.Add(strFontAtual & " 18", 28)
            '>>+ 9.385
            dicFuentes.Add(strFontAtual & " 19", 29)
            '>>+ 9.72
            dicFuentes.Add(strFontAtual & " 20", 30)
            '>>+ 10.725
            dicFuentes.Add(strFontAtual & " 21", 33)
            '>>+ 11.06
            dicFuentes.Add(strFontAtual & " 22", 34)

        ElseIf strFontAtual = "Verdana" Then
            '>>+ 2.68
            dicFuentes.Add(strFontAtual & " 1", 8)
            '>>+ 3.015
            dicFuentes.Add(strFontAtual & " 2", 9)
            '>>+ 3.35
            dicFuentes.Add(strFontAtual & " 3", 10)
            '>>+ 3.685
            dicFuentes.Add(strFontAtual & " 4", 11)

            '>>+ 4.02
            dicFuentes.Add(strFontAtual & " 5", 12)
            '>>+ 4.69
            dicFuentes.Add(strFontAtual & " 6", 14)
            '>>+ 5.025
            dicFuentes.Add(strFontAtual & " 7", 15)
            '>>+ 5.36
            dicFuentes.Add(strFontAtual & " 8", 16)

            '>>+ 6.365
            dicFuentes.Add(strFontAtual & " 9", 19)
            '>>+ 6.7
            dicFuentes.Add(strFontAtual & " 10", 20)
            '>>+ 7.035
            dicFuentes.Add(strFontAtual & " 11", 21)
            '>>+ 7.705
            dicFuentes.Add(strFontAtual & " 12", 23)

            '>>+ 8.04
            dicFuentes.Add(strFontAtual & " 13", 24)
            '>>+ 8.71
            dicFuentes.Add(strFontAtual & " 14", 26)
            '>>+ 9.38
            dicFuentes.Add(strFontAtual & " 15", 28)
            '>>+ 9.715
            dicFuentes.Add(strFontAtual & " 16", 29)

            '>>+ 10.05
            dicFuentes.Add(strFontAtual & " 17", 30)
            '>>+ 11.06
            dicFuentes.Add(strFontAtual & " 18", 33)
            '>>+ 11.395
            dicFuentes.Add(strFontAtual & " 19", 34)
            '>>+ 11.73
            dicFuentes.Add(strFontAtual & " 20", 35)

            '>>+ 12.4
            dicFuentes.Add(strFontAtual & " 21", 37)
            '>>+ 12.735
            dicFuentes.Add(strFontAtual & " 22", 38)
        ElseIf strFontAtual = "Tahoma" Then

            '>>+ 1.675
            dicFuentes.Add(strFontAtual & " 1", 5)
            '>>+ 2.01
            dicFuentes.Add(strFontAtual & " 2", 6)
            '>>+ 2.345
            dicFuentes.Add(strFontAtual & " 3", 7)
            '>>+ 3.015
            dicFuentes.Add(strFontAtual & " 4", 9)

            '>>+ 3.35
            dicFuentes.Add(strFontAtual & " 5", 10)
            '>>+ 4.02
            dicFuentes.Add(strFontAtual & " 6", 12)
            '>>+ 4.355
            dicFuentes.Add(strFontAtual & " 7", 13)
            '>>+ 4.69
            dicFuentes.Add(strFontAtual & " 8", 14)

            '>>+ 5.695
            dicFuentes.Add(strFontAtual & " 9", 17)
            '>>+ 6.03
            dicFuentes.Add(strFontAtual & " 10", 18)
            '>>+ 6.365
            dicFuentes.Add(strFontAtual & " 11", 19)
            '>>+ 7.035
            dicFuentes.Add(strFontAtual & " 12", 21)

            '>>+ 7.37
            dicFuentes.Add(strFontAtual & " 13", 22)
            '>>+ 8.04
            dicFuentes.Add(strFontAtual & " 14", 24)
            '>>+ 8.71
            dicFuentes.Add(strFontAtual & " 15", 26)
            '>>+ 9.045
            dicFuentes.Add(strFontAtual & " 16", 27)

            '>>+ 9.38
            dicFuentes.Add(strFontAtual & " 17", 28)
            '>>+ 10.385
            dicFuentes.Add(strFontAtual & " 18", 31)
            '>>+ 10.72
            dicFuentes.Add(strFontAtual & " 19", 32)
            '>>+ 11.055
            dicFuentes.Add(strFontAtual & " 20", 33)

            '>> + 11.73
            dicFuentes.Add(strFontAtual & " 21", 35)
            '>> + 12.4
            dicFuentes.Add(strFontAtual & " 22", 37)
        Else
            ' For fonts outside the table, the row height is left unchanged, and ResizeUserControl
            ' lays out using whatever the grid already has.
            Exit Sub
        End If

        ' Each branch maps a point-size range to a bucket key. For example, Tahoma at 9 pt falls
        ' in [9, 9.75), giving key "Tahoma 10" and 18 px, and Arial at 8.25 pt gives "Arial 9" and
        ' 14 px. Sizes below 1 or from 21.75 upward match no branch, so DefaultSize is kept.
        If flexConsulta.Font.Size >= 1 And flexConsulta.Font.Size < 1.5 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 1")
        ElseIf flexConsulta.Font.Size >= 1.5 And flexConsulta.Font.Size < 2.25 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 2")
        ElseIf flexConsulta.Font.Size >= 2.25 And flexConsulta.Font.Size < 3 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 3")
        ElseIf flexConsulta.Font.Size >= 3 And flexConsulta.Font.Size < 3.75 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 4")
        ElseIf flexConsulta.Font.Size >= 3.75 And flexConsulta.Font.Size < 5.25 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 5")
        ElseIf flexConsulta.Font.Size >= 5.25 And flexConsulta.Font.Size < 6 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 6")
        ElseIf flexConsulta.Font.Size >= 6 And flexConsulta.Font.Size < 6.75 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 7")
        ElseIf flexConsulta.Font.Size >= 6.75 And flexConsulta.Font.Size < 8.25 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 8")
        ElseIf flexConsulta.Font.Size >= 8.25 And flexConsulta.Font.Size < 9 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 9")
        ElseIf flexConsulta.Font.Size >= 9 And flexConsulta.Font.Size < 9.75 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 10")
        ElseIf flexConsulta.Font.Size >= 9.75 And flexConsulta.Font.Size < 11.25 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 11")
        ElseIf flexConsulta.Font.Size >= 11.25 And flexConsulta.Font.Size < 12 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 12")
        ElseIf flexConsulta.Font.Size >= 12 And flexConsulta.Font.Size < 12.75 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 13")
        ElseIf flexConsulta.Font.Size >= 12.75 And flexConsulta.Font.Size < 14.25 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 14")
        ElseIf flexConsulta.Font.Size >= 14.25 And flexConsulta.Font.Size < 15 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 15")
        ElseIf flexConsulta.Font.Size >= 15 And flexConsulta.Font.Size < 15.75 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 16")
        ElseIf flexConsulta.Font.Size >= 15.75 And flexConsulta.Font.Size < 17.25 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 17")
        ElseIf flexConsulta.Font.Size >= 17.25 And flexConsulta.Font.Size < 18 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 18")
        ElseIf flexConsulta.Font.Size >= 18 And flexConsulta.Font.Size < 18.75 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 19")
        ElseIf flexConsulta.Font.Size >= 18.75 And flexConsulta.Font.Size < 20.25 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 20")
        ElseIf flexConsulta.Font.Size >= 20.25 And flexConsulta.Font.Size < 21 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 21")
        ElseIf flexConsulta.Font.Size >= 21 And flexConsulta.Font.Size < 21.75 Then
            flexConsulta.Rows.DefaultSize = dicFuentes(strFontAtual & " 22")
        End If

        dicFuentes.Clear()
        strFontAtual = ""


    End Sub

#Region "Funciones de Planeación y Envio de FlexGrid"
    '***************************************************************
    'Funciones para Planeación y Envio de FlexGrid
    '***************************************************************

    Private Sub ctlFlexGridInterno_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Any runtime error skips the remaining drawing and jumps to the cleanup, so a malformed
        ' entry stops the replay without raising an error.
        On Error GoTo Salir

        ' These are Object because list elements are either Single or Integer arrays; indexing
        ' them is resolved at run time.
        Dim vecDibujarRectangulo As Object
        Dim vecDibujar As Object
        Dim intCont As Integer

        Dim objGr As Graphics = CreateGraphics()
        Dim pnPen As Pen = New Pen(Color.Black, 1)
        ' Rectangles are replayed first and connector lines second, in the order ResizeUserControl
        ' recorded them.
        If Not vEstadoDelGraficoSombra Is Nothing Then
            For intCont = 0 To vEstadoDelGraficoSombra.Count - 1
                vecDibujarRectangulo = vEstadoDelGraficoSombra(intCont)
                objGr.DrawRectangle(pnPen, New Rectangle(CInt(vecDibujarRectangulo(0)), CInt(vecDibujarRectangulo(1)), CInt(vecDibujarRectangulo(2)), CInt(vecDibujarRectangulo(3))))
            Next
        End If
        If Not vEstadoDelGraficoLinea Is Nothing Then
            For intCont = 0 To vEstadoDelGraficoLinea.Count - 1
                vecDibujar = vEstadoDelGraficoLinea(intCont)
                ' The DrawLine overload is chosen at run time from the element types, Single for
                ' horizontal lines and Integer for ticks.
                objGr.DrawLine(pnPen, vecDibujar(0), vecDibujar(1), vecDibujar(2), vecDibujar(3))
            Next
        End If
' Both the normal path and the error path fall through this label, so the pen and the Graphics are
' disposed either way.
Salir:
        If Not pnPen Is Nothing Then pnPen.Dispose()
        If Not objGr Is Nothing Then objGr.Dispose()
    End Sub


#End Region


    ''' <summary>
    ''' Attached to every group label's Paint event by CrearControlGrupo; the error label directly
    ''' follows, so it returns at once.
    ''' </summary>
    Private Sub picGrupo_rePaint(sender As Object, e As PaintEventArgs)
        On Error GoTo Salir
Salir:
    End Sub


    ''' <summary>
    ''' Handles the grid's own Paint event; the group shapes are drawn on the user control by
    ''' ctlFlexGridInterno_Paint instead.
    ''' </summary>
    Private Sub flexConsulta_Paint(sender As Object, e As PaintEventArgs) Handles flexConsulta.Paint

    End Sub

#End Region
End Class
