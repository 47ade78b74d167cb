''' <summary>
''' Shows one row of a source C1FlexGrid as a vertical field/value list, one line per visible source
''' column, with the column header plus " :" on the left and that row's cell on the right. The
''' caller sets pubVSFlexConsulta and pubCtlFlexGridInternoConsulta before showing the form, because
''' Load reads both. The navigation control uses the same source grid and raises LlenarControles
''' with a new row, which rebuilds the list.
''' </summary>
Public Class frmZoom

#Region "Declaraciones"

    Private Enum enumColFlex
        enumColFlexCampo = 0
        enumColFlexValor = 1
    End Enum

    Public pubVSFlexConsulta As C1.Win.C1FlexGrid.C1FlexGrid
    Public pubCtlFlexGridInternoConsulta As ctlFlexGridInterno
    Public pubStrCia As String
    Public pubStrNit As String
    Public pubStrTituloReporte As String
    Public PubStrVersion As String

#End Region

#Region "Procedimientos Eventos"

    Private Sub ctlFlexNavegar_LlenarControles(ByRef lngRow As Long) Handles ctlFlexNavegar.LlenarControles

        Call LLenarFilasFlexGrid(lngRow)

    End Sub

    ' Modificación : 2/03/2001
    ' Resumen      : Se le agregó la redimensión de acuerdo con la cantidad de filas existentes,
    '                para no dejar espacios entre la última fila y el botón cerrar
    Private Sub frmZoom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lngAlto As Integer


        With Me.fgZoom

            .AllowEditing = False
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row

        End With

        ' The navigator shares the source grid, so the rows it moves to are rows of the grid shown
        ' here.
        ctlFlexNavegar.pubFlexConsulta = pubVSFlexConsulta
        ctlFlexNavegar.pubBlnTipoTreeView = pubCtlFlexGridInternoConsulta.pubBlnTreeView
        LLenarFilasFlexGrid(pubVSFlexConsulta.Row)

        On Error Resume Next

        ' Estimate of the needed height, for example 10 rows of 20 pixels plus 77 gives 277; the
        ' form is only ever shrunk, never enlarged.
        lngAlto = (fgZoom.Rows.Count * fgZoom.Rows(1).HeightDisplay) + 77
        If Me.Height > lngAlto Then Me.Height = lngAlto

    End Sub

    Private Sub frmZoom_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        On Error Resume Next

    End Sub

    ' Procedimiento que se encarga de mostrar las diferentes filas del Flex para mostrar en el zoom
    Private Sub LLenarFilasFlexGrid(ByVal lngRow As Integer)

        Dim lngCol As Integer
        Dim lngFila As Integer

        On Error GoTo ErrorHandler

        ' Keeps only the fixed row so the previous record's lines are removed before refilling.
        Me.fgZoom.Rows.Count = 1

        ' Starts at column 1, so source column 0 is never listed; hidden columns are also left
        ' out.
        For lngCol = 1 To pubVSFlexConsulta.Cols.Count - 1
            If pubVSFlexConsulta.Cols(lngCol).Visible Then
                With fgZoom
                    ' The new row's index is read before AddItem raises the count.
                    lngFila = .Rows.Count
                    .AddItem(fgZoom.Rows.Count)
                    .SetData(lngFila, 0, pubVSFlexConsulta.GetData(0, lngCol) & " :")
                    .SetData(lngFila, 1, pubVSFlexConsulta.GetData(lngRow, lngCol))
                    .Styles.Normal.WordWrap = False
                End With
            End If
        Next

        Exit Sub

ErrorHandler:

    MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    Private Sub frmZoom_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        On Error Resume Next

        pubVSFlexConsulta = Nothing
        pubCtlFlexGridInternoConsulta = Nothing

    End Sub

    Private Sub cmdCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerrar.Click

        On Error GoTo ErrorHandler

        Me.Close()
        Me.Dispose()

        Exit Sub

ErrorHandler:

    MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

#End Region

End Class
