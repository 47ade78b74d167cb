' Extends the consultation user control with column helpers, most of which forward to the inner
' grid control ctlFlexGridInternoConsulta. Callers set up editable or check columns by alias, read
' and write cells, and look up a column's data type in the structure recordset pubRecEstructura.
' That recordset is shared: one helper walks it to the end, while ObtenerTipoColumna saves and
' restores its filter and position around a search. A private helper widens a copied recordset
' with decimal columns, and another lazily builds a hidden print-preview viewer with a close
' button. Errors are handled per method: InicializarCheck shows a message box, and CambiarDatoRow
' reports failure through its return value.
Option Explicit On
Option Strict Off

Imports C1.Win.C1Ribbon
Imports C1.Win.C1Sizer
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel.Design
Imports C1.Win.FlexViewer

Imports UnoEEGeneral
Imports UnoEEDatos

Partial Public Class ctlFlexConsulta
    Inherits System.Windows.Forms.UserControl

    'TOMADO DEL DESGINER---
    Private Function SubRecordSetAddFormula(ByVal recFuente As UnoEEDatos.clsRecordset, ByVal intCols As Integer) As UnoEEDatos.clsRecordset
        Dim recNuevo As UnoEEDatos.clsRecordset
        Dim recConst As UnoEEDatos.clsRecordset

        ' Works on a copy so the source recordset keeps its original columns. The structure
        ' recordset is then scanned from its first row to EOF and is left at EOF afterwards.
        recNuevo = recFuente.Copy
        recConst = ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura
        recConst.MoveFirst()
        While recConst.EOF = False

            ' Only the quantity, money and rate types add a column, each named by the row's alias
            ' as a Decimal of size 19; rows of any other type are skipped. For example, three rows
            ' of those types plus one text row yield three new fields.
            Select Case recConst.Fields("ind_tipodato").Value
                Case ModFlexGrid.EnumTipoDato.EnumTipoDatoCantidad
                    recNuevo.Fields.Append(recConst.Fields("alias").Value, DbType.Decimal, 19, clsRecordset.pubEnumFieldAttributeEnum.adFldUnspecified)
                Case ModFlexGrid.EnumTipoDato.EnumTipoDatoMoney
                    recNuevo.Fields.Append(recConst.Fields("alias").Value, DbType.Decimal, 19, clsRecordset.pubEnumFieldAttributeEnum.adFldUnspecified)
                Case ModFlexGrid.EnumTipoDato.EnumTipoDatoTasa
                    recNuevo.Fields.Append(recConst.Fields("alias").Value, DbType.Decimal, 19, clsRecordset.pubEnumFieldAttributeEnum.adFldUnspecified)
            End Select
            recConst.MoveNext()
        End While
        recConst = Nothing

        SubRecordSetAddFormula = recNuevo
        recNuevo = Nothing
    End Function
    Public Sub InicializarCheck(ByVal pvStrAliasColumnaCheck As String, ByVal pvStrAliasColumnaRowCheck As String, Optional ByVal pvStrCondicionMarcar1 As String = ",,", Optional ByVal pvStrCondicionMarcar2 As String = ",,", Optional ByVal pvStrCondicionMarcar3 As String = ",,", Optional ByVal pvStrMensajeMarcar As String = "", Optional ByVal pvStrCondicionDesmarcar1 As String = ",,", Optional ByVal pvStrMensajeDesmarcar As String = "", Optional ByVal pvBlnNoMarcarDesmarcarTodos As Boolean = False)
        'Para todos los efectos es una columna booleana, las otras propiedades se deben definir normalmente en el ENTRADA_CONSULTA.
        'La columna booleana no se puede modificar en el details de la consulta, ni en el acm_columnas, ni de ninguna otra forma.
        'La correspondiente columna booleana la debe incluir en el select de la consulta.
        'En la parte de visibles=false, dejar abierto.
        'Dependiendo de la condición se marca o desmarcan todos los registros. El gris deja al usuario elegir manualmente
        On Error GoTo Err_Cmd
        Dim arrStrCondicion As String()
        Dim arrStrCondicion2 As String()
        Dim arrStrCondicion3 As String()
        Dim arrStrCondicionDesmarcar As String()

        ' Each condition is a comma-separated triple whose parts are trimmed and passed in order,
        ' and the default ",," splits into three empty strings. "a,b,c" gives "a", "b", "c", and
        ' any part after the third is ignored. A value with fewer than two commas puts index 1 or
        ' 2 out of range, which jumps to Err_Cmd and shows the error text.
        arrStrCondicion = Split(pvStrCondicionMarcar1, ",")
        arrStrCondicion2 = Split(pvStrCondicionMarcar2, ",")
        arrStrCondicion3 = Split(pvStrCondicionMarcar3, ",")
        arrStrCondicionDesmarcar = Split(pvStrCondicionDesmarcar1, ",")
        ctlFlexGridInternoConsulta.AgregarCondicionCheck(Trim(pvStrAliasColumnaCheck), Trim(pvStrAliasColumnaRowCheck),
                                           Trim(arrStrCondicion(0)), Trim(arrStrCondicion(1)), Trim(arrStrCondicion(2)),
                                           Trim(arrStrCondicion2(0)), Trim(arrStrCondicion2(1)), Trim(arrStrCondicion2(2)),
                                           Trim(arrStrCondicion3(0)), Trim(arrStrCondicion3(1)), Trim(arrStrCondicion3(2)),
                                           Trim(pvStrMensajeMarcar),
                                           Trim(arrStrCondicionDesmarcar(0)), Trim(arrStrCondicionDesmarcar(1)), Trim(arrStrCondicionDesmarcar(2)),
                                           Trim(pvStrMensajeDesmarcar), pvBlnNoMarcarDesmarcarTodos)
        arrStrCondicion = Nothing
        arrStrCondicion2 = Nothing
        arrStrCondicion3 = Nothing
        arrStrCondicionDesmarcar = Nothing
        Exit Sub
Err_Cmd:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub
    Public Function ObtenerAliasColumna(ByVal pvIntColIndex As Integer) As String
        ' Returns the column's UserData converted to String, which Option Strict Off allows. The
        ' argument is a grid column index, not an alias.
        Return CType(ctlFlexGridInternoConsulta.FlexGrid.Cols(pvIntColIndex), C1.Win.C1FlexGrid.RowCol).UserData
    End Function
    ''' <summary>
    ''' The default maximum length is Long.MaxValue, so omitting it sets no practical limit.
    ''' </summary>
    Public Sub InicializarColumnaCadenaEditable(ByVal pvStrAliasColumna As String, Optional ByVal pvLngLongitudMaxima As Long = 9223372036854775807, Optional ByVal pvBlnPermiteEspacios As Boolean = True)
        ctlFlexGridInternoConsulta.InicializarColumnaCadenaEditable(pvStrAliasColumna, pvLngLongitudMaxima, pvBlnPermiteEspacios)
    End Sub
    ''' <summary>
    ''' A Date parameter that defaults to Nothing arrives as the Date type's minimum value, so the
    ''' inner control receives that value rather than a null when no bound is given.
    ''' </summary>
    Public Sub InicializarColumnaFechaEditable(ByVal pvStrAliasColumna As String, Optional ByVal pvDtmFechaMinima As Date = Nothing, Optional ByVal pvDtmFechaMaxima As Date = Nothing)
        ctlFlexGridInternoConsulta.InicializarColumnaFechaEditable(pvStrAliasColumna, pvDtmFechaMinima, pvDtmFechaMaxima)
    End Sub
    ''' <summary>
    ''' The defaults span the full Double range in both directions with zero decimals, so omitted
    ''' bounds leave the value unrestricted.
    ''' </summary>
    Public Sub InicializarColumnaNumeroEditable(ByVal pvStrAliasColumna As String, Optional ByVal pvDblValorMinimo As Double = -System.Double.MaxValue, Optional ByVal pvDblValorMaximo As Double = System.Double.MaxValue, Optional ByVal pvIntNroDecimales As Integer = 0, Optional ByVal pvBlnPermiteCambiarDecimales As Boolean = False)
        ctlFlexGridInternoConsulta.InicializarColumnaNumeroEditable(pvStrAliasColumna, pvDblValorMinimo, pvDblValorMaximo, pvIntNroDecimales, pvBlnPermiteCambiarDecimales)
    End Sub
    ''' <summary>
    ''' The money bounds default to the full Decimal range, matching the Decimal type of the limits.
    ''' </summary>
    Public Sub InicializarColumnaDineroEditable(ByVal pvStrAliasColumna As String, Optional ByVal pvDecValorMinimo As Decimal = Decimal.MinValue, Optional ByVal pvDecValorMaximo As Decimal = Decimal.MaxValue, Optional ByVal pvIntNroDecimales As Integer = 0, Optional ByVal pvBlnPermiteCambiarDecimales As Boolean = False)
        ctlFlexGridInternoConsulta.InicializarColumnaDineroEditable(pvStrAliasColumna, pvDecValorMinimo, pvDecValorMaximo, pvIntNroDecimales, pvBlnPermiteCambiarDecimales)
    End Sub
    Public Sub InicializarColumnaTasaEditable(ByVal pvStrAliasColumna As String, Optional ByVal pvDblValorMinimo As Double = -System.Double.MaxValue, Optional ByVal pvDblValorMaximo As Double = Decimal.MaxValue, Optional ByVal pvIntNroDecimales As Integer = 0, Optional ByVal pvBlnPermiteCambiarDecimales As Boolean = False)
        ctlFlexGridInternoConsulta.InicializarColumnaTasaEditable(pvStrAliasColumna, pvDblValorMinimo, pvDblValorMaximo, pvIntNroDecimales, pvBlnPermiteCambiarDecimales)
    End Sub
    Public Sub InicializarColumnaCantidadEditable(ByVal pvStrAliasColumna As String, Optional ByVal pvDblValorMinimo As Double = -System.Double.MaxValue, Optional ByVal pvDblValorMaximo As Double = System.Double.MaxValue, Optional ByVal pvIntNroDecimales As Integer = 0, Optional ByVal pvBlnPermiteCambiarDecimales As Boolean = False)
        ctlFlexGridInternoConsulta.InicializarColumnaCantidadEditable(pvStrAliasColumna, pvDblValorMinimo, pvDblValorMaximo, pvIntNroDecimales, pvBlnPermiteCambiarDecimales)
    End Sub
    ''' <summary>
    ''' Errors are skipped under Resume Next, but this returns False when the cell or the recordset
    ''' cannot be updated, for example when the alias or row does not exist.
    ''' </summary>
    Public Function CambiarDatoRow(ByVal pvObjValor As Object, ByVal pvStrAlias As String, Optional ByVal pvIntRow As Integer = -1, Optional ByVal pvBlnModificarRecordset As Boolean = False, Optional ByVal pvBlnActualizarGrupos As Boolean = False, Optional ByVal pvBlnActualizarCambioColor As Boolean = False, Optional ByVal pvLngRowid As Long = -1, Optional ByVal pvBlnColSort As Boolean = True) As Boolean
        'Modifica el valor de una celda en el grid. El alias es requerido, debe ser correcto, si no se fué. Si existe el alias y el pvIntRow es -1 o >numfilas en grid no hace nada.
        'Es la forma más "expedita" de asignar valores a una celda, internamente maneja todo lo relacionado con el recordset y se supone que no habría llamado posterior a otro subs o funciones
        On Error Resume Next

        Dim intRow As Integer

        ' Rows are resolved in this order: a rowid above -1 wins and is mapped through
        ' EncontrarFilaDelRowid, then a non-negative pvIntRow is used directly, and otherwise the
        ' grid's current row is used. For example, leaving both at -1 writes to FlexGrid.Row.
        If pvLngRowid > -1 Then
            intRow = ctlFlexGridInternoConsulta.EncontrarFilaDelRowid(pvLngRowid)
        Else
            If pvIntRow >= 0 Then
                intRow = pvIntRow
            Else
                intRow = ctlFlexGridInternoConsulta.FlexGrid.Row
            End If
        End If
        ' BuscarColIndex turns the alias into a column index. Under Resume Next, a bad alias or
        ' row only sets Err, and the next line turns that into False before any recordset or color
        ' work.
        ctlFlexGridInternoConsulta.FlexGrid.SetData(intRow, ctlFlexGridInternoConsulta.BuscarColIndex(pvStrAlias), pvObjValor)
        If Err.Number <> 0 Then Return False

        If pvBlnModificarRecordset Then
            If clsGenerales.GblEsBlanco(pvStrAlias) Then
                MsgBox("MENSAJE PARA PROGRAMADOR: Para modificar el recordset se debe especificar un Alias. Incluirlo en el llamado de la función CambiarDatoRow", MsgBoxStyle.Critical, "Error de programación en CambiarDatoRow()")
            Else
                ' Types 3 to 6 and 14 to 17 are written through Str(), which uses a period as
                ' decimal separator regardless of locale and puts a space before positive values,
                ' so 12.5 becomes " 12.5". Other types pass the object unchanged, including the 0
                ' that an unknown alias returns.
                Select Case ObtenerTipoColumna(pvStrAlias)
                    Case 3 To 6, 14 To 17
                        ctlFlexGridInternoConsulta.ActualizarValorEnRecordset(intRow, ctlFlexGridInternoConsulta.BuscarColIndex(pvStrAlias), Str(pvObjValor))
                    Case Else
                        ctlFlexGridInternoConsulta.ActualizarValorEnRecordset(intRow, ctlFlexGridInternoConsulta.BuscarColIndex(pvStrAlias), pvObjValor)
                End Select
            End If
            If Err.Number <> 0 Then Return False
        End If

        ' Errors from the color and group refresh are not checked, so the function can still
        ' return True after they fail.
        If pvBlnActualizarCambioColor Then
            If clsGenerales.GblEsBlanco(pvStrAlias) Then
                MsgBox("MENSAJE PARA PROGRAMADOR: Para actualizar el color de la celda se debe especificar un Alias. Incluirlo en el llamado de la función CambiarDatoRow", MsgBoxStyle.Critical, "Error de programación en CambiarDatoRow()")
            Else
                ctlFlexGridInternoConsulta.ColocarColorColumnaFlexGrid(pvStrAlias, intRow)
            End If
        End If

        If pvBlnActualizarGrupos Then
            ' Redraw is turned off around the full refresh so the grid repaints once. Because
            ' errors resume, Redraw is set back to True even if ActualizarCtlFlexGrid fails.
            ctlFlexGridInternoConsulta.FlexGrid.Redraw = False
            ctlFlexGridInternoConsulta.ActualizarCtlFlexGrid(pvBlnColSort)
            ctlFlexGridInternoConsulta.FlexGrid.Redraw = True
        End If
        CambiarDatoRow = True
    End Function
    Private Function ObtenerTipoColumna(ByVal pvStrAliasColumna As String) As ModFlexGrid.EnumTipoDato
        Dim strFiltrooriginal As String
        Dim lngPosicionOriginal As Long
        ' If the alias is not found, this keeps its default of 0.
        Dim lngIndTipoDato As ModFlexGrid.EnumTipoDato

        ' Other code shares the structure recordset, so its filter and position are saved before
        ' BuscarEstructura searches it and restored afterward, leaving their cursor unchanged.
        strFiltrooriginal = ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura.Filter
        lngPosicionOriginal = ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition

        If ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.BuscarEstructura(pvStrAliasColumna) Then
            lngIndTipoDato = ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_tipodato").Value
        End If

        'Restauro el rowset original
        ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltrooriginal
        ctlFlexGridInternoConsulta.pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition = lngPosicionOriginal

        Return lngIndTipoDato
    End Function
    Public Function ObtenerVersion() As String
        On Error GoTo Err_Main

        Dim strVersion As String

        strVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build

        Return strVersion
Err_Main:
        Exit Function
    End Function
    Private Sub CrearC1FlexViewer()
        ' The viewer is created lazily and only once; later calls find the field already set and
        ' do nothing.
        If IsNothing(c1FlexViewer) Then

            c1FlexViewer = New C1.Win.FlexViewer.C1FlexViewer
            ' BeginInit on the viewer and its pane defers initialization while properties and the
            ' ribbon button are set. It is paired with EndInit below in reverse order, as the
            ' designer does.
            DirectCast(c1FlexViewer, System.ComponentModel.ISupportInitialize).BeginInit()
            DirectCast(c1FlexViewer.Pane, System.ComponentModel.ISupportInitialize).BeginInit()
            c1FlexViewer.SuspendLayout()
            c1FlexViewer.Pane.TabIndex = 0
            c1FlexViewer.Size = New System.Drawing.Size(481, 109)
            c1FlexViewer.TabIndex = 7
            c1FlexViewer.Text = "C1PrintPreviewControl1"

            ' The close button reuses btnCerrar's image for both its large and small sizes and is
            ' inserted first in the viewer's View ribbon group.
            prvBtnCerrar = New C1.Win.C1Ribbon.RibbonButton
            prvBtnCerrar.Description = "Cerrar"
            prvBtnCerrar.Name = "Cerrar"
            prvBtnCerrar.Visible = True
            prvBtnCerrar.Text = "Cerrar"
            prvBtnCerrar.LargeImage = btnCerrar.Image
            prvBtnCerrar.SmallImage = btnCerrar.Image

            c1FlexViewer.ToolBarElements.FindTextTool.Enabled = True
            c1FlexViewer.ToolBarElements.FindTextTool.Visible = True

            c1FlexViewer.ToolBarElements.PrevPage.Enabled = True
            c1FlexViewer.ToolBarElements.NextPage.Enabled = True
            c1FlexViewer.RibbonGroups.View.RibbonGroup.Items.Insert(0, prvBtnCerrar)

            ' The viewer starts hidden. It is added to this control's Controls collection, so it
            ' is disposed together with the control.
            c1FlexViewer.Visible = False
            Me.Controls.Add(c1FlexViewer)
            CType(c1FlexViewer.Pane, System.ComponentModel.ISupportInitialize).EndInit()
            CType(c1FlexViewer, System.ComponentModel.ISupportInitialize).EndInit()
            c1FlexViewer.ResumeLayout(False)
            c1FlexViewer.PerformLayout()
        End If

    End Sub

End Class
