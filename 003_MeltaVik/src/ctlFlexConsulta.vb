' Declares the designer-managed half of a user control: the component container and its Dispose
' override, the toolbar items, dialog and picture boxes held as WithEvents fields, the grid,
' preview and ribbon references, private option fields, and the public events offered to host
' code. Option Strict Off permits late binding and implicit narrowing conversions everywhere in
' this file.
Option Strict Off
Imports System.ComponentModel
Imports C1.Win.C1Preview
Imports C1.Win.FlexViewer
Imports C1.Win.C1Ribbon
Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctlFlexConsulta
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base Dispose run even if disposing the container throws, so
        ' the control's own resources are still released.
        Try
            ' Contained components are released only on explicit disposal; when disposing is
            ' False, other managed objects must not be touched. The field stays Nothing if no
            ' container was ever assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses attach to these items, and the handlers move
    ''' with the field whenever it is reassigned.
    ''' </summary>
    Friend WithEvents bPropiedades As System.Windows.Forms.ToolStripButton
    Friend WithEvents bFiltro As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bVistaPrevia As System.Windows.Forms.ToolStripButton
    Friend WithEvents bZoom As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bSelectorDecimales As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bGranTotal As System.Windows.Forms.ToolStripButton
    Friend WithEvents bPosicionTotal As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnCerrar As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicOcultarBotones As System.Windows.Forms.PictureBox
    Friend WithEvents PicMostrarBotones As System.Windows.Forms.PictureBox
    Friend WithEvents bImprimir As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents bAjustarPagina As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bFormula As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' This field is public and not WithEvents, so host code can read or replace the grid directly,
    ''' but Handles clauses cannot bind to it through this declaration.
    ''' </summary>
    Public pubVSFlexConsulta As C1.Win.C1FlexGrid.C1FlexGrid
    Public ctlInfo As ctlInforme

    ''' <summary>
    ''' Typed as Object elements, so with Option Strict Off callers can store values of any type and
    ''' use them late-bound.
    ''' </summary>
    Public pubArrParametrosAdic As Object()

    ''' <summary>
    ''' Private WithEvents references allow Handles clauses in this class while keeping these
    ''' objects hidden from host code.
    ''' </summary>
    Private WithEvents c1PreviewControl As C1.Win.C1Preview.C1PrintPreviewControl
    Private WithEvents c1FlexViewer As C1.Win.FlexViewer.C1FlexViewer
    Private WithEvents prvBtnCerrar As C1.Win.C1Ribbon.RibbonButton

    ''' <summary>
    ''' Private state fields start as False or zero until assigned elsewhere in the class.
    ''' </summary>
    Private prvBlnMostrarConPrintPreview As Boolean
    Private prvLngTipoConsulta As Integer
    ''' <summary>
    ''' Int16 limits this value to -32768 through 32767; assigning a larger Integer raises an
    ''' overflow at run time.
    ''' </summary>
    Private prvIntNumRecordSetRetorno As Int16
    Private prvBlnGranTotal As Boolean
    Private prvBlnTipoGenerador As Boolean
    Private prvBlnTipoTreeView As Boolean
    Private prvBlnDispararConsultar As Boolean
    Private prvBlnVisibleToolbar As Boolean
    Private prvIntIndPaperSize As Integer
    Private prvIntIndOrientation As Integer
    Private prvDblMargin_Left As Double
    Private prvDblMargin_Right As Double
    Private prvBlnMostrarTotalPred As Boolean
    Private prvBlnTotalesPredArriba As Boolean
    Private prvBlnPermitirExportar As Boolean
    Private prvBlnPermitirSelectorCampo As Boolean
    Private prvBlnPermitirVisuConsUsuario As Boolean
    ''' <summary>
    ''' A second grid reference declared WithEvents, which can be pointed at a grid so that its
    ''' events reach Handles clauses here.
    ''' </summary>
    Private WithEvents ctlFlexGridGenericoEventos As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' Each event uses its own named delegate type, so handlers must match that delegate's
    ''' signature.
    ''' </summary>
    Public Event Ordenado As OrdenadoEventHandler
    Public Event Consultar As ConsultarEventHandler
    Public Event Salvar As SalvarEventHandler
    Public Event Eliminar As EliminarEventHandler
    Public Event LeerTodosReportes As LeerTodosReportesEventHandler
    Public Event LeerYLlenarForma As LeerYLlenarFormaEventHandler
    Public Event ValoresPredeterminados As ValoresPredeterminadosEventHandler
    Public Event LeerUltimoUsado As LeerUltimoUsadoEventHandler
    Public Event ClickDerecho As ClickDerechoEventHandler
    Public Event LeerPredeterminado As LeerPredeterminadoEventHandler
    Public Event DblClick As DblClickEventHandler
    Public Event AfterUserResize As AfterUserResizeEventHandler
    Public Event SelChange As SelChangeEventHandler
    Public Event LeerPlanesCriterios As LeerPlanesCriteriosEventHandler
    Public Event CambiarColorColumna As CambiarColorColumnaEventHandler
    Public Event ValidacionCheck As ValidacionCheckEventHandler
    Public Event CellButtonClick As CellButtonClickEventHandler
    Public Event BeforeEdit As BeforeEditEventHandler
    Public Event StartEdit As StartEditEventHandler
    Public Event InicioEdicionCelda As InicioEdicionCeldaEventHandler
    Public Event ValidateEdit As ValidateEditEventHandler
    Public Event AfterEdit As AfterEditEventHandler
    Public Event HeadClick As HeadClickEventHandler
    Public Event GridError As GridErrorEventHandler
    Public Event RowColChange As RowColChangeEventHandler
    Public Event ObtuvoFoco As ObtuvoFocoEventHandler
    ''' <summary>
    ''' Declaring KeyDown here shadows the KeyDown event inherited from Control, so code subscribing
    ''' through a ctlFlexConsulta reference gets this event instead of the base one.
    ''' </summary>
    Public Event KeyDown As KeyDownEventHandler
End Class
