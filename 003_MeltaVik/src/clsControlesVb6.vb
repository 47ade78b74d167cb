''' <summary>
''' Shared helpers that set a property, chosen by its name as a string, on a TrueDBGrid style or
''' display column, or read one from a parent object. Each method switches on that name, so a name
''' that is not listed is silently ignored. Values arrive as Object and are converted implicitly to
''' the property's type, while colors arrive as numbers and are translated into Color values first.
''' </summary>
Public Class clsControlesVb6

    ''' <summary>
    ''' For "HeadingStyle" the style is pushed the other way: probjStyle becomes the heading style
    ''' of the fourth argument, through late binding. Nothing happens when that argument is Nothing
    ''' or of another type.
    ''' </summary>
    Public Shared Sub GblTDbGridStyleAsignarPropiedad(ByRef probjStyle As C1.Win.C1TrueDBGrid.Style, ByVal pvstrPropiedad As String, _
                                               ByVal vobjValor As Object, Optional ByVal pvobjObjectStyle As Object = Nothing)
        Select Case pvstrPropiedad
            Case "ForeColor"
                ' FromOle reads the number with red in the low byte, so 255 (&HFF) gives red and
                ' &HFF0000 gives blue.
                probjStyle.ForeColor = ColorTranslator.FromOle(vobjValor)
            Case "HeadingStyle"
                If TypeOf (pvobjObjectStyle) Is C1.Win.C1TrueDBGrid.C1DisplayColumn Then
                    pvobjObjectStyle.HeadingStyle = probjStyle
                End If
                If TypeOf (pvobjObjectStyle) Is UnoEETrueDbGridVb6.clsCollectionColumnVb6.clsColumnVb6 Then
                    pvobjObjectStyle.HeadingStyle = probjStyle
                End If
            Case "BackColor"
                probjStyle.BackColor = ColorTranslator.FromOle(vobjValor)
            Case "BackgroundPicture"
                probjStyle.BackgroundImage = vobjValor
            Case "BackgroundPictureDrawMode"
                probjStyle.BackgroundPictureDrawMode = vobjValor
        End Select
    End Sub

    Public Shared Sub GblTDbGridDisplayColumnAsignarPropiedad(ByRef probjDisplayColumn As C1.Win.C1TrueDBGrid.C1DisplayColumn, ByVal pvstrPropiedad As String, _
                                                 ByVal vobjValor As Object)
        Select Case pvstrPropiedad
            Case "FooterText"
                probjDisplayColumn.DataColumn.FooterText = vobjValor
            Case "WidthVb6"
                ' The value is copied to Width as given, with no unit conversion.
                probjDisplayColumn.Width = vobjValor
            Case "Visible"
                probjDisplayColumn.Visible = vobjValor    'True = True Else False
            Case "Text"
                probjDisplayColumn.DataColumn.Text = vobjValor
            Case "HeadForeColor"
                probjDisplayColumn.HeadingStyle.ForeColor = ColorTranslatorVB6(vobjValor)
            Case "Locked"
                probjDisplayColumn.Locked = vobjValor  'True = True Else False
            Case "AllowFocus"
                probjDisplayColumn.AllowFocus = vobjValor  'True = True Else False
            Case "AllowSizing"
                probjDisplayColumn.AllowSizing = vobjValor
            Case "NumberFormat"
                probjDisplayColumn.DataColumn.NumberFormat = vobjValor
            Case "Alignment"
                probjDisplayColumn.Style.HorizontalAlignment = vobjValor
            Case "BackColor"
                probjDisplayColumn.Style.BackColor = ColorTranslatorVB6(vobjValor)
            Case "Caption"
                probjDisplayColumn.DataColumn.Caption = vobjValor
        End Select
    End Sub

    ''' <summary>
    ''' Returns Nothing unless a parent is given and the name is "Font", in which case the parent's
    ''' Font is read through late binding.
    ''' </summary>
    Public Shared Function GblAmbientAsignarPropiedad(ByRef probjParent As Object, _
                                                ByVal pvstrPropiedad As String) As Object
        If probjParent Is Nothing Then
        Else
            Select Case pvstrPropiedad
                Case "Font"
                    GblAmbientAsignarPropiedad = probjParent.Font
            End Select
        End If
    End Function

End Class
