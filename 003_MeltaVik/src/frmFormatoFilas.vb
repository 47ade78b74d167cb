' Edits three row formats kept in items 1 to 3 of pubColFormatoFlex on pubCtlFlexInterno, and
' applies them to its FlexGrid. Item 1 is applied to row 0, item 2 to each node row, and item 3
' through a call on row 1 plus column colouring. On load, each item is copied into a sample text
' box on its own tab. The colour and font dialogs change only those samples and raise a pending
' flag for that part. Applying copies all samples back into the collection, reformats the grid
' only for the flagged parts, then clears the flags.
Imports C1.Win.C1FlexGrid
Imports UnoEEGeneral.clsGenerales
Partial Public Class frmFormatoFilas
    ''' <summary>
    ''' These four flags record which parts changed since the last successful apply.
    ''' AplicarFormatoFlexGrid reformats only the flagged parts and clears all four on success.
    ''' </summary>
    Private prvBlnTitulo As Boolean
    Private prvBlnGrupo As Boolean
    Private prvBlnDetalle As Boolean
    Private prvBlnLineas As Boolean
    ''' <summary>
    ''' The caller must set this before the form loads, because Load reads its format collection and
    ''' its tree view setting.
    ''' </summary>
    Public pubCtlFlexInterno As ctlFlexGridInterno

    Private Sub frmFormatoFilas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TabGeneral.SelectedIndex = 0
        ' In tree view mode the second tab page is taken out of the tab control, but its controls
        ' are still read and written under index 2.
        If pubCtlFlexInterno.pubBlnTreeView Then
            TabGeneral.TabPages.RemoveAt(1)
        End If
        LLenarComboLinea()
        LeerFormatoFilas()
        ' The flags are cleared after reading, so the initial load counts as no pending change.
        prvBlnTitulo = False
        prvBlnGrupo = False
        prvBlnDetalle = False
        prvBlnLineas = False
    End Sub

    ''' <summary>
    ''' Writes the chosen line index straight into item 1 or 2 of the collection before Apply is
    ''' pressed. ActColFormatoFlex writes the same value again when applying.
    ''' </summary>
    Private Sub cboLinea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLinea2.Click, cboLinea1.Click
        Select Case sender.Name
            Case "cboLinea1"
                pubCtlFlexInterno.pubObjEstructuraConsulta.pubColFormatoFlex.Item(1).Linea = cboLinea1.SelectedIndex
            Case "cboLinea2"
                pubCtlFlexInterno.pubObjEstructuraConsulta.pubColFormatoFlex.Item(2).Linea = cboLinea2.SelectedIndex
        End Select
        cmdAplicar.Enabled = True
        prvBlnLineas = True
    End Sub

    Private Sub cmdAplicar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAplicar.Click
        ' AplicarFormatoFlexGrid returns False on success and True when an error stopped it. The
        ' button therefore stays enabled after a failure, so the change can be retried.
        cmdAplicar.Enabled = AplicarFormatoFlexGrid()
    End Sub

    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        ' Applies only if something is pending, then closes the form whether or not the apply
        ' succeeded.
        If cmdAplicar.Enabled Then
            AplicarFormatoFlexGrid()
        End If
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub cmdBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackColor1.Click, cmdBackColor2.Click, cmdBackColor3.Click
        ShowBackColor(sender.Name)
    End Sub

    Private Sub cmdFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont1.Click, cmdFont2.Click, cmdFont3.Click
        ShowFont(sender.Name)
    End Sub

    Private Sub cmdCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerrar.Click
        On Error GoTo Err_cmdCerrar
        Me.Close()
        Me.Dispose()
        Exit Sub
Err_cmdCerrar:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

    Private Sub ShowBackColor(ByVal pvNameCtl As String)
        On Error GoTo Err_Show
        ' A cancelled colour dialog throws inside modificarBackColor and jumps to Err_Show, which
        ' leaves the flag and the Apply button unchanged. Any other error is dropped the same way.
        Select Case pvNameCtl
            Case "cmdBackColor1"
                modificarBackColor(txtEjemplo1, txtBackColor1)
                prvBlnTitulo = True
            Case "cmdBackColor2"
                modificarBackColor(txtEjemplo2, txtBackColor2)
                prvBlnGrupo = True
            Case "cmdBackColor3"
                modificarBackColor(txtEjemplo3, txtBackColor3)
                prvBlnDetalle = True
        End Select
        cmdAplicar.Enabled = True
Err_Show:
    End Sub

    Private Sub modificarBackColor(ByVal pvTxtEjemplo As Object, ByVal pvTxtBackColor As Object)
        With pvTxtEjemplo
            If colorDlg.ShowDialog() <> DialogResult.OK Then
                Throw New OperationCanceledException()
            End If
            ' The text box shows the OLE (BGR) integer as hex. For example, pure red gives ToOle
            ' 255, which is shown as &H000000FF&.
            pvTxtBackColor.Text = FormatColor(System.Drawing.ColorTranslator.ToOle(colorDlg.Color))
            .BackColor = colorDlg.Color
        End With
    End Sub

    Private Sub ShowFont(ByVal pvNameCtl As String)
        On Error GoTo Err_Show
        ' Unlike the colour case, modificarFont does not check the dialog result. The flag is
        ' raised and Apply is enabled even when the font dialog is cancelled.
        Select Case pvNameCtl
            Case "cmdFont1"
                modificarFont(txtEjemplo1, txtFont1)
                prvBlnTitulo = True
            Case "cmdFont2"
                modificarFont(txtEjemplo2, txtFont2)
                prvBlnGrupo = True
            Case "cmdFont3"
                modificarFont(txtEjemplo3, txtFont3)
                prvBlnDetalle = True
        End Select
        cmdAplicar.Enabled = True
Err_Show:
    End Sub

    Private Sub modificarFont(ByVal pvTxtEjemplo As Object, ByVal pvTxtFont As Object)
        With pvTxtEjemplo
            ' Preloads the dialog with a copy of the sample's font. Each style bit maps to itself
            ' or to Regular (0), so OR-ing them gives, for example, Bold Or Italic for a bold
            ' italic font.
            fontDlg.Font = New Font(.Font.Name.ToString, _
                                    .Font.Size, _
                                    CType(IIf(.Font.Bold, FontStyle.Bold, FontStyle.Regular), FontStyle) Or _
                                    CType(IIf(.Font.Italic, FontStyle.Italic, FontStyle.Regular), FontStyle) Or _
                                    CType(IIf(.Font.Strikeout, FontStyle.Strikeout, FontStyle.Regular), FontStyle) Or _
                                    CType(IIf(.Font.Underline, FontStyle.Underline, FontStyle.Regular), FontStyle))
            fontDlg.Color = .ForeColor
            fontDlg.ShowDialog()
            ' Whatever the dialog holds is copied back, cancelled or not. On cancel it is still
            ' the preloaded font, so the sample keeps its look.
            pvTxtFont.Text = fontDlg.Font.Name
            .Font = New Font(fontDlg.Font.Name.ToString, _
                             fontDlg.Font.Size, _
                             CType(IIf(fontDlg.Font.Bold, FontStyle.Bold, FontStyle.Regular), FontStyle) Or _
                             CType(IIf(fontDlg.Font.Italic, FontStyle.Italic, FontStyle.Regular), FontStyle) Or _
                             CType(IIf(fontDlg.Font.Strikeout, FontStyle.Strikeout, FontStyle.Regular), FontStyle) Or _
                             CType(IIf(fontDlg.Font.Underline, FontStyle.Underline, FontStyle.Regular), FontStyle))

            .ForeColor = fontDlg.Color
        End With
    End Sub

    Private Sub LLenarComboLinea()
        optComboLinea(cboLinea1)
        optComboLinea(cboLinea2)
    End Sub

    Private Sub optComboLinea(ByVal pvCbo As Object)
        With pvCbo
            ' Each entry's position is the value stored in Linea, because SelectedIndex is saved
            ' and restored as is. The entries must keep this order and their count of 14.
            .Items.Clear()
            .Items.Insert(0, "Ninguna")
            .Items.Insert(1, "Planas")
            .Items.Insert(2, "Internas")
            .Items.Insert(3, "Elevadas")
            .Items.Insert(4, "Planas horizontales")
            .Items.Insert(5, "Internas horizontales")
            .Items.Insert(6, "Elevadas horizontales")
            .Items.Insert(7, "No horizontales")
            .Items.Insert(8, "Planas verticales")
            .Items.Insert(9, "Internas verticales")
            .Items.Insert(10, "Elevadas verticales")
            .Items.Insert(11, "No verticales")
            .Items.Insert(12, "Explorador")
            .Items.Insert(13, "Excel")
        End With
    End Sub

    Private Sub LeerFormatoFilas()
        On Error GoTo Err_LeerFormatoFilas

        ' Apply is disabled at the end, so a fresh read shows nothing pending. An error in any tab
        ' is reported and skips the remaining tabs.
        LeerFormatoFilasTab(1, TabPage1, cboLinea1)
        LeerFormatoFilasTab(2, TabPage2, cboLinea2)
        LeerFormatoFilasTab(3, TabPage3, Nothing)
        cmdAplicar.Enabled = False
        Exit Sub
Err_LeerFormatoFilas:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

    Private Sub LeerFormatoFilasTab(ByVal pvIntIndex As Integer, ByVal pvTabPage As Object, ByVal pvCboLinea As Object)
        ' Controls are found by name with the index appended. For example, index 2 reads txtFont2,
        ' plus txtEjemplo2 inside fraEjemplo2, so the designer names must follow this pattern.
        ' Colours are stored as OLE integers and converted with FromOle.
        With pubCtlFlexInterno.pubObjEstructuraConsulta.pubColFormatoFlex.Item(pvIntIndex)
            pvTabPage.Controls("txtFont" & pvIntIndex).Text = .FontName
            pvTabPage.Controls("fraEjemplo" & pvIntIndex).Controls("txtEjemplo" & pvIntIndex).Font = New Font(.FontName.ToString, _
                                             .FontSize, _
                                             CType(IIf(.FontBold, FontStyle.Bold, FontStyle.Regular), FontStyle) Or _
                                             CType(IIf(.FontItalic, FontStyle.Italic, FontStyle.Regular), FontStyle) Or _
                                             CType(IIf(.FontStrikethru, FontStyle.Strikeout, FontStyle.Regular), FontStyle) Or _
                                             CType(IIf(.FontUnderline, FontStyle.Underline, FontStyle.Regular), FontStyle))
            pvTabPage.Controls("fraEjemplo" & pvIntIndex).Controls("txtEjemplo" & pvIntIndex).ForeColor = _
                                            System.Drawing.ColorTranslator.FromOle(.ForeColor)
            pvTabPage.Controls("fraEjemplo" & pvIntIndex).Controls("txtEjemplo" & pvIntIndex).BackColor = _
                                            System.Drawing.ColorTranslator.FromOle(.Color)
            pvTabPage.Controls("txtBackColor" & pvIntIndex).Text = FormatColor(.Color)
            ' Item 3 has no line combo and is passed Nothing, so Linea is only read for items 1
            ' and 2.
            If pvIntIndex < 3 Then
                pvCboLinea.SelectedIndex = .Linea
            End If
        End With
    End Sub

    Private Function FormatColor(ByVal clr As Integer) As String
        On Error Resume Next
        Dim fcolor As String

        ' Pads the hex text to eight digits. A negative value such as -1 already gives FFFFFFFF
        ' and is left as is.
        fcolor = Hex(clr)
        If Len(fcolor) < 8 Then
            fcolor = StrDup(8 - Len(fcolor), "0") & fcolor
        End If
        FormatColor = "&H" & fcolor & "&"
    End Function

    Private Function AplicarFormatoFlexGrid() As Boolean
        Dim lngContFila As Long

        On Error GoTo Err_AplicarFormatoFlexGrid
        GblIconWaitExt()
        ' The result starts as True, so an error exit reports the change as still pending. It
        ' becomes False only after every step has run.
        AplicarFormatoFlexGrid = True
        ' BeginUpdate is paired with EndUpdate on both the success path and the error path.
        pubCtlFlexInterno.FlexGrid.BeginUpdate()
        ' All three samples are copied into the collection whatever the flags say, so the grid
        ' formatting calls below read the new values.
        ActializarPropiedades()
        If prvBlnTitulo Then
            pubCtlFlexInterno.FormatoFilaFlexGrid(1, 0, False, False, False)
        End If
        If prvBlnLineas Then
            pubCtlFlexInterno.FormatoBordeFlexGrid()
        End If
        ' Detail formatting also refreshes the column colours. In tree view, the fixed style takes
        ' the grid's back colour.
        If prvBlnDetalle Then
            pubCtlFlexInterno.FormatoFilaFlexGrid(3, 1, False, False, False)
            pubCtlFlexInterno.ColocarColorColumnaFlexGrid("", -1)
            If pubCtlFlexInterno.pubBlnTreeView Then
                pubCtlFlexInterno.FlexGrid.Styles.Fixed.BackColor = pubCtlFlexInterno.FlexGrid.BackColor
            End If
        End If
        If prvBlnGrupo Then
            ' Row 0 is skipped. Only rows that are tree nodes get item 2, and this step runs after
            ' the detail step.
            For lngContFila = 1 To pubCtlFlexInterno.FlexGrid.Rows.Count - 1
                If pubCtlFlexInterno.FlexGrid.Rows(lngContFila).IsNode Then
                    pubCtlFlexInterno.FormatoFilaFlexGrid(2, lngContFila, False, False, False)
                End If
            Next
        End If
        ' The flags are cleared only on success. After an error they stay set, so the next apply
        ' repeats the same parts.
        AplicarFormatoFlexGrid = False
        prvBlnTitulo = False
        prvBlnGrupo = False
        prvBlnDetalle = False
        prvBlnLineas = False
        pubCtlFlexInterno.FlexGrid.EndUpdate()
        GblIconDefaultExt()
        Exit Function
Err_AplicarFormatoFlexGrid:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
        pubCtlFlexInterno.FlexGrid.EndUpdate()
        GblIconDefaultExt()
    End Function

    Private Sub ActializarPropiedades()
        ActColFormatoFlex(1, txtEjemplo1, cboLinea1)
        ActColFormatoFlex(2, txtEjemplo2, cboLinea2)
        ActColFormatoFlex(3, txtEjemplo3, Nothing)
    End Sub

    Private Sub ActColFormatoFlex(ByVal pvIntIndex As Integer, ByVal pvTxtEjemplo As Object, ByVal pvCboLinea As Object)
        ' Reverses LeerFormatoFilasTab: colours go back through ToOle. Linea is written only for
        ' items 1 and 2, since item 3 gets Nothing as its combo.
        With pubCtlFlexInterno.pubObjEstructuraConsulta.pubColFormatoFlex.Item(pvIntIndex)
            .FontName = pvTxtEjemplo.Font.Name
            .FontBold = pvTxtEjemplo.Font.Bold
            .FontItalic = pvTxtEjemplo.Font.Italic
            .FontSize = pvTxtEjemplo.Font.Size
            .FontStrikethru = pvTxtEjemplo.Font.Strikeout
            .FontUnderline = pvTxtEjemplo.Font.Underline
            .ForeColor = System.Drawing.ColorTranslator.ToOle(pvTxtEjemplo.ForeColor)
            .Color = System.Drawing.ColorTranslator.ToOle(pvTxtEjemplo.BackColor)
            If pvIntIndex < 3 Then
                .Linea = pvCboLinea.SelectedIndex
            End If
        End With
    End Sub

End Class
