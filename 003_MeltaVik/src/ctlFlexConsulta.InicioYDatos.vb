' Sets up a query user control that wraps an inner flex grid, lays out its toolbar and report
' panel, and exposes the recordsets that drive the grid. Most properties read and write through
' the inner grid's pubObjEstructuraConsulta. The structure recordset should therefore be assigned
' before PubRecConsulta, whose setter applies formulas from the structure and then initializes the
' grid. Getters return Nothing instead of raising when that chain fails. Disposal runs Finalizar,
' which clears subtotals and drops the references to the grid and the report info.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports UNOEEDatos.clsRecordset
Imports UnoEEGeneral.clsGenerales

Partial Public Class ctlFlexConsulta
    Inherits UserControl

    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlFlexConsulta))
    Dim prvStrCia As String = ""
    Dim prvStrNit As String = ""
    Dim prvStrVersion As String = ""
    Dim prvTituloReporte As String = ""
    ''' <summary>
    ''' True until the default report has been loaded once. PubRecConsulta uses it so default totals
    ''' are shown only on the first load of the default report, and sets it back to True when
    ''' another report is loaded.
    ''' </summary>
    Dim prvBlnPrimeraCargaPred As Boolean = True

    Public Sub New()
        InitializeComponent()
        PicOcultarBotones.Visible = True
        PicMostrarBotones.Visible = False
    End Sub

    Private Sub UserControl_Initialize()

        On Error Resume Next

        With ctlFlexGridInternoConsulta
            ' The group count is reset only when the structure is not flagged for internal
            ' initialization. An error from a missing structure is skipped by On Error Resume
            ' Next.
            If .pubObjEstructuraConsulta.pubBlnInicializarInterno = False Then
                .pubObjEstructuraConsulta.pubIntTotalGrupos = 0
            End If
        End With

        prvBlnDispararConsultar = False

    End Sub
    Private Sub ctlFlexGridInternoConsulta_Resize(Sender As Object, _
               e As System.EventArgs) Handles ctlFlexGridInternoConsulta.Resize
    End Sub

    Private Sub ctlFlexConsulta_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        Finalizar()
    End Sub

    Private Sub ResizeControles()
        ' The toolbar is sized to its available items plus a margin of 9, and the report panel
        ' fills the rest. With Me.Width 800, tool.Left 0 and two available items of widths 100 and
        ' 50, tool.Width is 159, ctlInforme.Left is 159 and its width is 1 + 800 - 159 = 642.
        tool.Width = calcularWidthTool() + 9
        ctlInforme.Left = tool.Width
        ctlInforme.Width = 1 + Me.Width - (tool.Left + tool.Width)
        ' The report panel's own resize routine is called explicitly so its contents follow the
        ' new width.
        ctlInforme.UserControl_Resize()
    End Sub

    ''' <summary>
    ''' Only items whose Available is True add their width, so items not placed on the toolbar add
    ''' nothing. With no items the result is 0.
    ''' </summary>
    Private Function calcularWidthTool() As Integer
        Dim intSumWidth As Integer = 0

        For intCont As Integer = 0 To tool.Items.Count - 1
            If tool.Items(intCont).Available Then
                intSumWidth += tool.Items(intCont).Width
            End If
        Next

        Return intSumWidth
    End Function

    Private Sub ctlFlexConsulta_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Any error during layout is swallowed, so a resize never raises out of the event.
        On Error Resume Next
        ResizeControles()
    End Sub

    Public Sub Finalizar()

        ' Each step continues past errors. A second call, made when pubVSFlexConsulta is already
        ' Nothing, still reaches FinalizarColeccionesColumnas.
        On Error Resume Next
        ' Subtotal rows are cleared only when groups were defined. The grid is then shrunk to one
        ' row and one column before its reference is dropped.
        If ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubIntTotalGrupos > 0 Then
            pubVSFlexConsulta.Subtotal(AggregateEnum.Clear)
            pubVSFlexConsulta.Rows.Count = 1
            pubVSFlexConsulta.Cols.Count = 1
        End If
        ctlInfo = Nothing
        pubVSFlexConsulta = Nothing
        ctlFlexGridInternoConsulta.FinalizarColeccionesColumnas()

    End Sub
    <System.ComponentModel.Browsable(True)>
    Public Property PubRecConsulta() As UNOEEDatos.clsRecordset
        Get
            On Error GoTo errProperty
            ' Any failure reading through the inner grid's structure makes the getter return
            ' Nothing rather than raise.
            PubRecConsulta = ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.PubRecDatos

            Exit Property
errProperty:
            PubRecConsulta = Nothing
        End Get
        Set(ByVal Value As UNOEEDatos.clsRecordset)
            On Error GoTo errInicio

            ' Assigning Nothing is ignored and keeps the current data.
            If Value Is Nothing Then
                Exit Property
            End If

            If ctlFlexGridInternoConsulta.pubObjEstructuraConsulta IsNot Nothing Then
                If ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura IsNot Nothing Then
                    If GblEsValidoRecordSet(ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura) Then
                        ' The structure is temporarily limited to visible rows with plan_tipo 98.
                        ' If it is still valid, the additional formulas are appended starting at
                        ' the data's last field index. The filter is cleared afterwards, and
                        ' errInicio clears it too, so later readers see the full structure.
                        ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura.Filter = "ind_visible = 1 " &
                                "and plan_tipo = " & 98

                        If GblEsValidoRecordSet(ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura) Then
                            ' Ultimo campos del recordset son las formulas adicionales
                            Value = SubRecordSetAddFormula(Value, Value.Fields.Count - 1)
                        End If

                        ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura.Filter = ""
                    End If
                End If

                ' The previous data recordset is closed only when the incoming one is not equal to
                ' it, so reassigning the current recordset leaves it open.
                If Not Value.Equals(ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.PubRecDatos) Then
                    GblCerrarRecordSet(ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.PubRecDatos)
                End If

                ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.PubRecDatos = Value


                With ctlFlexGridInternoConsulta
                    ' The grid is initialized in default mode when GblCadenasIguales finds the
                    ' report name equal to "<Predeterminado>".
                    .InicializarControl(GblCadenasIguales(ctlInfo.NombreReporte, "<Predeterminado>"))

                    If GblCadenasIguales(ctlInfo.NombreReporte, "<Predeterminado>") Then
                        ' This runs on the first load of the default report with totals enabled.
                        ' The total position is applied only when totals are not placed above, and
                        ' then the grand total is shown. Later loads of the default report skip
                        ' this until another report is loaded.
                        If prvBlnMostrarTotalPred And prvBlnPrimeraCargaPred Then

                            If prvBlnTotalesPredArriba = False Then
                                ShowPosicionTotal()
                            End If

                            ShowGranTotal()
                        End If

                        prvBlnPrimeraCargaPred = False

                    Else
                        prvBlnPrimeraCargaPred = True
                    End If
                End With
            End If

            Exit Property
errInicio:
            ' The filter is cleared before the original exception is rethrown, so a failure does
            ' not leave the structure filtered.
            Dim excError As Exception = Err.GetException()
            If ctlFlexGridInternoConsulta.pubObjEstructuraConsulta IsNot Nothing AndAlso
                    ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura IsNot Nothing Then
                ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura.Filter = ""
            End If
            Throw excError
        End Set

    End Property
    <System.ComponentModel.Browsable(True)>
    Public Property PubRecEstructuraConsulta() As UNOEEDatos.clsRecordset
        Get
            On Error GoTo errProperty
            PubRecEstructuraConsulta = ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura
            Exit Property
errProperty:
            PubRecEstructuraConsulta = Nothing
        End Get
        Set(ByVal Value As UNOEEDatos.clsRecordset)
            On Error GoTo errInicio
            ' Nothing is ignored. Any other failure, including a missing structure, is swallowed
            ' by the empty handler.
            If Value Is Nothing Then
                Exit Property
            End If
            ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura = Value
            Exit Property
errInicio:
        End Set


    End Property
    <System.ComponentModel.Browsable(True)>
    Public Property pubRecEstructuraAuxiliar() As UNOEEDatos.clsRecordset
        Get
            On Error GoTo errProperty
            pubRecEstructuraAuxiliar = ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructuraAux
            Exit Property
errProperty:
            pubRecEstructuraAuxiliar = Nothing
        End Get
        Set(ByVal Value As UNOEEDatos.clsRecordset)
            On Error GoTo errInicio
            ' Unlike the structure setter, this one accepts Nothing. The current auxiliary
            ' recordset is closed before it is replaced, and errors are swallowed.
            GblCerrarRecordSet(ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructuraAux)
            ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructuraAux = Value
            Exit Property
errInicio:
        End Set

    End Property
    <System.ComponentModel.Browsable(True)>
    Public Property pubRecPredeterminado() As UNOEEDatos.clsRecordset
        Get
            On Error GoTo errProperty
            pubRecPredeterminado = ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecPredeterminado

            Exit Property
errProperty:
            pubRecPredeterminado = Nothing
        End Get
        Set(ByVal Value As UNOEEDatos.clsRecordset)
            On Error GoTo errInicio
            ' The value is stored as given, Nothing included, and errors are ignored silently.
            ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecPredeterminado = Value

            Exit Property

errInicio:
        End Set

    End Property
    <System.ComponentModel.Browsable(True)>
    Public Property pubRecPlanes() As UNOEEDatos.clsRecordset
        Get
            On Error GoTo errProperty
            pubRecPlanes = ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecPlanes

            Exit Property
errProperty:
            pubRecPlanes = Nothing
        End Get
        Set(ByVal Value As UNOEEDatos.clsRecordset)
            On Error GoTo errInicio
            ' As with pubRecPredeterminado, the value is stored unchanged and errors are ignored.
            ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecPlanes = Value

            Exit Property

errInicio:
        End Set

    End Property
    <System.ComponentModel.Browsable(True)>
    Public Property PubTipoConsulta() As Integer
        Get
            PubTipoConsulta = prvLngTipoConsulta
        End Get
        Set(ByVal Value As Integer)
            ' The value is stored without validation in prvLngTipoConsulta.
            prvLngTipoConsulta = Value
        End Set

    End Property
    <System.ComponentModel.Browsable(True)>
    Public Property pubNumRecordSetRetorno() As Integer
        Get
            pubNumRecordSetRetorno = prvIntNumRecordSetRetorno
        End Get
        Set(ByVal value As Integer)
            ' The value is stored as given in prvIntNumRecordSetRetorno, and no range is checked
            ' here.
            prvIntNumRecordSetRetorno = value
        End Set
    End Property

End Class
