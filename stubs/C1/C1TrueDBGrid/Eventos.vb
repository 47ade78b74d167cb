' Stand-in for the event-argument classes of C1.Win.C1TrueDBGrid (third-party grid, not available here):
' the data each grid event hands to its handlers, with the members MeltaVik reads or writes.
Namespace C1.Win.C1TrueDBGrid

    Public Class CancelEventArgs
        Inherits System.ComponentModel.CancelEventArgs
    End Class

    Public Class ColEventArgs
        Inherits EventArgs
        Private prvIntCol As Integer
        Private prvObjColumna As C1DisplayColumn
        Public Sub New(ByVal pvIntCol As Integer, ByVal pvObjColumna As C1DisplayColumn)
            prvIntCol = pvIntCol
            prvObjColumna = pvObjColumna
        End Sub
        Public ReadOnly Property ColIndex As Integer
            Get
                Return prvIntCol
            End Get
        End Property
        Public ReadOnly Property Column As C1DisplayColumn
            Get
                Return prvObjColumna
            End Get
        End Property
    End Class

    Public Class BeforeColEditEventArgs
        Inherits ColEventArgs
        Private prvChrTecla As Char
        Public Property Cancel As Boolean
        Public Sub New(ByVal pvIntCol As Integer, ByVal pvObjColumna As C1DisplayColumn, ByVal pvChrTecla As Char)
            MyBase.New(pvIntCol, pvObjColumna)
            prvChrTecla = pvChrTecla
        End Sub
        Public ReadOnly Property KeyChar As Char
            Get
                Return prvChrTecla
            End Get
        End Property
    End Class

    Public Class BeforeColUpdateEventArgs
        Inherits ColEventArgs
        Private prvObjAnterior As Object
        Public Property Cancel As Boolean
        Public Sub New(ByVal pvIntCol As Integer, ByVal pvObjColumna As C1DisplayColumn, ByVal pvObjAnterior As Object)
            MyBase.New(pvIntCol, pvObjColumna)
            prvObjAnterior = pvObjAnterior
        End Sub
        Public ReadOnly Property OldValue As Object
            Get
                Return prvObjAnterior
            End Get
        End Property
    End Class

    Public Class ColResizeEventArgs
        Inherits ColEventArgs
        Public Property Cancel As Boolean
        Public Sub New(ByVal pvIntCol As Integer, ByVal pvObjColumna As C1DisplayColumn)
            MyBase.New(pvIntCol, pvObjColumna)
        End Sub
    End Class

    Public Class ErrorEventArgs
        Inherits EventArgs
        Private prvObjError As Exception
        Public Property Handled As Boolean
        Public Sub New(ByVal pvObjError As Exception)
            prvObjError = pvObjError
        End Sub
        Public ReadOnly Property Exception As Exception
            Get
                Return prvObjError
            End Get
        End Property
    End Class

    ''' <summary>Row-level events (FetchRowStyle, FetchCellStyle): where the row sits and the style to fill in.</summary>
    Public Class FetchRowStyleEventArgs
        Inherits EventArgs
        Private prvIntSplit, prvIntFila As Integer
        Private prvObjEstilo As Style
        Public Sub New(ByVal pvIntSplit As Integer, ByVal pvIntFila As Integer, ByVal pvObjEstilo As Style)
            prvIntSplit = pvIntSplit
            prvIntFila = pvIntFila
            prvObjEstilo = pvObjEstilo
        End Sub
        Public ReadOnly Property Split As Integer
            Get
                Return prvIntSplit
            End Get
        End Property
        Public ReadOnly Property Row As Integer
            Get
                Return prvIntFila
            End Get
        End Property
        Public ReadOnly Property CellStyle As Style
            Get
                Return prvObjEstilo
            End Get
        End Property
    End Class

    Public Class FetchCellStyleEventArgs
        Inherits FetchRowStyleEventArgs
        Private prvIntCol As Integer
        Public Sub New(ByVal pvIntSplit As Integer, ByVal pvIntFila As Integer, ByVal pvIntCol As Integer, ByVal pvObjEstilo As Style)
            MyBase.New(pvIntSplit, pvIntFila, pvObjEstilo)
            prvIntCol = pvIntCol
        End Sub
        Public ReadOnly Property Col As Integer
            Get
                Return prvIntCol
            End Get
        End Property
        ''' <summary>Cell condition flags; this stand-in reports 0 (plain cell).</summary>
        Public ReadOnly Property Condition As Integer
            Get
                Return 0
            End Get
        End Property
    End Class

    Public Class FormatTextEventArgs
        Inherits EventArgs
        Private prvIntCol, prvIntFila As Integer
        Public Property Value As String
        Public Sub New(ByVal pvIntCol As Integer, ByVal pvIntFila As Integer, ByVal pvStrValor As String)
            prvIntCol = pvIntCol
            prvIntFila = pvIntFila
            Value = pvStrValor
        End Sub
        Public ReadOnly Property ColIndex As Integer
            Get
                Return prvIntCol
            End Get
        End Property
        Public ReadOnly Property Row As Integer
            Get
                Return prvIntFila
            End Get
        End Property
    End Class

    Public Class RowColChangeEventArgs
        Inherits EventArgs
        Private prvIntFila, prvIntCol As Integer
        Public Sub New(ByVal pvIntFila As Integer, ByVal pvIntCol As Integer)
            prvIntFila = pvIntFila
            prvIntCol = pvIntCol
        End Sub
        Public ReadOnly Property LastRow As Integer
            Get
                Return prvIntFila
            End Get
        End Property
        Public ReadOnly Property LastCol As Integer
            Get
                Return prvIntCol
            End Get
        End Property
    End Class

    Public Class SplitEventArgs
        Inherits EventArgs
        Private prvIntSplit As Integer
        Public Sub New(ByVal pvIntSplit As Integer)
            prvIntSplit = pvIntSplit
        End Sub
        Public ReadOnly Property SplitIndex As Integer
            Get
                Return prvIntSplit
            End Get
        End Property
    End Class

    Public Class UnboundColumnFetchEventArgs
        Inherits EventArgs
        Private prvObjColumna As C1DataColumn
        Private prvIntCol, prvIntFila As Integer
        Public Property Value As Object
        Public Sub New(ByVal pvObjColumna As C1DataColumn, ByVal pvIntCol As Integer, ByVal pvIntFila As Integer, ByVal pvObjValor As Object)
            prvObjColumna = pvObjColumna
            prvIntCol = pvIntCol
            prvIntFila = pvIntFila
            Value = pvObjValor
        End Sub
        Public ReadOnly Property Column As C1DataColumn
            Get
                Return prvObjColumna
            End Get
        End Property
        Public ReadOnly Property Col As Integer
            Get
                Return prvIntCol
            End Get
        End Property
        Public ReadOnly Property Row As Integer
            Get
                Return prvIntFila
            End Get
        End Property
    End Class

End Namespace
