' Exposes the designer-visible settings of the consultation control and runs its toolbar commands.
' Most properties read from or forward to the inner grid ctlFlexGridInternoConsulta and its
' pubObjEstructuraConsulta, while the rest keep values in private fields that other routines read,
' such as the header values passed to the zoom form. OpcionesDelToolBar turns a button key into a
' call to one of the Show routines. Those routines open dialogs, print, toggle the grand total or
' set tree view ordering. Print and preview first build the document through LLenarVsView; the
' preview picks a viewer from a page limit in client settings, and ShowCerrarVistaPrevia reads the
' same flag to undo it.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports UnoEEDatos
Imports UnoEEGeneral

Partial Public Class ctlFlexConsulta
    Inherits UserControl

#Region " Eventos "
    ''' <summary>
    ''' Lets code outside the control raise the Consultar event as if a query had been requested
    ''' from the control itself; handlers run before this returns.
    ''' </summary>
    Public Sub performConsultar()
        RaiseEvent Consultar()
    End Sub
#End Region

#Region "Propiedades"

    <System.ComponentModel.Browsable(True)>
    Public Property PubParametros As String
        Get
            ' Reads through the inner grid's query structure; if that chain throws, for example
            ' because the structure is not yet assigned, Nothing is returned instead of an
            ' exception.
            Try
                Return ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubStrParametros
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(value As String)
            Try
                ' Any exception while forwarding is swallowed, so a value set before the query
                ' structure exists is silently lost.
                ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubStrParametros = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Kept in prvStrCia and handed to the zoom form by ShowFrmZoom, together with the NIT, report
    ''' title and version properties below.
    ''' </summary>
    <System.ComponentModel.Browsable(True)>
    Public Property pubStrCia As String
        Get
            Try
                Return prvStrCia
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(value As String)
            Try
                prvStrCia = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    Public Property pubStrNit As String
        Get
            Try
                Return prvStrNit
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(value As String)
            Try
                prvStrNit = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    Public Property pubStrTituloReporte As String
        Get
            Try
                Return prvTituloReporte
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(value As String)
            Try
                prvTituloReporte = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    Public Property PubStrVersion As String
        Get
            Try
                Return prvStrVersion
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(value As String)
            Try
                prvStrVersion = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    Public Property PubLngAlturaEncabezado() As Integer
        Get
            Try

            Catch ex As Exception
                Return 0
            End Try
        End Get
        Set(value As Integer)
            Try

            Catch ex As Exception

            End Try
        End Set
    End Property

    ''' <summary>
    ''' The inner grid gets the value first and then the local field does; the getter returns the
    ''' local copy, not the grid's value.
    ''' </summary>
    Public Property PubBlnTipoGenerador() As Boolean
        Get
            Return prvBlnTipoGenerador
        End Get
        Set(ByVal Value As Boolean)
            ctlFlexGridInternoConsulta.PubBlnTipoGenerador = Value
            prvBlnTipoGenerador = Value
        End Set
    End Property

    ''' <summary>
    ''' When True, ShowFrmZoom opens the zoom form even while the current row is a group node.
    ''' </summary>
    <System.ComponentModel.Browsable(True)>
    Public Property pubBlnTipoTreeView As Boolean
        Get
            Return prvBlnTipoTreeView
        End Get
        Set(ByVal Value As Boolean)
            prvBlnTipoTreeView = Value
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the designer and not serialized, so the toolbar state is set only at runtime
    ''' through this setter.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DefaultValue(False), Browsable(False)>
    Public Property VisibleToolBar As Boolean
        Get
            VisibleToolBar = prvBlnVisibleToolbar
        End Get
        Set(ByVal Value As Boolean)
            ' Any failing layout step is skipped and the following ones still run, so the setter
            ' never throws.
            On Error Resume Next
            prvBlnVisibleToolbar = Value
            PicOcultarBotones.Visible = prvBlnVisibleToolbar
            PicMostrarBotones.Visible = Not prvBlnVisibleToolbar

            If prvBlnVisibleToolbar Then
                PicMostrarBotones.Visible = False
                PicOcultarBotones.Visible = True
                tool.Visible = True
                ctlInforme.Visible = True

                ' The grid starts 5 pixels below the toolbar; with tool.Top = 0 and tool.Height =
                ' 30 it gets Top 35 and Height Me.Height - 35.
                ctlFlexGridInternoConsulta.Top = tool.Height + tool.Top + 5
                ctlFlexGridInternoConsulta.Height = Me.Height - (tool.Height + tool.Top + 5)
                PicOcultarBotones.BringToFront()
            Else
                PicOcultarBotones.Visible = False
                PicMostrarBotones.Visible = True
                tool.Visible = False
                ctlInforme.Visible = False

                ' With the toolbar hidden the grid moves up to where the toolbar began and takes
                ' its space; the show button goes one toolbar height plus 5 pixels above the hide
                ' button's position.
                ctlFlexGridInternoConsulta.Top = tool.Top
                PicMostrarBotones.Top = PicOcultarBotones.Top - (tool.Height + 5)
                ctlFlexGridInternoConsulta.Height = Me.Height - tool.Top
                PicMostrarBotones.BringToFront()
            End If

            ' Runs after either branch so the remaining child controls are laid out for the new
            ' grid position.
            ResizeControles()
        End Set
    End Property

    ''' <summary>
    ''' Forwards to the inner query structure with the same swallow-and-return-Nothing handling as
    ''' PubParametros.
    ''' </summary>
    <System.ComponentModel.Browsable(True)>
    Public Property pubRecFunciones() As clsRecordset
        Get
            Try
                Return ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecFunciones
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(value As clsRecordset)
            Try
                ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecFunciones = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Write-only: each assignment is passed to AgregarColCambioColor on the inner grid, and
    ''' failures are ignored.
    ''' </summary>
    <System.ComponentModel.Browsable(True)>
    Public WriteOnly Property PubStrColumnasCambioColor() As String
        Set(value As String)
            Try
                ctlFlexGridInternoConsulta.AgregarColCambioColor(value)
            Catch ex As Exception
            End Try
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    Public WriteOnly Property PubStrAliasColumnaRowid As String
        Set(value As String)
            Try
                ctlFlexGridInternoConsulta.pubStrAliasColumnaRowid = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    Public Property pubBlnColocaCaptionColumnaBoton As String
        Get
            Try
                Return ctlFlexGridInternoConsulta.pubBlnColocaCaptionColumnaBoton
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
        Set(value As String)
            Try
                ctlFlexGridInternoConsulta.pubBlnColocaCaptionColumnaBoton = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Unlike the setter, the getter has no Try, so an exception from the inner grid reaches the
    ''' caller.
    ''' </summary>
    <System.ComponentModel.Browsable(True)>
    Public Property pubBlnAjustarAnchoColsPred As Boolean
        Get
            pubBlnAjustarAnchoColsPred = ctlFlexGridInternoConsulta.pubBlnAjustarAnchoColsPred
        End Get
        Set(value As Boolean)
            Try
                ctlFlexGridInternoConsulta.pubBlnAjustarAnchoColsPred = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Kept only in the local field; nothing here passes it to the inner grid.
    ''' </summary>
    <System.ComponentModel.Browsable(True)>
    Public Property pubBlnMostrarTotalPred As Boolean
        Get
            Return prvBlnMostrarTotalPred
        End Get
        Set(value As Boolean)
            Try
                prvBlnMostrarTotalPred = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    Public Property pubBlnTotalesPredArriba As Boolean
        Get
            Return prvBlnTotalesPredArriba
        End Get
        Set(value As Boolean)
            Try
                prvBlnTotalesPredArriba = value
            Catch ex As Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' The getter reads the inner grid live, so it always matches what the grid holds.
    ''' </summary>
    <System.ComponentModel.Browsable(True)>
    Public Property pubBlnMostrarCaptionCheck As Boolean
        Get
            Return ctlFlexGridInternoConsulta.pubBlnMostrarCaptionCheck
        End Get
        Set(value As Boolean)
            Try
                ctlFlexGridInternoConsulta.pubBlnMostrarCaptionCheck = value
            Catch ex As Exception
            End Try
        End Set
    End Property

#End Region

#Region "Funciones Privadas - Metodos"


    ''' <summary>
    ''' Maps a toolbar button key to its action; a key not listed falls through the Select and does
    ''' nothing. An error raised by any handler jumps to Err_Renamed and is shown as a critical
    ''' message box instead of reaching the caller.
    ''' </summary>
    Private Sub OpcionesDelToolBar(ToolBar As String)
        ' Captured before the Select so the zoom case can put the grid's highlight mode back after
        ' forcing it on.
        Dim vsHighLight As Integer = ctlFlexGridInternoConsulta.FlexGrid.HighLight

        On Error GoTo Err_Renamed

        Select Case ToolBar

            Case "bVistaPrevia"
                ShowVistaPrevia()

            Case "bAjustarImpresion"


            Case "bAjustarPagina"
                ShowAjustarPagina()

            Case "bImprimir"
                ShowImprimir()

            Case "bPropiedades"
                ShowFrmFormatoFilas()

            Case "bOcultarTreeView"
                ShowOcultarGrupo()

            Case "bFiltro"
                ShowFiltro()

            Case "bDesagrupar"
                ShowDesagrupar()

            Case "bSelectorCampo"
                ShowFrmSelectorCampos()

            Case "bSelectorDecimales"
                ShowFrmSelectorDecimales()

            Case "bGranTotal"
                ShowGranTotal()

            ' Both export keys run the same routine.
            Case "bExportarExcel", "bExportar"
                ShowExportarExcel()

            Case "bSpill"
                ShowSpill()

            Case "bPosicionTotal"
                ShowPosicionTotal()

            ' The three tree view keys share one routine that marks the chosen one and clears the
            ' other two.
            Case "bCerrarExpandir"
                ShowTreeViewPropiedades(enumTreeViewPropiedades.enumTreeViewPropiedadesCerrarExpandir)

            Case "bOrdenAscendente"
                ShowTreeViewPropiedades(enumTreeViewPropiedades.enumTreeViewPropiedadesOrdenAscendente)

            Case "bOrdenDescendente"
                ShowTreeViewPropiedades(enumTreeViewPropiedades.enumTreeViewPropiedadesOrdenDescendente)

            Case "bZoom"
                ' The zoom dialog is modal, so the forced Always highlight lasts exactly while it
                ' is open and the saved mode is restored when it closes.
                ctlFlexGridInternoConsulta.FlexGrid.HighLight = HighLightEnum.Always
                ShowFrmZoom()
                ctlFlexGridInternoConsulta.FlexGrid.HighLight = vsHighLight

            Case "bFormula"
                ShowFrmFormula()

        End Select
        ' Keeps the normal path from falling into the error handler below.
        Exit Sub
Err_Renamed:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' Shows the grid's print document in one of two viewers, chosen by page count. The result is
    ''' stored in prvBlnMostrarConPrintPreview so ShowCerrarVistaPrevia can close the same viewer.
    ''' </summary>
    Private Sub ShowVistaPrevia()
        Dim iMax_Page As Integer
        ' Val yields 0 for a missing or non-numeric setting, which means no limit and always
        ' selects the print preview control.
        iMax_Page = Val(clsRegistry.QueryValueXMLClient("Interfaz", "FlexPreviewNativoMaxPages"))
        ' Hides the toolbar and also the show button, so the preview cannot be toggled away until
        ' ShowCerrarVistaPrevia restores the toolbar.
        VisibleToolBar = False
        PicMostrarBotones.Visible = False

        ' With a limit of 50, a document of 12 pages uses c1PreviewControl; one of 60 pages uses
        ' c1FlexViewer.
        If iMax_Page <> 0 Then
            prvBlnMostrarConPrintPreview = CalcularPaginas() < iMax_Page
        Else
            prvBlnMostrarConPrintPreview = True
        End If

        If prvBlnMostrarConPrintPreview Then
            CrearC1PrintPreviewControl()
            c1PreviewControl.Dock = DockStyle.Fill
            c1PreviewControl.Visible = True
            ctlFlexGridInternoConsulta.Visible = False

            ' The viewer and toolbar are disabled while the document is filled; the viewer is
            ' re-enabled afterwards but the toolbar stays disabled until the preview is closed.
            Me.UseWaitCursor = True
            c1PreviewControl.Enabled = False
            tool.Enabled = False

            LLenarVsView()

            c1PreviewControl.Enabled = True
        Else
            CrearC1FlexViewer()
            c1FlexViewer.Dock = DockStyle.Fill
            c1FlexViewer.Visible = True
            ctlFlexGridInternoConsulta.Visible = False

            Me.UseWaitCursor = True
            c1FlexViewer.Enabled = False
            tool.Enabled = False

            LLenarVsViewFlexViewer()

            c1FlexViewer.Enabled = True
        End If

        ' Cursor and icon are restored after either branch.
        Me.UseWaitCursor = False
        clsGenerales.GblIconDefaultExt()
    End Sub

    ''' <summary>
    ''' Fills the document through LLenarVsView and prints it through c1PreviewControl's pane. The
    ''' toolbar, report control and grid are disabled meanwhile so the grid cannot change while the
    ''' document is built.
    ''' </summary>
    Private Sub ShowImprimir()
        Me.UseWaitCursor = True
        tool.Enabled = False
        ctlInforme.Enabled = False
        ctlFlexGridInternoConsulta.Enabled = False
        LLenarVsView()
        c1PreviewControl.PreviewPane.Print()
        tool.Enabled = True
        ctlInforme.Enabled = True
        ctlFlexGridInternoConsulta.Enabled = True
        Me.UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' Rebuilds the print document inside the same disable and enable bracket, but opens no dialog
    ''' and prints nothing.
    ''' </summary>
    Private Sub ShowAjustarImpresora()
        Me.UseWaitCursor = True
        tool.Enabled = False
        ctlInforme.Enabled = False
        ctlFlexGridInternoConsulta.Enabled = False
        LLenarVsView()
        tool.Enabled = True
        ctlInforme.Enabled = True
        ctlFlexGridInternoConsulta.Enabled = True
        Me.UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' Builds the document first so the page setup dialog of c1PreviewControl's pane acts on the
    ''' current grid contents.
    ''' </summary>
    Private Sub ShowAjustarPagina()
        Me.UseWaitCursor = True
        tool.Enabled = False
        ctlInforme.Enabled = False
        ctlFlexGridInternoConsulta.Enabled = False
        LLenarVsView()
        c1PreviewControl.PreviewPane.PageSetup()
        tool.Enabled = True
        ctlInforme.Enabled = True
        ctlFlexGridInternoConsulta.Enabled = True
        Me.UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' Uses the flag set by ShowVistaPrevia to hide the viewer that was shown and drop its
    ''' document. Setting VisibleToolBar then re-lays out the grid below the toolbar, and the
    ''' toolbar left disabled by the preview is enabled again.
    ''' </summary>
    Private Sub ShowCerrarVistaPrevia()
        clsGenerales.GblIconWaitExt()

        If prvBlnMostrarConPrintPreview Then
            c1PreviewControl.Visible = False
            c1PreviewControl.Document = Nothing
        Else
            c1FlexViewer.Visible = False
            c1FlexViewer.DocumentSource = Nothing
        End If


        VisibleToolBar = True
        ctlFlexGridInternoConsulta.Visible = True
        tool.Enabled = True
        Me.UseWaitCursor = False
        clsGenerales.GblIconDefaultExt()
    End Sub

    Private Sub ShowFrmSelectorCampos()

        Dim frmSelectorCampos As New frmSelectorCampos
        With ctlFlexGridInternoConsulta
            ' The fourth argument is True while the dialog is open and False after it closes, the
            ' same pattern ShowGranTotal and ShowTreeViewPropiedades use to mark the active
            ' option.
            ToolHabilitar("bSelectorCampo", True, True, True, "")
            frmSelectorCampos.InicializarForma(PubTipoConsulta, Me, ctlFlexGridInternoConsulta)
            frmSelectorCampos.ShowDialog()
            ToolHabilitar("bSelectorCampo", True, True, False, "")
            ' Re-lays out the controls after the dialog has closed.
            ResizeControles()
        End With
        frmSelectorCampos.Dispose()
        frmSelectorCampos = Nothing
    End Sub

    ''' <summary>
    ''' Keeps the three tree view options mutually exclusive: the chosen key gets True, the other
    ''' two False. pubIntTreeViewPropiedades is set to 0 for close/expand, 1 for ascending and 2 for
    ''' descending.
    ''' </summary>
    Private Sub ShowTreeViewPropiedades(ByVal intIndPropiedades As enumTreeViewPropiedades)
        Select Case intIndPropiedades

            Case enumTreeViewPropiedades.enumTreeViewPropiedadesCerrarExpandir
                ToolHabilitar("bCerrarExpandir", True, True, True, "popupTreeView")
                ToolHabilitar("bOrdenAscendente", True, True, False, "popupTreeView")
                ToolHabilitar("bOrdenDescendente", True, True, False, "popupTreeView")
                ctlFlexGridInternoConsulta.pubIntTreeViewPropiedades = 0

            Case enumTreeViewPropiedades.enumTreeViewPropiedadesOrdenAscendente
                ToolHabilitar("bOrdenAscendente", True, True, True, "popupTreeView")
                ToolHabilitar("bCerrarExpandir", True, True, False, "popupTreeView")
                ToolHabilitar("bOrdenDescendente", True, True, False, "popupTreeView")
                ctlFlexGridInternoConsulta.pubIntTreeViewPropiedades = 1

            Case enumTreeViewPropiedades.enumTreeViewPropiedadesOrdenDescendente
                ToolHabilitar("bOrdenDescendente", True, True, True, "popupTreeView")
                ToolHabilitar("bCerrarExpandir", True, True, False, "popupTreeView")
                ToolHabilitar("bOrdenAscendente", True, True, False, "popupTreeView")
                ctlFlexGridInternoConsulta.pubIntTreeViewPropiedades = 2

        End Select
    End Sub

    ''' <summary>
    ''' Text, Value and Data are all read through GetData, and TextDisplay through GetDataDisplay;
    ''' any other setting leaves the result Nothing. Errors are skipped by On Error Resume Next, so
    ''' a failing read also returns Nothing.
    ''' </summary>
    Public Function LeerDatoRow(ByVal CellPropertySettings As EnumCellPropertySettings, _
                                Optional ByVal pvRow As Long = -1, _
                                Optional ByVal pvAlias As String = "") As Object
        On Error Resume Next
        Dim vsFila As Integer
        ' Row 0 is a valid row; only a negative value, the default -1, selects the grid's current
        ' row.
        If pvRow >= 0 Then
            vsFila = pvRow
        Else
            vsFila = ctlFlexGridInternoConsulta.FlexGrid.Row
        End If
        Select Case CellPropertySettings
            Case EnumCellPropertySettings.flexcpText, EnumCellPropertySettings.flexcpValue, EnumCellPropertySettings.flexcpData
                LeerDatoRow = ctlFlexGridInternoConsulta.FlexGrid.GetData(vsFila, pvAlias)
            Case EnumCellPropertySettings.flexcpTextDisplay
                LeerDatoRow = ctlFlexGridInternoConsulta.FlexGrid.GetDataDisplay(vsFila, pvAlias)
        End Select

    End Function

    ''' <summary>
    ''' Delegates the alias-to-column lookup to the inner grid.
    ''' </summary>
    Public Function BuscarColIndex(ByVal strAlias As String) As Integer
        Return ctlFlexGridInternoConsulta.BuscarColIndex(strAlias)
    End Function

    ''' <summary>
    ''' Stores the given parameters in pubArrParametrosAdic and hands back that same object.
    ''' </summary>
    Public Function EncabezadoAdicional(ByVal ParametrosAdicionales As Object) As Object
        pubArrParametrosAdic = ParametrosAdicionales
        Return pubArrParametrosAdic
    End Function

    ''' <summary>
    ''' Opens the zoom form with the header values and both grid references. Not binds before Or, so
    ''' it opens when the current row is not a group node, or on any row in tree view mode.
    ''' </summary>
    Private Sub ShowFrmZoom()
        Dim frmZoom As frmZoom
        If Not ctlFlexGridInternoConsulta.FlexGrid.Rows(ctlFlexGridInternoConsulta.FlexGrid.Row).IsNode Or prvBlnTipoTreeView Then
            frmZoom = New frmZoom
            frmZoom.pubVSFlexConsulta = pubVSFlexConsulta
            frmZoom.pubStrCia = prvStrCia
            frmZoom.pubStrNit = prvStrNit
            frmZoom.pubStrTituloReporte = prvTituloReporte
            frmZoom.PubStrVersion = PubStrVersion
            frmZoom.pubCtlFlexGridInternoConsulta = ctlFlexGridInternoConsulta
            frmZoom.ShowDialog()
            frmZoom.Dispose()
        End If
        frmZoom = Nothing
    End Sub

    ''' <summary>
    ''' Gives the formulas form both this control and the inner grid; an error is shown as a
    ''' critical message box.
    ''' </summary>
    Private Sub ShowFrmFormula()
        Dim frmFormulasCalculadas As New frmFormulasCalculadas
        On Error GoTo Err_Renamed

        With frmFormulasCalculadas
            .pubCtlFlexConsulta = Me
            .pubCtlFlexInterno = ctlFlexGridInternoConsulta
            .ShowDialog()
        End With
        frmFormulasCalculadas.Dispose()
        frmFormulasCalculadas = Nothing
        Exit Sub
Err_Renamed:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' The row format form works directly on the inner grid.
    ''' </summary>
    Private Sub ShowFrmFormatoFilas()
        Dim frmFormatoFilas As New frmFormatoFilas
        frmFormatoFilas.pubCtlFlexInterno = ctlFlexGridInternoConsulta
        frmFormatoFilas.ShowDialog()
        frmFormatoFilas.Dispose()
        frmFormatoFilas = Nothing
    End Sub

    ''' <summary>
    ''' Switches the grand total on or off and keeps the toolbar button's state in step with
    ''' pubInt_Ind_Gran_Total.
    ''' </summary>
    Private Sub ShowGranTotal()

        clsGenerales.GblIconWaitExt()
        With ctlFlexGridInternoConsulta
            ' Collapses the selection to its end cell before rows are added or removed.
            .FlexGrid.Select(ctlFlexGridInternoConsulta.FlexGrid.RowSel, ctlFlexGridInternoConsulta.FlexGrid.ColSel)
            ' Any nonzero value counts as on, so this branch turns the total off.
            If .pubObjEstructuraConsulta.pubInt_Ind_Gran_Total Then
                .pubObjEstructuraConsulta.pubInt_Ind_Gran_Total = 0
                ToolHabilitar("bGranTotal", True, True, False, "")
                ' Si el GridAsc tiene más uno de row significa que tiene un Grantotal
                If prvBlnGranTotal Then
                    If ctlFlexGridInternoConsulta.FlexGrid.Rows.Count > 1 Then
                        ' The total row is row 1 when pubInt_Ind_PosicionTotal is 0 and otherwise
                        ' the last row; with 10 rows and a nonzero position, row 9 is removed.
                        ctlFlexGridInternoConsulta.FlexGrid.RemoveItem(IIf(ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = 0, 1, ctlFlexGridInternoConsulta.FlexGrid.Rows.Count - 1))
                    End If
                End If
            Else
                .pubObjEstructuraConsulta.pubInt_Ind_Gran_Total = 1
                ToolHabilitar("bGranTotal", True, True, True, "")
                ' The result of GranTotal is kept so that turning the total off later knows
                ' whether there is a row to remove.
                prvBlnGranTotal = ctlFlexGridInternoConsulta.GranTotal("")
                If ctlFlexGridInternoConsulta.FlexGrid.Rows.Count > 1 Then
                    ctlFlexGridInternoConsulta.FlexGrid.Rows(1).Visible = True
                End If
            End If
        End With
        clsGenerales.GblIconDefaultExt()

    End Sub

    ''' <summary>
    ''' The value returned by PosicionTotales(True, True) becomes the fourth argument of
    ''' ToolHabilitar for the position button.
    ''' </summary>
    Private Sub ShowPosicionTotal()
        ToolHabilitar("bPosicionTotal", True, True, ctlFlexGridInternoConsulta.PosicionTotales(True, True), "")
    End Sub

#End Region

End Class
