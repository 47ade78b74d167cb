Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports UnoEEDatos.clsDAConexion
Imports System.Drawing
Imports DevExpress.XtraBars
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraEditors
Imports DevExpress.Spreadsheet

Partial Public Class ctlFlexConsulta
    Inherits System.Windows.Forms.UserControl

    Private Sub ctlInforme_ClickCombo(ByVal Cancel As Boolean) Handles ctlInforme.ClickCombo
        ' Disparador cuando se selecciona un reporte de la lista desplegable del control
        ' de informes. Se usa para averiguar si el cambio del nombre de la consulta
        ' resulta en una recarga de la consulta o solo un cambio en el formato de la forma.
        '
        ' Revisar si la recarga es necesaria
        '
        On Error GoTo reportarError
        '
        If Not prvBlnTipoGenerador Then
            ' The notice appears only outside generator mode and only when a recordset is already
            ' loaded. Changing the report name only changes the format; it does not query again.
            If (clsGenerales.GblEsValidoRecordSet(ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.PubRecDatos)) Then
                MessageBox.Show("El cambio del nombre de la consulta solo modificara su formato. Si tiene nuevos filtros es necesario volver a consultar.",
                "- Msg:", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        '
        Exit Sub
        '
reportarError:
        MessageBox.Show(Err.Description, "", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub
    ''' <summary>
    ''' This suppresses the automatic Consultar in the next ctlInforme_LeerYLlenarForma. That method
    ''' turns the flag back on when it finishes.
    ''' </summary>
    Private Sub ctlInforme_ClickSalvar() Handles ctlInforme.ClickSalvar
        ' Disparador cuando se fuerza el salvar de un reporte existente. Se usa para regresar
        ' al valor predeterminado en la función ctlInforme_Salvar
        '
        prvBlnDispararConsultar = False
        '
    End Sub
    Private Sub ctlInforme_Eliminar() Handles ctlInforme.Eliminar
        ' Disparador cuando se quiere eliminar un reporte existente
        '
        If (MessageBox.Show("Desea eliminar la consulta", "", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes) Then
            ' The host performs the actual deletion, and only after the user answers Yes.
            RaiseEvent Eliminar()
        End If
    End Sub
    Private Sub ctlInforme_LeerTodosReportes() Handles ctlInforme.LeerTodosReportes
        ' Disparador cuando se piden los nombres de todos los reportes existentes
        ' para el tipo de reporte actual. Este rutina se usa para el control de informes
        '
        RaiseEvent LeerTodosReportes()
    End Sub
    ''' <summary>
    ''' strNombre and strUsuarioCreacion are ByRef, so values the host sets in its handler go back
    ''' to ctlInforme.
    ''' </summary>
    Private Sub ctlInforme_LeerUltimoUsado(ByVal intTipoReporte As Integer, ByRef strNombre As String, ByVal strUsuario As String, ByRef strUsuarioCreacion As String) Handles ctlInforme.LeerUltimoUsado
        ' Disparador cuando se piden los nombres del ultimo reporte usado. Se usa para el
        ' control de informes.
        '
        RaiseEvent LeerUltimoUsado(intTipoReporte, strNombre, strUsuario, strUsuarioCreacion)
        '
    End Sub
    ''' <summary>
    ''' The filter grid is cleared before the host is told, and pubStrParametros is parsed only
    ''' after the host has handled LeerYLlenarForma. Whatever parameter string is in place once the
    ''' event returns is what gets applied.
    ''' </summary>
    Private Sub ctlInforme_LeerYLlenarForma() Handles ctlInforme.LeerYLlenarForma
        ' Disparador cuando se selecciona un nombre de reporte. Se lee y llena la forma con las
        ' propiedades del nuevo reporte.
        '
        ctlFlexGridInternoConsulta.flexFiltro.Clear()
        RaiseEvent LeerYLlenarForma()
        LlenarArregloFormatoFlex()
        With ctlFlexGridInternoConsulta
            '
            ' Determinar si el reporte seleccionado es el predeterminado.
            '
            If (.pubObjEstructuraConsulta.pubBlnInicializarInterno) Then
                RaiseEvent LeerPredeterminado()
                If (EnDebug()) Then
                    If Not clsGenerales.GblEsValidoRecordSet(pubRecPredeterminado) Then
                        MsgBox("Error al sincronizar, Falta leer el predeterminado...", MsgBoxStyle.Exclamation)
                    End If
                End If
            End If
            '
            ' Si el reporte seleccionado no es el predeterminado, hacemos la sincronizacion de detectar
            ' si existen campos nuevos en la consulta y los agrega al reporte actual
            '
            If Not clsGenerales.GblCadenasIguales(ctlInforme.NombreReporte, "<Predeterminado>") Then
                ' Only named reports are synchronised, and in generator mode a change is saved
                ' immediately. PubBlnForzarSalvar is True only for the duration of this single
                ' save call.
                If (.pubObjEstructuraConsulta.Sincronizacion_Estructura) Then
                    If prvBlnTipoGenerador Then
                        ' En caso de que encontro nuevos campos, se salva de forma automatica el nuevo
                        ' reporte actualizado con los campos nuevos.
                        ctlInforme.PubBlnForzarSalvar = True
                        ctlInforme_Salvar()
                        ctlInforme.PubBlnForzarSalvar = False
                    End If
                End If
            End If
            '
            If Not ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubBlnInicializarInterno Then
                If (prvBlnTipoGenerador And prvBlnDispararConsultar) Then
                    If (PubRecConsulta IsNot Nothing) Then
                        RaiseEvent Consultar()
                    End If
                End If
                If (PubRecConsulta IsNot Nothing) Then
                    ' InicializarControl is told whether the selected report is
                    ' "<Predeterminado>".
                    .InicializarControl(clsGenerales.GblCadenasIguales(ctlInforme.NombreReporte, "<Predeterminado>"))
                End If
            End If
        End With
        prvBlnDispararConsultar = True
        clsGenerales.GblIconDefaultExt()
    End Sub
    ''' <summary>
    ''' Builds the single settings string for the report. Top-level fields are separated by Chr(14).
    ''' In order they are: notes, the three column formats, then the filter, grand total, hide
    ''' groups, grouped, overflow and total position flags, then paper size, orientation, left and
    ''' right margins, and view title. LlenarArregloFormatoFlex reads fields back by position, so
    ''' any field added, removed or reordered here must be changed there as well.
    ''' </summary>
    Private Sub ctlInforme_Salvar() Handles ctlInforme.Salvar
        ' Disparador cuando se piden salvar las propiedades de la forma consulta. Se prepara
        ' y da la unica cadena de proipiedades al control de informes para que salve los
        ' cambios en la base de datos
        ' 
        Dim strParametro As String = String.Empty
        Dim prI As Integer
        '
        On Error GoTo reportarError
        clsGenerales.GblIconWaitExt()
        With ctlFlexGridInternoConsulta.pubObjEstructuraConsulta
            ' Notes are trimmed and cut to 50 characters. LlenarArregloFormatoFlex applies the
            ' same limit when reading them back.
            strParametro = Trim(Microsoft.VisualBasic.Left(.pubStrNotas, 50))
            ' Format entries 1 to 3 must exist, because ValoresPredeterminados or
            ' LlenarArregloFormatoFlex creates them. Each entry becomes one Chr(14) field holding
            ' nine values separated by Chr(12), in the order the Adicionar_Obj_Col arguments use.
            ' Linea is last and has no trailing separator.
            For prI = 1 To 3
                strParametro = strParametro & Chr(14) & .pubColFormatoFlex(prI).FontName & Chr(12)
                strParametro = strParametro & .pubColFormatoFlex(prI).FontBold & Chr(12)
                strParametro = strParametro & .pubColFormatoFlex(prI).FontItalic & Chr(12)
                strParametro = strParametro & .pubColFormatoFlex(prI).FontSize & Chr(12)
                strParametro = strParametro & .pubColFormatoFlex(prI).FontStrikethru & Chr(12)
                strParametro = strParametro & .pubColFormatoFlex(prI).FontUnderline & Chr(12)
                strParametro = strParametro & .pubColFormatoFlex(prI).ForeColor & Chr(12)
                strParametro = strParametro & .pubColFormatoFlex(prI).Color & Chr(12)
                strParametro = strParametro & .pubColFormatoFlex(prI).Linea
            Next prI
            '
            strParametro = strParametro & Chr(14) & .pubInt_Ind_Filtro
            strParametro = strParametro & Chr(14) & .pubInt_Ind_Gran_Total
            strParametro = strParametro & Chr(14) & .pubInt_Ind_Ocultar_Grupos
            strParametro = strParametro & Chr(14) & .pubInt_Ind_Agrupado
            strParametro = strParametro & Chr(14) & .pubInt_Ind_Desbordar
            strParametro = strParametro & Chr(14) & .pubInt_Ind_PosicionTotal
            strParametro = strParametro & Chr(14) & .pubInt_Ind_PaperSize
            strParametro = strParametro & Chr(14) & .pubInt_Ind_Orientation
            strParametro = strParametro & Chr(14) & .pubDbl_Margin_Left
            strParametro = strParametro & Chr(14) & .pubDbl_Margin_Right
            strParametro = strParametro & Chr(14) & .pubStrTituloView
        End With
        '
        With ctlInforme
            '
            ' Se pasa cadena vacia al parametro de parametros para que se use el unico
            ' parametro disponible, que es el usado como primer parametro
            '
            .Parametros = ""
            .Parametro = strParametro
        End With
        '
        RaiseEvent Salvar()
        Exit Sub
        '
reportarError:
        clsGenerales.GblIconDefaultExt()
        Err.Raise(Err.Number, "", Err.Description)

    End Sub
    ''' <summary>
    ''' These defaults must cover every field that ctlInforme_Salvar writes, so a new report can be
    ''' saved straight away. Format 2 is bold, format 3 has a white background, and format 1 uses 12
    ''' as its Linea value while the others use 1. Page setup comes from the control's own settings,
    ''' not zero.
    ''' </summary>
    Private Sub ctlInforme_ValoresPredeterminados() Handles ctlInforme.ValoresPredeterminados
        ' Disparador cuando se piden los valores predeterminados en la creación de un reporte
        ' nuevo. Estos valores se usan para agregarlos a la cadena de parametros que se va a
        ' salvar en los paramtros del registro de ModGn900.
        '
        With ctlFlexGridInternoConsulta
            .pubObjEstructuraConsulta.pubStrNotas = ""
            .Adicionar_Obj_Col(1, "Verdana", False, False, 8, False, False, System.Drawing.Color.FromArgb(0), SystemColors.ButtonFace, 12)
            .Adicionar_Obj_Col(2, "Verdana", True, False, 8, False, False, System.Drawing.Color.FromArgb(0), SystemColors.ButtonFace, 1)
            .Adicionar_Obj_Col(3, "Verdana", False, False, 8, False, False, System.Drawing.Color.FromArgb(0), System.Drawing.Color.White, 1)
            .pubObjEstructuraConsulta.pubInt_Ind_Ocultar_Grupos = 0
            .pubObjEstructuraConsulta.pubInt_Ind_Agrupado = 0
            .pubObjEstructuraConsulta.pubInt_Ind_Gran_Total = 0
            .pubObjEstructuraConsulta.pubInt_Ind_Filtro = 0
            .pubObjEstructuraConsulta.pubInt_Ind_Desbordar = 0
            .pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = 0
            .pubObjEstructuraConsulta.pubInt_Ind_PaperSize = prvIntIndPaperSize
            .pubObjEstructuraConsulta.pubInt_Ind_Orientation = prvIntIndOrientation
            .pubObjEstructuraConsulta.pubDbl_Margin_Left = prvDblMargin_Left
            .pubObjEstructuraConsulta.pubDbl_Margin_Right = prvDblMargin_Right
            .pubObjEstructuraConsulta.pubStrTituloView = ""
        End With
        '
        RaiseEvent ValoresPredeterminados()
        '
    End Sub
    Public Sub ToolHabilitar(ByVal strToolBar As String, Optional ByVal blnHabilitado As Boolean = True, _
        Optional ByVal blnVisible As Boolean = True, Optional ByVal blnCheck As Boolean = False, Optional ByVal strBand As String = "")
        ' Esta funcion hasbilita o deshabilita una opcion del toolbar.
        '
        On Error Resume Next
        ' "bCtlInforme" is not looked up in the toolbar items. Resume Next makes an unknown item
        ' name do nothing.
        If (Not clsGenerales.GblCadenasIguales(strToolBar, "bCtlInforme")) Then
            With tool.Items(strToolBar)
                .Enabled = blnHabilitado
                .Visible = blnVisible
            End With
            CObj(tool.Items(strToolBar)).Checked = blnCheck
        Else

        End If
        '
    End Sub
    Public Sub ConfigurarToolBar(Optional ByVal blnInicializarInterno As Boolean = False)
        ' Esta rutina habilita o deshabilita las diferentes opciones del toolbar.
        '
        ToolHabilitar("bGraficar", False, False)
        ToolHabilitar("bCtlInforme", True, True)
        ctlInforme.EnabledUsuario = prvBlnPermitirVisuConsUsuario
        '
        If (blnInicializarInterno) Then
            If (prvBlnTipoTreeView) Then
                ToolHabilitar("bDesagrupar", False, False)
                ToolHabilitar("bOcultarTreeView", False, True)
                ToolHabilitar("bFiltro", False, False, False)
                ToolHabilitar("bSpill", False, False)
                ToolHabilitar("bGranTotal", False, False)
                ToolHabilitar("bPosicionTotal", False, False)
                ToolHabilitar("bTreeViewPropiedades", False, True)
            End If
        Else
            Dim blnHabilitar As Boolean = True
            Dim blnHabFiltro As Boolean = (ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubInt_Ind_Filtro <> 0)
            ' In tree-view mode, the grouping, filter, overflow and total buttons are hidden.
            Dim prBlnTreeView As Boolean = Not prvBlnTipoTreeView
            '
            ToolHabilitar("bVistaPrevia", blnHabilitar, True)
            ToolHabilitar("bZoom", blnHabilitar, True)
            ToolHabilitar("bCerrar", blnHabilitar, True)
            ToolHabilitar("bAjustarImpresion", blnHabilitar, True)
            ToolHabilitar("bAjustarPagina", blnHabilitar, True)
            ToolHabilitar("bImprimir", blnHabilitar, True)
            ToolHabilitar("bBuscar", blnHabilitar, True)
            ToolHabilitar("bPropiedades", blnHabilitar, True)
            ToolHabilitar("bSelectorCampo", blnHabilitar And prvBlnPermitirSelectorCampo, True)
            ToolHabilitar("bSelectorDecimales", blnHabilitar, True)
            ToolHabilitar("bExportar", blnHabilitar And prvBlnPermitirExportar, True)
            ToolHabilitar("bExportarExcel", blnHabilitar And prvBlnPermitirExportar, True)
            '
            ToolHabilitar("bTreeViewPropiedades", True, prvBlnTipoTreeView)
            ' Formulas are disabled for the "<Predeterminado>" report.
            If (clsGenerales.GblCadenasIguales(Me.ctlInfo.NombreReporte, "<Predeterminado>")) Then
                ToolHabilitar("bFormula", False, True)
            Else
                ToolHabilitar("bFormula", blnHabilitar, True)
            End If
            If (prvBlnTipoTreeView) Then
                Me.ShowTreeViewPropiedades(enumTreeViewPropiedades.enumTreeViewPropiedadesCerrarExpandir)
            End If
            '
            If (blnHabilitar) Then
                ' Ungroup is enabled only when the grid has at least one group.
                ToolHabilitar("bDesagrupar", ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubIntTotalGrupos > 0, prBlnTreeView)
                ToolHabilitar("bOcultarTreeView", blnHabilitar, True, ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubInt_Ind_Ocultar_Grupos <> 0)
                ToolHabilitar("bFiltro", blnHabilitar, prBlnTreeView, blnHabFiltro)
                ToolHabilitar("bSpill", blnHabilitar, prBlnTreeView, ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubInt_Ind_Desbordar <> 0)
                ' The grand total and total position buttons are enabled only when VisibleTotales
                ' reports that totals can be shown.
                ToolHabilitar("bGranTotal", ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.VisibleTotales(), prBlnTreeView, _
                  ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubInt_Ind_Gran_Total <> 0)
                ToolHabilitar("bPosicionTotal", ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.VisibleTotales(), prBlnTreeView, _
                    ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal <> 0)
            Else
                ToolHabilitar("bDesagrupar", False, prBlnTreeView)
                ToolHabilitar("bOcultarTreeView", False, True)
                ToolHabilitar("bFiltro", blnHabFiltro, prBlnTreeView, blnHabFiltro)
                ToolHabilitar("bSpill", False, prBlnTreeView)
                ToolHabilitar("bGranTotal", False, prBlnTreeView)
                ToolHabilitar("bPosicionTotal", False, prBlnTreeView)
            End If
            ctlFlexGridInternoConsulta.FlexGridFiltro.Enabled = True
            '
            ctlFlexGridInternoConsulta.FlexGrid.Enabled = blnHabilitar
        End If
        '
    End Sub
    ''' <summary>
    ''' Reverse of ctlInforme_Salvar. Resume Next lets a shorter string, such as one saved before
    ''' the page-setup fields existed, still load the fields it has. Any index that is not present
    ''' is skipped and its value stays as it was.
    ''' </summary>
    Private Sub LlenarArregloFormatoFlex()
        ' Esta funcion copia los valores de la cadena de parametros hacia el formato
        ' de Columnas del flex
        '
        On Error Resume Next
        Dim strArregloColumnas() As String
        Dim strValoresCol() As String
        Dim prI As Integer
        With ctlFlexGridInternoConsulta
            strArregloColumnas = .pubObjEstructuraConsulta.pubStrParametros.Split(Chr(14))
            .pubObjEstructuraConsulta.pubStrNotas = Trim(Microsoft.VisualBasic.Left(strArregloColumnas(0), 50))
            ' The format collection is dropped so that the three entries added below replace the
            ' old ones instead of being appended to them.
            .pubObjEstructuraConsulta.pubColFormatoFlex = Nothing
            For prI = 1 To 3
                ' Entry 6 is the fore colour and entry 7 the back colour, both turned into colours
                ' with ColorTranslator.FromOle.
                strValoresCol = strArregloColumnas(prI).Split(Chr(12))
                .Adicionar_Obj_Col(prI, strValoresCol(0), _
                    strValoresCol(1), strValoresCol(2), strValoresCol(3), _
                    strValoresCol(4), strValoresCol(5), ColorTranslator.FromOle(strValoresCol(6)), _
                    ColorTranslator.FromOle(strValoresCol(7)), strValoresCol(8))
            Next prI
            .pubObjEstructuraConsulta.pubInt_Ind_Filtro = strArregloColumnas(4)
            .pubObjEstructuraConsulta.pubInt_Ind_Gran_Total = strArregloColumnas(5)
            .pubObjEstructuraConsulta.pubInt_Ind_Ocultar_Grupos = strArregloColumnas(6)
            .pubObjEstructuraConsulta.pubInt_Ind_Agrupado = strArregloColumnas(7)
            .pubObjEstructuraConsulta.pubInt_Ind_Desbordar = strArregloColumnas(8)
            .pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = strArregloColumnas(9)
            '
            .pubObjEstructuraConsulta.pubInt_Ind_PaperSize = prvIntIndPaperSize
            .pubObjEstructuraConsulta.pubInt_Ind_Orientation = prvIntIndOrientation
            .pubObjEstructuraConsulta.pubDbl_Margin_Left = prvDblMargin_Left
            .pubObjEstructuraConsulta.pubDbl_Margin_Right = prvDblMargin_Right
            .pubObjEstructuraConsulta.pubInt_Ind_PaperSize = strArregloColumnas(10)
            .pubObjEstructuraConsulta.pubInt_Ind_Orientation = strArregloColumnas(11)
            .pubObjEstructuraConsulta.pubDbl_Margin_Left = strArregloColumnas(12)
            .pubObjEstructuraConsulta.pubDbl_Margin_Right = strArregloColumnas(13)
            .pubObjEstructuraConsulta.pubStrTituloView = strArregloColumnas(14)
            ' With internal initialisation, the group count starts from zero.
            If (ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubBlnInicializarInterno) Then
                ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubIntTotalGrupos = 0
            End If
        End With
    End Sub
    Private Sub tool_ToolClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
                bSelectorCampo.Click, bExportar.Click, bZoom.Click, bAjustarPagina.Click, bVistaPrevia.Click, bPropiedades.Click, bImprimir.ButtonClick, _
                bDesagrupar.Click, _
                bFiltro.Click, _
                bFormula.Click, _
                bSpill.Click, _
                bOcultarTreeView.Click, _
                bSelectorDecimales.Click, _
                bGranTotal.Click, _
                bPosicionTotal.Click
        ' Esta procedimiento se activa cuando da click a un boton del toolbar
        '
        OpcionesDelToolBar(sender.Name)
    End Sub
    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click
        ' Acción cuando se cierra la vista previa
        '
        ShowCerrarVistaPrevia()
    End Sub
    Private Sub btnCerrar_Click2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prvBtnCerrar.Click
        ' Acción cuando se cierra la vista previa
        '
        ShowCerrarVistaPrevia()
        '
    End Sub
    Private Sub ctlFlexGridGenericoEventos_ClickDerecho(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ctlFlexGridInternoConsulta.ClickDerecho
        ' Esta rutina coloca un click dercho sobre el control flexgrid
        '
        On Error Resume Next
        With ctlFlexGridInternoConsulta
            ' The cell under the mouse is selected first, so that FlexGrid.Row names the clicked
            ' row and not the previously selected one.
            .FlexGrid.Select(.FlexGrid.MouseRow, .FlexGrid.MouseCol)
            ' Row 0 is never passed on. Outside tree-view mode, rows that are group nodes are also
            ' skipped, so the host only sees data rows.
            If (.FlexGrid.Row > 0) Then
                If (prvBlnTipoTreeView) Then
                    RaiseEvent ClickDerecho(.FlexGrid.Row)
                Else
                    If (Not .FlexGrid.Rows(.FlexGrid.Row).IsNode) Then
                        RaiseEvent ClickDerecho(.FlexGrid.Row)
                    End If
                End If
            End If
        End With
    End Sub
    Private Sub ctlFlexGridGenericoEventos_DblClick(ByVal Row As Long) Handles ctlFlexGridInternoConsulta.DblClick
        ' Doble click solo puede detectarse en la hoja de trabajo.
        '
        On Error GoTo reportarError
        '
        With ctlFlexGridInternoConsulta
            ' The Row argument is ignored and the current grid row is used instead. The same rules
            ' as for a right click apply: row 0 is not passed on, and node rows are skipped
            ' outside tree view. Errors are swallowed without any message.
            If (.FlexGrid.Row > 0) Then
                If (prvBlnTipoTreeView) Then
                    RaiseEvent DblClick(.FlexGrid.Row)
                Else
                    If (Not .FlexGrid.Rows(.FlexGrid.Row).IsNode) Then
                        RaiseEvent DblClick(.FlexGrid.Row)
                    End If
                End If

            End If
        End With
        Exit Sub
        '
reportarError:
        Exit Sub
        '
    End Sub
    Private Sub ctlFlexGridGenericoEventos_SelChange(ByVal Row As Long) Handles ctlFlexGridInternoConsulta.SelChange
        ' Este evento genera un disparador cuando se selecciona un renglon del control del Flexgrid
        '
        On Error GoTo reportarError
        '
        With ctlFlexGridInternoConsulta
            ' A selection change is passed on for any row after row 0, including node rows.
            If (.FlexGrid.Row > 0) Then
                RaiseEvent SelChange(.FlexGrid.Row)
            End If
        End With
        Exit Sub
        '
reportarError:
        Exit Sub

    End Sub
    Private Sub ctlFlexGridInternoConsulta_CambiarColorColumna(ByVal pvStrNombreCol As String, ByVal pvIntTipoDato As clsColumnaCambioColor.PubEnumTipoDatoColumna, ByVal pvDecValueCol As Decimal, ByVal pvStrTextCol As String, ByRef prColor As System.Drawing.Color) Handles ctlFlexGridInternoConsulta.CambiarColorColumna
        ' Evento disparador para cambiar el color de una columna
        '
        RaiseEvent CambiarColorColumna(pvStrNombreCol, pvIntTipoDato, pvDecValueCol, pvStrTextCol, prColor)
        '
    End Sub
    Private Sub ctlFlexGridInternoConsulta_ValidacionCheck(ByVal pvIntFila As Integer, ByVal pvIntCol As Integer, ByRef prBlnCancel As Boolean, ByVal pvIntIndAccion As Integer) Handles ctlFlexGridInternoConsulta.ValidacionCheck
        ' Evento disparador cuando se valida un cambio de estado en un check box del flex. Se detecta en esta variable un cambio
        ' en el estado del checkbox.
        '
        RaiseEvent ValidacionCheck(pvIntFila, pvIntCol, prBlnCancel, pvIntIndAccion)
        '
    End Sub
    Private Sub ctlFlexGridInternoConsulta_CellButtonClick(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long) Handles ctlFlexGridInternoConsulta.CellButtonClick
        ' Evento disparador cuando se da click en la celda de un boton dentro del grid.
        '
        RaiseEvent CellButtonClick(pvLngRowidFila, pvStrAlias, pvlngFila, pvLngCol)
        '
    End Sub
    Private Sub ctlFlexGridInternoConsulta_BeforeEdit(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByRef prBlnCancel As Boolean) Handles ctlFlexGridInternoConsulta.BeforeEdit
        ' Este evento se usa para verificar si la columna en la cual se esta por editar puede o no
        ' editarse.
        '
        RaiseEvent BeforeEdit(pvLngRowidFila, pvStrAlias, pvlngFila, pvLngCol, prBlnCancel)
        '
    End Sub
    Private Sub ctlFlexGridInternoConsulta_StartEdit(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByRef prBlnCancel As Boolean) Handles ctlFlexGridInternoConsulta.StartEdit
        ' Este evento se activa cuando inicia la edición de una celda. Aquí se detecta que columna es la que está a punto de editarse
        '
        RaiseEvent StartEdit(pvLngRowidFila, pvStrAlias, pvlngFila, pvLngCol, prBlnCancel)
        '
    End Sub
    Public Sub ctlflexGridInternoConsulta_InicioEdicionCelda(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long) Handles ctlFlexGridInternoConsulta.InicioEdicionCelda
        ' Este evento se usa para avisar que la edición de una celda ha iniciado.
        '
        RaiseEvent InicioEdicionCelda(pvLngRowidFila, pvStrAlias, pvlngFila, pvLngCol)
        '
    End Sub
    Private Sub ctlFlexGridInternoConsulta_ValidateEdit(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByRef prBlnCancel As Boolean, ByVal pvObjValor As Object) Handles ctlFlexGridInternoConsulta.ValidateEdit
        ' Este evento se usa para saber el valor que se va a introducir en una celda antes de
        ' que efectivamente cambie, para poder validar el cambio.
        '
        RaiseEvent ValidateEdit(pvLngRowidFila, pvStrAlias, pvlngFila, pvLngCol, prBlnCancel, pvObjValor)
        '
    End Sub
    Private Sub ctlFlexGridInternoConsulta_AfterEdit(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByVal pvObjValor As Object) Handles ctlFlexGridInternoConsulta.AfterEdit
        ' Este evento se usa para saber el valor que se acaba de introducir en una celda
        ' despues del cambio
        '
        RaiseEvent AfterEdit(pvLngRowidFila, pvStrAlias, pvlngFila, pvLngCol, pvObjValor)
        '
    End Sub
    Private Sub ctlFlexGridInternoConsulta_HeadClick(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long) Handles ctlFlexGridInternoConsulta.HeadClick
        ' Este procedimiento se detecta cuando se da click en la linea de titulos del flex para poder
        ' detectar cuando se da click en sorteo y que este sea propio del usuario
        '
        RaiseEvent HeadClick(pvLngRowidFila, pvStrAlias, pvlngFila, pvLngCol)
        '
    End Sub
    Private Sub ctlFlexGridInternoConsulta_GridError(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.GridErrorEventArgs) Handles ctlFlexGridInternoConsulta.GridError
        ' Este evento responde a un error especifico del flex. Este error es lanzado cuando
        ' se intenta insertar una fila dentro de un formato treeview
        '
        RaiseEvent GridError(sender, e)
        '
    End Sub
    Private Sub CtlflexgridInternoConsulta_GotFocus() Handles ctlFlexGridInternoConsulta.ObtuvoFoco
        RaiseEvent ObtuvoFoco()
        '
    End Sub
    Private Sub ctlFlexGridInternoConsulta_RowColChange() Handles ctlFlexGridInternoConsulta.RowColChange
        ' Este evento se activa cuando hay un cambio de valores de las variables
        ' row y col en el flex
        '
        RaiseEvent RowColChange()
        '
    End Sub
    Private Sub ctlFlexGridInternoConsulta_KeyDown(ByVal pvIntCodeKey As Integer, ByVal pvIntShift As Integer) Handles ctlFlexGridInternoConsulta.KeyDown
        ' Este evento indica que se ha presionado una tecla
        '
        RaiseEvent KeyDown(pvIntCodeKey, pvIntShift)
    End Sub
    Private Sub PicOcultarBotones_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicOcultarBotones.Click
        VisibleToolBar = False
    End Sub
    Private Sub PicMostrarBotones_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicMostrarBotones.Click
        VisibleToolBar = True

    End Sub
End Class
