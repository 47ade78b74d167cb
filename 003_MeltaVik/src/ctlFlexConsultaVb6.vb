' Makes the grid query control usable from code written in the Visual Basic 6 style. It exposes
' colours as OLE Long values, sizes and positions in twips, and Short or Integer row and column
' numbers. Events coming from MyBase are re-raised as *_vb6 events. Each toolbar-style event is
' raised twice: first without an index, then an *Array_vb6 variant that carries Index, so one
' handler can serve a whole control array. Cell reads go to the internal grid
' ctlFlexGridInternoConsulta, and the Vb6 setup methods forward their arguments to the base
' versions.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports UnoEEGeneral
Imports UnoEEDatos
Imports DevExpress.XtraPivotGrid
''' <summary>
''' 
''' </summary>
''' <remarks></remarks>
Partial Public Class ctlFlexConsultaVb6
    Implements IControlVb6

#Region "Manejo de Funciones para hacer eco a Propiedades animadas de los controles MS Visual Basic 6"

    ''' <summary>
    ''' Backing value for WhatsThisHelpID; it is only stored and returned here, nothing else reads
    ''' it.
    ''' </summary>
    Dim prvLngIDAyuda As Long
    ''' <summary>
    ''' Backing value for Index, default 0. Every *Array_vb6 event receives it as its first argument
    ''' so handlers can tell which array element fired.
    ''' </summary>
    Dim prvIntIndex As Short
    ''' <summary>
    ''' Exposed as Long by HelpContextId but held as Integer, so an assigned value must fit the
    ''' Integer range or the implicit conversion raises an overflow.
    ''' </summary>
    Dim prvHelpContextId As Integer
#End Region

#Region "Agregando Propiedades, eventos y métodos para que se puedan volcar a la herencia de controles de desarrollo"

    ''' <summary>
    ''' Wrapper over the base's native grid, created lazily by the pubVSFlexConsulta getter and
    ''' reused afterwards.
    ''' </summary>
    Private prvobjFlexGridvb6 As UnoEEFlexGridVb6
    ''' <summary>
    ''' Text kept by ToolTipText whether or not a tooltip component was passed with it.
    ''' </summary>
    Dim prvStrTooltip As String
#End Region

#Region "Eventos Publicos"

    'Leer el siguiente articulo para propagacion de propiedades de visual basic al codigo de .net
    'http://support.microsoft.com/kb/312383

    'Eventos que se deben codificar adicionalmente en los controles de desarrollo

    Event Consultar_vb6() 'El control UnoEEToolbar
    ''' <summary>
    ''' The Index argument is ByRef. Because the toolbar handlers pass the Index property itself, a
    ''' value a handler writes back is copied into Me.Index after the event returns.
    ''' </summary>
    Event ConsultarArray_vb6(ByRef Index As Short)
    Event Salvar_vb6()
    Event SalvarArray_vb6(ByRef Index As Short)
    Event Eliminar_vb6()
    Event EliminarArray_vb6(ByRef Index As Short)

    Event LeerTodosReportes_vb6() 'El control UnoEELibros
    Event LeerTodosReportesArray_vb6(ByRef Index As Short)
    Event LeerYLlenarForma_vb6() 'El control UnoEELibros
    Event LeerYLlenarFormaArray_vb6(ByRef Index As Short)
    Event ValoresPredeterminados_vb6() 'El control UnoEELibros
    Event ValoresPredeterminadosArray_vb6(ByRef Index As Short)
    ''' <summary>
    ''' All arguments are ByRef so handlers can fill the name and user strings; see the forwarding
    ''' handler for how those values travel back.
    ''' </summary>
    Event LeerUltimoUsado_vb6(ByRef intTipoReporte As Short, ByRef strNombre As String, ByRef strUsuario As String, ByRef strUsuarioCreacion As String) 'El control UnoEELibros
    Event LeerUltimoUsadoArray_vb6(ByRef Index As Short, ByRef intTipoReporte As Short, ByRef strNombre As String, ByRef strUsuario As String, ByRef strUsuarioCreacion As String)
    Event ClickDerecho_vb6(ByRef Row As Integer)
    Event ClickDerechoArray_vb6(ByRef Index As Short, ByRef Row As Integer)

    'El control UnoEELibros
    Event LeerPredeterminado_vb6()
    Event LeerPredeterminadoArray_vb6(ByRef Index As Short)
    Event DblClick_vb6(ByRef Row As Integer)
    Event DblClickArray_vb6(ByRef Index As Short, ByRef Row As Integer)
    Event AfterUserResize_vb6(ByVal Row As Integer, ByVal col As Integer)
    Event RowColChange_vb6()

    Event SelChange_vb6(ByRef Row As Integer) 'tambien se puede leer con la propiedad rw sin parametros
    ''' <summary>
    ''' The colour travels as an OLE Long and the column value as Double. A handler replaces prColor
    ''' to recolour the cell; leaving it alone keeps the colour the base proposed.
    ''' </summary>
    Event CambiarColorColumna_vb6(ByVal pvStrNombreCol As String, _
                                      ByVal pvIntTipoDato As clsColumnaCambioColor.PubEnumTipoDatoColumna, _
                                      ByVal pvDblValueCol As Double, _
                                      ByVal pvStrTextCol As String, ByRef prColor As Long)


    Event CellButtonClick_vb6(ByVal pvLngRowidFila As Integer, ByVal pvStrAlias As String, ByVal pvlngFila As Integer, ByVal pvLngCol As Integer)
    Event BeforeEdit_vb6(ByVal pvLngRowidFila As Integer, ByVal pvStrAlias As String, ByVal pvlngFila As Integer, ByVal pvLngCol As Integer, ByRef prBlnCancel As Boolean)
    Event StartEdit_vb6(ByVal pvLngRowidFila As Integer, ByVal pvStrAlias As String, ByVal pvlngFila As Integer, ByVal pvLngCol As Integer, ByRef prBlnCancel As Boolean)
    Event InicioEdicionCelda_vb6(ByVal pvLngRowidFila As Integer, ByVal pvStrAlias As String, ByVal pvlngFila As Integer, ByVal pvLngCol As Integer)
    Event ValidateEdit_vb6(ByVal pvLngRowidFila As Integer, ByVal pvStrAlias As String, ByVal pvlngFila As Integer, ByVal pvLngCol As Integer, ByRef prBlnCancel As Boolean, ByVal pvVarValor As Object)
    Event AfterEdit_vb6(ByVal pvLngRowidFila As Integer, ByVal pvStrAlias As String, ByVal pvlngFila As Integer, ByVal pvLngCol As Integer, ByVal pvVarValor As Object)
    Event HeadClick_vb6(ByVal pvLngRowidFila As Integer, ByVal pvStrAlias As String, ByVal pvlngFila As Integer, ByVal pvLngCol As Integer)
    ''' <summary>
    ''' prBlnShowMsgBox arrives False. A handler must set it True to have the grid's exception
    ''' message shown in a critical message box.
    ''' </summary>
    Event Error_vb6(ByVal pvLngErrorCode As Integer, ByRef prBlnShowMsgBox As Boolean)

#End Region

#Region "Definiciones Visuales para que el control se vea similar al de Visual Basic 6 "


    ''' <summary>
    ''' Get turns the Color into an OLE value with blue in the high byte and red in the low byte, so
    ''' Color.Red reads back as 255. Set converts the Long back through
    ''' ModGenerales.ColorTranslatorVB6.
    ''' </summary>
    Public Shadows Property BackColor As Long Implements IControlVb6.BackColor
        'http://msdn.microsoft.com/en-us/library/system.drawing.colortranslator(VS.100).aspx
        Get
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(Value)
        End Set
    End Property

    ''' <summary>
    ''' Same OLE conversion as BackColor, applied to the text colour.
    ''' </summary>
    Public Shadows Property ForeColor As Long Implements IControlVb6.ForeColor
        'http://msdn.microsoft.com/en-us/library/system.drawing.colortranslator(VS.100).aspx
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(Value)
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base member so VB6 code can set a help id without side effects; the value is
    ''' only kept in prvLngIDAyuda.
    ''' </summary>
    Public Shadows Property WhatsThisHelpID As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    ''' <summary>
    ''' Shadowed to give VB6-style control-array indexing; the value is only stored and then sent
    ''' with the *Array_vb6 events.
    ''' </summary>
    Public Shadows Property Index As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Shadows Property HelpContextId As Long
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Long)
            prvHelpContextId = value
        End Set
    End Property

    'Enabled
    Public Shadows Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            ' Shadowed so the member can implement IControlVb6.Enabled; the state itself still
            ' lives in the base control.
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    'La fuente
    Public Shadows Property Font As System.Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

#End Region


    'Ancho del control (o alto)
#Region "Definiciones para que los controles hagan eco al lenguaje de visual basic 6"

    ''' <summary>
    ''' Get converts the current pixel width to twips. Set converts twips back to pixels, telling
    ''' ModGenerales that Width is the property and passing the current pixel width along.
    ''' </summary>
    Property WidthVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(ByVal value As Single)
            Me.Width = ModGenerales.TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    'Compara elmovimiento y tamaño de la ventana
    Property HeightVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(ByVal value As Single)
            ' Same pattern as WidthVb6, with the vertical conversion and the current pixel height.
            Me.Height = ModGenerales.TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    ''' <summary>
    ''' Unlike width and height, set passes the "Ninguno" property kind and 0 rather than the
    ''' current Left to the conversion.
    ''' </summary>
    Overloads Property LeftVb6() As Single

        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(ByVal value As Single)
            Me.Left = ModGenerales.TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    'Compara elmovimiento y tamaño de la ventana
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> Property TopVb6() As Single
        Get
            ' Uses a separate get and set pair in ModGenerales keyed on the Top property kind. The
            ' attributes keep it out of the property grid and out of designer-generated code.
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Me.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property

#End Region

#Region "Funciones y métodos para hacer eco al lenguaje de visual basic 6"

    ''' <summary>
    ''' VB6 name for giving focus; the base Select puts the focus on this control.
    ''' </summary>
    Public Sub SetFocus()
        MyBase.Select()            'Funciona manteniendo el foco en el UnoEETextBox
    End Sub

    ''' <summary>
    ''' Passes the whole parameter array on as one array to EncabezadoAdicional. The function
    ''' assigns no result, so callers receive Nothing.
    ''' </summary>
    Public Function EncabezadoAdicionalVb6(ParamArray ParametrosAdicionales() As Object) As Object
        EncabezadoAdicional(ParametrosAdicionales)
    End Function

#End Region

#Region "Metodos de Eventos para que mapeen Publicamente los eventos en Visual Basic"

    Private Sub ctlFlexConsultaVb6_CambiarColorColumna(ByVal pvStrNombreCol As String, _
                                                       ByVal pvIntTipoDato As clsColumnaCambioColor.PubEnumTipoDatoColumna, _
                                                       ByVal pvDecValueCol As Decimal, ByVal pvStrTextCol As String, ByRef prColor As System.Drawing.Color) Handles MyBase.CambiarColorColumna

        ' The Color is turned into an OLE Long before raising, then converted back afterwards, so
        ' a handler's change reaches the base through the ByRef prColor. Example: Color.Red goes
        ' out as 255, and a handler that sets 65280 returns green. The Decimal cell value widens
        ' to the event's Double.
        Dim lngColor As Long = ColorTranslator.ToOle(prColor)
        RaiseEvent CambiarColorColumna_vb6(pvStrNombreCol, pvIntTipoDato, pvDecValueCol, pvStrTextCol, lngColor)
        prColor = ModGenerales.ColorTranslatorVB6(lngColor)
    End Sub

    ''' <summary>
    ''' The base supplies Long row id, row and column; the VB6 event takes Integer, so each value is
    ''' narrowed on the way out.
    ''' </summary>
    Private Sub ctlFlexConsultaVb6_CellButtonClick(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long) Handles MyBase.CellButtonClick
        RaiseEvent CellButtonClick_vb6(pvLngRowidFila, pvStrAlias, pvlngFila, pvLngCol)
    End Sub

    Private Sub ctlFlexConsultaVb6_BeforeEdit(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByRef prBlnCancel As Boolean) Handles MyBase.BeforeEdit
        ' prBlnCancel is ByRef end to end, so a True set by a handler flows back to the base's
        ' BeforeEdit caller.
        RaiseEvent BeforeEdit_vb6(pvLngRowidFila, pvStrAlias, pvlngFila, pvLngCol, prBlnCancel)
    End Sub

    Private Sub ctlFlexConsultaVb6_StartEdit(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByRef prBlnCancel As Boolean) Handles MyBase.StartEdit
        ' Same Long-to-Integer narrowing and ByRef cancel flag as BeforeEdit.
        RaiseEvent StartEdit_vb6(pvLngRowidFila, pvStrAlias, pvlngFila, pvLngCol, prBlnCancel)
    End Sub

    Private Sub ctlFlexConsultaVb6_InicioEdicionCelda(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long) Handles MyBase.InicioEdicionCelda
        RaiseEvent InicioEdicionCelda_vb6(pvLngRowidFila, pvStrAlias, pvlngFila, pvLngCol)
    End Sub

    Private Sub ctlFlexConsultaVb6_ValidateEdit(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByRef prBlnCancel As Boolean, ByVal pvVarValor As Object) Handles MyBase.ValidateEdit
        ' The cancel flag returns to the base caller. pvVarValor is passed by value, so a handler
        ' can inspect the proposed value but cannot replace it.
        RaiseEvent ValidateEdit_vb6(pvLngRowidFila, pvStrAlias, pvlngFila, pvLngCol, prBlnCancel, pvVarValor)
    End Sub

    Private Sub ctlFlexConsultaVb6_AfterEdit(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByVal pvVarValor As Object) Handles MyBase.AfterEdit
        ' Notification only: no argument here carries a result back to the base.
        RaiseEvent AfterEdit_vb6(pvLngRowidFila, pvStrAlias, pvlngFila, pvLngCol, pvVarValor)
    End Sub

    Private Sub ctlFlexConsultaVb6_HeadClick(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long) Handles MyBase.HeadClick
        RaiseEvent HeadClick_vb6(pvLngRowidFila, pvStrAlias, pvlngFila, pvLngCol)
    End Sub

    Private Sub ctlFlexConsultaVb6_GridError(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.GridErrorEventArgs) Handles MyBase.GridError

        ' Starts False, so no message box appears unless an Error_vb6 handler asks for one.
        Dim prBlnShowMsgBox As Boolean

        ' The code and the text shown come from the grid's exception in e.
        RaiseEvent Error_vb6(e.Exception.HResult, prBlnShowMsgBox)
        ' The HResult of the grid exception was sent as the error code. Its Message text is what
        ' the box shows.
        If prBlnShowMsgBox Then
            MsgBox(e.Exception.Message, MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub ctlFlexConsultaVb6_RowColChange() Handles MyBase.RowColChange
        RaiseEvent RowColChange_vb6()
    End Sub

    Private Sub ctlFlexConsultaVb6_SelChange(ByVal Row As Long) Handles MyBase.SelChange
        ' Row is a ByVal copy of the base's Long, so any change a handler makes to it stays inside
        ' this method.
        RaiseEvent SelChange_vb6(Row)
    End Sub

#End Region


#Region "Metodos DE UNOEEFLEXGRID"

#Region "Manejo de Grid"
    ''' <summary>
    ''' Reads one cell of the internal grid. pvAlias names the column, and pvRow defaults to -1,
    ''' meaning the grid's current Row. CellPropertySettings picks the form of the value: raw data,
    ''' formatted display text, a string, or a non-string value.
    ''' </summary>
    Public Function LeerDatoRow(ByVal CellPropertySettings As EnumCellPropertySettings, Optional ByVal pvRow As Long = -1, Optional ByVal pvAlias As String = "") As Object
        Dim lngFila As Integer
        Dim pvRetorno As Object = DBNull.Value
        ' Any failing statement is skipped. pvRetorno then keeps its DBNull start value, which the
        ' Text and Value branches turn into Nothing and the Display branch returns as is.
        On Error Resume Next

        ' Any negative row, not just -1, falls back to the current row.
        If pvRow >= 0 Then
            lngFila = pvRow
        Else
            lngFila = ctlFlexGridInternoConsulta.FlexGrid.Row
        End If

        Select Case CellPropertySettings
            Case EnumCellPropertySettings.flexcpText
                ' ToString turns a DBNull cell into an empty string. pvRetorno is therefore still
                ' DBNull only when the read or ToString failed (for example on a Nothing cell),
                ' and then Nothing is returned.
                pvRetorno = ctlFlexGridInternoConsulta.FlexGrid.GetData(lngFila, pvAlias).ToString
                If IsDBNull(pvRetorno) Then pvRetorno = Nothing
                Return pvRetorno
            Case EnumCellPropertySettings.flexcpTextDisplay
                ' Returns the text as the grid formats it for display, not the stored value.
                pvRetorno = ctlFlexGridInternoConsulta.FlexGrid.GetDataDisplay(lngFila, pvAlias)
                Return pvRetorno
            Case EnumCellPropertySettings.flexcpValue
                pvRetorno = ctlFlexGridInternoConsulta.FlexGrid.GetData(lngFila, pvAlias)
                ' Only non-string values such as numbers or dates are returned here. Text cells
                ' and DBNull give Nothing. If GetData returned Nothing, the non-short-circuit Or
                ' throws on GetType, the line is skipped, and DBNull is returned.
                If IsDBNull(pvRetorno) Or pvRetorno.GetType.Name.Equals("String") Then pvRetorno = Nothing
                Return pvRetorno
            Case EnumCellPropertySettings.flexcpData
                ' Raw stored value, DBNull included; the Case Else branch below behaves the same
                ' way.
                pvRetorno = ctlFlexGridInternoConsulta.FlexGrid.GetData(lngFila, pvAlias)
                Return pvRetorno
            Case Else
                pvRetorno = ctlFlexGridInternoConsulta.FlexGrid.GetData(lngFila, pvAlias)
                Return pvRetorno
        End Select
    End Function


#End Region


#End Region

#Region "Metodos DE UNOEEFLEXGRIDVb6 del DataGrid Flexible"
    ''' <summary>
    ''' VB6-style entry point: ByRef Integer arguments are widened and passed straight to
    ''' LeerDatoRow, so -1 again means the current row.
    ''' </summary>
    Public Function LeerDatoRowVb6(ByRef CellPropertySettings As EnumCellPropertySettings, Optional ByRef Row As Integer = -1, Optional ByRef pvAlias As String = "") As Object
        LeerDatoRowVb6 = LeerDatoRow(CellPropertySettings, Row, pvAlias)
    End Function

    Public Function CambiarDatoRowVb6(ByRef CellPropertySettings As EnumCellPropertySettings, ByRef pvStrValor As String, Optional ByRef Row As Integer = -1, Optional ByRef pvAlias As String = "", Optional ByRef pvBlnModificarRecordset As Boolean = False, Optional ByRef pvBlnActualizarGrupos As Boolean = False, Optional ByRef pvBlnActualizarCambioColor As Boolean = False, Optional ByRef pvLngRowid As Integer = -1, Optional ByRef pvBlnColSort As Boolean = True) As Boolean
        ' Reorders the arguments into CambiarDatoRow's order: value, alias, row, then the
        ' recordset, group, colour-change, row id and sort flags. Its Boolean result is returned
        ' unchanged.
        CambiarDatoRowVb6 = CambiarDatoRow(pvStrValor, pvAlias, Row, pvBlnModificarRecordset, pvBlnActualizarGrupos, pvBlnActualizarCambioColor, pvLngRowid, pvBlnColSort)
    End Function

    ''' <summary>
    ''' pvBlnPermiteEspacios is an Integer flag whose default -1 is the VB6 value of True.
    ''' </summary>
    Public Sub InicializarColumnaCadenaEditableVb6(ByVal pvStrAliasColumna As String, Optional ByVal pvLngLongitudMaxima As Integer = Integer.MaxValue, Optional ByRef pvBlnPermiteEspacios As Integer = -1)
        Call InicializarColumnaCadenaEditable(pvStrAliasColumna, pvLngLongitudMaxima, pvBlnPermiteEspacios)
    End Sub

    Public Sub InicializarColumnaNumeroEditableVb6(ByVal pvStrAliasColumna As String, Optional ByVal pvDblValorMinimo As Double = Double.MinValue, Optional ByVal pvDblValorMaximo As Double = Double.MaxValue, Optional ByVal pvIntNroDecimales As Short = 0, Optional ByVal pvBlnPermiteCambiarDecimales As Boolean = False)
        ' The defaults leave the column unbounded on both sides with 0 decimals, and the decimal
        ' count cannot be changed unless the last flag is True.
        Call InicializarColumnaNumeroEditable(pvStrAliasColumna, pvDblValorMinimo, pvDblValorMaximo, pvIntNroDecimales, pvBlnPermiteCambiarDecimales)
    End Sub

    Public Sub InicializarColumnaDineroEditableVb6(ByVal pvStrAliasColumna As String, Optional ByVal pvCurValorMinimo As Decimal = Decimal.MinValue, Optional ByVal pvCurValorMaximo As Decimal = Decimal.MaxValue, Optional ByVal pvIntNroDecimales As Short = 0, Optional ByVal pvBlnPermiteCambiarDecimales As Boolean = False)
        ' Same range and decimal handling as the number column, but with Decimal bounds.
        Call InicializarColumnaDineroEditable(pvStrAliasColumna, pvCurValorMinimo, pvCurValorMaximo, pvIntNroDecimales, pvBlnPermiteCambiarDecimales)
    End Sub

    Public Sub InicializarColumnaTasaEditableVb6(ByVal pvStrAliasColumna As String, Optional ByVal pvDblValorMinimo As Double = Double.MinValue, Optional ByVal pvDblValorMaximo As Double = Double.MaxValue, Optional ByVal pvIntNroDecimales As Short = 0, Optional ByVal pvBlnPermiteCambiarDecimales As Boolean = False)
        ' Same argument pattern as the number column.
        Call InicializarColumnaTasaEditable(pvStrAliasColumna, pvDblValorMinimo, pvDblValorMaximo, pvIntNroDecimales, pvBlnPermiteCambiarDecimales)
    End Sub

    Public Sub InicializarColumnaCantidadEditableVb6(ByVal pvStrAliasColumna As String, Optional ByVal pvDblValorMinimo As Double = Double.MinValue, Optional ByVal pvDblValorMaximo As Double = Double.MaxValue, Optional ByVal pvIntNroDecimales As Short = 0, Optional ByVal pvBlnPermiteCambiarDecimales As Boolean = False)
        ' Same argument pattern as the number column.
        Call InicializarColumnaCantidadEditable(pvStrAliasColumna, pvDblValorMinimo, pvDblValorMaximo, pvIntNroDecimales, pvBlnPermiteCambiarDecimales)
    End Sub

#End Region

#Region "Métodos y eventos de la barra de herramientas"

    Private Sub ctlFlexConsultaVb6_Consultar() Handles MyBase.Consultar
        ' The plain event always fires before the indexed one, so a form handling both sees this
        ' order. Every toolbar handler below follows the same two-step pattern.
        RaiseEvent Consultar_vb6()
        RaiseEvent ConsultarArray_vb6(Me.Index)
    End Sub

    Private Sub ctlFlexConsultaVb6_Salvar() Handles MyBase.Salvar
        RaiseEvent Salvar_vb6()
        RaiseEvent SalvarArray_vb6(Me.Index)
    End Sub

    Private Sub ctlFlexConsultaVb6_Eliminar() Handles MyBase.Eliminar
        RaiseEvent Eliminar_vb6()
        RaiseEvent EliminarArray_vb6(Me.Index)
    End Sub

    Private Sub ctlFlexConsultaVb6_LeerTodosReportes() Handles MyBase.LeerTodosReportes
        RaiseEvent LeerTodosReportes_vb6()
        RaiseEvent LeerTodosReportesArray_vb6(Me.Index)
    End Sub

    Private Sub ctlFlexConsultaVb6_LeerYLlenarForma() Handles MyBase.LeerYLlenarForma
        RaiseEvent LeerYLlenarForma_vb6()
        RaiseEvent LeerYLlenarFormaArray_vb6(Me.Index)
    End Sub

    Private Sub ctlFlexConsultaVb6_ValoresPredeterminados() Handles MyBase.ValoresPredeterminados
        RaiseEvent ValoresPredeterminados_vb6()
        RaiseEvent ValoresPredeterminadosArray_vb6(Me.Index)
    End Sub

    Private Sub ctlFlexConsultaVb6_LeerUltimoUsado(ByVal intTipoReporte As Integer, ByRef strNombre As String, ByRef strUsuario As String, ByRef strUsuarioCreacion As String) Handles MyBase.LeerUltimoUsado
        ' intTipoReporte is a ByVal Integer narrowed to Short, so only the string arguments can
        ' come back. Strings filled by a LeerUltimoUsado_vb6 handler are already in place when the
        ' Array variant runs, and both results return to the base caller through the ByRef
        ' parameters.
        RaiseEvent LeerUltimoUsado_vb6(intTipoReporte, strNombre, strUsuario, strUsuarioCreacion)
        RaiseEvent LeerUltimoUsadoArray_vb6(Me.Index, intTipoReporte, strNombre, strUsuario, strUsuarioCreacion)
    End Sub

    Private Sub ctlFlexConsultaVb6_ClickDerecho(ByVal Row As Long) Handles MyBase.ClickDerecho

        ' The base's Long row is narrowed to Integer. A handler changing it affects only the local
        ' copy.
        RaiseEvent ClickDerecho_vb6(Row)
        RaiseEvent ClickDerechoArray_vb6(Me.Index, Row)
    End Sub

    Private Sub ctlFlexConsultaVb6_LeerPredeterminado() Handles MyBase.LeerPredeterminado
        RaiseEvent LeerPredeterminado_vb6()
        RaiseEvent LeerPredeterminadoArray_vb6(Me.Index)
    End Sub

    Private Sub ctlFlexConsultaVb6_DblClick(ByVal Row As Long) Handles MyBase.DblClick
        ' Same Long-to-Integer row passing as ClickDerecho.
        RaiseEvent DblClick_vb6(Row)
        RaiseEvent DblClickArray_vb6(Me.Index, Row)
    End Sub

#End Region

#Region "Metodos DE UNOEEFLEXGRIDVb6 del DataGrid Sin Totalizar Automáticamente Flexible"

    Public Shadows Property pubVSFlexConsulta() As UnoEEFlexGridVb6
        Get
            ' First access creates the wrapper, and later calls reuse it.
            If IsNothing(prvobjFlexGridvb6) Then
                prvobjFlexGridvb6 = New UnoEEFlexGridVb6()
            End If
            ' The wrapper is re-pointed at the base's native grid on every read. A wrapper
            ' assigned through the setter is therefore bound before it is handed out.
            prvobjFlexGridvb6.pubobjFlexGridNativa = MyBase.pubVSFlexConsulta
            Return prvobjFlexGridvb6
        End Get
        Set(ByVal value As UnoEEFlexGridVb6)
            If IsNothing(prvobjFlexGridvb6) Then
                prvobjFlexGridvb6 = New UnoEEFlexGridVb6()
            End If
            ' Replaces the cached wrapper. If Nothing is assigned, the next read builds a fresh
            ' one.
            prvobjFlexGridvb6 = value
        End Set
    End Property


#End Region


    ''' <summary>
    ''' The tooltip component is optional. Without it the text is only stored. With it the text is
    ''' also registered for this control on that component. The getter ignores the argument and
    ''' returns the last text set.
    ''' </summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Overloads Property ToolTipText(Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        Set(ByVal value As String)
            '?Que pasaria si muchos ToolTips a la vez de le adicionan a tooltip diferentes-->muchas 
            'instancias del menu de tooltips sin enterarce que existe?
            If pToolTip Is Nothing Then
                prvStrTooltip = value
            Else
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            End If
        End Set
        Get
            Return prvStrTooltip
        End Get
    End Property

    ''' <summary>
    ''' Positions the control in twips, VB6 style. Left is always applied, while -1 for top, width
    ''' or height keeps the current value, so -1 itself cannot be requested. IIf evaluates both
    ''' branches, so the current value is read even when a new one is given. Example: MoveVb6(1440)
    ''' sets only Left, to 1440 twips.
    ''' </summary>
    Public Sub MoveVb6(ByRef left As Single, _
                        Optional ByRef top As Single = -1, _
                        Optional ByRef Width As Single = -1, _
                        Optional ByRef Height As Single = -1)
        'left, top, width, height

        Me.LeftVb6 = left
        Me.TopVb6 = IIf(top <> -1, top, Me.TopVb6)

        Me.WidthVb6 = IIf(Width <> -1, Width, Me.WidthVb6)
        Me.HeightVb6 = IIf(Height <> -1, Height, Me.HeightVb6)
    End Sub

    Public Property pubstrSortColumn() As String
        Get
            ' The sort column is read from the internal grid each time rather than kept in this
            ' class.
            Return ctlFlexGridInternoConsulta.pubStrSortColumn
        End Get
        Set(ByVal value As String)

        End Set
    End Property

End Class
