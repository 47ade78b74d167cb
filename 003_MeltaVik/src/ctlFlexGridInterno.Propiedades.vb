' Part of a user control that pairs a query grid (flexConsulta) with a filter grid (flexFiltro),
' where row 0 of each filter column holds that column's filter text. It exposes both grids and
' several flags as properties, declares the events the control raises, and calls ResizeGrid
' whenever the control is resized. The filter grid's handlers switch a column's ComboList between
' "...", which shows an ellipsis button, and empty, which allows plain typing. The prvBlnDblClick
' flag, set by DoubleClick and read by CellButtonClick, stops the filter dialog from opening after
' a double click. Teardown closes and releases the query structure's recordsets before it
' finalizes the column collections.
Option Strict Off
Option Explicit On

Imports UNOEEGeneral
Imports UNOEEDatos
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports System.Drawing.Printing

Partial Public Class ctlFlexGridInterno
    Inherits System.Windows.Forms.UserControl


    Private prvFormInstanciado As Object

    Private vEstadoDelGraficoSombra As New ArrayList

    Private vEstadoDelGraficoLinea As New ArrayList
    Private prvStrAliasTituloGrupo As String = ""
    ''' <summary>
    ''' The parser created here is replaced in UserControl_Initialize by the one CrearParser
    ''' returns.
    ''' </summary>
    Private prvObjParser As clsMathParser = New clsMathParser
    Private prvBlnResizeCol As Boolean = False
    Private prvPictureboxes As New Generic.List(Of UnoEELabel)
    Private prvStrCadenaCaption As String
    Private prvIndGrupo As Boolean = False
    Private prvBlnIndCicloParaMove As Boolean = False


    Public Event ClickDerecho As ClickDerechoEventHandler
    Public Event DblClick As DblClickEventHandler
    Public Event SelChange As SelChangeEventHandler
    Public Event Resize As ResizeEventHandler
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

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Takes the parser from a temporary Application object and then drops the reference to that
    ''' object at once.
    ''' </summary>
    Private Sub UserControl_Initialize()
        Dim prvObjAplicacion As New Application
        prvObjParser = prvObjAplicacion.CrearParser
        prvObjAplicacion = Nothing
    End Sub

    Private Sub UserControl_Terminate()

        ' Because of Resume Next, an error on any Close or release is skipped, so the remaining
        ' recordsets and FinalizarColeccionesColumnas are still processed.
        On Error Resume Next

        prvObjParser = Nothing
        prvColColumnasCambioColor = Nothing

        pubObjEstructuraConsulta.PubRecDatos.Close()
        pubObjEstructuraConsulta.pubRecEstructura.Close()
        pubObjEstructuraConsulta.pubRecEstructuraAux.Close()
        pubObjEstructuraConsulta.pubRecPredeterminado.Close()
        pubObjEstructuraConsulta.pubRecPlanes.Close()
        pubObjEstructuraConsulta.pubRecFunciones.Close()

        pubObjEstructuraConsulta.PubRecDatos = Nothing
        pubObjEstructuraConsulta.pubRecEstructura = Nothing
        pubObjEstructuraConsulta.pubRecEstructuraAux = Nothing
        pubObjEstructuraConsulta.pubRecPredeterminado = Nothing
        pubObjEstructuraConsulta.pubRecPlanes = Nothing
        ' pubColFormatoFlex is only released, because it is a collection rather than a recordset
        ' and has nothing to close.
        pubObjEstructuraConsulta.pubColFormatoFlex = Nothing
        pubObjEstructuraConsulta.pubRecFunciones = Nothing

        FinalizarColeccionesColumnas()
    End Sub


    Private Sub ctlFlexGridInterno_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

        ' Errors raised by ResizeGrid during a resize are ignored, so resizing never interrupts
        ' the host form.
        On Error Resume Next

        ResizeGrid()
    End Sub
    Private Sub ctlFlexGridInterno_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub

    Public Property PubBlnTipoGenerador() As Boolean
        Get
            PubBlnTipoGenerador = prvBlnTipoGenerador
        End Get
        Set(Value As Boolean)

            prvBlnTipoGenerador = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the inner grid itself, so callers can change its rows, columns and formatting
    ''' directly.
    ''' </summary>
    Public ReadOnly Property FlexGrid() As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            FlexGrid = flexConsulta
        End Get
    End Property
    Public ReadOnly Property FlexGridFiltro() As C1.Win.C1FlexGrid.C1FlexGrid
        Get
            FlexGridFiltro = flexFiltro
        End Get
    End Property
    Public Property pubStrAliasColumnaRowid() As String
        Get

            pubStrAliasColumnaRowid = prvStrAliasColumnaRowid
        End Get
        Set(ByVal value As String)
            prvStrAliasColumnaRowid = value
        End Set
    End Property


    Public Property pubBlnColocaCaptionColumnaBoton() As Boolean

        Get
            pubBlnColocaCaptionColumnaBoton = prvBlnColocaCaptionColumnaBoton
        End Get
        Set(value As Boolean)
            prvBlnColocaCaptionColumnaBoton = value
        End Set
    End Property
    Public Property pubBlnAjustarAnchoColsPred() As Boolean

        Get
            pubBlnAjustarAnchoColsPred = prvBlnAjustarAnchoColsPred
        End Get
        Set(value As Boolean)
            prvBlnAjustarAnchoColsPred = value
        End Set
    End Property

    Private Sub flexFiltro_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexFiltro.AfterEdit

        '' ARMO EL CONTROL DE COMBO PARA ESA CELDA
        On Error Resume Next

        ' Puts back the ellipsis button on the column once an edit ends, since KeyDown or
        ' DoubleClick may have removed it.
        flexFiltro.Cols(e.Col).ComboList = "..."
    End Sub

    Private Sub flexFiltro_EnterCell(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flexFiltro.EnterCell
        ' sender is late-bound here (Option Strict Off). Entering a cell also clears any earlier
        ' double-click state, so the next button click opens the dialog.
        flexFiltro.Cols.Item(sender.Col).ComboList = "..."


        prvBlnEnterCell = True
        prvBlnDblClick = False
    End Sub
    Private Sub flexFiltro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flexFiltro.KeyDown

        ' Delete leaves the button in place. Any other key clears ComboList, so the keystroke goes
        ' to plain text editing of the filter cell.
        If e.KeyCode = Keys.Delete Then

        Else

            flexFiltro.Cols.Item(flexFiltro.Col).ComboList = ""
        End If

    End Sub


    Private Sub flexFiltro_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles flexFiltro.DoubleClick

        ' Marks the double click so that a CellButtonClick raised from the same gesture does not
        ' open the dialog, and the column switches to typed editing.
        prvBlnDblClick = True
        flexFiltro.Cols.Item(flexFiltro.Col).ComboList = ""

    End Sub

    Private Sub flexFiltro_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexFiltro.CellButtonClick

        Dim intColMensaje As Integer
        Dim intFilaActiva As Integer
        Dim frm As frmFiltro


        intFilaActiva = e.Row
        intColMensaje = e.Col
        On Error Resume Next

        ' The dialog opens only when the click did not come from a double click.
        If prvBlnDblClick = False Then

            frm = New frmFiltro
            With pubObjEstructuraConsulta

                ' The structure row is looked up by the query grid's column UserData at the same
                ' column index, so the two grids must keep their columns aligned. If no row is
                ' found, the dialog opens with its own defaults.
                If .BuscarEstructura(flexConsulta.Cols.Item(intColMensaje).UserData) Then
                    frm.pubIntTipoDato = .pubRecEstructura.Fields("ind_tipodato").Value
                    frm.pubLngNroConsecutivo = .pubRecEstructura.Fields("nro_consecutivo").Value
                    frm.pubStrFiltro = .pubRecEstructura.Fields("filtro").Value
                End If

                frm.ShowDialog()


                If frm.pubBlnAceptar Then
                    ' Writes the accepted filter into row 0 and runs the filter-changed handler
                    ' directly, since setting the cell in code is not treated as a user edit.
                    flexFiltro(0, intColMensaje) = frm.pubStrFiltro
                    flexFiltro_CellChanged(sender, e)
                End If

            End With
            frm.Dispose()
        End If
        frm = Nothing

        ' Resets the flag in every case, so the next button click behaves normally.
        prvBlnDblClick = False


    End Sub

End Class
