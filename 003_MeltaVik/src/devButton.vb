''' <summary>
''' Está clase se creó con el fin de reescribir las clases de Devexpress y
''' adaptarlas a las propiedades de los controles de .net
''' para mantener cierta estandarización en los formularios.
''' </summary>
Public Class devButton


    ''' <summary>
    ''' Value structure holding the border size and state colors of a WinForms-style flat
    ''' appearance. Because FlatAppearance below is a public field and not a property, callers can
    ''' assign members in place, as in FlatAppearance.BorderSize = 1; a property returning this
    ''' structure would hand back a copy instead.
    ''' </summary>
    Public Structure stcFlatApparecen
        Dim BorderSize As Integer
        Dim BorderColor As Color
        Dim CheckedBackColor As Color
        Dim MouseDownBackColor As Color
        Dim MouseOverBackColor As Color
    End Structure

    Private prvShtIntEstilo As Short
    ''' <summary>
    ''' Despite the Sht prefix this field is Integer, matching HelpContextId on this class, while
    ''' the check box, combo and date controls declare the same property as Short.
    ''' </summary>
    Private prvShtHelpContextId As Integer

    Public FlatAppearance As stcFlatApparecen

    Private prvUseVisualStyleBackColor As Boolean
    ''' <summary>
    ''' Backing fields for UseVisualStyleBackColor and FlatStyle; the code here only stores them and
    ''' never passes them on to the DevExpress appearance.
    ''' </summary>
    Private prvFlatStyle As Short

    ''' <summary>
    ''' Designer setup runs first; the alignment properties below keep no fields of their own and
    ''' act directly on the inherited DevExpress settings.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Stored as given; nothing in this class reads it back when drawing or laying out the button.
    ''' </summary>
    Public Property Estilo() As Short
        Get
            Return prvShtIntEstilo
        End Get
        Set(ByVal Value As Short)
            prvShtIntEstilo = Value
        End Set
    End Property

    ''' <summary>
    ''' Typed Short rather than the WinForms FlatStyle enumeration and only stored, with no effect
    ''' on how this code draws the button.
    ''' </summary>
    Public Property FlatStyle() As Short
        Get
            Return prvFlatStyle
        End Get
        Set(ByVal Value As Short)
            prvFlatStyle = Value
        End Set
    End Property

    Public Property HelpContextId() As Integer
        Get
            Return prvShtHelpContextId
        End Get
        Set(ByVal Value As Integer)
            prvShtHelpContextId = Value
        End Set
    End Property

    ''' <summary>
    ''' Esta propiedad expone el equivalente al  valor almacenado en TextAlign o en TextAlignVert de un 
    ''' control UNOEETextBox. 
    ''' El get busca calcular el valor almacenado en la propiedad TextAlign del control DevExpress.
    ''' correpondiente al valor establecido para que el lo interprete de la misma forma como lo hacia el 
    ''' UNOEETextBox. Si el valor establecido es uno solo que contemple el valor deseado, set interpreta el 
    ''' valor y lo come una propiedad establecida en combinaciones no obvias, como seria por ejemplo en el caso de 
    ''' lograr que la imagen y el texto queden en una misma fila. Esto desde el formaulario no se podria lograr
    ''' con una sola propiedad
    ''' </summary>
    Public Shadows Property TextAlign() As System.Drawing.ContentAlignment
        Get
            ' No copy is cached: each read rebuilds the value from Appearance.TextOptions, so
            ' changes made straight on the DevExpress appearance show up here.
            Return CalcularTextAlign()
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)
            ' One WinForms value is split by AsignarTextAlign into separate horizontal and
            ' vertical DevExpress settings.
            AsignarTextAlign(Value)
        End Set
    End Property
    
    ''' <summary>
    ''' Esta propiedad expone el equivalente al  valor almacenado en  ImageAlign de un 
    ''' control UNOEETextBox. 
    ''' El get busca calcular el valor almacenado en la propiedad ImageAlign del control DevExpress.
    ''' correpondiente al valor establecido para que el lo interprete de la misma forma como lo hacia el 
    ''' UNOEETextBox. Si el valor establecido es uno solo que contemple el valor deseado, set interpreta el 
    ''' valor y lo come una propiedad establecida en combinaciones no obvias, como seria por ejemplo en el caso de 
    ''' lograr que la imagen y el texto queden en una misma fila. Esto desde el formaulario no se podria lograr
    ''' con una sola propiedad
    ''' </summary>
    Public Shadows Property ImageAlign() As System.Drawing.ContentAlignment
        Get
            ' Read from ImageLocation on every access through CalcularImageAlign, so the two never
            ' drift apart.
            Return CalcularImageAlign()
        End Get
        Set(ByVal Value As System.Drawing.ContentAlignment)
            ' Forwarded to AsignarImageAlign, which changes ImageLocation and nothing else.
            AsignarImageAlign(Value)
        End Set
    End Property

    ''' <summary>
    ''' Only stored; no line in this class uses it to choose a back color.
    ''' </summary>
    Public Property UseVisualStyleBackColor() As Boolean
        Get
            Return prvUseVisualStyleBackColor
        End Get
        Set(ByVal Value As Boolean)
            prvUseVisualStyleBackColor = Value
        End Set
    End Property


    ''' <summary>
    ''' Shadows the inherited member of the same name; the value lives in ImageToTextAlignment and
    ''' is translated both ways by AsignarTextImageRelation and DefinirTextImageRel.
    ''' </summary>
    Public Shadows Property TextImageRelation() As TextImageRelation
        Get
            Return DefinirTextImageRel()
        End Get
        Set(ByVal Value As TextImageRelation)
            AsignarTextImageRelation(Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps each of the five WinForms relations to the centered DevExpress position on the matching
    ''' side. For example ImageBeforeText becomes LeftCenter, and reading it back through
    ''' DefinirTextImageRel gives ImageBeforeText again, so all five round-trip. A value outside the
    ''' five leaves ImageToTextAlignment unchanged, and any exception is discarded with the same
    ''' result.
    ''' </summary>
    Private Sub AsignarTextImageRelation(ByVal pvCtlRelacion As _
                            System.Windows.Forms.TextImageRelation)
        Try
            Select Case pvCtlRelacion
                Case Windows.Forms.TextImageRelation.Overlay
                    ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.None
                Case Windows.Forms.TextImageRelation.ImageAboveText
                    ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.TopCenter
                Case Windows.Forms.TextImageRelation.TextAboveImage
                    ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.BottomCenter
                Case Windows.Forms.TextImageRelation.ImageBeforeText
                    ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.LeftCenter
                Case Windows.Forms.TextImageRelation.TextBeforeImage
                    ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.RightCenter
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Collapses the three DevExpress offsets along each side into one WinForms relation: TopLeft,
    ''' TopCenter and TopRight all give ImageAboveText, so an off-center position set directly on
    ''' the DevExpress side is reported only by its side, and None gives Overlay. It is public and
    ''' also serves the TextImageRelation getter.
    ''' </summary>
    Public Function DefinirTextImageRel() As TextImageRelation
        Try
            ' A value matching no case, or an exception swallowed below, leaves the function at
            ' its default of 0, which is TextImageRelation.Overlay.
            Select Case ImageToTextAlignment
                Case DevExpress.XtraEditors.ImageAlignToText.BottomCenter
                    DefinirTextImageRel = TextImageRelation.TextAboveImage
                Case DevExpress.XtraEditors.ImageAlignToText.BottomLeft
                    DefinirTextImageRel = TextImageRelation.TextAboveImage
                Case DevExpress.XtraEditors.ImageAlignToText.BottomRight
                    DefinirTextImageRel = TextImageRelation.TextAboveImage
                Case DevExpress.XtraEditors.ImageAlignToText.LeftBottom
                    DefinirTextImageRel = TextImageRelation.ImageBeforeText
                Case DevExpress.XtraEditors.ImageAlignToText.LeftCenter
                    DefinirTextImageRel = TextImageRelation.ImageBeforeText
                Case DevExpress.XtraEditors.ImageAlignToText.LeftTop
                    DefinirTextImageRel = TextImageRelation.ImageBeforeText
                Case DevExpress.XtraEditors.ImageAlignToText.None
                    DefinirTextImageRel = TextImageRelation.Overlay
                Case DevExpress.XtraEditors.ImageAlignToText.RightBottom
                    DefinirTextImageRel = TextImageRelation.TextBeforeImage
                Case DevExpress.XtraEditors.ImageAlignToText.RightCenter
                    DefinirTextImageRel = TextImageRelation.TextBeforeImage
                Case DevExpress.XtraEditors.ImageAlignToText.RightTop
                    DefinirTextImageRel = TextImageRelation.TextBeforeImage
                Case DevExpress.XtraEditors.ImageAlignToText.TopCenter
                    DefinirTextImageRel = TextImageRelation.ImageAboveText
                Case DevExpress.XtraEditors.ImageAlignToText.TopLeft
                    DefinirTextImageRel = TextImageRelation.ImageAboveText
                Case DevExpress.XtraEditors.ImageAlignToText.TopRight
                    DefinirTextImageRel = TextImageRelation.ImageAboveText
            End Select
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Splits a ContentAlignment into a row and a column: Top, Middle and Bottom set VAlignment to
    ''' Top, Center and Bottom, while Left, Center and Right set HAlignment to Near, Center and Far.
    ''' For example MiddleRight gives Far and Center. Values outside the nine leave both settings
    ''' untouched.
    ''' </summary>
    Private Sub AsignarTextAlign(ByVal pvCtaAlineacion As _
                                            System.Drawing.ContentAlignment)
        Try
            Select Case pvCtaAlineacion
                Case System.Drawing.ContentAlignment.TopRight
                    Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                    Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
                Case System.Drawing.ContentAlignment.TopCenter
                    Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                    Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
                Case System.Drawing.ContentAlignment.TopLeft
                    Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                    Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
                Case System.Drawing.ContentAlignment.MiddleRight
                    Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                    Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
                Case System.Drawing.ContentAlignment.MiddleCenter
                    Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                    Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
                Case System.Drawing.ContentAlignment.MiddleLeft
                    Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                    Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
                Case System.Drawing.ContentAlignment.BottomRight
                    Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
                    Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
                Case System.Drawing.ContentAlignment.BottomCenter
                    Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
                    Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
                Case System.Drawing.ContentAlignment.BottomLeft
                    Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
                    Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
            End Select
        Catch ex As Exception

        End Try
       
    End Sub

    ''' <summary>
    ''' Inverse of AsignarTextAlign, testing the nine HAlignment and VAlignment pairs in turn; each
    ''' pair that AsignarTextAlign produces maps back to the value that was set, so all nine
    ''' round-trip.
    ''' </summary>
    Private Function CalcularTextAlign() As System.Drawing.ContentAlignment
        If Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far And _
                Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top Then
            Return System.Drawing.ContentAlignment.TopRight
        ElseIf Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center And _
                Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top Then
            Return System.Drawing.ContentAlignment.TopCenter
        ElseIf Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near And _
                Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top Then
            Return System.Drawing.ContentAlignment.TopLeft
        ElseIf Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far And _
                Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center Then
            Return System.Drawing.ContentAlignment.MiddleRight
        ElseIf Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center And _
                Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center Then
            Return System.Drawing.ContentAlignment.MiddleCenter
        ElseIf Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near And _
                Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center Then
            Return System.Drawing.ContentAlignment.MiddleLeft
        ElseIf Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far And _
                Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom Then
            Return System.Drawing.ContentAlignment.BottomRight
        ElseIf Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center And _
                Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom Then
            Return System.Drawing.ContentAlignment.BottomCenter
        ElseIf Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near And _
                 Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom Then
            Return System.Drawing.ContentAlignment.BottomLeft
        Else
            ' Reached when either setting holds a value outside the pairs above, for example
            ' HorzAlignment.Default; MiddleCenter is reported, and assigning that back stores
            ' Center and Center explicitly.
            Return System.Drawing.ContentAlignment.MiddleCenter
        End If
    End Function

    ''' <summary>
    ''' Copies the position across name for name, since ImageLocation offers the same nine positions
    ''' as ContentAlignment; for example BottomLeft becomes ImageLocation.BottomLeft.
    ''' </summary>
    Private Sub AsignarImageAlign(ByVal pvCtaAlineacion As _
                                        System.Drawing.ContentAlignment)
        Try
            Select Case pvCtaAlineacion
                Case System.Drawing.ContentAlignment.TopRight
                    ImageLocation = DevExpress.XtraEditors.ImageLocation.TopRight
                Case System.Drawing.ContentAlignment.TopCenter
                    ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
                Case System.Drawing.ContentAlignment.TopLeft
                    ImageLocation = DevExpress.XtraEditors.ImageLocation.TopLeft
                Case System.Drawing.ContentAlignment.MiddleRight
                    ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleRight
                Case System.Drawing.ContentAlignment.MiddleCenter
                    ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter
                Case System.Drawing.ContentAlignment.MiddleLeft
                    ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleLeft
                Case System.Drawing.ContentAlignment.BottomRight
                    ImageLocation = DevExpress.XtraEditors.ImageLocation.BottomRight
                Case System.Drawing.ContentAlignment.BottomCenter
                    ImageLocation = DevExpress.XtraEditors.ImageLocation.BottomCenter
                Case System.Drawing.ContentAlignment.BottomLeft
                    ImageLocation = DevExpress.XtraEditors.ImageLocation.BottomLeft
            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reverses AsignarImageAlign name by name, so each of the nine values round-trips.
    ''' </summary>
    Private Function CalcularImageAlign() As System.Drawing.ContentAlignment
        If ImageLocation = DevExpress.XtraEditors.ImageLocation.TopRight Then
            Return System.Drawing.ContentAlignment.TopRight
        ElseIf ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter Then
            Return System.Drawing.ContentAlignment.TopCenter
        ElseIf ImageLocation = DevExpress.XtraEditors.ImageLocation.TopLeft Then
            Return System.Drawing.ContentAlignment.TopLeft
        ElseIf ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleRight Then
            Return System.Drawing.ContentAlignment.MiddleRight
        ElseIf ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleCenter Then
            Return System.Drawing.ContentAlignment.MiddleCenter
        ElseIf ImageLocation = DevExpress.XtraEditors.ImageLocation.MiddleLeft Then
            Return System.Drawing.ContentAlignment.MiddleLeft
        ElseIf ImageLocation = DevExpress.XtraEditors.ImageLocation.BottomRight Then
            Return System.Drawing.ContentAlignment.BottomRight
        ElseIf ImageLocation = DevExpress.XtraEditors.ImageLocation.BottomCenter Then
            Return System.Drawing.ContentAlignment.BottomCenter
        ElseIf ImageLocation = DevExpress.XtraEditors.ImageLocation.BottomLeft Then
            Return System.Drawing.ContentAlignment.BottomLeft
        Else
            ' Any other ImageLocation value is reported as MiddleLeft, unlike the MiddleCenter
            ' fallback used for text; reading the property and writing it back turns such a value
            ' into an explicit MiddleLeft.
            Return System.Drawing.ContentAlignment.MiddleLeft
        End If
    End Function


End Class
