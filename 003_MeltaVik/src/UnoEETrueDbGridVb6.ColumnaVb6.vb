' Compiled only when TARGET is neither "UnoAD" nor "tabcarga". It defines a column wrapper for the
' grid that offers VB6-style column properties on top of the C1 TrueDBGrid column model. Most
' layout and style members read from the grid's focused split and write to every split, so a
' change stays in step across all splits while a read reflects only the split that has focus. Each
' of these members finds its display column in one of two ways: by index through deducirDataColumn
' when prvBlnSetColumn is set, or by passing the wrapper itself when it is not. Data members such
' as Text, Value, Caption and NumberFormat go to the grid-level column at index prvIntColumn
' instead, and sizes and colors are converted between pixels and twips and between System.Drawing
' colors and OLE color numbers.
#If TARGET <> "UnoAD" And TARGET <> "tabcarga" Then
Imports UnoEEDatos
Imports UnoEEGeneral
Partial Public Class UnoEETrueDbGridVb6
    Inherits RenvoZaTrueDBGrid
    Implements IControlVb6
    Partial Public Class clsCollectionColumnVb6
        ''' <summary>
        ''' Clase clones columnas del grid Vb6. 
        ''' </summary>
        Partial Public Class clsColumnVb6
            Inherits C1.Win.C1TrueDBGrid.C1DataColumn
            ''' <summary>
            ''' Chooses how every split-aware member finds its display column: True means look it up
            ''' from the index in prvIntColumn through deducirDataColumn, and False means pass this
            ''' wrapper object itself to DisplayColumns.
            ''' </summary>
            Dim prvBlnSetColumn As Boolean
            ''' <summary>
            ''' Index of the column in the grid's Columns collection. The data members use it
            ''' directly, and the split members pass it to deducirDataColumn when prvBlnSetColumn is
            ''' True.
            ''' </summary>
            Dim prvIntColumn As Integer

            ''' <summary>
            ''' Shadows hides the base C1DataColumn member, so only calls made through a
            ''' clsColumnVb6 reference reach this split-aware version, while a C1DataColumn
            ''' reference reaches the base member. The getter reports only the focused split.
            ''' </summary>
            Public Shadows Property Visible As Boolean
                Get
                    Dim lblnEsVisible As Boolean
                    If prvBlnSetColumn Then
                        lblnEsVisible = _parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Visible
                    Else
                        lblnEsVisible = _parent.FocusedSplit.DisplayColumns(Me).Visible
                    End If
                    ' Assigning to the property name inside the getter sets the value it returns.
                    ' The other getters below use the same form.
                    Visible = lblnEsVisible
                End Get
                Set(value As Boolean)
                    Dim lobjSplit As C1.Win.C1TrueDBGrid.Split
                    ' The setter walks every split, so the column is shown or hidden the same way
                    ' in all of them.
                    For Each lobjSplit In _parent.Splits
                        If prvBlnSetColumn Then
                            lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Visible = value
                        Else
#Disable Warning IDE0001 ' Simplificar nombres
                            lobjSplit.DisplayColumns(Me).Visible = value
#Enable Warning IDE0001 ' Simplificar nombres
                        End If
                    Next
                End Set
            End Property

            ''' <summary>
            ''' Every member here reads and writes the backing field _parent of this auto-property.
            ''' It must be assigned before any other member is used, because each of them
            ''' dereferences it.
            ''' </summary>
            Public Property parent As UnoEETrueDbGridVb6

            ''' <summary>
            ''' Width in twips. The getter converts the focused split's pixel width with
            ''' PixelsToTwipsXVb6, and the setter converts the twip value back to pixels separately
            ''' for each split.
            ''' </summary>
            Public Property WidthVb6() As Single
                Get
                    Dim lsngColumnWidth As Single
                    If prvBlnSetColumn Then
                        lsngColumnWidth = PixelsToTwipsXVb6(_parent, _parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Width)
                    Else
#Disable Warning IDE0001 ' Simplificar nombres
                        lsngColumnWidth = PixelsToTwipsXVb6(_parent, _parent.FocusedSplit.DisplayColumns(Me).Width)
#Enable Warning IDE0001 ' Simplificar nombres
                    End If
                    WidthVb6 = lsngColumnWidth
                End Get
                Set(Value As Single)
                    Dim lobjSplit As C1.Win.C1TrueDBGrid.Split
                    For Each lobjSplit In _parent.Splits
                        If prvBlnSetColumn Then
                            ' CInt rounds the twip value to the nearest integer, with ties going
                            ' to even, so 1500.5 becomes 1500. The split's current pixel width is
                            ' passed to TwipsToPixelsXVb6 together with the width property kind.
                            lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Width = TwipsToPixelsXVb6(Me._parent, CInt(Value), _
                                     pubEnumPropiedadControl.pubEnumPropiedadControlWidth, _
                                     lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Width)
                        Else
#Disable Warning IDE0001 ' Simplificar nombres
                            lobjSplit.DisplayColumns(Me).Width = TwipsToPixelsXVb6(Me._parent, CInt(Value), _
                                    pubEnumPropiedadControl.pubEnumPropiedadControlWidth, _
                                    lobjSplit.DisplayColumns(Me).Width)
#Enable Warning IDE0001 ' Simplificar nombres
                        End If
                    Next
                End Set
            End Property

            ''' <summary>
            ''' Maps VB6 alignment constants onto AlignHorzEnum: left justify to Near, right justify
            ''' to Far, center to Center and dbgGeneral to General.
            ''' </summary>
            Public WriteOnly Property Alignment As AlignmentConstants
                Set(Value As AlignmentConstants)
                    Dim laggn As C1.Win.C1TrueDBGrid.AlignHorzEnum
                    Select Case Value
                        Case ModGenerales.AlignmentConstants.vbLeftJustify
                            laggn = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near
                        Case ModGenerales.AlignmentConstants.vbRightJustify
                            laggn = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                        Case ModGenerales.AlignmentConstants.vbCenter
                            laggn = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        Case ModGenerales.AlignmentConstants.dbgGeneral
                            laggn = C1.Win.C1TrueDBGrid.AlignHorzEnum.General
                    End Select

                    Dim lobjSplit As C1.Win.C1TrueDBGrid.Split
                    For Each lobjSplit In _parent.Splits
                        If prvBlnSetColumn Then
                            lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Style.HorizontalAlignment = laggn
                        Else
#Disable Warning IDE0001 ' Simplificar nombres
                            lobjSplit.DisplayColumns(Me).Style.HorizontalAlignment = laggn
#Enable Warning IDE0001 ' Simplificar nombres
                        End If
                    Next
                End Set
            End Property

            ''' <summary>
            ''' The getter reads Locked from the focused split's display column. The setter writes
            ''' both Locked and Style.Locked in every split.
            ''' </summary>
            Public Shadows Property Locked As Boolean
                Get
                    Dim lblnLocked As Boolean
                    If prvBlnSetColumn Then
                        lblnLocked = _parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Locked
                    Else
#Disable Warning IDE0001 ' Simplificar nombres
                        lblnLocked = _parent.FocusedSplit.DisplayColumns(Me).Locked
#Enable Warning IDE0001 ' Simplificar nombres
                    End If
                    Locked = lblnLocked
                End Get
                Set(value As Boolean)
                    Dim lobjSplit As C1.Win.C1TrueDBGrid.Split
                    For Each lobjSplit In _parent.Splits
                        If prvBlnSetColumn Then
                            ' In the index branch, the grid's prvBlnDesdeBeforeDelete flag is
                            ' raised before the change and lowered only after
                            ' GenerarEventoRowColChange has returned. Grid code that checks the
                            ' flag can therefore tell that this update is in progress.
                            _parent.prvBlnDesdeBeforeDelete = True
                            lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Style.Locked = value
                            lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Locked = value
                            'Verificar si la columna seleccionada es esta columna
                            ' y generar evento rowcolchange
                            If _parent.Col = prvIntColumn Then
                                _parent.GenerarEventoRowColChange()
                            End If
                            _parent.prvBlnDesdeBeforeDelete = False
                        Else
#Disable Warning IDE0001 ' Simplificar nombres
                            ' The object branch leaves the flag and the event alone and only sets
                            ' the two lock values.
                            lobjSplit.DisplayColumns(Me).Locked = value
                            lobjSplit.DisplayColumns(Me).Style.Locked = value
#Enable Warning IDE0001 ' Simplificar nombres
                        End If
                    Next
                End Set
            End Property

            ''' <summary>
            ''' Colors travel as OLE color numbers. The getter converts the focused split's
            ''' Style.BackColor with ColorTranslator.ToOle, and the setter converts back through
            ''' ColorTranslatorVB6 for every split.
            ''' </summary>
            Public Shadows Property BackColor As Long
                Get
                    Dim lsngBackColor As Long
                    If prvBlnSetColumn Then
                        lsngBackColor = ColorTranslator.ToOle(_parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Style.BackColor)
                    Else
#Disable Warning IDE0001 ' Simplificar nombres
                        lsngBackColor = ColorTranslator.ToOle(_parent.FocusedSplit.DisplayColumns(Me).Style.BackColor)
#Enable Warning IDE0001 ' Simplificar nombres
                    End If
                    BackColor = lsngBackColor
                End Get
                Set(value As Long)
                    Dim lobjSplit As C1.Win.C1TrueDBGrid.Split
                    For Each lobjSplit In _parent.Splits
                        If prvBlnSetColumn Then
                            lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Style.BackColor = ColorTranslatorVB6(value)
                        Else
#Disable Warning IDE0001 ' Simplificar nombres
                            lobjSplit.DisplayColumns(Me).Style.BackColor = ColorTranslatorVB6(value)
#Enable Warning IDE0001 ' Simplificar nombres
                        End If
                    Next
                End Set
            End Property

            ''' <summary>
            ''' Uses the same conversion as BackColor, applied to the cell text color.
            ''' </summary>
            Public Shadows Property ForeColor As Long
                Get
                    Dim lsngForeColor As Long
                    If prvBlnSetColumn Then
                        lsngForeColor = ColorTranslator.ToOle(_parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Style.ForeColor)
                    Else
#Disable Warning IDE0001 ' Simplificar nombres
                        lsngForeColor = ColorTranslator.ToOle(_parent.FocusedSplit.DisplayColumns(Me).Style.ForeColor)
#Enable Warning IDE0001 ' Simplificar nombres
                    End If
                    ForeColor = lsngForeColor
                End Get
                Set(value As Long)
                    Dim lobjSplit As C1.Win.C1TrueDBGrid.Split
                    For Each lobjSplit In _parent.Splits
                        If prvBlnSetColumn Then
                            lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Style.ForeColor = ColorTranslatorVB6(value)
                        Else
#Disable Warning IDE0001 ' Simplificar nombres
                            lobjSplit.DisplayColumns(Me).Style.ForeColor = ColorTranslatorVB6(value)
#Enable Warning IDE0001 ' Simplificar nombres
                        End If
                    Next
                End Set
            End Property

            ''' <summary>
            ''' Works on the heading style instead of the cell style, with the same OLE color
            ''' conversion in both directions.
            ''' </summary>
            Public Property HeadBackColor As Long
                Get
                    Dim lsngHeadBackColor As Long
                    If prvBlnSetColumn Then
                        lsngHeadBackColor = ColorTranslator.ToOle(_parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).HeadingStyle.BackColor)
                    Else
#Disable Warning IDE0001 ' Simplificar nombres
                        lsngHeadBackColor = ColorTranslator.ToOle(_parent.FocusedSplit.DisplayColumns(Me).HeadingStyle.BackColor)
#Enable Warning IDE0001 ' Simplificar nombres
                    End If
                    HeadBackColor = lsngHeadBackColor
                End Get
                Set(value As Long)
                    Dim lobjSplit As C1.Win.C1TrueDBGrid.Split
                    For Each lobjSplit In _parent.Splits
                        If prvBlnSetColumn Then
                            lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).HeadingStyle.BackColor = ColorTranslatorVB6(value)
                        Else
#Disable Warning IDE0001 ' Simplificar nombres
                            lobjSplit.DisplayColumns(Me).HeadingStyle.BackColor = ColorTranslatorVB6(value)
#Enable Warning IDE0001 ' Simplificar nombres
                        End If
                    Next
                End Set
            End Property

            ''' <summary>
            ''' Write-only: focus permission is set in every split and cannot be read back through
            ''' this wrapper.
            ''' </summary>
            Public WriteOnly Property AllowFocus As Boolean
                Set(value As Boolean)
                    Dim lobjSplit As C1.Win.C1TrueDBGrid.Split
                    For Each lobjSplit In _parent.Splits
                        If prvBlnSetColumn Then
                            lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).AllowFocus = value
                        Else
#Disable Warning IDE0001 ' Simplificar nombres
                            lobjSplit.DisplayColumns(Me).AllowFocus = value
#Enable Warning IDE0001 ' Simplificar nombres
                        End If
                    Next
                End Set
            End Property

            ''' <summary>
            ''' The getter reports the focused split's setting, and the setter applies the new value
            ''' to every split.
            ''' </summary>
            Public Shadows Property AllowSizing As Boolean
                Get
                    Dim lblnAllowSizing As Boolean
                    If prvBlnSetColumn Then
                        lblnAllowSizing = _parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).AllowSizing
                    Else
#Disable Warning IDE0001 ' Simplificar nombres
                        lblnAllowSizing = _parent.FocusedSplit.DisplayColumns(Me).AllowSizing
#Enable Warning IDE0001 ' Simplificar nombres
                    End If
                    AllowSizing = lblnAllowSizing
                End Get
                Set(value As Boolean)
                    Dim lobjSplit As C1.Win.C1TrueDBGrid.Split
                    For Each lobjSplit In _parent.Splits
                        If prvBlnSetColumn Then
                            lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).AllowSizing = value
                        Else
#Disable Warning IDE0001 ' Simplificar nombres
                            lobjSplit.DisplayColumns(Me).AllowSizing = value
#Enable Warning IDE0001 ' Simplificar nombres
                        End If
                    Next
                End Set
            End Property

            ''' <summary>
            ''' The getter returns the focused split's heading style object. The setter accepts a
            ''' style name or a style object: a String is looked up by name in the grid's Styles
            ''' collection before it is handed to asignarStyles, and any other value is passed to
            ''' asignarStyles as it is.
            ''' </summary>
            Public Shadows Property HeadingStyle As Object
                Get
                    If prvBlnSetColumn Then
                        Return _parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).HeadingStyle
                    Else
#Disable Warning IDE0001 ' Simplificar nombres
                        HeadingStyle = _parent.FocusedSplit.DisplayColumns(Me).HeadingStyle
#Enable Warning IDE0001 ' Simplificar nombres
                    End If
                End Get
                Set(value As Object)
                    Dim lobjSplit As C1.Win.C1TrueDBGrid.Split
                    For Each lobjSplit In _parent.Splits
                        ' TypeName checks the runtime type, so a Nothing value reports "Nothing"
                        ' and takes the object branch.
                        If TypeName(value).Equals("String") Then
                            If prvBlnSetColumn Then
                                asignarStyles(lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).HeadingStyle, _parent.Styles.Item(value))
                            Else
#Disable Warning IDE0001 ' Simplificar nombres
                                asignarStyles(lobjSplit.DisplayColumns(Me).HeadingStyle, _parent.Styles.Item(value))
#Enable Warning IDE0001 ' Simplificar nombres
                            End If
                        Else
                            If prvBlnSetColumn Then
                                asignarStyles(lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).HeadingStyle, value)
                            Else
#Disable Warning IDE0001 ' Simplificar nombres
                                asignarStyles(lobjSplit.DisplayColumns(Me).HeadingStyle, value)
#Enable Warning IDE0001 ' Simplificar nombres
                            End If
                        End If
                    Next
                End Set
            End Property

            ''' <summary>
            ''' Follows the same scheme as HeadingStyle, applied to the footer style: the getter
            ''' reads the focused split, and the setter takes either a style name or a style object
            ''' for every split.
            ''' </summary>
            Public Shadows Property FooterStyle As Object
                Get
                    If prvBlnSetColumn Then
                        Return _parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).FooterStyle
                    Else
#Disable Warning IDE0001 ' Simplificar nombres
                        Return _parent.FocusedSplit.DisplayColumns(Me).FooterStyle
#Enable Warning IDE0001 ' Simplificar nombres
                    End If
                End Get
                Set(value As Object)
                    Dim lobjSplit As C1.Win.C1TrueDBGrid.Split
                    For Each lobjSplit In _parent.Splits
                        If TypeName(value).Equals("String") Then
                            If prvBlnSetColumn Then
                                asignarStyles(lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).FooterStyle, _parent.Styles.Item(value))
                            Else
#Disable Warning IDE0001 ' Simplificar nombres
                                asignarStyles(lobjSplit.DisplayColumns(Me).FooterStyle, _parent.Styles.Item(value))
#Enable Warning IDE0001 ' Simplificar nombres
                            End If
                        Else
                            If prvBlnSetColumn Then
                                asignarStyles(lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).FooterStyle, value)
                            Else
#Disable Warning IDE0001 ' Simplificar nombres
                                asignarStyles(lobjSplit.DisplayColumns(Me).FooterStyle, value)
#Enable Warning IDE0001 ' Simplificar nombres
                            End If
                        End If
                    Next
                End Set
            End Property

            ''' <summary>
            ''' Goes through the FooterStyle getter, so the late-bound ForeColor is read from and
            ''' written to only the focused split's footer style. This differs from the style
            ''' members above, which write to every split.
            ''' </summary>
            Public Property FooterStyleForeColor As Long
                Get
                    Return ColorTranslator.ToOle(Me.FooterStyle.Forecolor)
                End Get
                Set(value As Long)
                    Me.FooterStyle.Forecolor = ColorTranslatorVB6(value)
                End Set
            End Property

            ''' <summary>
            ''' DataWidth and the grid-level members below act on the column at prvIntColumn and
            ''' ignore prvBlnSetColumn. Their values therefore do not differ by split.
            ''' </summary>
            Public Shadows Property DataWidth As Integer
                Get
                    Return _parent.Columns(prvIntColumn).DataWidth
                End Get
                Set(ByVal value As Integer)
                    _parent.Columns(prvIntColumn).DataWidth = value
                End Set
            End Property

            Public Shadows Property Text(Optional ByVal pvBlnAccederText As Boolean = False) As Object
                Get
                    ' When the cell holds DBNull, the grid is neither allowing add-new nor
                    ' editing, and the caller did not pass pvBlnAccederText = True, the value is
                    ' read through GblLeerDatoADO from DataSourceExt by the column's DataField.
                    If _parent.Columns(prvIntColumn).Value Is DBNull.Value And Not pvBlnAccederText And Not _parent.AllowAddNew And Not _parent.EditActive Then
                        ' With a blank DataField there is no field to read, so DBNull is returned.
                        If Not clsGenerales.GblEsBlanco(_parent.Columns(prvIntColumn).DataField) Then
                            Return clsGenerales.GblLeerDatoADO(_parent.DataSourceExt, _parent.Columns(prvIntColumn).DataField, Nothing, Nothing)
                        Else
                            Return DBNull.Value
                        End If
                    Else
                        ' Checkbox columns report the text "True" as "-1" and "False" as "0",
                        ' matching VB6's numeric booleans. Any other text passes through
                        ' unchanged.
                        If _parent.Columns(prvIntColumn).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox Then
                            If _parent.Columns(prvIntColumn).Text = "True" Then
                                Return "-1"
                            ElseIf _parent.Columns(prvIntColumn).Text = "False" Then
                                Return "0"
                            Else
#Disable Warning BC42016 ' Conversión de "Object" a "String".
                                Return _parent.Columns(prvIntColumn).Text
#Enable Warning BC42016 ' Conversión de "Object" a "String".
                            End If
                        Else
#Disable Warning BC42016 ' Conversión de "Object" a "String".
                            Return _parent.Columns(prvIntColumn).Text
#Enable Warning BC42016 ' Conversión de "Object" a "String".
                        End If
                    End If
                End Get
                Set(ByVal value As Object)
                    ' ReasignarMaxLengthDataField runs before the assignment for both DBNull and
                    ' ordinary values. DBNull is stored through Value because it has no text form,
                    ' and everything else is written as Text.
                    ReasignarMaxLengthDataField(value)
                    If value Is DBNull.Value Then
                        _parent.Columns(prvIntColumn).Value = value
                    Else
                        _parent.Columns(prvIntColumn).Text = value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Left edge of the column in twips, measured in the focused split. The sum starts with
            ''' the record selector width when selectors are shown, then adds the widths of the
            ''' visible display columns with an index below prvIntColumn.
            ''' </summary>
            Public Shadows ReadOnly Property Leftvb6() As Single
                Get
                    Dim lsngSumaPixels As Single
                    ' Example: with 20 px selectors, column 0 visible at 80 px, column 1 hidden
                    ' and prvIntColumn = 2, the sum is 100 px, which PixelsToTwipsXVb6 then
                    ' converts to twips.
                    If _parent.RecordSelectors Then lsngSumaPixels = _parent.RecordSelectorWidth
                    Dim lintContColumn As Integer
                    ' The loop leaves at the Exit For when it reaches prvIntColumn, so the column
                    ' itself and those after it are never added. This position uses the raw
                    ' display index, not deducirDataColumn.
                    For lintContColumn = 0 To _parent.FocusedSplit.DisplayColumns.Count
                        If lintContColumn = prvIntColumn Then
                            Exit For
                        End If
                        If _parent.FocusedSplit.DisplayColumns(lintContColumn).Visible Then
                            lsngSumaPixels += _parent.FocusedSplit.DisplayColumns(lintContColumn).Width
                        End If
                    Next
                    Return PixelsToTwipsXVb6(_parent, lsngSumaPixels)
                End Get
            End Property

            Public Shadows Property Value As Object
                Get
                    ' While the current row is the add-new row, DeducirValorColumnaTrueDBGrid
                    ' derives the value from the column instead of the cell's stored value being
                    ' returned.
                    If _parent.AddNewMode = C1.Win.C1TrueDBGrid.AddNewModeEnum.AddNewCurrent Then
                        Return DeducirValorColumnaTrueDBGrid(_parent.Columns(prvIntColumn))
                    Else
                        ' For a checkbox column while the grid's prvBlnBeforeColEdit flag is set,
                        ' the value comes from the bound record's field named by DataField, not
                        ' from the grid column. `And` evaluates both operands.
                        If _parent.Columns(prvIntColumn).ValueItems.Presentation = C1.Win.C1TrueDBGrid.PresentationEnum.CheckBox And _parent.prvBlnBeforeColEdit Then
                            If TypeName(_parent.DataSource.Fields(_parent.Columns(prvIntColumn).DataField).Value).Equals("DBNull") Then
                                ' A DBNull field is not returned as is: GblLeerDatoADO is called
                                ' for it with 0 as the third argument.
                                Return clsGenerales.GblLeerDatoADO(_parent.DataSource, _parent.DataSource.Fields(_parent.Columns(prvIntColumn).DataField), 0)
                            Else
#Disable Warning IDE0001 ' Simplificar nombres
                                Return _parent.DataSource.Fields(_parent.Columns(prvIntColumn).DataField).Value
#Enable Warning IDE0001 ' Simplificar nombres
                            End If
                        Else
                            ' Outside those cases, a DBNull cell is also passed to
                            ' DeducirValorColumnaTrueDBGrid, and any other value is returned as
                            ' the column holds it.
                            If TypeName(_parent.Columns(prvIntColumn).Value).Equals("DBNull") Then
                                Return DeducirValorColumnaTrueDBGrid(_parent.Columns(prvIntColumn))
                            Else
                                Return _parent.Columns(prvIntColumn).Value
                            End If
                        End If

                    End If
                End Get
                Set(ByVal value As Object)
                    ' ReasignarMaxLengthDataField runs first in every case, just as in the Text
                    ' setter.
                    ReasignarMaxLengthDataField(value)
                    ' When the grid's prvBlnDesdeArray flag is set, only numeric values are
                    ' stored, and they are converted with CInt. For example, "12.5" becomes 12 by
                    ' banker's rounding, while a value such as "abc" leaves the cell unchanged.
                    If _parent.prvBlnDesdeArray Then
                        If IsNumeric(value) Then
#Disable Warning BC42016 ' Conversión de "Object" a "Integer".
                            _parent.Columns(prvIntColumn).Value = CInt(value)
#Enable Warning BC42016 ' Conversión de "Object" a "Integer".
                        End If
                    Else
                        _parent.Columns(prvIntColumn).Value = value
                    End If

                End Set
            End Property

            Public Shadows Property NumberFormat() As String
                Get
                    Return _parent.Columns(prvIntColumn).NumberFormat
                End Get

                Set(value As String)
                    _parent.Columns(prvIntColumn).NumberFormat = value
                End Set
            End Property

            Public ReadOnly Property NumberFormatFooter() As String
                Get
                    ' Uses the parent's default indexed member for this column index when it holds
                    ' a non-empty string. If it is Nothing or empty, the column's own NumberFormat
                    ' is used instead.
                    If String.IsNullOrEmpty(_parent(prvIntColumn)) Then
                        Return _parent.Columns(prvIntColumn).NumberFormat
                    Else
                        Return _parent(prvIntColumn)
                    End If
                End Get
            End Property

            Public Shadows Property FooterText() As String
                Get
                    Return _parent.Columns(prvIntColumn).FooterText
                End Get
                Set(value As String)
                    ' String.Equals compares the texts first, so FooterText is written only when
                    ' it changes. Setting the same text again, or Nothing over Nothing, leaves the
                    ' column untouched.
                    If Not String.Equals(_parent.Columns(prvIntColumn).FooterText, value) Then _parent.Columns(prvIntColumn).FooterText = value
                End Set
            End Property


            Public Shadows Property Caption() As String
                Get
                    Return _parent.Columns(prvIntColumn).Caption
                End Get
                Set(value As String)
                    _parent.Columns(prvIntColumn).Caption = value
                End Set
            End Property

            Public Shadows ReadOnly Property Name() As String
                Get
                    ' Always resolved through deducirDataColumn in the focused split, whatever the
                    ' value of prvBlnSetColumn.
                    Return _parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).Name
                End Get
            End Property

            ''' <summary>
            ''' The getter reads the focused split, and the setter applies FetchStyle to every
            ''' split, following the same lookup rule as the other split members.
            ''' </summary>
            Public Shadows Property FetchStyle As Boolean
                Get
                    If prvBlnSetColumn Then
                        Return _parent.FocusedSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).FetchStyle
                    Else
#Disable Warning IDE0001 ' Simplificar nombres
                        Return _parent.FocusedSplit.DisplayColumns(Me).FetchStyle
#Enable Warning IDE0001 ' Simplificar nombres
                    End If
                End Get
                Set(value As Boolean)
                    Dim lobjSplit As C1.Win.C1TrueDBGrid.Split
                    For Each lobjSplit In _parent.Splits
                        If prvBlnSetColumn Then
                            lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).FetchStyle = value
                        Else
#Disable Warning IDE0001 ' Simplificar nombres
                            lobjSplit.DisplayColumns(Me).FetchStyle = value
#Enable Warning IDE0001 ' Simplificar nombres
                        End If
                    Next
                End Set
            End Property

            ''' <summary>
            ''' Returns the grid column's own ValueItems object, so changes made through it act on
            ''' the grid column directly.
            ''' </summary>
            Public ReadOnly Property ValueItems As C1.Win.C1TrueDBGrid.ValueItems
                Get
                    Return _parent.Columns(prvIntColumn).ValueItems
                End Get
            End Property

            Public ReadOnly Property ColIndex As Short
                Get
                    ' IndexOf on the column fetched by that same index gives its position in
                    ' Columns. The Integer result is narrowed implicitly to Short.
                    Return _parent.Columns.IndexOf(_parent.Columns.Item(prvIntColumn))
                End Get
            End Property

            ''' <summary>
            ''' Auto-sizes the column in each split, always locating it through deducirDataColumn
            ''' regardless of prvBlnSetColumn.
            ''' </summary>
            Public Sub AutoSize()
                Dim lobjSplit As C1.Win.C1TrueDBGrid.Split
                For Each lobjSplit In _parent.Splits
                    lobjSplit.DisplayColumns(deducirDataColumn(prvIntColumn)).AutoSize()
                Next
            End Sub
        End Class
    End Class
End Class
#End If
