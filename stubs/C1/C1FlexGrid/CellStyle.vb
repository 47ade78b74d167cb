' Stand-in for C1.Win.C1FlexGrid.CellStyle, its border and the grid's style collection (third-party grid,
' not available here): a style holds only the values set on it and takes the rest from the style under it
' (Normal, which takes its defaults from the grid control), so a change to Normal reaches every cell.
Imports System.ComponentModel

Namespace C1.Win.C1FlexGrid

    ''' <summary>
    ''' The real CellStyle also has members such as Margins, DataType, ComboList, TextEffect,
    ''' BuildString and ParseString, which this stub lacks, so code that needs them cannot run
    ''' against it.
    ''' </summary>
    Public Class CellStyle
        Friend ReadOnly prvDicValores As New Dictionary(Of String, Object)
        Friend prvObjBase As CellStyle
        Friend prvObjGrid As C1FlexGridBase
        Private ReadOnly prvStrNombre As String
        Private prvObjBorde As CellBorder

        Friend Sub New(name As String, grid As C1FlexGridBase, baseStyle As CellStyle)
            prvStrNombre = name : prvObjGrid = grid : prvObjBase = baseStyle
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return prvStrNombre
            End Get
        End Property

        Friend Function Valor(key As String) As Object
            If prvDicValores.ContainsKey(key) Then Return prvDicValores(key)
            If prvObjBase IsNot Nothing Then Return prvObjBase.Valor(key)
            If prvObjGrid Is Nothing Then Return Nothing
            Select Case key
                Case "BackColor" : Return prvObjGrid.BackColor
                Case "ForeColor" : Return prvObjGrid.ForeColor
                Case "Font" : Return prvObjGrid.Font
                Case "BorderColor" : Return SystemColors.ControlDark
                Case "BorderWidth" : Return 1
                Case "BorderStyle" : Return BorderStyleEnum.Flat
                Case "BorderDirection" : Return BorderDirEnum.Both
                Case "TextAlign" : Return TextAlignEnum.GeneralCenter
                Case "Format" : Return ""
                Case "WordWrap" : Return False
                Case "ImageAlign", "BackgroundImageLayout" : Return ImageAlignEnum.LeftCenter
            End Select
            Return Nothing
        End Function

        Friend Sub Asignar(key As String, value As Object)
            prvDicValores(key) = value
            If prvObjGrid IsNot Nothing Then prvObjGrid.Invalidate()
        End Sub

        Public Property BackColor As Color
            Get
                Return CType(Valor("BackColor"), Color)
            End Get
            Set(value As Color)
                Asignar("BackColor", value)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return CType(Valor("ForeColor"), Color)
            End Get
            Set(value As Color)
                Asignar("ForeColor", value)
            End Set
        End Property

        Public Property Font As Font
            Get
                Return CType(Valor("Font"), Font)
            End Get
            Set(value As Font)
                Asignar("Font", value)
            End Set
        End Property

        Public Property Format As String
            Get
                Return CStr(Valor("Format"))
            End Get
            Set(value As String)
                Asignar("Format", value)
            End Set
        End Property

        Public Property TextAlign As TextAlignEnum
            Get
                Return CType(Valor("TextAlign"), TextAlignEnum)
            End Get
            Set(value As TextAlignEnum)
                Asignar("TextAlign", value)
            End Set
        End Property

        Public Property ImageAlign As ImageAlignEnum
            Get
                Return CType(Valor("ImageAlign"), ImageAlignEnum)
            End Get
            Set(value As ImageAlignEnum)
                Asignar("ImageAlign", value)
            End Set
        End Property

        Public Property BackgroundImage As Image
            Get
                Return CType(Valor("BackgroundImage"), Image)
            End Get
            Set(value As Image)
                Asignar("BackgroundImage", value)
            End Set
        End Property

        Public Property BackgroundImageLayout As ImageAlignEnum
            Get
                Return CType(Valor("BackgroundImageLayout"), ImageAlignEnum)
            End Get
            Set(value As ImageAlignEnum)
                Asignar("BackgroundImageLayout", value)
            End Set
        End Property

        Public Property WordWrap As Boolean
            Get
                Return CBool(Valor("WordWrap"))
            End Get
            Set(value As Boolean)
                Asignar("WordWrap", value)
            End Set
        End Property

        Public ReadOnly Property Border As CellBorder
            Get
                If prvObjBorde Is Nothing Then prvObjBorde = New CellBorder(Me)
                Return prvObjBorde
            End Get
        End Property

        Public Function Clone() As CellStyle
            Dim objCopia As New CellStyle(prvStrNombre, prvObjGrid, prvObjBase)
            For Each kv In prvDicValores
                objCopia.prvDicValores(kv.Key) = kv.Value
            Next
            Return objCopia
        End Function

        ' Copies onto Me every value the given style sets (layers of the displayed style).
        Friend Sub Combinar(capa As CellStyle)
            If capa Is Nothing Then Exit Sub
            For Each kv In capa.prvDicValores
                prvDicValores(kv.Key) = kv.Value
            Next
        End Sub

        ' Text form "Key:Value;..." as StyleInfo keeps it; values go through the type converters.
        Friend Function ATexto() As String
            Dim sb As New System.Text.StringBuilder
            For Each kv In prvDicValores
                If kv.Value Is Nothing OrElse TypeOf kv.Value Is Image Then Continue For
                sb.Append(kv.Key).Append(":").Append(TypeDescriptor.GetConverter(kv.Value).ConvertToInvariantString(kv.Value)).Append(";")
            Next
            Return sb.ToString()
        End Function

        Friend Sub LeerTexto(texto As String)
            Dim objTipos As New Dictionary(Of String, Type) From {
                {"BackColor", GetType(Color)}, {"ForeColor", GetType(Color)}, {"BorderColor", GetType(Color)},
                {"Font", GetType(Font)}, {"Format", GetType(String)}, {"TextAlign", GetType(TextAlignEnum)},
                {"WordWrap", GetType(Boolean)}, {"BorderWidth", GetType(Integer)}, {"BorderStyle", GetType(BorderStyleEnum)},
                {"BorderDirection", GetType(BorderDirEnum)}, {"ImageAlign", GetType(ImageAlignEnum)}}
            For Each strPar As String In texto.Split(";"c)
                Dim intPos As Integer = strPar.IndexOf(":"c)
                If intPos <= 0 Then Continue For
                Dim strClave As String = strPar.Substring(0, intPos).Trim()
                If Not objTipos.ContainsKey(strClave) Then Continue For
                Try
                    prvDicValores(strClave) = TypeDescriptor.GetConverter(objTipos(strClave)).ConvertFromInvariantString(strPar.Substring(intPos + 1).Trim().Trim(""""c))
                Catch ex As Exception
                End Try
            Next
        End Sub
    End Class

    ' The border of a style; its values live in the style, so they inherit like the others.
    Public Class CellBorder
        Private ReadOnly prvObjEstilo As CellStyle
        Friend Sub New(style As CellStyle)
            prvObjEstilo = style
        End Sub
        Public Property Color As Color
            Get
                Return CType(prvObjEstilo.Valor("BorderColor"), Color)
            End Get
            Set(value As Color)
                prvObjEstilo.Asignar("BorderColor", value)
            End Set
        End Property
        Public Property Width As Integer
            Get
                Return CInt(prvObjEstilo.Valor("BorderWidth"))
            End Get
            Set(value As Integer)
                prvObjEstilo.Asignar("BorderWidth", value)
            End Set
        End Property
        Public Property Style As BorderStyleEnum
            Get
                Return CType(prvObjEstilo.Valor("BorderStyle"), BorderStyleEnum)
            End Get
            Set(value As BorderStyleEnum)
                prvObjEstilo.Asignar("BorderStyle", value)
            End Set
        End Property
        Public Property Direction As BorderDirEnum
            Get
                Return CType(prvObjEstilo.Valor("BorderDirection"), BorderDirEnum)
            End Get
            Set(value As BorderDirEnum)
                prvObjEstilo.Asignar("BorderDirection", value)
            End Set
        End Property
    End Class

    ' The grid's styles: the built-in ones (Normal, Fixed, Highlight, Focus, Editor, Subtotal0..5) and the
    ' named ones that Add creates; every other style sits on Normal.
    Public Class CellStyleCollection
        Private ReadOnly prvObjGrid As C1FlexGridBase
        Private ReadOnly prvDicEstilos As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>
        ''' The real collection also has built-in styles such as Alternate, Frozen, NewRow,
        ''' EmptyArea and GrandTotal. This stub creates only the eleven names in this array, so Item
        ''' returns Nothing for those other names here, and Add makes each of them as a plain named
        ''' style on Normal.
        ''' </summary>
        Private Shared ReadOnly prvArrFijos As String() = {"Normal", "Fixed", "Highlight", "Focus", "Editor", "Subtotal0", "Subtotal1", "Subtotal2", "Subtotal3", "Subtotal4", "Subtotal5"}

        Friend Sub New(grid As C1FlexGridBase)
            prvObjGrid = grid
            Crear()
        End Sub

        Private Sub Crear()
            prvDicEstilos.Clear()
            Dim objNormal As New CellStyle("Normal", prvObjGrid, Nothing)
            prvDicEstilos("Normal") = objNormal
            For Each strNombre As String In prvArrFijos
                If strNombre <> "Normal" Then prvDicEstilos(strNombre) = New CellStyle(strNombre, prvObjGrid, objNormal)
            Next
            Fixed.BackColor = SystemColors.Control
            Fixed.Border.Style = BorderStyleEnum.Raised
            Highlight.BackColor = SystemColors.Highlight
            Highlight.ForeColor = SystemColors.HighlightText
            Editor.BackColor = SystemColors.Window
            prvDicEstilos("Subtotal0").BackColor = SystemColors.ControlDark
            prvDicEstilos("Subtotal0").ForeColor = Color.White
            For intNivel As Integer = 1 To 5
                prvDicEstilos("Subtotal" & intNivel).BackColor = SystemColors.Info
            Next
        End Sub

        Public Function Add(name As String) As CellStyle
            If Not prvDicEstilos.ContainsKey(name) Then prvDicEstilos(name) = New CellStyle(name, prvObjGrid, Normal)
            Return prvDicEstilos(name)
        End Function

        ' Drops the named styles and puts the built-in ones back to their defaults.
        Public Sub Clear()
            Crear()
            prvObjGrid.Invalidate()
        End Sub

        Default Public ReadOnly Property Item(name As String) As CellStyle
            Get
                If prvDicEstilos.ContainsKey(name) Then Return prvDicEstilos(name)
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Normal As CellStyle
            Get
                Return prvDicEstilos("Normal")
            End Get
        End Property
        Public ReadOnly Property Fixed As CellStyle
            Get
                Return prvDicEstilos("Fixed")
            End Get
        End Property
        Public ReadOnly Property Highlight As CellStyle
            Get
                Return prvDicEstilos("Highlight")
            End Get
        End Property
        Public ReadOnly Property Focus As CellStyle
            Get
                Return prvDicEstilos("Focus")
            End Get
        End Property
        Public ReadOnly Property Editor As CellStyle
            Get
                Return prvDicEstilos("Editor")
            End Get
        End Property

        ' "Name{Key:Value;...}" for each style, separated by tabs.
        Friend Property Texto As String
            Get
                Dim sb As New System.Text.StringBuilder
                For Each kv In prvDicEstilos
                    sb.Append(kv.Key).Append("{").Append(kv.Value.ATexto()).Append("}").Append(vbTab)
                Next
                Return sb.ToString()
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then Exit Property
                For Each strParte As String In value.Split(ChrW(9))
                    Dim intPos As Integer = strParte.IndexOf("{"c)
                    If intPos <= 0 Then Continue For
                    Add(strParte.Substring(0, intPos).Trim()).LeerTexto(strParte.Substring(intPos + 1).TrimEnd("}"c, " "c))
                Next
                prvObjGrid.Invalidate()
            End Set
        End Property
    End Class

End Namespace
