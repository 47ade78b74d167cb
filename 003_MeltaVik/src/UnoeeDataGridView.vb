' A grid that binds to a clsRecordset through its pubOjbDtView and keeps the recordset's
' AbsolutePosition in step with the grid's current row. Setting DataSourceExt binds the view and,
' when it can, fetches that view's CurrencyManager. Because prvObjCurr is WithEvents, its
' CurrentChanged event then drives the position sync. The overload taking a Boolean binds without
' fetching a manager.
Option Explicit On
Option Strict On
Imports UnoEEDatos

Public Class UnoeeDataGridView
    ''' <summary>
    ''' Reassigning this field, here or through PubObjCurr, moves the CurrentChanged handler to the
    ''' new manager.
    ''' </summary>
    Dim WithEvents prvObjCurr As CurrencyManager
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        '<-- pinta el control
        MyBase.OnPaint(e)
    End Sub
    Dim prvDataSourceExt As clsRecordset
    Public Property PubObjCurr() As CurrencyManager
        Get
            Return prvObjCurr
        End Get
        Set(ByVal Value As CurrencyManager)
            prvObjCurr = Value
        End Set
    End Property
    'Definicion de la propiedad HelpContextId
    Dim prvHelpContextId As Integer
    Public Property HelpContextId() As Integer
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal Value As Integer)
            prvHelpContextId = Value
        End Set
    End Property

    'Definicion de la propiedad propiedad Estilo
    Dim prvEnumEstilo As clsGeneral.pubEnumEstilo
    Public Property Estilo() As clsGeneral.pubEnumEstilo
        Get
            Return prvEnumEstilo
        End Get
        Set(ByVal Value As clsGeneral.pubEnumEstilo)
            prvEnumEstilo = Value
            EstiloControl(Me, Value)
        End Set
    End Property

    Public Property DataSourceExt() As clsRecordset
        Get
            Return prvDataSourceExt
        End Get
        Set(ByVal value As clsRecordset)
            ' Clears the current cell before rebinding; a null value stops after this and keeps
            ' the previous source.
            CurrentCell = Nothing
            If Not value Is Nothing Then
                prvDataSourceExt = value
                DataSource = prvDataSourceExt.pubOjbDtView
                If prvDataSourceExt.pubOjbDtView.Table IsNot Nothing Then
                    If Not BindingContext Is Nothing Then
                        ' Reached only when the view has a table and a BindingContext exists;
                        ' otherwise prvObjCurr keeps its previous manager, if any.
                        prvObjCurr = CType(BindingContext(prvDataSourceExt.pubOjbDtView), CurrencyManager)
                        prvObjCurr.Refresh()
                    End If
                End If
            End If
        End Set
    End Property
    Public Property DataSourceExt(ByVal pvBlnGenerarCurrency As Boolean) As clsRecordset
        Get
            Return prvDataSourceExt
        End Get
        Set(ByVal value As clsRecordset)
            ' The Boolean argument is never read, and prvObjCurr is left as it was.
            CurrentCell = Nothing
            If Not value Is Nothing Then
                prvDataSourceExt = value
                DataSource = prvDataSourceExt.pubOjbDtView
            End If
        End Set
    End Property
    Private Sub prvObjCurr_CurrentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles prvObjCurr.CurrentChanged
        Try
            If prvDataSourceExt IsNot Nothing Then
                ' Position is zero-based and AbsolutePosition is set one-based, so grid row 0
                ' becomes 1; any exception here is swallowed.
                prvDataSourceExt.AbsolutePosition = prvObjCurr.Position + 1
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
