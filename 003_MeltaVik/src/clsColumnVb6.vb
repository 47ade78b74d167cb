' Adds grid-level settings and cell lookup to a nested column class of a grid wrapper, and
' declares the delegate types for the grid's events. Each property resolves its display column the
' same way: when prvBlnSetColumn is set, it uses the parent grid's data column at index
' prvIntColumn; otherwise it uses this column object itself. Getters read only the parent's
' focused split, while setters write the value into every split in parent.Splits, so all splits
' stay alike. CellValue turns a one-based row number into a position in the client view through
' TraerBookmark, then reads the cell from the parent's column at prvIntColumn.
Option Explicit On

Imports C1.Win.C1TrueDBGrid
Imports UnoEEGeneral
Imports UnoEEDatos

Partial Public Class UnoEETrueDbGridVb6
    Inherits RenvoZaTrueDBGrid
    Implements MeltaVik.IControlVb6

    Partial Public Class clsCollectionColumnVb6

        Partial Public Class clsColumnVb6
            Inherits C1.Win.C1TrueDBGrid.C1DataColumn

            ''' <summary>
            ''' Returns the focused split's setting only; if splits were changed one by one
            ''' elsewhere, other splits may differ from what this reports.
            ''' </summary>
            Public Property ButtonHeader As Boolean
                Get
                    If prvBlnSetColumn Then
                        ButtonHeader = parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).ButtonHeader
                    Else
                        ButtonHeader = parent.FocusedSplit.DisplayColumns(Me).ButtonHeader
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    Dim X As Split

                    ' The loop writes every split so that any split that later gets focus reports
                    ' the same value the getter returns.
                    For Each X In parent.Splits
                        If prvBlnSetColumn Then
                            X.DisplayColumns(deducirDataColumn(prvIntColumn)).ButtonHeader = Value
                        Else
                            X.DisplayColumns(Me).ButtonHeader = Value
                        End If
                    Next
                End Set
            End Property

            ''' <summary>
            ''' Same lookup and write pattern as ButtonHeader, except that the setter discards any
            ''' exception, so a failure partway through leaves earlier splits changed and later ones
            ''' unchanged, with no error shown to the caller.
            ''' </summary>
            Public Property FooterDivider As Boolean
                Get
                    If prvBlnSetColumn Then
                        FooterDivider = parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).FooterDivider
                    Else
                        FooterDivider = parent.FocusedSplit.DisplayColumns(Me).FooterDivider
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    Dim X As Split

                    Try
                        For Each X In parent.Splits
                            If prvBlnSetColumn Then
                                X.DisplayColumns(deducirDataColumn(prvIntColumn)).FooterDivider = Value
                            Else
                                X.DisplayColumns(Me).FooterDivider = Value
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                End Set
            End Property

            ''' <summary>
            ''' The setter only ever writes Free or None, but the getter converts whatever mode is
            ''' stored with CBool, so a merge mode set through other code also reads back through
            ''' that conversion.
            ''' </summary>
            Public Property Merge As Boolean
                Get
                    If prvBlnSetColumn Then
                        Merge = CBool(parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Merge)
                    Else
                        Merge = CBool(parent.FocusedSplit.DisplayColumns(Me).Merge)
                    End If
                End Get
                Set(ByVal Value As Boolean)
                    Dim X As Split

                    For Each X In parent.Splits
                        If prvBlnSetColumn Then
                            X.DisplayColumns(deducirDataColumn(prvIntColumn)).Merge = If(Value, ColumnMergeEnum.Free, ColumnMergeEnum.None)
                        Else
                            X.DisplayColumns(Me).Merge = If(Value, ColumnMergeEnum.Free, ColumnMergeEnum.None)
                        End If
                    Next
                End Set
            End Property

            ''' <summary>
            ''' The row argument is one-based. For example, row 3 becomes index 2 for TraerBookmark.
            ''' That index then maps to a position in the client view, which selects the cell. This
            ''' always uses the column at prvIntColumn, whatever the value of prvBlnSetColumn.
            ''' </summary>
            Public Function CellValue(row As Integer) As Object
                Dim intFila As Integer
                ' TraerBookmark returns Object, and the result is converted to Integer here, so
                ' the lookup must yield a number.
                intFila = TraerBookmark(row - 1)
                Return parent.Columns(prvIntColumn).CellValue(intFila)
            End Function

            ''' <summary>
            ''' When the grid is array-backed and holds data, the zero-based index is returned as it
            ''' is. Otherwise it takes the table row at that index in storage order and scans the
            ''' client view positions from 0 to Count - 1. It returns the first position whose row
            ''' equals that table row. DataRowComparer.Default compares column values, so two rows
            ''' with identical values both map to the first match. An index outside the table throws
            ''' from Rows, and a row absent from the view makes First throw.
            ''' </summary>
            Private Function TraerBookmark(pvRow As Integer) As Object
                Dim dr As DataRow
                Dim comparer As System.Collections.Generic.IEqualityComparer(Of DataRow)
                comparer = DataRowComparer.Default

                ' Array mode without data falls through to the table lookup below rather than
                ' returning the index.
                If parent.prvBlnDesdeArray Then

                    If parent.prvBlnTieneDatosArray Then

                        Return pvRow

                    End If

                End If

                dr = CType(parent.DataSource.pubObjDtTabla.Rows(pvRow), System.Data.DataRow)
                Return (From c In Enumerable.Range(0, parent.DataSource.LeerVistaCliente.Count)
                        Where comparer.Equals(parent.DataSource.LeerVistaCliente(c).Row, dr)).First
            End Function

            ''' <summary>
            ''' Translates between the grid's horizontal alignment and the four alignment constants
            ''' used by callers.
            ''' </summary>
            Property FooterAlignment As ModGenerales.AlignmentConstants
                Get
                    Dim varAlineacion As AlignHorzEnum

                    If prvBlnSetColumn Then
                        varAlineacion = parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).FooterStyle.HorizontalAlignment
                    Else
                        varAlineacion = parent.FocusedSplit.DisplayColumns(Me).FooterStyle.HorizontalAlignment
                    End If

                    ' An alignment other than the four handled here leaves the return value at the
                    ' enum's default.
                    Select Case varAlineacion
                        Case C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                            FooterAlignment = ModGenerales.AlignmentConstants.vbLeftJustify
                        Case C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                            FooterAlignment = ModGenerales.AlignmentConstants.vbRightJustify
                        Case C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                            FooterAlignment = ModGenerales.AlignmentConstants.vbCenter
                        Case C1.Win.C1TrueDBGrid.AlignHorzEnum.General
                            FooterAlignment = ModGenerales.AlignmentConstants.dbgGeneral
                    End Select
                End Get
                Set(ByVal Value As ModGenerales.AlignmentConstants)
                    Dim varAlineacion As AlignHorzEnum
                    ' A value not matched below leaves varAlineacion at AlignHorzEnum's default,
                    ' and that default is still written to every split.
                    Select Case Value
                        Case ModGenerales.AlignmentConstants.vbLeftJustify
                            varAlineacion = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                        Case ModGenerales.AlignmentConstants.vbRightJustify
                            varAlineacion = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                        Case ModGenerales.AlignmentConstants.vbCenter
                            varAlineacion = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        Case ModGenerales.AlignmentConstants.dbgGeneral
                            varAlineacion = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
                    End Select

                    Dim X As Split

                    For Each X In parent.Splits
                        If prvBlnSetColumn Then
                            X.DisplayColumns(deducirDataColumn(prvIntColumn)).FooterStyle.HorizontalAlignment = varAlineacion
                        Else
                            X.DisplayColumns(Me).FooterStyle.HorizontalAlignment = varAlineacion
                        End If

                    Next
                End Set
            End Property

            ''' <summary>
            ''' Reads and writes the data column at prvIntColumn directly, ignoring prvBlnSetColumn,
            ''' unlike the display properties above.
            ''' </summary>
            Public Property DataField() As String
                Get
                    DataField = parent.Columns(prvIntColumn).DataField
                End Get
                Set(ByVal Value As String)
                    parent.Columns(prvIntColumn).DataField = Value
                End Set
            End Property

            ''' <summary>
            ''' Turns a column index into the grid's data column, which then serves as the key into
            ''' each split's DisplayColumns.
            ''' </summary>
            Private Function deducirDataColumn(pvIntColumn As Integer) As C1.Win.C1TrueDBGrid.C1DataColumn
                Return parent.Columns(pvIntColumn)
            End Function

            ''' <summary>
            ''' Passes value to the field in the parent's recordset whose name is this column's
            ''' DataField. It does nothing when DataField is blank or no recordset is available.
            ''' </summary>
            Private Sub ReasignarMaxLengthDataField(value As Object)

                Dim rsCliente As UnoEEDatos.clsRecordset
                Dim vrStrDataField As String = ""

                Try
                    vrStrDataField = parent.Columns(prvIntColumn).DataField
                    If Not clsGenerales.GblEsBlanco(vrStrDataField) Then
                        rsCliente = parent.LeerDataSourceRecordset
                        If Not rsCliente Is Nothing Then
                            rsCliente.Fields(vrStrDataField, False).ReasignarMaxLength(value)
                        End If
                        rsCliente = Nothing
                    End If

                Catch ex As Exception
                    'no hace nada si intenta reasignar algo que no existe en el recordset
                End Try

            End Sub

        End Class
    End Class

    ''' <summary>
    ''' Delegate types for the grid's events. Parameters declared ByRef let a handler write back to
    ''' the code that raises the event, such as Cancel, OldValue, KeyCode, KeyAscii or Response.
    ''' </summary>
    Public Delegate Sub AfterColEdit_Vb6EventHandler(ColIndex As Integer)
    Public Delegate Sub AfterColUpdate_Vb6EventHandler(ColIndex As Integer)
    Public Delegate Sub AfterDelete_Vb6EventHandler()
    Public Delegate Sub AfterInsert_Vb6EventHandler()
    Public Delegate Sub AfterUpdate_Vb6EventHandler()
    ''' <summary>
    ''' KeyAscii is passed by value here, so changing it in a handler does not reach the caller,
    ''' unlike in KeyPress_Vb6EventHandler.
    ''' </summary>
    Public Delegate Sub BeforeColEdit_Vb6EventHandler(ColIndex As Integer, KeyAscii As Integer, ByRef Cancel As Integer)
    Public Delegate Sub BeforeColUpdate_Vb6EventHandler(ColIndex As Integer, ByRef OldValue As Object, ByRef Cancel As Integer)
    Public Delegate Sub BeforeDelete_Vb6EventHandler(ByRef Cancel As Integer)
    Public Delegate Sub BeforeInsert_Vb6EventHandler(ByRef Cancel As Integer)
    Public Delegate Sub BeforeRowColChange_Vb6EventHandler(ByRef Cancel As Integer)
    Public Delegate Sub BeforeUpdate_Vb6EventHandler(ByRef Cancel As Integer)
    Public Delegate Sub ButtonClick_Vb6EventHandler(ColIndex As Integer)
    Public Delegate Sub Change_Vb6EventHandler()
    Public Delegate Sub Click_Vb6EventHandler()
    Public Delegate Sub ColEdit_Vb6EventHandler(ColIndex As Integer)
    Public Delegate Sub ColResize_Vb6EventHandler(ColIndex As Integer, ByRef Cancel As Integer)
    Public Delegate Sub ComboSelect_Vb6EventHandler(ColIndex As Integer)
    Public Delegate Sub DataSourceChanged_Vb6EventHandler()
    Public Delegate Sub DblClick_Vb6EventHandler()
    ''' <summary>
    ''' SplitIndex and ColIndex are Short here, while the other delegates use Integer for column and
    ''' split indexes.
    ''' </summary>
    Public Delegate Sub DragCell_Vb6EventHandler(SplitIndex As Short, ByRef RowBookmark As Object, ColIndex As Short)
    Public Delegate Sub DragDrop_Vb6EventHandler(ByRef Source As Object, ByRef X As Integer, ByRef Y As Integer)
    Public Delegate Sub DragOver_Vb6EventHandler(ByRef Source As Object, ByRef X As Integer, ByRef Y As Integer, ByRef State As Integer)
    Public Delegate Sub Error_Vb6EventHandler(DataError As Integer, ByRef Response As Integer)
    ''' <summary>
    ''' Condition, Split and Col are passed by value and Bookmark by reference, so the handler
    ''' receives the row as a bookmark rather than as a row number.
    ''' </summary>
    Public Delegate Sub FetchCellStyle_Vb6EventHandler(Condition As Integer, Split As Integer, ByRef Bookmark As Object, Col As Integer, CellStyle As C1.Win.C1TrueDBGrid.Style)
    Public Delegate Sub FetchRowStyle_Vb6EventHandler(Split As Integer, ByRef Bookmark As Object, RowStyle As C1.Win.C1TrueDBGrid.Style)
    Public Delegate Sub FilterChange_Vb6EventHandler()
    Public Delegate Sub FormatText_Vb6EventHandler(ColIndex As Integer, ByRef Value As Object, ByRef Bookmark As Object)
    Public Delegate Sub GotFocus_Vb6EventHandler()
    Public Delegate Sub HeadClick_Vb6EventHandler(ColIndex As Integer)
    Public Delegate Sub KeyDown_Vb6EventHandler(ByRef KeyCode As Integer, ByRef Shift As Integer)
    Public Delegate Sub KeyPress_Vb6EventHandler(ByRef KeyAscii As Integer)
    Public Delegate Sub KeyUp_Vb6EventHandler(ByRef KeyCode As Integer, ByRef Shift As Integer)
    Public Delegate Sub LeftColChange_Vb6EventHandler(SplitIndex As Integer)
    Public Delegate Sub LostFocus_Vb6EventHandler()
    Public Delegate Sub MouseDown_Vb6EventHandler(ByRef Button As Integer, ByRef Shift As Integer, ByRef X As Single, ByRef Y As Single)
    Public Delegate Sub MouseMove_Vb6EventHandler(ByRef Button As Integer, ByRef Shift As Integer, ByRef X As Single, ByRef Y As Single)
    Public Delegate Sub MouseUp_Vb6EventHandler(ByRef Button As Integer, ByRef Shift As Integer, ByRef X As Single, ByRef Y As Single)
    Public Delegate Sub OnAddNew_Vb6EventHandler()
    Public Delegate Sub PostEvent_Vb6EventHandler(MsgId As Integer)
    Public Delegate Sub RowColChange_Vb6EventHandler(ByRef LastRow As Object, LastCol As Integer)
    Public Delegate Sub Scroll_Vb6EventHandler(ByRef Cancel As Integer)
    Public Delegate Sub SelChange_Vb6EventHandler(ByRef Cancel As Integer)
    Public Delegate Sub UnboundColumnFetch_Vb6EventHandler(ByRef Bookmark As Object, Col As Integer, ByRef Value As Object)
    ''' <summary>
    ''' Cancel is Boolean here, while the other delegates that can cancel use an Integer Cancel.
    ''' </summary>
    Public Delegate Sub Validate_Vb6EventHandler(ByRef Cancel As Boolean)

End Class
