Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing

Public Class FlexPrintDocument
    Inherits PrintDocument
    ' keep the images to print in an ArrayList
    Private _images As ArrayList
    Private _currentPage As Integer
    Private _zoom As Single
    ' constructor given the flex to print
    Public Sub New(ByVal flex As C1FlexGrid)
        Dim row0, col0, row1, col1 As Integer
        DocumentName = flex.Name
        ' initialize state variables
        _zoom = 1
        _images = New ArrayList()
        ' create an image for each printer page
        col0 = flex.Cols.Fixed
        col1 = flex.Cols.Fixed
        For c As Integer = flex.Cols.Fixed To flex.Cols.Count - 1
            ' A column whose UserData is "*" ends a horizontal strip; the last column always ends
            ' the final one.
            If c = flex.Cols.Count - 1 Or flex.Cols(c).UserData = "*" Then
                col1 = c
                row0 = flex.Rows.Fixed
                row1 = flex.Rows.Fixed
                For r As Integer = flex.Rows.Fixed To flex.Rows.Count - 1
                    If r = flex.Rows.Count - 1 Or flex.Rows(r).UserData = "*" Then
                        row1 = r
                        ' All row pages of one column strip are added before the next strip, so
                        ' pages run down, then across.
                        _images.Add(flex.CreateImage(row0, col0, row1, col1))
                        row0 = r + 1
                    End If
                Next r
                col0 = c + 1
            End If
        Next c
    End Sub
    ''' <summary>
    ''' Runs per print job, so printing again restarts at the first image and recomputes zoom.
    ''' </summary>
    Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
        ' reset current page to 0
        _currentPage = 0
        MyBase.OnBeginPrint(e)
    End Sub
    Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
        ' sanity: no more images?
        If _currentPage >= _images.Count Then
            e.HasMorePages = False
            e.Cancel = True
            Exit Sub
        End If
        ' if this is the first page, establish zoom to fit
        If _currentPage = 0 Then
            ' union of image sizes
            Dim size As New SizeF(SizeF.Empty)
            For Each pageImage As Image In _images
                size.Height = Math.Max(size.Height, CType(pageImage.Height, Single))
                size.Width = Math.Max(size.Width, CType(pageImage.Width, Single))
            Next pageImage
            ' figure out zoom level
            Dim bounds As Size = e.MarginBounds.Size
            _zoom = 1
            Dim zoomX As Single = bounds.Width / size.Width
            Dim zoomY As Single = bounds.Height / size.Height
            ' Zoom only ever shrinks, and one factor serves every page so all keep the same scale.
            ' E.g. margins 650 wide, widest image 1300, heights fitting: zoom is 0.5.
            If zoomX < 1 Or zoomY < 1 Then
                _zoom = Math.Min(zoomX, zoomY)
            End If
        End If
        ' print the current page
        Dim g As Graphics = e.Graphics
        Dim rc As Rectangle = e.MarginBounds
        Dim img As Image = CType(_images(_currentPage), Image)
        rc.Width = CInt(img.Width * _zoom)
        rc.Height = CInt(img.Height * _zoom)
        g.DrawImage(img, rc)
        ' advance to next page
        _currentPage += 1
        e.HasMorePages = _currentPage < _images.Count
        MyBase.OnPrintPage(e)
    End Sub
End Class
