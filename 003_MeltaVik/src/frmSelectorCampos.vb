' Lets the user arrange report columns by moving rows between four kinds of grids: the catalog of
' available fields (fgCampos), the group grid (fgGrupos), the detail grid (fgDetalle), and one
' criteria grid per plan type, built at run time inside the ActiveBar pages. InicializarForma must
' run first, because it stores the two controls whose structure recordset LlenarFlexForma reads to
' fill every grid. Every move, whether a left-button drag or a right click, first copies the
' chosen row into prvRowBuffer; the drag-over, drop and hide/remove routines then read that buffer
' to decide what happens. Salvar calls ActualizarEstructuraConsulta to write the grids' order,
' group levels, visibility and edited captions back into the structure recordset, then saves
' through ctlInfo.
Option Explicit On

Imports UnoEEGeneral

Public Class frmSelectorCampos

    ''' <summary>
    ''' Column indices shared by every grid on the form. Their values run from 0 to 4, which is why
    ''' CrearBandToolbar gives each criteria grid 5 columns and hides the first four, leaving only
    ''' the display caption visible.
    ''' </summary>
    Private Enum EnumCol
        EnumColAlias
        EnumColIndAgrupable
        EnumColPlanTipo
        EnumColCaption
        EnumColCaptionDisplay
    End Enum

    ''' <summary>
    ''' Records which grid a buffered row came from. Ninguno marks an empty buffer, as set by
    ''' limpiarRowBuffer.
    ''' </summary>
    Public Enum EnumFlexIndicador
        EnumFlexIndicadorNinguno
        EnumFlexIndicadorCampos
        EnumFlexIndicadorGrupos
        EnumFlexIndicadorDetalle
        EnumFlexIndicadorCriterios
    End Enum

    ''' <summary>
    ''' Compared against the integer groupable column: 0 blocks a drop on fgGrupos, and 1 is stored
    ''' for criteria rows.
    ''' </summary>
    Private Enum prvEnumIndAgrupable
        prvEnumIndAgrupableNo
        prvEnumIndAgrupableSi
    End Enum

    ''' <summary>
    ''' Snapshot of one grid row, taken when a drag or right click starts. It mirrors the EnumCol
    ''' columns and adds the source indicator.
    ''' </summary>
    Private Structure RowFlex
        Dim RowFlexInd As EnumFlexIndicador
        Dim RowFlexAlias As String
        Dim RowFlexIndAgrupable As Integer
        Dim RowFlexIndPlanTipo As Integer
        Dim RowFlexCaption As String
        Dim RowFlexCaptionDisplay As String
    End Structure

    ''' <summary>
    ''' A single shared buffer, so only one move can be in progress at a time. The drop handlers and
    ''' OcultarEliminarDragDrop expect it to still describe the row the user picked, and they expect
    ''' the source grid's current Row to still point at that row.
    ''' </summary>
    Private prvRowBuffer As RowFlex
    Private prvObjEstructuraTmp As clsPropiedades
    Private prvRstEstructuraClone As UnoEEDatos.clsRecordset
    ''' <summary>
    ''' Set by InicializarForma: the first supplies the report name and the save operations through
    ''' ctlInfo, and the second owns pubObjEstructuraConsulta, the structure that is edited here.
    ''' The handlers assume both are already assigned.
    ''' </summary>
    Private prvCtlFlexConsulta As ctlFlexConsulta
    Private prvCtlFlexInterno As ctlFlexGridInterno
    ''' <summary>
    ''' Set to True by any move, caption edit, notes edit or title edit. InicializarForma resets it
    ''' to False after filling the text boxes, so the TextChanged events raised during loading do
    ''' not count as changes.
    ''' </summary>
    Private prvBlnHayCambio As Boolean
    ''' <summary>
    ''' Height of the last band's grid, recorded the first time that page is shown. Zero means the
    ''' grid has not been adjusted yet, so the 18-pixel shrink in ActiveBar_SelectedPageChanged
    ''' happens only once.
    ''' </summary>
    Private prvIntHeightUltBanda As Integer = 0

    ''' <summary>
    ''' Passes this form to the save-as dialog so the dialog can work with it, and closes the
    ''' selector only when the dialog reports that it saved.
    ''' </summary>
    Private Sub cmdSalvarComo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalvarComo.Click
        Dim objfrmSalvarComo As New frmSalvarComo

        objfrmSalvarComo.PubFrmSelector = Me
        objfrmSalvarComo.ShowDialog()
        If objfrmSalvarComo.pubBlnSalvar = True Then
            Me.Close()
            Me.Dispose()
        End If

        objfrmSalvarComo = Nothing
    End Sub

    ''' <summary>
    ''' Manual drag and drop modes stop the grids from starting drags on their own; the
    ''' BeforeMouseDown handlers start every drag through DoDragDrop instead.
    ''' </summary>
    Private Sub frmSelectorCampos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With Me.fgCampos
            .DragMode = C1.Win.C1FlexGrid.DragModeEnum.Manual
            .DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        End With

        With Me.fgDetalle
            .DragMode = C1.Win.C1FlexGrid.DragModeEnum.Manual
            .DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        End With

        With Me.fgGrupos
            .DragMode = C1.Win.C1FlexGrid.DragModeEnum.Manual
            .DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        End With

        ' Hosts fgCampos in a toolbar command, the same way CrearBandToolbar hosts each criteria
        ' grid. That shared pattern is what lets other code reach any page's grid through
        ' Pages(i).Controls(0).Controls(0).
        Dim objCommandLink As New C1.Win.C1Command.C1CommandLink
        Dim objC1CommandControl1 As New C1.Win.C1Command.C1CommandControl

        objC1CommandControl1.Control = Me.fgCampos

        objCommandLink.Command = objC1CommandControl1

        Me.C1ToolBar1.CommandLinks.Add(objCommandLink)

        ' Typing while a grid has focus jumps to a matching row, starting from the cursor, after a
        ' 50 ms pause.
        Me.fgCampos.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.fgCampos.AutoSearchDelay = 50

        Me.fgDetalle.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.fgDetalle.AutoSearchDelay = 50

        Me.fgGrupos.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
        Me.fgGrupos.AutoSearchDelay = 50

        ' Form_Resize is an ordinary method rather than an event handler; here it sizes the grids
        ' once the form has loaded.
        Form_Resize()
    End Sub

    Private Sub frmSelectorCampos_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        On Error Resume Next


    End Sub

    ''' <summary>
    ''' Sizes fgCampos, and the grid inside every page, to the bar width minus 2 and the first
    ''' page's height minus 4. Because of Resume Next, a page whose control tree does not have that
    ''' shape is passed over without an error.
    ''' </summary>
    Private Sub Form_Resize()
        On Error Resume Next
        Dim i As Integer

        With Me.ActiveBar
            Me.fgCampos.Width = .Width - 2
            Me.fgCampos.Height = .Pages(0).Height - 4

            For i = 0 To .Pages.Count - 1
                .Pages(i).Controls(0).Controls(0).Width = .Width - 2
                .Pages(i).Controls(0).Controls(0).Height = .Pages(0).Height - 4
            Next

        End With

    End Sub

    Private Sub ActiveBar_SelectedPageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActiveBar.SelectedPageChanged
        On Error Resume Next
        Dim ctlFlex As C1.Win.C1FlexGrid.C1FlexGrid

        ' Page 0 shows fgCampos. Every other page holds its criteria grid inside the toolbar that
        ' CrearBandToolbar added to it.
        If sender.SelectedIndex = 0 Then
            ctlFlex = fgCampos
        Else
            ctlFlex = CType(Me.ActiveBar.Pages.Item(sender.SelectedIndex).Controls.Item(0).Controls.Item(0), C1.Win.C1FlexGrid.C1FlexGrid)
        End If

        ' On the last page the grid is shortened by 18 pixels, only on the first visit;
        ' prvIntHeightUltBanda then stays non-zero.
        If sender.SelectedIndex = (Me.ActiveBar.Pages.Count - 1) Then
            If prvIntHeightUltBanda = 0 Then
                prvIntHeightUltBanda = ctlFlex.Height
                ctlFlex.Height = prvIntHeightUltBanda - 18
            End If
        End If

        ' Makes the grid visible and gives it focus, so that keyboard search and F4 act on the
        ' page just opened.
        ctlFlex.Visible = True
        ctlFlex.Focus()

    End Sub

    Private Sub cmdSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalvar.Click
        On Error GoTo L0
        ' Saves under the report's current name, with the form's change flag. The return value is
        ' not checked, so the form closes whenever Salvar raises no error, including when nothing
        ' was saved because nothing changed.
        Call Salvar(prvCtlFlexConsulta.ctlInfo.NombreReporte, prvBlnHayCambio)
        Me.Close()
        Me.Dispose()
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    Private Sub cmdCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerrar.Click
        On Error GoTo L0
        Me.Close()
        Me.Dispose()
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' F4 opens the caption editor for the current row; EditarTitulos decides whether that row may
    ''' be edited.
    ''' </summary>
    Private Sub fgCampos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgCampos.KeyDown
        On Error GoTo L0

        If e.KeyCode = Keys.F4 Then
            EditarTitulos(fgCampos)
        End If

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' A left press on the cell that is already current starts a copy drag of that row. A right
    ''' press sends the row straight into fgDetalle and hides it in the catalog.
    ''' </summary>
    Private Sub fgCampos_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles fgCampos.BeforeMouseDown
        Dim dragDropEffect As DragDropEffects
        On Error GoTo L0

        With fgCampos
            Select Case e.Button
                Case MouseButtons.Left
                    ' The press must land on the current cell, so the first click only selects a
                    ' row and a second press drags it. DoDragDrop does not return until the drop
                    ' ends, so the drop handlers run while this row is still current.
                    If (e.Button = MouseButtons.Left) And .MouseRow = .Row And .MouseCol = .Col Then
                        Call LLenarRowBuffer(fgCampos, EnumFlexIndicador.EnumFlexIndicadorCampos)
                        dragDropEffect = fgCampos.DoDragDrop(fgCampos.Clip, DragDropEffects.Copy)
                        e.Cancel = True
                    End If
                Case MouseButtons.Right

                    ' Hidden catalog rows are already in use in groups or detail, so they cannot
                    ' be moved again.
                    If .Rows(.Row).Visible Then
                        ' A grid with only its header row has nothing to move.
                        If .Rows.Count <= 1 Then
                            Exit Sub
                        End If

                        'Se llena el rowbuffer con los datos de la selección de this
                        Call LLenarRowBuffer(fgCampos, EnumFlexIndicador.EnumFlexIndicadorCampos)
                        ' The row is copied into the detail before the source row is hidden,
                        ' because OcultarEliminarDragDrop acts on fgCampos.Row.
                        Call CopiarDragDrop(fgDetalle, e)
                        '2. Eliminar la selección de This
                        Call OcultarEliminarDragDrop()
                        ' Any completed move marks the layout as changed, so that cmdSalvar will
                        ' save it.
                        prvBlnHayCambio = True
                    End If

            End Select
        End With

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' The catalog accepts rows dragged from other grids, but not criteria rows (plan type 99);
    ''' those can only go back to their own band.
    ''' </summary>
    Private Sub fgCampos_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fgCampos.DragOver
        On Error GoTo L0

        If prvRowBuffer.RowFlexInd <> EnumFlexIndicador.EnumFlexIndicadorCampos And prvRowBuffer.RowFlexIndPlanTipo <> 99 Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' No row is added here. The field already exists as a hidden catalog row, so the row with the
    ''' same alias is shown again and then the source row is removed from the grid it came from.
    ''' </summary>
    Private Sub fgCampos_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fgCampos.DragDrop
        On Error GoTo L0
        Dim i As Integer

        If e.Effect = DragDropEffects.Copy Then
            ' The loop starts at 1, which skips the header row.
            For i = 1 To fgCampos.Rows.Count - 1
                If Trim(CStr(fgCampos.GetData(i, EnumCol.EnumColAlias))) = prvRowBuffer.RowFlexAlias Then
                    fgCampos.Rows(i).Visible = True
                    Exit For
                End If
            Next

            ' The matching row is shown before the source row is removed. If no alias matches, the
            ' source row is still removed.
            Call OcultarEliminarDragDrop()
            prvBlnHayCambio = True
        End If
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    Private Sub fgCampos_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fgCampos.DragEnter

    End Sub

    Private Sub fgDetalle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgDetalle.KeyDown
        On Error GoTo L0

        If e.KeyCode = Keys.F4 Then
            EditarTitulos(fgDetalle)
        End If

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' Right-clicking a detail row sends it back to the grid it came from. Rows with plan type 99
    ''' go to the band whose Tag equals the number in characters 3 and 4 of the alias; all other
    ''' rows go to fgCampos.
    ''' </summary>
    Private Sub fgDetalle_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles fgDetalle.BeforeMouseDown
        Dim dragDropEffect As DragDropEffects
        Dim intRefCols As Integer
        Dim intCont As Integer
        ' ctlFlex stays Nothing when no band matches, so the check below then leaves the detail
        ' row in place.
        Dim ctlFlex As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
        Dim blnEncontroCol As Boolean
        Dim intRefColsEnc As Integer
        On Error GoTo L0

        With fgDetalle
            Select Case e.Button
                Case MouseButtons.Left
                    ' A left press on the current cell starts a drag. The drop on the target grid
                    ' decides whether the row is reordered within the detail or moved to another
                    ' grid.
                    If .MouseRow = .Row And .MouseCol = .Col Then
                        Call LLenarRowBuffer(fgDetalle, EnumFlexIndicador.EnumFlexIndicadorDetalle)
                        dragDropEffect = fgDetalle.DoDragDrop(fgDetalle.Clip, DragDropEffects.Copy)
                        e.Cancel = True
                    End If
                Case MouseButtons.Right
                    'Se llena el rowbuffer con los datos de la selección de This
                    If fgDetalle.Rows.Count <= 1 Then
                        Exit Sub
                    End If

                    Call LLenarRowBuffer(fgDetalle, EnumFlexIndicador.EnumFlexIndicadorDetalle)

                    ' Only criteria rows carry plan type 99, because LlenarFlexForma assigns it
                    ' when it fills the bands.
                    If prvRowBuffer.RowFlexIndPlanTipo = 99 Then
                        ' For an alias whose third and fourth characters are "07", Mid gives "07"
                        ' and Val gives 7. If those characters are not digits, Val returns 0 and
                        ' the band search is skipped.
                        intRefCols = CInt(Val(Mid(prvRowBuffer.RowFlexAlias, 3, 2)))

                        If intRefCols <> 0 Then

                            ' The loop does not stop at the first match, so if several pages share
                            ' the same Tag the last one is used.
                            For intCont = 0 To Me.ActiveBar.Pages.Count - 1
                                If CInt(Val(Me.ActiveBar.Pages(intCont).Tag)) = intRefCols Then
                                    intRefColsEnc = intCont
                                    blnEncontroCol = True
                                End If
                            Next

                            ' A band grid sits inside the page's toolbar, which is why the lookup
                            ' goes two Controls levels deep.
                            If blnEncontroCol Then
                                ctlFlex = CType(Me.ActiveBar.Pages(intRefColsEnc).Controls.Item(0).Controls.Item(0), C1.Win.C1FlexGrid.C1FlexGrid)
                            End If

                        End If

                    Else
                        ctlFlex = fgCampos
                    End If

                    If ctlFlex IsNot Nothing Then
                        For intCont = 1 To ctlFlex.Rows.Count - 1
                            If Trim(CStr(ctlFlex.GetData(intCont, EnumCol.EnumColAlias))) = prvRowBuffer.RowFlexAlias Then
                                ' The edited display caption travels back with the row, so the
                                ' user's rename is kept when the row is shown again in its source
                                ' grid.
                                Call ActualizarCaptionDisplay(ctlFlex, intCont, prvRowBuffer.RowFlexCaptionDisplay)
                                ctlFlex.Rows(intCont).Visible = True
                                Exit For
                            End If
                        Next
                        ' Runs only when a destination grid was found; otherwise the detail row
                        ' stays where it is.
                        Call OcultarEliminarDragDrop()
                        prvBlnHayCambio = True
                    End If
            End Select
        End With

        ctlFlex = Nothing

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' The detail grid accepts every drag, including drags of its own rows, which is how columns
    ''' are reordered.
    ''' </summary>
    Private Sub fgDetalle_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fgDetalle.DragOver
        On Error GoTo L0

        ' Copy is the only effect used by this form; all move logic lives in the drop handlers.
        e.Effect = DragDropEffects.Copy

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' The order of steps depends on the source. From another grid, the row is inserted here first
    ''' and then the source row is hidden or removed.
    ''' </summary>
    Private Sub fgDetalle_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fgDetalle.DragDrop
        On Error GoTo L0

        Select Case e.Effect
            Case DragDropEffects.Copy
                If prvRowBuffer.RowFlexInd <> EnumFlexIndicador.EnumFlexIndicadorDetalle Then
                    Call CopiarDragDrop(fgDetalle, e)
                    Call OcultarEliminarDragDrop()
                Else
                    ' When reordering within the detail, the old row is removed first. The hit
                    ' test in CopiarDragDrop then runs on the grid without that row, and
                    ' RemoveItem acts on the row that is still selected as the source.
                    Call OcultarEliminarDragDrop()
                    Call CopiarDragDrop(fgDetalle, e)
                End If
                prvBlnHayCambio = True

        End Select

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    Private Sub fgDetalle_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fgDetalle.DragEnter

    End Sub

    Private Sub fgDetalle_StartDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fgDetalle.StartDrag

    End Sub

    Private Sub fgGrupos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles fgGrupos.KeyDown
        On Error GoTo L0

        If e.KeyCode = Keys.F4 Then
            EditarTitulos(fgGrupos)
        End If

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' Works like the detail handler: left press drags a row, right press returns a group row to
    ''' its band or to the catalog and then removes it from the groups.
    ''' </summary>
    Private Sub fgGrupos_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles fgGrupos.BeforeMouseDown
        Dim dragDropEffect As DragDropEffects
        Dim intRefCols As Integer
        Dim ctlFlex As C1.Win.C1FlexGrid.C1FlexGrid
        Dim intCont As Integer

        ' ctlFlex starts out as the sender, but on the right-click path it is always replaced
        ' before it is used.
        ctlFlex = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)

        On Error GoTo L0

        With fgGrupos
            Select Case e.Button
                Case MouseButtons.Left
                    If (e.Button = MouseButtons.Left) And .MouseRow = .Row And .MouseCol = .Col Then
                        Call LLenarRowBuffer(fgGrupos, EnumFlexIndicador.EnumFlexIndicadorGrupos)
                        dragDropEffect = fgGrupos.DoDragDrop(fgGrupos.Clip, DragDropEffects.Copy)
                        e.Cancel = True
                    End If
                Case MouseButtons.Right
                    'Se llena el rowbuffer con los datos de la selección de This

                    If fgGrupos.Rows.Count <= 1 Then
                        Exit Sub
                    End If
                    Call LLenarRowBuffer(fgGrupos, EnumFlexIndicador.EnumFlexIndicadorGrupos)
                    ' A criteria row returns to the band whose Tag equals the number read from
                    ' characters 3 and 4 of its alias; any other row returns to fgCampos.
                    If prvRowBuffer.RowFlexIndPlanTipo = 99 Then
                        intRefCols = CInt(Val(Mid(prvRowBuffer.RowFlexAlias, 3, 2)))

                        ' Cleared first, so that when no page's Tag matches, the check below
                        ' leaves the group row in place.
                        ctlFlex = Nothing
                        If intRefCols <> 0 Then
                            ' The scan does not stop early, so the last page with a matching Tag
                            ' wins.
                            For intCont = 0 To Me.ActiveBar.Pages.Count - 1
                                If CInt(Val(Me.ActiveBar.Pages(intCont).Tag)) = intRefCols Then
                                    ctlFlex = CType(Me.ActiveBar.Pages(intCont).Controls.Item(0).Controls.Item(0), C1.Win.C1FlexGrid.C1FlexGrid)
                                End If
                            Next
                        End If

                    Else
                        ctlFlex = fgCampos
                    End If

                    ' When no band was found, nothing is shown again or removed, and the change
                    ' flag is left as it was.
                    If ctlFlex IsNot Nothing Then

                        For intCont = 1 To ctlFlex.Rows.Count - 1
                            If Trim(CStr(ctlFlex.GetData(intCont, EnumCol.EnumColAlias))) = prvRowBuffer.RowFlexAlias Then
                                Call ActualizarCaptionDisplay(ctlFlex, intCont, prvRowBuffer.RowFlexCaptionDisplay)
                                ctlFlex.Rows(intCont).Visible = True
                                Exit For
                            End If
                        Next
                        Call OcultarEliminarDragDrop()
                        prvBlnHayCambio = True
                    End If


            End Select
        End With

        ctlFlex = Nothing

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' Only rows whose groupable column is not 0 may become groups. Criteria rows are stored with
    ''' flag 1, so they can always be grouped.
    ''' </summary>
    Private Sub fgGrupos_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fgGrupos.DragOver
        On Error GoTo L0

        If prvRowBuffer.RowFlexIndAgrupable = prvEnumIndAgrupable.prvEnumIndAgrupableNo Then
            e.Effect = DragDropEffects.None
        Else
            e.Effect = DragDropEffects.Copy
        End If

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    Private Sub fgGrupos_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fgGrupos.DragEnter

    End Sub

    ''' <summary>
    ''' Same ordering rule as the detail drop. A row from another grid is copied in and then its
    ''' source row is removed; a group row being reordered is removed first and then inserted at the
    ''' drop point.
    ''' </summary>
    Private Sub fgGrupos_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles fgGrupos.DragDrop
        On Error GoTo L0

        Select Case e.Effect
            Case DragDropEffects.Copy
                If prvRowBuffer.RowFlexInd <> EnumFlexIndicador.EnumFlexIndicadorGrupos Then
                    Call CopiarDragDrop(fgGrupos, e)
                    Call OcultarEliminarDragDrop()
                Else
                    Call OcultarEliminarDragDrop()
                    Call CopiarDragDrop(fgGrupos, e)
                End If
                prvBlnHayCambio = True
        End Select

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' Attached with AddHandler to each band grid built by CrearBandToolbar. The sender is used
    ''' late-bound, so the same code serves every band.
    ''' </summary>
    Private Sub fgCriterios_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs)

        Dim dragDropEffect As DragDropEffects

        On Error GoTo L0

        ' A left press on the current cell drags a criterion. A right press appends it to the
        ' detail and hides it in the band, just as fgCampos does.
        With sender
            Select Case e.Button
                Case MouseButtons.Left
                    If (e.Button = MouseButtons.Left) And .MouseRow = .Row And .MouseCol = .Col Then
                        Call LLenarRowBuffer(sender, EnumFlexIndicador.EnumFlexIndicadorCriterios)
                        dragDropEffect = sender.DoDragDrop(sender.Clip, DragDropEffects.Copy)
                        e.Cancel = True
                    End If
                Case MouseButtons.Right
                    'Se llena el rowbuffer con los datos de la selección de This
                    If .Rows(.Row).Visible Then
                        ' A band with only its header row has no criterion to move.
                        If .Rows.Count <= 1 Then
                            Exit Sub
                        End If

                        Call LLenarRowBuffer(sender, EnumFlexIndicador.EnumFlexIndicadorCriterios)
                        ' Copies the row into the detail before OcultarEliminarDragDrop hides the
                        ' band's current row.
                        Call CopiarDragDrop(fgDetalle, e)
                        '2. Eliminar la selección de This
                        Call OcultarEliminarDragDrop()

                        prvBlnHayCambio = True
                    End If

            End Select
        End With

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' A criterion dropped back onto its band is not added again: the hidden row with the same
    ''' alias is shown, and then the source row in the detail or groups is removed.
    ''' </summary>
    Private Sub fgCriterios_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        On Error GoTo L0
        Dim i As Integer

        If e.Effect = DragDropEffects.Copy Then
            ' Searches only the band that received the drop. The drag-over rule has already made
            ' sure the alias belongs to this band.
            For i = 1 To sender.Rows.Count - 1
                If Trim(CStr(sender.GetData(i, EnumCol.EnumColAlias))) = prvRowBuffer.RowFlexAlias Then
                    sender.Rows(i).Visible = True
                    Exit For
                End If
            Next

            Call OcultarEliminarDragDrop()

            prvBlnHayCambio = True
        End If

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' sender.Parent.Parent is the page that holds the grid, because CrearBandToolbar places each
    ''' grid in a toolbar inside its page. That page's Tag holds the plan type.
    ''' </summary>
    Private Sub fgCriterios_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        On Error GoTo L0

        ' Only criteria rows (plan tipo 99) coming from another list may be dropped on a band,
        ' and only on the band whose Tag matches the plan type read from the alias.
        If prvRowBuffer.RowFlexInd <> EnumFlexIndicador.EnumFlexIndicadorCriterios And prvRowBuffer.RowFlexIndPlanTipo = 99 And CInt(Val(Mid(prvRowBuffer.RowFlexAlias, 3, 2))) = CInt(Val(sender.Parent.Parent.Tag)) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ' ******************************************************************************************************
    ' INICIALIZAR
    ' ******************************************************************************************************

    Private Sub txtNotas_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNotas.TextChanged

        ' Also fires while InicializarForma loads the saved notes; InicializarForma clears the
        ' flag afterwards.
        prvBlnHayCambio = True

    End Sub

    ''' <summary>
    ''' Must run before the form is used. It stores the two controls, loads the notes and title,
    ''' fills every grid, and enables Save as ctlInfo allows. The wait cursor is restored on both
    ''' the success path and the error path.
    ''' </summary>
    Public Sub InicializarForma(ByVal lngTipoReporte As Long, ByVal CtlFlexConsulta As ctlFlexConsulta, ByVal CtlFlexInterno As ctlFlexGridInterno)
        On Error GoTo L0

        clsGenerales.GblIconWaitExt()

        prvObjEstructuraTmp = New clsPropiedades

        prvCtlFlexConsulta = CtlFlexConsulta
        prvCtlFlexInterno = CtlFlexInterno

        ' Setting these texts raises the TextChanged events, which set prvBlnHayCambio; that is
        ' why the flag is reset at the end.
        Me.txtNotas.Text = prvCtlFlexInterno.pubObjEstructuraConsulta.pubStrNotas
        Me.txtTituloView.Text = prvCtlFlexInterno.pubObjEstructuraConsulta.pubStrTituloView

        ' Llenar Flex Campos, criterios, Grupos, Detalles.

        Call LlenarFlexForma()

        ' The Save button follows ctlInfo.EnabledSalvar, but Save As stays available.
        Me.cmdSalvar.Enabled = prvCtlFlexConsulta.ctlInfo.EnabledSalvar

        ' Only user actions after loading count as changes.
        prvBlnHayCambio = False
        clsGenerales.GblIconDefaultExt()
        Exit Sub
L0:
        clsGenerales.GblIconDefaultExt()
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' Inserts the buffered row into ctlFlex at the drop point. The event's X and Y are converted
    ''' with PointToClient and hit-tested to find the row under the pointer.
    ''' </summary>
    Private Sub CopiarDragDrop(ByVal ctlFlex As Object, ByVal e As Object)
        Dim pvlongRowCtlFlex As Long
        Dim pvPointEnc As New Point
        Dim pvPointFld As Point
        Dim pvHitTestInfo As C1.Win.C1FlexGrid.HitTestInfo
        Dim pvIntRow As Integer

        pvPointFld = ctlFlex.PointToClient(New Point(e.X, e.Y))
        pvPointEnc.X = pvPointFld.X
        pvPointEnc.Y = pvPointFld.Y
        pvHitTestInfo = ctlFlex.HitTest(pvPointEnc.X, pvPointEnc.Y)
        pvIntRow = pvHitTestInfo.Row

        ' If the buffer's alias is blank, nothing is inserted. This happens when LLenarRowBuffer
        ' found no current row.
        If Not clsGenerales.GblEsBlanco(prvRowBuffer.RowFlexAlias) Then

            ' A positive hit row becomes the insertion point and pushes the existing rows down.
            ' For example, a drop on row 2 puts the new row at 2 and moves the old row 2 to 3. A
            ' header hit or a miss (row 0 or less) appends the row at Rows.Count.
            pvlongRowCtlFlex = CLng(IIf(pvIntRow > 0, pvIntRow, ctlFlex.Rows.Count))


            ' The new row is blank; every column is then copied from the buffer, and the display
            ' caption is set through ActualizarCaptionDisplay so its highlight is applied.
            ctlFlex.AddItem("", pvlongRowCtlFlex)
            ctlFlex.Rows(pvlongRowCtlFlex).Item(EnumCol.EnumColAlias) = prvRowBuffer.RowFlexAlias
            ctlFlex.Rows(pvlongRowCtlFlex).Item(EnumCol.EnumColIndAgrupable) = prvRowBuffer.RowFlexIndAgrupable
            ctlFlex.Rows(pvlongRowCtlFlex).Item(EnumCol.EnumColPlanTipo) = prvRowBuffer.RowFlexIndPlanTipo
            ctlFlex.Rows(pvlongRowCtlFlex).Item(EnumCol.EnumColCaption) = prvRowBuffer.RowFlexCaption

            Call ActualizarCaptionDisplay(ctlFlex, CInt(pvlongRowCtlFlex), prvRowBuffer.RowFlexCaptionDisplay)
        End If

    End Sub

    ''' <summary>
    ''' Takes the moved row out of its source grid. Catalog rows and criteria rows are only hidden,
    ''' because those grids list every available item and the same row is shown again when the item
    ''' comes back. Detail rows and group rows are deleted.
    ''' </summary>
    Private Sub OcultarEliminarDragDrop()

        Select Case prvRowBuffer.RowFlexInd
            Case EnumFlexIndicador.EnumFlexIndicadorCampos
                ' Each branch checks for Row > 0, so the header row is never hidden or removed.
                If fgCampos.Row > 0 Then
                    fgCampos.Rows(fgCampos.Row).Visible = False
                End If
            ' Assumes the drag began on the band of the page that is currently selected, because
            ' the source grid is found through ActiveBar.SelectedIndex.
            Case EnumFlexIndicador.EnumFlexIndicadorCriterios
                Dim ctlFlex As C1.Win.C1FlexGrid.C1FlexGrid
                ctlFlex = CType(ActiveBar.Pages.Item(ActiveBar.SelectedIndex).Controls.Item(0).Controls.Item(0), C1.Win.C1FlexGrid.C1FlexGrid)

                If ctlFlex.Row > 0 Then
                    ctlFlex.Rows(ctlFlex.Row).Visible = False
                End If

            ' Works on the current row, so this must run while the dragged row is still selected.
            ' The drop handlers call it before or after the insert, depending on the source.
            Case EnumFlexIndicador.EnumFlexIndicadorDetalle
                If fgDetalle.Row > 0 Then
                    fgDetalle.RemoveItem(fgDetalle.Row)
                End If
            Case EnumFlexIndicador.EnumFlexIndicadorGrupos
                If fgGrupos.Row > 0 Then
                    fgGrupos.RemoveItem(fgGrupos.Row)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Refills prvRowBuffer from ctlFlex's current row and tags it with the source indicator. When
    ''' there is no current row the buffer stays empty, and later copies add nothing.
    ''' </summary>
    Private Sub LLenarRowBuffer(ByVal ctlFlex As Object, ByVal intIndFlex As Integer)
        Dim blnRowFocus As Boolean

        ' Grids whose name is exactly fgCampos or fgCriterios accept row 0 as a current row; every
        ' other grid needs a row below the header.
        If ctlFlex.Name = "fgCampos" Or ctlFlex.Name = "fgCriterios" Then
            blnRowFocus = (ctlFlex.Row >= 0)
        Else
            blnRowFocus = (ctlFlex.Row > 0)
        End If

        ' The buffer is cleared first, so no data from a previous move is left in the text fields
        ' when no row is focused.
        Call limpiarRowBuffer()

        If blnRowFocus Then
            prvRowBuffer.RowFlexInd = CType(intIndFlex, EnumFlexIndicador)

            prvRowBuffer.RowFlexAlias = Trim(CStr(ctlFlex.Rows(ctlFlex.Row).Item(EnumCol.EnumColAlias)))
            ' The groupable and plan type cells are converted with CInt. A blank cell raises a
            ' conversion error, which reaches the caller's error handler.
            prvRowBuffer.RowFlexIndAgrupable = CInt(Trim(CStr(ctlFlex.Rows(ctlFlex.Row).Item(EnumCol.EnumColIndAgrupable))))
            prvRowBuffer.RowFlexIndPlanTipo = CInt(Trim(CStr(ctlFlex.Rows(ctlFlex.Row).Item(EnumCol.EnumColPlanTipo))))
            prvRowBuffer.RowFlexCaption = Trim(CStr(ctlFlex.Rows(ctlFlex.Row).Item(EnumCol.EnumColCaption)))
            prvRowBuffer.RowFlexCaptionDisplay = Trim(CStr(ctlFlex.Rows(ctlFlex.Row).Item(EnumCol.EnumColCaptionDisplay)))
        End If

    End Sub

    ''' <summary>
    ''' Only the indicator and the three text fields are reset; the groupable flag and the plan type
    ''' keep their old values until the next fill.
    ''' </summary>
    Private Sub limpiarRowBuffer()
        prvRowBuffer.RowFlexInd = EnumFlexIndicador.EnumFlexIndicadorNinguno
        prvRowBuffer.RowFlexAlias = ""
        prvRowBuffer.RowFlexCaption = ""
        prvRowBuffer.RowFlexCaptionDisplay = ""
    End Sub

    ''' <summary>
    ''' Rebuilds every grid from the internal grid's structure. The three fixed grids are cut back
    ''' to their header row, one band is created for each plan type in pubRecPlanes, and then each
    ''' record in pubRecEstructura is placed in the catalog, the groups or the detail.
    ''' </summary>
    Private Sub LlenarFlexForma()
        Dim i As Integer
        Dim fg As New C1.Win.C1FlexGrid.C1FlexGrid
        Dim objEstructuraTmp As clsPropiedades
        On Error GoTo L0

        ' Each grid's single remaining row is its header, so data rows start at index 1.
        fgCampos.Rows.Count = 1
        fgGrupos.Rows.Count = 1
        fgDetalle.Rows.Count = 1

        ' Works on the live structure object, so the Filter changes made below must be cleared
        ' again before leaving.
        objEstructuraTmp = prvCtlFlexInterno.pubObjEstructuraConsulta
        If clsGenerales.GblEsValidoRecordSet(objEstructuraTmp.pubRecPlanes) Then
            Me.ActiveBar.Pages(0).Controls.Item(0).Focus()

            ' Removes the bands from any earlier fill, so calling this again does not duplicate
            ' pages.
            RemoverBandCriterios()

            ' i holds the previous record's plan type, so a new band is created each time
            ' f_ind_tipo_plan changes. Records must be grouped by plan type to get one band per
            ' type: the sequence 1,1,2 gives two bands, but 1,2,1 gives three.
            i = 0
            With objEstructuraTmp.pubRecPlanes
                .MoveFirst(, True)
                Do While .EOF = False
                    ' When the plan type is the same as before, fg still refers to the band
                    ' created for it, and the row is added there.
                    If i <> .Fields("f_ind_tipo_plan").Value Then
                        fg = CrearBandToolbar(CInt(.Fields("f_ind_tipo_plan").Value), CStr(.Fields("f_id_plan").Value), CStr(.Fields("f_caption_plan").Value))
                        fg.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.FromCursor
                        fg.AutoSearchDelay = 50
                    End If

                    ' Each plan record becomes a criteria row with groupable flag 1, plan type 99,
                    ' display caption f_caption and an empty original caption.
                    Call AdicionarFilasFlex(fg, CStr(.Fields("f_alias").Value), 1, 99, CStr(.Fields("f_caption").Value), "")
                    ' Filters the structure for a criteria record with the same alias. If one
                    ' exists, the criterion is already used as a column, so its band row is
                    ' hidden.
                    objEstructuraTmp.pubRecEstructura.Filter = "alias = '" & .Fields("f_alias").Value & "' and plan_tipo = " & PubEnumPlanTipo.pubEnumPlanTipoCriterios

                    If clsGenerales.GblEsValidoRecordSet(objEstructuraTmp.pubRecEstructura) Then
                        fg.Rows(fg.Rows.Count - 1).Visible = False
                    End If

                    ' The filter is cleared so the next lookup, and the later structure pass, see
                    ' every record.
                    objEstructuraTmp.pubRecEstructura.Filter = ""

                    i = CInt(.Fields("f_ind_tipo_plan").Value)
                    .MoveNext()
                Loop

                .MoveFirst(, True)

            End With

        End If

        ' Leaves out structure records whose ind_visible is 3; all other records are placed below.
        objEstructuraTmp.pubRecEstructura.Filter = "ind_visible <> " & 3
        If clsGenerales.GblEsValidoRecordSet(objEstructuraTmp.pubRecEstructura) Then

            With objEstructuraTmp.pubRecEstructura
                .MoveFirst(, True)
                Do While .EOF = False
                    ' Criteria records never enter the catalog; they can only appear in the groups
                    ' or the detail.
                    If .Fields("plan_tipo").Value <> PubEnumPlanTipo.pubEnumPlanTipoCriterios Then
                        Call AdicionarFilasFlex(fgCampos, CStr(.Fields("alias").Value), CInt(.Fields("ind_agrupable").Value), CInt(.Fields("plan_tipo").Value), prvCtlFlexInterno.pubObjEstructuraConsulta.CaptionDisplay(objEstructuraTmp.pubRecEstructura), CStr(.Fields("caption").Value))

                        ' A catalog row is hidden when its field is already visible in the report,
                        ' when its display caption is blank, or when it is part of a group
                        ' (grupo_nivel not -1). What remains visible are the fields that are still
                        ' available.
                        If .Fields("ind_visible").Value = ModFlexGrid.EnumVisible.EnumVisibleSi Or clsGenerales.GblEsBlanco(CStr(fgCampos.GetData(fgCampos.Rows.Count - 1, EnumCol.EnumColCaptionDisplay))) Or .Fields("grupo_nivel").Value <> -1 Then
                            fgCampos.Rows(fgCampos.Rows.Count - 1).Visible = False
                        End If

                    End If

                    ' Group and detail rows are added in recordset order, and that order becomes
                    ' the grid order that ActualizarEstructuraConsulta later turns into levels and
                    ' column numbers.
                    If .Fields("grupo_nivel").Value > 0 Then
                        Call AdicionarFilasFlex(fgGrupos, CStr(.Fields("alias").Value), CInt(.Fields("ind_agrupable").Value), CInt(.Fields("plan_tipo").Value), prvCtlFlexInterno.pubObjEstructuraConsulta.CaptionDisplay(objEstructuraTmp.pubRecEstructura), CStr(.Fields("caption").Value))
                    End If


                    ' The detail receives visible records that are not groups. A record with
                    ' grupo_nivel > 0 therefore appears only in the groups.
                    If .Fields("ind_visible").Value = ModFlexGrid.EnumVisible.EnumVisibleSi And .Fields("grupo_nivel").Value < 0 Then
                        Call AdicionarFilasFlex(fgDetalle, CStr(.Fields("alias").Value), CInt(.Fields("ind_agrupable").Value), CInt(.Fields("plan_tipo").Value), prvCtlFlexInterno.pubObjEstructuraConsulta.CaptionDisplay(objEstructuraTmp.pubRecEstructura), CStr(.Fields("caption").Value))
                    End If

                    .MoveNext()
                Loop

            End With

        End If

        objEstructuraTmp.pubRecEstructura.Filter = ""

        objEstructuraTmp = Nothing
        fg = Nothing

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' Appends one row at the end of ctlFlex and fills its hidden columns. The display caption goes
    ''' through ActualizarCaptionDisplay so a renamed caption is highlighted.
    ''' </summary>
    Private Sub AdicionarFilasFlex(ByVal ctlFlex As Object, ByVal strAlias As String, ByVal intIndAgrupable As Integer, ByVal pvIndPlanTipo As Integer, ByVal strCaptionDisplay As String, ByVal pvStrCaption As String)
        Dim pvlongRowCtlFlex As Integer

        ' Before the append, the row count is the index of the new row: with only the header row,
        ' the count is 1 and the new row is row 1.
        pvlongRowCtlFlex = ctlFlex.Rows.Count
        ctlFlex.AddItem(pvlongRowCtlFlex)
        Call ctlFlex.setData(pvlongRowCtlFlex, EnumCol.EnumColAlias, strAlias)
        Call ctlFlex.setData(pvlongRowCtlFlex, EnumCol.EnumColIndAgrupable, intIndAgrupable)
        Call ctlFlex.setData(pvlongRowCtlFlex, EnumCol.EnumColPlanTipo, pvIndPlanTipo)
        Call ctlFlex.setData(pvlongRowCtlFlex, EnumCol.EnumColCaption, pvStrCaption)
        Call ActualizarCaptionDisplay(ctlFlex, pvlongRowCtlFlex, strCaptionDisplay)

    End Sub

    ''' <summary>
    ''' Writes the grids back into the structure recordset and then replaces it with a sorted clone.
    ''' Group rows get grupo_nivel equal to their grid row and are marked visible; detail rows are
    ''' marked visible; every placed row gets a consecutive colIndex, with groups first, then
    ''' detail, then visible catalog rows.
    ''' </summary>
    Private Sub ActualizarEstructuraConsulta()
        Dim intCont As Integer
        Dim recTemp As UnoEEDatos.clsRecordset
        Dim objEstructuraTmp As clsPropiedades
        Dim lngCountCols As Integer

        ' The notes and title are copied first, so they are saved even though the grids are
        ' handled separately.
        prvCtlFlexInterno.pubObjEstructuraConsulta.pubStrNotas = Me.txtNotas.Text
        prvCtlFlexInterno.pubObjEstructuraConsulta.pubStrTituloView = Me.txtTituloView.Text

        objEstructuraTmp = prvCtlFlexInterno.pubObjEstructuraConsulta

        objEstructuraTmp.pubRecEstructura.Filter = ""
        objEstructuraTmp.pubRecEstructura.Sort = ""
        ' Clearing Filter and Sort means every record is visited, not only the subset left by an
        ' earlier filter.
        objEstructuraTmp.pubRecEstructura.MoveFirst(, True)

        ' En el de estructura los que son grupos asignar el nivel 1, 2, 3 dependiendo del orden de llegada en el grid
        Do While Not objEstructuraTmp.pubRecEstructura.EOF 'en el recSet el de estruc

            ' Every record starts out unplaced (-1); only the grid matches below assign a level or
            ' a column number.
            objEstructuraTmp.pubRecEstructura.Fields("grupo_nivel").Value = -1
            objEstructuraTmp.pubRecEstructura.Fields("colIndex").Value = -1

            ' Verificar con el ESTADO INICIAL que los campos que estan como internos la bandera del rs se mantenga interno
            ' Ejemplo: inicialmente estan internos, fecha_inicio y fecha_inicio_tran y se cambió en la programacion de construccion
            ' del reporte se toca la bandera de tran y va, pero el otro queda oin con la bandera de interno

            If objEstructuraTmp.pubRecEstructura.Fields("ind_visible").Value <> ModFlexGrid.EnumVisible.EnumVisibleInterno Then
                ' Records marked internal keep that mark; all other records start as not visible
                ' and become visible only if they appear in the groups or the detail.
                objEstructuraTmp.pubRecEstructura.Fields("ind_visible").Value = ModFlexGrid.EnumVisible.EnumVisibleNo
            End If

            ' Analizar primero los grupos
            For intCont = 1 To fgGrupos.Rows.Count - 1
                If clsGenerales.GblCadenasIguales(CStr(objEstructuraTmp.pubRecEstructura.Fields("alias").Value), CStr(fgGrupos.GetData(intCont, EnumCol.EnumColAlias))) Then
                    ' The level is the row's position in the group grid, so the first group row
                    ' gets level 1 and the second gets level 2.
                    objEstructuraTmp.pubRecEstructura.Fields("grupo_nivel").Value = CInt(intCont)

                    objEstructuraTmp.pubRecEstructura.Fields("ind_visible").Value = ModFlexGrid.EnumVisible.EnumVisibleSi
                    ' f_caption_usuario is stored only when the user's display caption differs
                    ' from the original caption; otherwise it is cleared.
                    If Not clsGenerales.GblCadenasIguales(CStr(fgGrupos.GetData(intCont, EnumCol.EnumColCaption)), CStr(fgGrupos.GetData(intCont, EnumCol.EnumColCaptionDisplay))) Then
                        objEstructuraTmp.pubRecEstructura.Fields("f_caption_usuario").Value = fgGrupos.GetData(intCont, EnumCol.EnumColCaptionDisplay)
                    Else
                        objEstructuraTmp.pubRecEstructura.Fields("f_caption_usuario").Value = ""
                    End If

                End If
            Next

            ' Analizar ahora el detalle
            For intCont = 1 To fgDetalle.Rows.Count - 1
                ' The detail only sets visibility and the user caption. Its records keep
                ' grupo_nivel -1 from the reset above.
                If clsGenerales.GblCadenasIguales(CStr(objEstructuraTmp.pubRecEstructura.Fields("alias").Value), CStr(fgDetalle.GetData(intCont, EnumCol.EnumColAlias))) Then

                    objEstructuraTmp.pubRecEstructura.Fields("ind_visible").Value = ModFlexGrid.EnumVisible.EnumVisibleSi
                    If Not clsGenerales.GblCadenasIguales(CStr(fgDetalle.GetData(intCont, EnumCol.EnumColCaption)), CStr(fgDetalle.GetData(intCont, EnumCol.EnumColCaptionDisplay))) Then
                        objEstructuraTmp.pubRecEstructura.Fields("f_caption_usuario").Value = fgDetalle.GetData(intCont, EnumCol.EnumColCaptionDisplay)
                    Else
                        objEstructuraTmp.pubRecEstructura.Fields("f_caption_usuario").Value = ""
                    End If

                End If
            Next

            objEstructuraTmp.pubRecEstructura.MoveNext()
        Loop

        ' Si hay criterios adicionales se deben de modificar los datos del recordset para poder hacer el push bien.

        For intCont = 1 To fgGrupos.Rows.Count - 1
            ' The counter starts at 0, so the first group gets colIndex 1. Example: groups A and
            ' B, detail C and visible catalog field D give A=1, B=2, C=3, D=4.
            lngCountCols = lngCountCols + 1

            ' When BuscarEstructura reports a match, the colIndex is written to the recordset's
            ' current record.
            If objEstructuraTmp.BuscarEstructura(CStr(fgGrupos.GetData(intCont, EnumCol.EnumColAlias))) Then
                objEstructuraTmp.pubRecEstructura.Fields("colIndex").Value = lngCountCols
            Else
                ' A criterion used as a group has no structure record yet, so one is added. Its
                ' level is the running column number, which for groups equals the grid row.
                If fgGrupos.GetData(intCont, EnumCol.EnumColPlanTipo) = PubEnumPlanTipo.pubEnumPlanTipoCriterios Then
                    ' El grupo tiene criterio
                    Call AdicionarCriterio(CStr(fgGrupos.GetData(intCont, EnumCol.EnumColAlias)), CStr(fgGrupos.GetData(intCont, EnumCol.EnumColCaptionDisplay)), lngCountCols, lngCountCols)
                End If

            End If
        Next

        ' Detail numbering continues where the groups ended.
        For intCont = 1 To fgDetalle.Rows.Count - 1
            lngCountCols = lngCountCols + 1
            If objEstructuraTmp.BuscarEstructura(CStr(fgDetalle.GetData(intCont, EnumCol.EnumColAlias))) Then
                objEstructuraTmp.pubRecEstructura.Fields("colIndex").Value = lngCountCols
            Else
                If fgDetalle.GetData(intCont, EnumCol.EnumColPlanTipo) = PubEnumPlanTipo.pubEnumPlanTipoCriterios Then
                    ' El detalle tiene criterio
                    objEstructuraTmp.pubRecEstructura.Filter = ""
                    ' A criterion used in the detail gets a new record with level -1, so it is not
                    ' treated as a group.
                    Call AdicionarCriterio(CStr(fgDetalle.GetData(intCont, EnumCol.EnumColAlias)), CStr(fgDetalle.GetData(intCont, EnumCol.EnumColCaptionDisplay)), lngCountCols, -1)
                End If

            End If
        Next

        ' Hidden catalog rows are skipped, because their fields already received numbers as groups
        ' or detail.
        For intCont = 1 To fgCampos.Rows.Count - 1
            If fgCampos.Rows(intCont).Visible = True Then
                ' Visible catalog fields still get a column number after the detail, but their
                ' ind_visible stays as set in the first pass.
                lngCountCols = lngCountCols + 1
                If objEstructuraTmp.BuscarEstructura(CStr(fgCampos.GetData(intCont, EnumCol.EnumColAlias))) Then
                    objEstructuraTmp.pubRecEstructura.Fields("colIndex").Value = lngCountCols

                    If Not clsGenerales.GblCadenasIguales(CStr(fgCampos.GetData(intCont, EnumCol.EnumColCaption)), CStr(fgCampos.GetData(intCont, EnumCol.EnumColCaptionDisplay))) Then
                        objEstructuraTmp.pubRecEstructura.Fields("f_caption_usuario").Value = fgCampos.GetData(intCont, EnumCol.EnumColCaptionDisplay)
                    Else
                        objEstructuraTmp.pubRecEstructura.Fields("f_caption_usuario").Value = ""
                    End If

                End If

            End If

        Next

        ' Removes criteria records that are no longer visible, meaning criteria that were returned
        ' to their band.
        With objEstructuraTmp.pubRecEstructura
            .Filter = ""
            If clsGenerales.GblEsValidoRecordSet(objEstructuraTmp.pubRecEstructura) Then

                objEstructuraTmp.pubRecEstructura.MoveFirst(, True)

                Do While Not objEstructuraTmp.pubRecEstructura.EOF
                    ' Records added by AdicionarCriterio are stored as visible, so only criteria
                    ' that appear in no group or detail row are removed here.
                    If (objEstructuraTmp.pubRecEstructura.Fields("plan_tipo").Value = PubEnumPlanTipo.pubEnumPlanTipoCriterios) And (objEstructuraTmp.pubRecEstructura.Fields("ind_visible").Value <> ModFlexGrid.EnumVisible.EnumVisibleSi) Then
                        objEstructuraTmp.pubRecEstructura.Delete()
                    End If

                    objEstructuraTmp.pubRecEstructura.MoveNext()
                Loop

            End If
        End With

        objEstructuraTmp.pubRecEstructura.Filter = ""

        ' The remaining steps work on recTemp, the recordset returned by Clonar, and that
        ' recordset is stored at the end.
        recTemp = Clonar(objEstructuraTmp.pubRecEstructura)

        With recTemp
            .Filter = ""

            If clsGenerales.GblEsValidoRecordSet(recTemp) Then
                .MoveFirst(, True)
                While Not .EOF
                    ' Records still at -1 are numbered after every placed record, in recordset
                    ' order. With four placed columns, the next two such records get 5 and 6.
                    If clsGenerales.GblCadenasIguales(.Fields("colindex").Value.ToString, "-1") Then
                        lngCountCols = lngCountCols + 1
                        .Fields("colindex").Value = lngCountCols
                    End If
                    .MoveNext()
                End While
            End If

            .Filter = ""
            .MoveFirst(, True)
            ' Sorting by colindex gives consumers the records in column order: groups, detail,
            ' catalog, then the rest.
            .Sort = "colindex"
        End With

        ' The internal grid's structure now points to the renumbered clone.
        prvCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura = recTemp

        objEstructuraTmp = Nothing

        recTemp = Nothing

    End Sub

    ''' <summary>
    ''' Returns True only when something was saved. Errors, including its own validation errors, are
    ''' raised again to the caller after the wait cursor is restored.
    ''' </summary>
    Public Function Salvar(ByVal strNombreConsulta As String, ByVal blnHayCambio As Boolean, Optional ByVal blnValidarNombreConsulta As Boolean = False) As Boolean
        Dim blnSalvarValido As Boolean
        On Error GoTo L0

        Salvar = False

        clsGenerales.GblIconWaitExt()

        ' A layout with no detail columns is rejected with an error before anything is written.
        If fgDetalle.Rows.Count <= 1 Then
            Err.Raise(1, "", "Es necesario tener columnas en el detalle")
        End If

        ' A query with this name cannot be overwritten. If it has changes, an error tells the user
        ' to save under another name; if it has none, the function returns False without saving.
        If clsGenerales.GblCadenasIguales(strNombreConsulta, "<Predeterminado>") Then
            ' This check uses the form's own change flag, not the blnHayCambio parameter.
            If prvBlnHayCambio Then
                ' salvar como otro nombre, como no está permitido salvar uno predeterminado lanza msg de error.
                Err.Raise(1, "", "Para que los cambios tengan efecto es necesario salvar la consulta con otro nombre.")
            End If

            ' Advertencia que no se puede salvar, porque es predeterminado
        Else

            ' With no changes nothing is written, and the function returns False.
            If blnHayCambio Then
                With prvCtlFlexConsulta.ctlInfo


                    ' When name validation is requested, a first save call runs with
                    ' PubBlnValidarNombreConsulta set. ctlInfo then reports through
                    ' PubBlnSalvarValido whether saving may go ahead, and the flag is switched off
                    ' again.
                    If blnValidarNombreConsulta Then
                        .PubBlnValidarNombreConsulta = blnValidarNombreConsulta
                        .SalvarAutomaticamenteExt(strNombreConsulta, True)
                        .PubBlnValidarNombreConsulta = False
                        blnSalvarValido = prvCtlFlexConsulta.ctlInfo.PubBlnSalvarValido
                    Else
                        blnSalvarValido = True
                    End If

                    ' The structure is rebuilt from the grids only after validation passes, and it
                    ' is saved in a second call.
                    If blnSalvarValido Then
                        Call ActualizarEstructuraConsulta()
                        .SalvarAutomaticamenteExt(strNombreConsulta, True)
                    End If

                End With
            End If
        End If
        ' False when the name was the default one, when nothing changed, or when validation
        ' refused the save.
        Salvar = blnSalvarValido

        clsGenerales.GblIconDefaultExt()

        Exit Function
L0:
        clsGenerales.GblIconDefaultExt()
        ' Re-raises the original error number, source and text, so callers such as cmdSalvar_Click
        ' can show the message.
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    Private Sub txtTituloView_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTituloView.TextChanged
        prvBlnHayCambio = True
    End Sub

    ''' <summary>
    ''' Adds one ActiveBar page for a plan type and returns the empty criteria grid placed inside
    ''' it, ready for LlenarFlexForma to fill.
    ''' </summary>
    Private Function CrearBandToolbar(ByVal pvIntIndTipoPlan As Integer, ByVal pvStrIdTipoPlan As String, ByVal pvStrDescTipoPlan As String) As Object
        Dim objC1OutPage1 As New C1.Win.C1Command.C1OutPage
        Dim objCommandLink As New C1.Win.C1Command.C1CommandLink
        Dim objC1CommandControl1 As New C1.Win.C1Command.C1CommandControl
        Dim objC1ToolBar1 As New C1.Win.C1Command.C1ToolBar

        objC1OutPage1.Text = pvStrDescTipoPlan
        ' The page name uses the plan id, and the Tag holds the numeric plan type. Criteria
        ' lookups compare Val(Tag) with the number taken from an alias.
        objC1OutPage1.Name = "Band_" & pvStrIdTipoPlan
        objC1OutPage1.Tag = pvIntIndTipoPlan
        Me.ActiveBar.Pages.Add(objC1OutPage1)

        Dim ctlNuevoFlexCriterios As New C1.Win.C1FlexGrid.C1FlexGrid
        ctlNuevoFlexCriterios.ExtendLastCol = True
        ctlNuevoFlexCriterios.Font = New Font("Verdana", 8.25!)
        ctlNuevoFlexCriterios.Top = 470
        ctlNuevoFlexCriterios.Left = 4
        ctlNuevoFlexCriterios.Name = "fgCriterios_" & pvStrIdTipoPlan

        ' Five columns match EnumCol, and one fixed header row matches the other grids, so the
        ' shared routines can index every grid the same way.
        ctlNuevoFlexCriterios.Cols.Count = 5
        ctlNuevoFlexCriterios.Cols.Fixed = 0
        ctlNuevoFlexCriterios.Rows.Count = 1
        ctlNuevoFlexCriterios.Rows.Fixed = 1

        ' Only the display caption column stays visible; the other four hold the hidden row data
        ' read by LLenarRowBuffer.
        ctlNuevoFlexCriterios.Cols(EnumCol.EnumColAlias).Visible = False
        ctlNuevoFlexCriterios.Cols(EnumCol.EnumColIndAgrupable).Visible = False
        ctlNuevoFlexCriterios.Cols(EnumCol.EnumColPlanTipo).Visible = False
        ctlNuevoFlexCriterios.Cols(EnumCol.EnumColCaption).Visible = False

        ctlNuevoFlexCriterios.Rows.DefaultSize = 20

        ctlNuevoFlexCriterios.ScrollBars = ScrollBars.Vertical
        ctlNuevoFlexCriterios.Size = New Size(94, 43)

        ctlNuevoFlexCriterios.TabIndex = 18
        ctlNuevoFlexCriterios.Visible = True

        ctlNuevoFlexCriterios.AllowEditing = False

        ctlNuevoFlexCriterios.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        ctlNuevoFlexCriterios.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Light

        ' Manual modes, as for the fixed grids, so fgCriterios_BeforeMouseDown starts drags
        ' itself.
        ctlNuevoFlexCriterios.DragMode = C1.Win.C1FlexGrid.DragModeEnum.Manual
        ctlNuevoFlexCriterios.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual

        ctlNuevoFlexCriterios.Styles.Highlight.BackColor = SystemColors.Window
        ctlNuevoFlexCriterios.Styles.Highlight.ForeColor = SystemColors.WindowText

        ' The grid is created at run time, so it has no Handles clause and its events are attached
        ' here. Every band shares the same four handlers.
        AddHandler ctlNuevoFlexCriterios.DragOver, AddressOf fgCriterios_DragOver
        AddHandler ctlNuevoFlexCriterios.BeforeMouseDown, AddressOf fgCriterios_BeforeMouseDown
        AddHandler ctlNuevoFlexCriterios.DragDrop, AddressOf fgCriterios_DragDrop
        AddHandler ctlNuevoFlexCriterios.MouseUp, AddressOf fgCriterios_MouseUp

        Me.Controls.Add(ctlNuevoFlexCriterios)

        objC1CommandControl1.Control = ctlNuevoFlexCriterios
        objCommandLink.Command = objC1CommandControl1

        objC1ToolBar1.CommandLinks.Add(objCommandLink)

        ' The chain page → toolbar → grid is the path that Controls(0).Controls(0) follows
        ' throughout the form.
        objC1OutPage1.Controls.Add(objC1ToolBar1)

        Return ctlNuevoFlexCriterios

    End Function

    ''' <summary>
    ''' Deletes every page except index 0, the catalog page. It goes from the last index downward so
    ''' that each removal does not shift the indices still to be visited.
    ''' </summary>
    Private Sub RemoverBandCriterios()
        On Error Resume Next
        Dim intCont As Integer

        ' Resume Next lets the loop continue if one removal fails.
        For intCont = Me.ActiveBar.Pages.Count - 1 To 1 Step -1
            Me.ActiveBar.Controls.RemoveAt(intCont)
        Next

    End Sub

    ''' <summary>
    ''' Appends a structure record for a criterion that the user placed in the groups or the detail.
    ''' Caption, colindex and grupo_nivel come from the caller; every other field gets a fixed
    ''' default.
    ''' </summary>
    Public Sub AdicionarCriterio(ByVal pvStrAlias As String, ByVal pvStrCaption As String, ByVal pvIntColIndex As Integer, ByVal pvIntGrupoNivel As Integer)
        Dim pvObjEstructuraTmp As clsPropiedades
        pvObjEstructuraTmp = prvCtlFlexInterno.pubObjEstructuraConsulta

        With pvObjEstructuraTmp.pubRecEstructura

            ' The new record goes into the internal grid's live structure recordset, so
            ' ActualizarEstructuraConsulta's later deletion pass and clone include it.
            .AddNew()

            .Fields("alias").Value = pvStrAlias
            .Fields("caption").Value = pvStrCaption
            ' colindex is set right away, so the final renumbering pass leaves this record where
            ' the caller placed it.
            .Fields("colindex").Value = pvIntColIndex
            .Fields("plan_tipo").Value = PubEnumPlanTipo.pubEnumPlanTipoCriterios
            .Fields("plan_columna").Value = 0
            .Fields("ind_visible").Value = ModFlexGrid.EnumVisible.EnumVisibleSi
            .Fields("ind_alinear").Value = 1
            .Fields("ind_TipoDato").Value = ModFlexGrid.EnumTipoDato.EnumTipoDatoCadena
            .Fields("ind_totalizable").Value = 0
            .Fields("ind_total_oper").Value = 0
            ' Marked as groupable, so fgGrupos_DragOver will accept this criterion.
            .Fields("ind_agrupable").Value = prvEnumIndAgrupable.prvEnumIndAgrupableSi
            ' A positive level makes the criterion a group; -1 keeps it in the detail.
            .Fields("grupo_nivel").Value = pvIntGrupoNivel
            .Fields("nro_decimal").Value = 0
            .Fields("nro_consecutivo").Value = 0
            .Fields("ancho_col").Value = 0
            .Fields("filtro").Value = ""
            .Fields("ind_usuario").Value = 0
            .Fields("ind_tipo_origen").Value = 0

            .Fields("formula_linea_orden").Value = 0
            .Fields("formula_linea").Value = ""
            .Fields("formula_total_orden").Value = 0
            .Fields("formula_total").Value = ""
            .Fields("f_caption_usuario").Value = ""

        End With

        pvObjEstructuraTmp = Nothing

    End Sub

    ''' <summary>
    ''' Opens the caption editor for the current row and applies an accepted change through
    ''' ActualizarCaptionDisplay.
    ''' </summary>
    Private Sub EditarTitulos(ByVal ctlFlex As Object)
        Dim pvIntRow As Integer
        Dim pvFrmEdicionTitulo As frmEditarTitulo

        pvIntRow = ctlFlex.Row
        ' Row 0 is the header, so nothing happens when it is current or when no row is current.
        If pvIntRow > 0 Then

            ' Only rows with plan type 0 can be renamed. Criteria rows and rows of any other plan
            ' type are left alone.
            If ctlFlex.getData(pvIntRow, EnumCol.EnumColPlanTipo) <> PubEnumPlanTipo.pubEnumPlanTipoCriterios And ctlFlex.getData(pvIntRow, EnumCol.EnumColPlanTipo) = 0 Then
                pvFrmEdicionTitulo = New frmEditarTitulo()
                pvFrmEdicionTitulo.pubStrCaption = CStr(ctlFlex.getData(pvIntRow, EnumCol.EnumColCaption))
                pvFrmEdicionTitulo.pubStrCaptionDisplay = CStr(ctlFlex.getData(pvIntRow, EnumCol.EnumColCaptionDisplay))
                pvFrmEdicionTitulo.ShowDialog()

                ' The caption and the change flag are updated only when the user accepts the
                ' dialog.
                If pvFrmEdicionTitulo.pubBlnAceptar Then
                    Call ActualizarCaptionDisplay(ctlFlex, pvIntRow, pvFrmEdicionTitulo.pubStrCaptionDisplay)
                    prvBlnHayCambio = True
                End If

                pvFrmEdicionTitulo.Close()
                pvFrmEdicionTitulo.Dispose()

                ctlFlex.Focus()

            End If
        End If

        pvFrmEdicionTitulo = Nothing

    End Sub

    ''' <summary>
    ''' Stores a display caption in a row and colors the cell to show whether it differs from the
    ''' original caption. The comparison is the same one ActualizarEstructuraConsulta uses to decide
    ''' whether to store f_caption_usuario.
    ''' </summary>
    Private Sub ActualizarCaptionDisplay(ByVal ctlFlex As Object, ByVal pvLngRow As Integer, ByVal pvStrCaptionDisplay As String)
        Dim pvStrCaption As String

        ' The caption is always stored; only the coloring below depends on the plan type.
        ctlFlex.setData(pvLngRow, EnumCol.EnumColCaptionDisplay, pvStrCaptionDisplay)

        ' Coloring applies only to rows with plan type 0, the same rows EditarTitulos allows to be
        ' renamed.
        If ctlFlex.getData(pvLngRow, EnumCol.EnumColPlanTipo) <> PubEnumPlanTipo.pubEnumPlanTipoCriterios And ctlFlex.getData(pvLngRow, EnumCol.EnumColPlanTipo) = 0 Then
            pvStrCaption = CStr(ctlFlex.getData(pvLngRow, EnumCol.EnumColCaption))

            ' A caption that differs from the original gets a distinct back color; one equal to
            ' the original gets white, so restoring the original removes the highlight.
            If Not clsGenerales.GblCadenasIguales(pvStrCaption, CStr(ctlFlex.getData(pvLngRow, EnumCol.EnumColCaptionDisplay))) Then
                Dim pvStyleColorDiferente As C1.Win.C1FlexGrid.CellStyle
                pvStyleColorDiferente = ctlFlex.Styles.Add("vColorStyle")
                pvStyleColorDiferente.BackColor = System.Drawing.ColorTranslator.FromHtml("#ffffc6")
                ctlFlex.SetCellStyle(pvLngRow, EnumCol.EnumColCaptionDisplay, pvStyleColorDiferente)
            Else
                Dim pvStyleColorNormal As C1.Win.C1FlexGrid.CellStyle
                pvStyleColorNormal = ctlFlex.Styles.Add("vStyle")
                pvStyleColorNormal.BackColor = Color.White
                ctlFlex.SetCellStyle(pvLngRow, EnumCol.EnumColCaptionDisplay, pvStyleColorNormal)
            End If
        End If

    End Sub

    Public Sub New()

        ' Llamada necesaria por el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Each grid, including every band through AddHandler, sends its MouseUp to
    ''' posicionScrollEnGrids.
    ''' </summary>
    Private Sub fgCampos_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgCampos.MouseUp
        Call posicionScrollEnGrids(fgCampos, e)
    End Sub

    Private Sub fgDetalle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgDetalle.MouseUp
        Call posicionScrollEnGrids(fgDetalle, e)
    End Sub

    Private Sub fgGrupos_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgGrupos.MouseUp
        Call posicionScrollEnGrids(fgGrupos, e)
    End Sub

    Private Sub fgCriterios_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Call posicionScrollEnGrids(sender, e)
    End Sub

    ''' <summary>
    ''' When the left button is released over the header strip of a grid, the grid scrolls back to
    ''' its first row and selects from the top row across the display caption column.
    ''' </summary>
    Private Sub posicionScrollEnGrids(ByVal pvGrid As Object, ByVal pvMouseEvent As MouseEventArgs)
        Select Case pvMouseEvent.Button
            Case MouseButtons.Left
                ' Verifica si el "Mouse Up" se da sobre el área de los captions (Alto del caption).
                ' Ese alto es 15, tomamos valores mayores a 1 y menores a 17
                If pvMouseEvent.Y > 1 And pvMouseEvent.Y < 17 Then
                    ' Y values from 2 to 16 count as the header. For example, Y=10 scrolls to the
                    ' top, while Y=1 or Y=17 does nothing. Only the vertical scroll is reset; the
                    ' horizontal position is kept.
                    pvGrid.ScrollPosition = New System.Drawing.Point(pvGrid.ScrollPosition.X, 0)
                    ' The selection spans from the top row down to row 1, and from the display
                    ' caption column to the last column.
                    pvGrid.Select(pvGrid.TopRow, EnumCol.EnumColCaptionDisplay, 1, pvGrid.Cols.Count - 1, True)
                End If
        End Select
    End Sub

End Class
