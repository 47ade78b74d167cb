Imports System.Globalization

Public Class clsC1FlexGrid1

    ''' <summary>
    ''' Pasa una grilla a un objeto de documento para imprimirla: una celda de texto por cada celda
    ''' visible, en su posición y con su ancho y alto en pantalla (96 ppp pasados a mm); las filas
    ''' fijas van en negrilla.
    ''' </summary>
    Public Class C1FlexGridPrinter
        Private ReadOnly prvObjGrilla As C1.Win.C1FlexGrid.C1FlexGridBase

        Public Sub New(ByVal grid As C1.Win.C1FlexGrid.C1FlexGridBase)
            prvObjGrilla = grid
        End Sub

        Public Function MakeGridTable(ByVal pvObjDocumento As C1.C1Preview.C1PrintDocument) As C1.C1Preview.RenderObject
            Dim objTabla As New C1.C1Preview.RenderArea
            Dim dblY As Double = 0
            For intFila As Integer = 0 To prvObjGrilla.Rows.Count - 1
                If Not prvObjGrilla.Rows(intFila).Visible Then Continue For
                Dim dblAlto As Double = prvObjGrilla.Rows(intFila).HeightDisplay * 25.4 / 96
                Dim dblX As Double = 0
                For intCol As Integer = 0 To prvObjGrilla.Cols.Count - 1
                    If Not prvObjGrilla.Cols(intCol).Visible Then Continue For
                    Dim dblAncho As Double = prvObjGrilla.Cols(intCol).WidthDisplay * 25.4 / 96
                    Dim objCelda As New C1.C1Preview.RenderText With {.Text = prvObjGrilla.GetDataDisplay(intFila, intCol), .X = Mm(dblX), .Y = Mm(dblY), .Width = Mm(dblAncho), .Height = Mm(dblAlto)}
                    objCelda.Style.FontSize = 8
                    objCelda.Style.FontBold = intFila < prvObjGrilla.Rows.Fixed
                    objTabla.Children.Add(objCelda)
                    dblX += dblAncho
                Next
                dblY += dblAlto
            Next
            Return objTabla
        End Function

        Private Shared Function Mm(ByVal pvDblValor As Double) As String
            Return pvDblValor.ToString("0.##", CultureInfo.InvariantCulture) & "mm"
        End Function
    End Class
End Class
