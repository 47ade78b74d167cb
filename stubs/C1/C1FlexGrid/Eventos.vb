' Stand-in for the event arguments and handlers of C1.Win.C1FlexGrid (third-party grid, not available
' here): the data each grid event carries, as the library's handlers read it.
Namespace C1.Win.C1FlexGrid

    Public Class RowColEventArgs
        Inherits EventArgs
        Private ReadOnly prvIntRow, prvIntCol As Integer
        Public Property Cancel As Boolean
        Public Sub New(row As Integer, col As Integer)
            prvIntRow = row : prvIntCol = col
        End Sub
        Public ReadOnly Property Row As Integer
            Get
                Return prvIntRow
            End Get
        End Property
        Public ReadOnly Property Col As Integer
            Get
                Return prvIntCol
            End Get
        End Property
    End Class

    Public Class ValidateEditEventArgs
        Inherits RowColEventArgs
        Public Sub New(row As Integer, col As Integer)
            MyBase.New(row, col)
        End Sub
    End Class

    Public Class KeyPressEditEventArgs
        Inherits KeyPressEventArgs
        Private ReadOnly prvIntRow, prvIntCol As Integer
        Public Sub New(row As Integer, col As Integer, keyChar As Char)
            MyBase.New(keyChar)
            prvIntRow = row : prvIntCol = col
        End Sub
        Public ReadOnly Property Row As Integer
            Get
                Return prvIntRow
            End Get
        End Property
        Public ReadOnly Property Col As Integer
            Get
                Return prvIntCol
            End Get
        End Property
    End Class

    Public Class RangeEventArgs
        Inherits EventArgs
        Private ReadOnly prvOld, prvNew As CellRange
        Public Property Cancel As Boolean
        Public Sub New(oldRange As CellRange, newRange As CellRange)
            prvOld = oldRange : prvNew = newRange
        End Sub
        Public ReadOnly Property OldRange As CellRange
            Get
                Return prvOld
            End Get
        End Property
        Public ReadOnly Property NewRange As CellRange
            Get
                Return prvNew
            End Get
        End Property
    End Class

    Public Class SortColEventArgs
        Inherits EventArgs
        Private ReadOnly prvIntCol As Integer
        Public Property Order As SortFlags
        Public Property Cancel As Boolean
        Public Sub New(col As Integer, order As SortFlags)
            prvIntCol = col : Me.Order = order
        End Sub
        Public ReadOnly Property Col As Integer
            Get
                Return prvIntCol
            End Get
        End Property
    End Class

    Public Class DragRowColEventArgs
        Inherits EventArgs
        Private ReadOnly prvIntCol, prvIntPos As Integer
        Public Sub New(col As Integer, position As Integer)
            prvIntCol = col : prvIntPos = position
        End Sub
        Public ReadOnly Property Col As Integer
            Get
                Return prvIntCol
            End Get
        End Property
        Public ReadOnly Property Position As Integer
            Get
                Return prvIntPos
            End Get
        End Property
    End Class

    Public Class BeforeMouseDownEventArgs
        Inherits EventArgs
        Private ReadOnly prvE As MouseEventArgs
        Public Property Cancel As Boolean
        Public Sub New(e As MouseEventArgs)
            prvE = e
        End Sub
        Public ReadOnly Property Button As MouseButtons
            Get
                Return prvE.Button
            End Get
        End Property
        Public ReadOnly Property Clicks As Integer
            Get
                Return prvE.Clicks
            End Get
        End Property
        Public ReadOnly Property X As Integer
            Get
                Return prvE.X
            End Get
        End Property
        Public ReadOnly Property Y As Integer
            Get
                Return prvE.Y
            End Get
        End Property
    End Class

    ' Raised when a data operation of the grid fails (a bad value for a bound column, a sort...).
    Public Class GridErrorEventArgs
        Inherits EventArgs
        Private ReadOnly prvEx As Exception
        Public Sub New(ex As Exception)
            prvEx = ex
        End Sub
        Public ReadOnly Property Exception As Exception
            Get
                Return prvEx
            End Get
        End Property
    End Class

End Namespace
