' Edits the layout settings of the entity control held in pubTipoEntidad, choosing what to show by
' its run-time type name. On load, the form keeps only the tab pages that apply to that type and
' fills each remaining box from the entity property at the same position in a parallel name list.
' EscribirPropiedades later copies the boxes back into those same properties, one branch per type
' name. The tab indexes chosen in Load and the properties each branch writes must stay in step.
' Load must run first: without it, every tab is still present and the boxes hold their initial
' values rather than the entity's.
Imports UnoEEGeneral
Partial Public Class frmProperties
    Inherits System.Windows.Forms.Form

    'Variable en la que se guarda la entidad (carga de datos)

    Private Sub QuitarTabs(ByVal paginasArray() As Integer)
        ' The upper bound is inclusive, so this holds Count elements (0 to Count-1); with no tabs
        ' the bound is -1 and the array is empty.
        Dim paginas(UnoEETabControl1.TabPages.Count - 1) As Integer
        For indice = 0 To UnoEETabControl1.TabPages.Count - 1
            paginas(indice) = indice
        Next
        ' Except leaves the indexes to remove and drops duplicates; kept indexes beyond the tab
        ' range have no effect. An empty keep list removes every tab.
        paginas = paginas.Except(paginasArray).ToArray
        ' Removes from the highest index down so that RemoveAt never shifts a page still to be
        ' visited. With 8 tabs and keep {0,3}, paginas is {1,2,4,5,6,7}; removing 7,6,5,4,2,1
        ' leaves the original pages 0 and 3.
        For i = UnoEETabControl1.TabPages.Count - 1 To 0 Step -1
            If paginas.Contains(i) = True Then
                UnoEETabControl1.TabPages.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each branch writes exactly the properties whose tabs Load keeps for that type, so only boxes
    ''' filled from the entity are written back. An unmatched type name runs no branch and changes
    ''' nothing. A Nothing entity makes GetType throw.
    ''' </summary>
    Public Sub EscribirPropiedades()
        ' The Combo type shares this branch and gets its extra properties from the nested test
        ' below. The checks that follow are separate Ifs, but the type names differ, so at most
        ' one branch runs.
        If clsGenerales.GblCadenasIguales(pubTipoEntidad.GetType().Name, "ctlEntidadVb6") Or clsGenerales.GblCadenasIguales(pubTipoEntidad.GetType().Name, "ctlEntidadComboVb6") Then
            'ctlEntidadVb6 y ctlEntidadComboVb6
            pubTipoEntidad.CaptionCommand = txtCaptionCommand.Text
            pubTipoEntidad.HelpContextIdCommand = txtHelpContextIdCommand.Text
            pubTipoEntidad.WidthCommand = txtWidthCommand.Text
            pubTipoEntidad.ToolTipTextCommand = txtToolTipTextCommand.Text
            ' Only the Combo type has tab 1, so these four boxes are read and written only here.
            If clsGenerales.GblCadenasIguales(pubTipoEntidad.GetType().Name, "ctlEntidadComboVb6") Then
                'ctlEntidadComboVb6
                pubTipoEntidad.HelpContextIdCombo = txtHelpContextIdCombo.Text
                pubTipoEntidad.WidthCombo = txtWidthCombo.Text
                pubTipoEntidad.LeftCombo = txtLeftCombo.Text
                pubTipoEntidad.ToolTipTextCombo = txtToolTipTextCombo.Text
            End If
            'ctlEntidadVb6 y ctlEntidadComboVb6
            pubTipoEntidad.HelpContextIdTxtId = txtHelpContextIdTxtId.Text
            pubTipoEntidad.MaxLengthtxtId = txtMaxLengthtxtId.Text
            pubTipoEntidad.WidthtxtId = txtWidthId.Text
            pubTipoEntidad.LeftId = txtLeftId.Text
            pubTipoEntidad.ToolTipTextTxtID = txtToolTipTextTxtID.Text
            'Elementos solo en ctlEntidadVb6
            pubTipoEntidad.HelpContextIdLista = txtHelpContextIdLista.Text
            pubTipoEntidad.ToolTipTextLista = txtToolTipTextLista.Text
            pubTipoEntidad.VisibleLista = chkVisibleLista.Checked
            pubTipoEntidad.HelpContextIdGrilla = txtHelpContextIdGrilla.Text
            pubTipoEntidad.WidthGrilla = txtWidthGrilla.Text
            pubTipoEntidad.ToolTipTextGrilla = txtToolTipTextGrilla.Text
            'ControlesComunesCtlEntidadVbYComboVb6
            pubTipoEntidad.HelpContextIdTxtDesc = txtHelpContextIdTxtDesc.Text
            pubTipoEntidad.MaxLengthtxtDesc = txtMaxLengthtxtDesc.Text
            pubTipoEntidad.LeftDesc = txtLeftDesc.Text
            pubTipoEntidad.ToolTipTexttxtDesc = txtToolTipTexttxtDesc.Text
            pubTipoEntidad.VisibleDesc = chkVisibleDesc.Checked
            'ControlesComunesCtlEntidadVbYComboVb6
        End If
        ' Besides the Command and Id fields, this writes the CmdCambiarEnt fields of tab 2;
        ' ctlEntidadVehiculoVb6 below writes the identical set and gets the same tabs in Load.
        If clsGenerales.GblCadenasIguales(pubTipoEntidad.GetType().Name, "ctlEntidadItemVb6") Then
            'ctlEntidadItemVb6
            pubTipoEntidad.CaptionCommand = txtCaptionCommand.Text
            pubTipoEntidad.HelpContextIdCommand = txtHelpContextIdCommand.Text
            pubTipoEntidad.WidthCommand = txtWidthCommand.Text
            pubTipoEntidad.ToolTipTextCommand = txtToolTipTextCommand.Text
            pubTipoEntidad.HelpContexIdCmdCambiarEnt = txtHelpContexIdCmdCambiarEnt.Text
            pubTipoEntidad.WidthCmdCambiarEnt = txtWidthCmdCambiarEnt.Text
            pubTipoEntidad.LeftCmdCambiarEnt = txtLeftCmdCambiarEnt.Text
            pubTipoEntidad.ToolTipTextCmdCambiarEnt = txtToolTipTextCmdCambiarEnt.Text
            pubTipoEntidad.HelpContextIdTxtId = txtHelpContextIdTxtId.Text
            pubTipoEntidad.MaxLengthtxtId = txtMaxLengthtxtId.Text
            pubTipoEntidad.WidthtxtId = txtWidthId.Text
            pubTipoEntidad.LeftId = txtLeftId.Text
            pubTipoEntidad.ToolTipTextTxtID = txtToolTipTextTxtID.Text
            'ControlesComunesCtlEntidadItemVb6yCtlEntidadExtVb6
            pubTipoEntidad.HelpContextIdTxtDesc = txtHelpContextIdTxtDesc.Text
            pubTipoEntidad.MaxLengthtxtDesc = txtMaxLengthtxtDesc.Text
            pubTipoEntidad.LeftDesc = txtLeftDesc.Text
            pubTipoEntidad.ToolTipTexttxtDesc = txtToolTipTexttxtDesc.Text
            pubTipoEntidad.VisibleDesc = chkVisibleDesc.Checked
        End If

        ' The period type keeps only tabs 0 and 3, so it writes just the Command and Id fields and
        ' no description.
        If clsGenerales.GblCadenasIguales(pubTipoEntidad.GetType().Name, "ctlEntidadPeriodoVb6") Then
            'ctlEntidadPeriodoVb6
            pubTipoEntidad.CaptionCommand = txtCaptionCommand.Text
            pubTipoEntidad.HelpContextIdCommand = txtHelpContextIdCommand.Text
            pubTipoEntidad.WidthCommand = txtWidthCommand.Text
            pubTipoEntidad.ToolTipTextCommand = txtToolTipTextCommand.Text
            pubTipoEntidad.HelpContextIdTxtId = txtHelpContextIdTxtId.Text
            pubTipoEntidad.MaxLengthtxtId = txtMaxLengthtxtId.Text
            pubTipoEntidad.WidthtxtId = txtWidthId.Text
            pubTipoEntidad.LeftId = txtLeftId.Text
            pubTipoEntidad.ToolTipTextTxtID = txtToolTipTextTxtID.Text
        End If

        ' The ExtEntExt boxes feed the DetalleExt properties. Their names differ, so a rename must
        ' keep this pairing and the pairing in Load's two arrays aligned.
        If clsGenerales.GblCadenasIguales(pubTipoEntidad.GetType().Name, "ctlEntidadExtVb6") Then
            'ctlEntidadExtVb6
            pubTipoEntidad.CaptionCommand = txtCaptionCommand.Text
            pubTipoEntidad.HelpContextIdCommand = txtHelpContextIdCommand.Text
            pubTipoEntidad.WidthCommand = txtWidthCommand.Text
            pubTipoEntidad.ToolTipTextCommand = txtToolTipTextCommand.Text
            pubTipoEntidad.HelpContextIdTxtId = txtHelpContextIdTxtId.Text
            pubTipoEntidad.MaxLengthtxtId = txtMaxLengthtxtId.Text
            pubTipoEntidad.WidthtxtId = txtWidthId.Text
            pubTipoEntidad.LeftId = txtLeftId.Text
            pubTipoEntidad.ToolTipTextTxtID = txtToolTipTextTxtID.Text
            ' Tab 5 fields, present only for this type.
            pubTipoEntidad.HelpContextIdTxtIdDetalleExt = txtHelpContexIdTxtIdExtEntExt.Text
            pubTipoEntidad.MaxLengthtxtIdDetalleExt = txtMaxLengthTxtIdExtEntExt.Text
            pubTipoEntidad.WidthtxtIdDetalleExt = txtWidthTxtIdExtEntExt.Text
            pubTipoEntidad.LeftTxtIdDetalleExt = txtLeftTxtIdExtEntExt.Text
            pubTipoEntidad.ToolTipTextTxtIdDetalleExt = txtToolTipTextTxtIdExtEntExt.Text
            pubTipoEntidad.HelpContextIdTxtDesc = txtHelpContextIdTxtDesc.Text
            pubTipoEntidad.MaxLengthtxtDesc = txtMaxLengthtxtDesc.Text
            pubTipoEntidad.LeftDesc = txtLeftDesc.Text
            pubTipoEntidad.ToolTipTexttxtDesc = txtToolTipTexttxtDesc.Text
            pubTipoEntidad.VisibleDesc = chkVisibleDesc.Checked
        End If
        ' Adds tab 2 (CmdCambiarEnt) and tab 4, whose AdicionEntAF boxes feed the Adicion
        ' properties.
        If clsGenerales.GblCadenasIguales(pubTipoEntidad.GetType().Name, "ctlEntidadAFVb6") Then
            'ctlEntidadAFVb6
            pubTipoEntidad.CaptionCommand = txtCaptionCommand.Text
            pubTipoEntidad.HelpContextIdCommand = txtHelpContextIdCommand.Text
            pubTipoEntidad.WidthCommand = txtWidthCommand.Text
            pubTipoEntidad.ToolTipTextCommand = txtToolTipTextCommand.Text
            pubTipoEntidad.HelpContexIdCmdCambiarEnt = txtHelpContexIdCmdCambiarEnt.Text
            pubTipoEntidad.WidthCmdCambiarEnt = txtWidthCmdCambiarEnt.Text
            pubTipoEntidad.LeftCmdCambiarEnt = txtLeftCmdCambiarEnt.Text
            pubTipoEntidad.ToolTipTextCmdCambiarEnt = txtToolTipTextCmdCambiarEnt.Text
            pubTipoEntidad.HelpContextIdTxtId = txtHelpContextIdTxtId.Text
            pubTipoEntidad.MaxLengthtxtId = txtMaxLengthtxtId.Text
            pubTipoEntidad.WidthtxtId = txtWidthId.Text
            pubTipoEntidad.LeftId = txtLeftId.Text
            pubTipoEntidad.ToolTipTextTxtID = txtToolTipTextTxtID.Text
            ' Box and property names do not match here; the pairing is by position in Load's
            ' arrays and by these lines.
            pubTipoEntidad.HelpContextIdTxtIdAdicion = txtHelpContextIdAdicionEntAF.Text
            pubTipoEntidad.MaxLengthtxtIdAdicion = txtMaxLengthIdAdicionEntAF.Text
            pubTipoEntidad.WidthtxtIdAdicion = txtWidthIdAdicionEntAF.Text
            pubTipoEntidad.LeftTxtIdAdicion = txtLeftIdAdicionEntAF.Text
            pubTipoEntidad.ToolTipTextTxtIdAdicion = txtTootlTipIdAdicionEntAF.Text
            pubTipoEntidad.HelpContextIdTxtDesc = txtHelpContextIdTxtDesc.Text
            pubTipoEntidad.MaxLengthtxtDesc = txtMaxLengthtxtDesc.Text
            pubTipoEntidad.LeftDesc = txtLeftDesc.Text
            pubTipoEntidad.ToolTipTexttxtDesc = txtToolTipTexttxtDesc.Text
            pubTipoEntidad.VisibleDesc = chkVisibleDesc.Checked
        End If
        ' Same property set as ctlEntidadItemVb6, matching the shared tab list in Load.
        If clsGenerales.GblCadenasIguales(pubTipoEntidad.GetType().Name, "ctlEntidadVehiculoVb6") Then
            'ctlEntidadVehiculoVb6
            pubTipoEntidad.CaptionCommand = txtCaptionCommand.Text
            pubTipoEntidad.HelpContextIdCommand = txtHelpContextIdCommand.Text
            pubTipoEntidad.WidthCommand = txtWidthCommand.Text
            pubTipoEntidad.ToolTipTextCommand = txtToolTipTextCommand.Text
            pubTipoEntidad.HelpContexIdCmdCambiarEnt = txtHelpContexIdCmdCambiarEnt.Text
            pubTipoEntidad.WidthCmdCambiarEnt = txtWidthCmdCambiarEnt.Text
            pubTipoEntidad.LeftCmdCambiarEnt = txtLeftCmdCambiarEnt.Text
            pubTipoEntidad.ToolTipTextCmdCambiarEnt = txtToolTipTextCmdCambiarEnt.Text
            pubTipoEntidad.HelpContextIdTxtId = txtHelpContextIdTxtId.Text
            pubTipoEntidad.MaxLengthtxtId = txtMaxLengthtxtId.Text
            pubTipoEntidad.WidthtxtId = txtWidthId.Text
            pubTipoEntidad.LeftId = txtLeftId.Text
            pubTipoEntidad.ToolTipTextTxtID = txtToolTipTextTxtID.Text
            'ControlesComunesCtlEntidadItemVb6yCtlEntidadExtVb6
            pubTipoEntidad.HelpContextIdTxtDesc = txtHelpContextIdTxtDesc.Text
            pubTipoEntidad.MaxLengthtxtDesc = txtMaxLengthtxtDesc.Text
            pubTipoEntidad.LeftDesc = txtLeftDesc.Text
            pubTipoEntidad.ToolTipTexttxtDesc = txtToolTipTexttxtDesc.Text
            pubTipoEntidad.VisibleDesc = chkVisibleDesc.Checked
        End If
    End Sub

    ''' <summary>
    ''' Keeps only the tabs that EscribirPropiedades writes for the type of pubTipoEntidad and fills
    ''' their boxes with that control's current values, read from the same properties.
    ''' </summary>
    Private Sub frmProperties_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Tabs: 0 Command, 1 Combo, 2 Cambiar_Entidad, 3 Id, 4 Id_Adicion, 5 Id_Detalle_Ext, 6 Lista,
        ' 7 Descripción. Any other type (or none) keeps no tab, as it gets no write.
        Select Case TypeName(pubTipoEntidad)
            ' TypeName here and GetType().Name in EscribirPropiedades must give the same names, or
            ' the tabs shown and the properties written drift apart.
            Case "ctlEntidadVb6" : pubArrIndexPages = New Integer() {0, 3, 6, 7}
            Case "ctlEntidadComboVb6" : pubArrIndexPages = New Integer() {0, 1, 3, 6, 7}
            Case "ctlEntidadItemVb6", "ctlEntidadVehiculoVb6" : pubArrIndexPages = New Integer() {0, 2, 3, 7}
            ' For example, {0,3} makes QuitarTabs remove pages 1, 2, 4, 5, 6 and 7, leaving
            ' Command and Id.
            Case "ctlEntidadPeriodoVb6" : pubArrIndexPages = New Integer() {0, 3}
            Case "ctlEntidadExtVb6" : pubArrIndexPages = New Integer() {0, 3, 5, 7}
            Case "ctlEntidadAFVb6" : pubArrIndexPages = New Integer() {0, 2, 3, 4, 7}
            ' TypeName of Nothing is "Nothing", so a missing entity also lands here; every tab is
            ' removed and the fill loop reads nothing.
            Case Else : pubArrIndexPages = New Integer() {}
        End Select
        ' This must precede the fill loop, because the loop decides which properties to read by
        ' checking whether a box's tab page survived.
        QuitarTabs(pubArrIndexPages)

        ' Declared As Object, so Parent, Checked and Text below are late-bound. Entry i pairs with
        ' arrPropiedades(i); both lists hold 38 entries in the same order, and adding a field
        ' means inserting it at the same position in each.
        Dim arrCajas() As Object = {txtCaptionCommand, txtHelpContextIdCommand, txtWidthCommand, txtToolTipTextCommand, _
            txtHelpContextIdCombo, txtWidthCombo, txtLeftCombo, txtToolTipTextCombo, _
            txtHelpContexIdCmdCambiarEnt, txtWidthCmdCambiarEnt, txtLeftCmdCambiarEnt, txtToolTipTextCmdCambiarEnt, _
            txtHelpContextIdTxtId, txtMaxLengthtxtId, txtWidthId, txtLeftId, txtToolTipTextTxtID, _
            txtHelpContextIdAdicionEntAF, txtMaxLengthIdAdicionEntAF, txtWidthIdAdicionEntAF, txtLeftIdAdicionEntAF, txtTootlTipIdAdicionEntAF, _
            txtHelpContexIdTxtIdExtEntExt, txtMaxLengthTxtIdExtEntExt, txtWidthTxtIdExtEntExt, txtLeftTxtIdExtEntExt, txtToolTipTextTxtIdExtEntExt, _
            txtHelpContextIdLista, txtToolTipTextLista, chkVisibleLista, txtHelpContextIdGrilla, txtWidthGrilla, txtToolTipTextGrilla, _
            txtHelpContextIdTxtDesc, txtMaxLengthtxtDesc, txtLeftDesc, txtToolTipTexttxtDesc, chkVisibleDesc}
        ' Property names passed to CallByName; a misspelt name fails only at run time, when its
        ' tab is kept.
        Dim arrPropiedades() As String = {"CaptionCommand", "HelpContextIdCommand", "WidthCommand", "ToolTipTextCommand", _
            "HelpContextIdCombo", "WidthCombo", "LeftCombo", "ToolTipTextCombo", _
            "HelpContexIdCmdCambiarEnt", "WidthCmdCambiarEnt", "LeftCmdCambiarEnt", "ToolTipTextCmdCambiarEnt", _
            "HelpContextIdTxtId", "MaxLengthtxtId", "WidthtxtId", "LeftId", "ToolTipTextTxtID", _
            "HelpContextIdTxtIdAdicion", "MaxLengthtxtIdAdicion", "WidthtxtIdAdicion", "LeftTxtIdAdicion", "ToolTipTextTxtIdAdicion", _
            "HelpContextIdTxtIdDetalleExt", "MaxLengthtxtIdDetalleExt", "WidthtxtIdDetalleExt", "LeftTxtIdDetalleExt", "ToolTipTextTxtIdDetalleExt", _
            "HelpContextIdLista", "ToolTipTextLista", "VisibleLista", "HelpContextIdGrilla", "WidthGrilla", "ToolTipTextGrilla", _
            "HelpContextIdTxtDesc", "MaxLengthtxtDesc", "LeftDesc", "ToolTipTexttxtDesc", "VisibleDesc"}
        ' Walks the pairs by index, so a length mismatch would either throw past the shorter array
        ' or silently skip entries.
        For intIndice = 0 To arrCajas.Length - 1
            ' Each box sits in a group box on its tab; boxes of removed tabs are not read.
            If UnoEETabControl1.TabPages.Contains(arrCajas(intIndice).Parent.Parent) Then
                If TypeOf arrCajas(intIndice) Is CheckBox Then
                    ' CallByName returns an Object, which late binding converts to Boolean for
                    ' Checked.
                    arrCajas(intIndice).Checked = CallByName(pubTipoEntidad, arrPropiedades(intIndice), CallType.Get)
                Else
                    ' Values such as widths and lengths are shown as text; EscribirPropiedades
                    ' assigns the edited text straight back to the same property.
                    arrCajas(intIndice).Text = CStr(CallByName(pubTipoEntidad, arrPropiedades(intIndice), CallType.Get))
                End If
            End If
        Next
    End Sub

End Class
