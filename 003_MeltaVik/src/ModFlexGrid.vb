' Shared support for the report grid: toolbar key strings, data-type and operation enums, Win32
' declarations and helpers for formatting, unit conversion, copying and collections.
' FormatoColumna turns a column's structure row into a format string. Its money case reads
' prvStrFormatoMonedaRegional, which only LeerInfoRegional fills, so LeerInfoRegional must run
' first or money columns get an empty format. InitGlobalVars clears both regional fields again.
' The remaining helpers stand alone: twip/pixel conversion, copying by recordset walk or binary
' serialization, a collection key probe and a lazily created collection.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports UnoEEDatos
Imports UnoEEGeneral

Module ModFlexGrid

    '************
    ' Contantes de las herramientas de Vista Previa de Reporte FlexGrid
    Public Const constToolAjustarImpresion As String = "bAjustarImpresion"
    Public Const constToolAjustarPagina As String = "bAjustarPagina"
    Public Const constToolVistaPrevia As String = "bVistaPrevia"
    Public Const constToolCerrar As String = "bCerrar"
    Public Const constToolImprimir As String = "bImprimir"
    Public Const constToolBuscar As String = "bBuscar"
    Public Const constToolPropiedades As String = "bPropiedades"
    Public Const constToolOcultarTreeView As String = "bOcultarTreeView"
    Public Const constToolFiltro As String = "bFiltro"
    Public Const constToolSelectorCampo As String = "bSelectorCampo"
    Public Const constToolDesagrupar As String = "bDesagrupar"
    Public Const constToolSelectorDecimales As String = "bSelectorDecimales"
    Public Const constToolExportar As String = "bExportar"
    Public Const constToolGraficar As String = "bGraficar"
    Public Const constToolGranTotal As String = "bGranTotal"
    Public Const constToolPosicionTotal As String = "bPosicionTotal"
    Public Const constToolExportarExcel As String = "bExportarExcel"
    Public Const constToolSpill As String = "bSpill"
    Public Const constToolCtlInforme As String = "bCtlInforme"
    Public Const constToolTreeViewPropiedades As String = "bTreeViewPropiedades"
    Public Const constToolCerrarExpandir As String = "bCerrarExpandir"
    Public Const constToolOrdenAscendente As String = "bOrdenAscendente"
    Public Const constToolOrdenDescendente As String = "bOrdenDescendente"
    Public Const constToolZoom As String = "bZoom"
    Public Const constToolFormula As String = "bFormula"

    '*** Permiten hacer la estructura tipa botón
    Public Const DFC_BUTTON As Integer = &H4
    Public Const DFCS_BUTTONPUSH As Integer = &H10
    Public Const CLR_BTNHILITE As Integer = &H80000014
    Public Const CLR_BTNSHADOW As Integer = &H80000010
    Public Declare Function SetCapture Lib "user32" (ByVal hwnd As Long) As Long
    Public Declare Function DrawFrameControl Lib "user32" (ByVal hdc As Long, lpRect As RECT, ByVal un1 As Long, ByVal un2 As Long) As Long

    'Estructuras
    Public Structure ctlGrupos
        ''' <summary>
        ''' Pairs a label control with a text value so both can be kept in one item.
        ''' </summary>
        Dim ctl As UnoEELabel
        Dim text As String
    End Structure

    ''' <summary>
    ''' Field order Left, Top, Right, Bottom follows the Win32 RECT layout expected by
    ''' DrawFrameControl.
    ''' </summary>
    Public Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

    Public Structure POINTSGL
        Dim X As Single
        Dim Y As Single
    End Structure ' estructura para convertir punto origen en el centro del ctl

    Public Const HELPMSG As String = _
                      "Arrastre hasta aquí un título de columna para agrupar los elementos por este críterio" & _
                      " con boton derecho del mouse."
    Public Const DRAG_TOLERANCE As Integer = 100

    ' https://www.autoitscript.com/autoit3/docs/libfunctions/Constants.htm
    Public Const ConstflexGridNone As Integer = 0
    Public Const ConstflexGridFlat As Integer = 1
    Public Const ConstflexGridInset As Integer = 2
    Public Const ConstflexGridRaised As Integer = 3
    Public Const ConstflexGridFlatHorz As Integer = 4
    Public Const ConstflexGridInsetHorz As Integer = 5
    Public Const ConstflexGridRaisedHorz As Integer = 6
    Public Const ConstflexGridSkipHorz As Integer = 7
    Public Const ConstflexGridFlatVert As Integer = 8
    Public Const ConstflexGridInsetVert As Integer = 9
    Public Const ConstflexGridRaisedVert As Integer = 10
    Public Const ConstflexGridSkipVert As Integer = 11
    Public Const ConstflexGridExplorer As Integer = 12
    Public Const ConstflexGridExcel As Integer = 13

    Public Declare Function GetModuleFileName Lib "kernel32" _
        Alias "GetModuleFileNameA" _
    (ByVal hModule As Long, _
        ByVal lpFileName As String, _
    ByVal nSize As Long) _
    As Long

    Private Const LOCALE_SMONDECIMALSEP = &H16
    Private Const LOCALE_SMONTHOUSANDSEP = &H17 '  thousand separator
    Private Const LOCALE_SCURRENCY = &H14
    Private Const LOCALE_ICURRDIGITS = &H19

    Public Const ConstColumnaTreeView As Integer = 0

    ''' <summary>
    ''' Set by LeerInfoRegional from the current UI culture and cleared by InitGlobalVars; it stays
    ''' empty until LeerInfoRegional runs.
    ''' </summary>
    Public pubStrSeparadorDecimalesRegional As String = ""
    ''' <summary>
    ''' Full format string for money columns, such as "$#,##0.00" for symbol "$" with 2 digits;
    ''' FormatoColumna returns it as is for EnumTipoDatoMoney.
    ''' </summary>
    Private prvStrFormatoMonedaRegional As String = ""

    Public Const ConstPredeterminado As String = "<Predeterminado>"

    ''' <summary>
    ''' FormatoColumna picks a format by these values; text, check and button types fall to its Case
    ''' Else and get an empty format. The values run 1 to 10 and 12 to 18.
    ''' </summary>
    Public Enum EnumTipoDato
        EnumTipoDatoCadena = 1
        EnumTipoDatoFecha = 2
        EnumTipoDatoNumerico = 3
        EnumTipoDatoMoney = 4
        EnumTipoDatoTasa = 5
        EnumTipoDatoCantidad = 6
        EnumTipoDatoNro_Consecutivo = 7
        EnumTipoDatoFechaHora = 8
        EnumTipoDatoCheckEditable = 9
        EnumTipoDatoCheckNoEditable = 10
        EnumTipoDatoCadenaEditable = 12
        EnumTipoDatoFechaEditable = 13
        EnumTipoDatoNumericoEditable = 14
        EnumTipoDatoMoneyEditable = 15
        EnumTipoDatoTasaEditable = 16
        EnumTipoDatoCantidadEditable = 17
        EnumTipoDatoBoton = 18
    End Enum

    Public Enum EnumTipoOperacion
        ''' <summary>
        ''' Takes its value from EnumFlexTipoOper, so a formula operation is -1 under either enum.
        ''' </summary>
        EnumTipoOperacionFormula = EnumFlexTipoOper.EnumFlexTipoOperFormula
    End Enum

    Public Enum EnumAlinear
        EnumAlinearCentroInferior = 5
    End Enum
    Public Enum EnumTipoOrigen
        EnumTipoOrigenNinguno = 0
    End Enum
    Public Enum EnumOrientacion
        EnumOrientacionColumna = 0
    End Enum
    Public Enum EnumTotalOperacion
        EnumTotalOperacionNinguno = 0
    End Enum

    Public Enum EnumTab
        enumTabTitulo = 1
        enumTabGrupo = 2
        EnumTabDetalle = 3
        EnumTabLineas = 4
    End Enum

    Public Enum EnumVisible
        EnumVisibleSi = 1
        EnumVisibleNo = 2
        EnumVisibleInterno = 3
    End Enum

    Public Enum PubEnumTipoValidacion
        PubEnumTipoValidacionMarcar = 0
        PubEnumTipoValidacionDesmarcar = 1
    End Enum

    ''' <summary>
    ''' Holds up to three mark conditions, each a field, an operator and a numeric value, then one
    ''' unmark condition, a message for each action and a flag for the mark/unmark-all action.
    ''' </summary>
    Public Structure TypeCondicionCheck
        Dim TypeStrAliasColumnaCheck As String
        Dim TypeStrCampoCondicionMarcar1 As String
        Dim TypeStrOperadorCondicionMarcar1 As String
        Dim TypeDblValorCondicionMarcar1 As Double
        Dim TypeStrCampoCondicionMarcar2 As String
        Dim TypeStrOperadorCondicionMarcar2 As String
        Dim TypeDblValorCondicionMarcar2 As Double
        Dim TypeStrCampoCondicionMarcar3 As String
        Dim TypeStrOperadorCondicionMarcar3 As String
        Dim TypeDblValorCondicionMarcar3 As Double
        Dim TypeStrMensajeMarcar As String
        Dim TypeStrCampoCondicionDesmarcar1 As String
        Dim TypeStrOperadorCondicionDesmarcar1 As String
        Dim TypeDblValorCondicionDesmarcar1 As Double
        Dim TypeStrMensajeDesmarcar As String
        Dim TypeBlnNoMarcarDesmarcarTodos As Boolean
    End Structure

    Public Enum EnumFlexTipoOper
        ''' <summary>
        ''' Formula and external operations are negative; the aggregate operations run from 1 to 9.
        ''' </summary>
        EnumFlexTipoOperFormula = -1
        EnumFlexTipoOperExterno = -2
        EnumFlexTipoOperSubtotal = 1
        EnumFlexTipoOperSum = 2
        EnumFlexTipoOperPercent = 3
        EnumFlexTipoOperCount = 4
        EnumFlexTipoOperAverage = 5
        EnumFlexTipoOperMax = 6
        EnumFlexTipoOperMin = 7
        EnumFlexTipoOperStandard_deviation = 8
        EnumFlexTipoOperVariance = 9
    End Enum

    Public Enum EnumPlanTipo
        EnumPlanTipoFormulas = 98
        EnumPlanTipoCriterios = 99
    End Enum

    Public Enum pubEnumSeparadores
        ''' <summary>
        ''' Members get the default values 0 and 1, which match the 0 and non-zero branches in
        ''' SeparadorLista.
        ''' </summary>
        pubEnumSeparadorListas
        pubEnumSeparadorDecimal
    End Enum

    Public Enum enumTreeViewPropiedades
        enumTreeViewPropiedadesCerrarExpandir
        enumTreeViewPropiedadesOrdenAscendente
        enumTreeViewPropiedadesOrdenDescendente
    End Enum

    ''' <summary>
    ''' Returns a format string from the row's ind_tipodato and nro_decimal fields. Example:
    ''' nro_decimal 2 gives "#,##0.00" for numbers, "#,##0.00%" for rates and "$#,##0.00"-style text
    ''' for money from the regional setting; 0 decimals drops the decimal part, giving "#,##0". Any
    ''' type not listed gets "", so the grid keeps its default display.
    ''' </summary>
    Public Function FormatoColumna(ByVal recEstructura As clsRecordset, ByVal strAlias As String, _
                            Optional ByVal pvColColumna As Collection = Nothing, _
                            Optional ByVal pvBlnEsPredeterminada As Boolean = False) As String
        Dim intNroDecimales As Integer
        Dim strFormato As String

        Dim clsPropColDineroEditable As clsPropColDineroEditable
        Dim clsPropColTasaEditable As clsPropColTasaEditable
        Dim clsPropColNumeroEditable As clsPropColNumeroEditable
        Dim clsPropColCantidadEditable As clsPropColCantidadEditable

        ' Read before the Select so every numeric branch starts from the stored decimal count.
        ' Editable branches may replace it.
        intNroDecimales = recEstructura.Fields("nro_decimal").Value

        Select Case recEstructura.Fields("ind_tipodato").Value

            Case EnumTipoDato.EnumTipoDatoFecha, EnumTipoDato.EnumTipoDatoFechaEditable
                ' "d" and "G" are the .NET short-date and general date/time format strings.
                strFormato = "d"

            Case EnumTipoDato.EnumTipoDatoFechaHora
                strFormato = "G"

            Case EnumTipoDato.EnumTipoDatoMoney
                strFormato = prvStrFormatoMonedaRegional

            Case EnumTipoDato.EnumTipoDatoMoneyEditable
                ' The default decimal count applies only when the caller marks the column as
                ' default and passes a usable collection. The count is written back into the
                ' recordset's nro_decimal field, so later reads of that row see it too.
                If pvBlnEsPredeterminada Then
                    If clsGenerales.GblEsValidaColeccion(pvColColumna) Then
                        ' Looks up the item keyed by the column alias and casts it to the
                        ' money-editable property class. The other editable branches do the same
                        ' with their own class.
                        clsPropColDineroEditable = CType(pvColColumna.Item(strAlias), clsPropColDineroEditable)
                        recEstructura.Fields("nro_decimal").Value = clsPropColDineroEditable.pubIntNroDecimales
                        intNroDecimales = recEstructura.Fields("nro_decimal").Value

                    End If
                End If
                ' New String("0", n) repeats the zero n times, e.g. 3 decimals gives "#,##0.000".
                strFormato = "#,##0" & IIf(intNroDecimales > 0, "." & New String("0", intNroDecimales), "")


            Case EnumTipoDato.EnumTipoDatoTasa
                strFormato = "#,##0" & IIf(intNroDecimales > 0, "." & New String("0", intNroDecimales), "") & "%"

            Case EnumTipoDato.EnumTipoDatoTasaEditable
                If pvBlnEsPredeterminada Then
                    If clsGenerales.GblEsValidaColeccion(pvColColumna) Then
                        clsPropColTasaEditable = CType(pvColColumna.Item(strAlias), clsPropColTasaEditable)
                        recEstructura.Fields("nro_decimal").Value = clsPropColTasaEditable.pubIntNroDecimales
                        intNroDecimales = recEstructura.Fields("nro_decimal").Value
                    End If
                End If

                strFormato = "#,##0" & IIf(intNroDecimales > 0, "." & New String("0", intNroDecimales), "") & "%"

            Case EnumTipoDato.EnumTipoDatoNumerico, EnumTipoDato.EnumTipoDatoCantidad
                strFormato = "#,###0" & IIf(intNroDecimales > 0, "." & New String("0", intNroDecimales), "")

            Case EnumTipoDato.EnumTipoDatoNumericoEditable
                If pvBlnEsPredeterminada Then
                    If clsGenerales.GblEsValidaColeccion(pvColColumna) Then
                        clsPropColNumeroEditable = CType(pvColColumna.Item(strAlias), clsPropColNumeroEditable)
                        recEstructura.Fields("nro_decimal").Value = clsPropColNumeroEditable.pubIntNroDecimales
                        intNroDecimales = recEstructura.Fields("nro_decimal").Value
                    End If
                End If

                strFormato = "#,##0" & IIf(intNroDecimales > 0, "." & New String("0", intNroDecimales), "")

            Case EnumTipoDato.EnumTipoDatoCantidadEditable
                If pvBlnEsPredeterminada Then
                    If clsGenerales.GblEsValidaColeccion(pvColColumna) Then
                        clsPropColCantidadEditable = CType(pvColColumna.Item(strAlias), clsPropColCantidadEditable)
                        recEstructura.Fields("nro_decimal").Value = clsPropColCantidadEditable.pubIntNroDecimales
                        intNroDecimales = recEstructura.Fields("nro_decimal").Value
                    End If
                End If

                strFormato = "#,##0" & IIf(intNroDecimales > 0, "." & New String("0", intNroDecimales), "")

            Case EnumTipoDato.EnumTipoDatoNro_Consecutivo
                ' The zero count comes from nro_consecutivo, e.g. 6 gives "000000", padding
                ' consecutive numbers with leading zeros to that width.
                strFormato = New String("0", recEstructura.Fields("nro_consecutivo").Value)

            Case Else
                strFormato = ""
        End Select

        clsPropColDineroEditable = Nothing
        clsPropColTasaEditable = Nothing
        clsPropColNumeroEditable = Nothing
        clsPropColCantidadEditable = Nothing

        Return strFormato
    End Function


    ''' <summary>
    ''' Builds a new recordset with the same field names, types and sizes, then walks the source
    ''' from its first row and adds one row per source row. The field at each index of the new row
    ''' is assigned from the source field at that index. The source is moved by this walk and ends
    ''' at EOF.
    ''' </summary>
    Public Function CloneManual(ByRef recFuente As clsRecordset) As clsRecordset
        Dim recClonado As New clsRecordset
        Dim intContador As Integer
        For intContador = 0 To recFuente.Fields.Count - 1
            recClonado.Fields.Append(recFuente.Fields(intContador).Name, recFuente.Fields(intContador).Type, recFuente.Fields(intContador).DefinedSize)
            If recFuente.Fields(intContador).Type = DbType.Decimal Then
            End If
        Next
        ' The new recordset is opened only after all fields are appended, since the rows added
        ' next need the full field list.
        recClonado.Open()
        recFuente.MoveFirst()
        While Not recFuente.EOF
            recClonado.AddNew()
            For intContador = 0 To recFuente.Fields.Count - 1
                recClonado.Fields(intContador) = recFuente.Fields(intContador)
            Next
            recFuente.MoveNext()
        End While
        Return recClonado
    End Function

    Public Sub LeerInfoRegional()
        pubStrSeparadorDecimalesRegional = ""
        prvStrFormatoMonedaRegional = ""

        ' The separator and the digit count come from the current UI culture, but the currency
        ' symbol comes from the current region. The two sources can differ.
        pubStrSeparadorDecimalesRegional = Threading.Thread.CurrentThread.CurrentUICulture.NumberFormat.CurrencyDecimalSeparator
        prvStrFormatoMonedaRegional = System.Globalization.RegionInfo.CurrentRegion.CurrencySymbol
        ' Example: symbol "€" and 2 currency digits give "€#,##0.00".
        prvStrFormatoMonedaRegional = prvStrFormatoMonedaRegional & "#,##0." & New String("0", Threading.Thread.CurrentThread.CurrentUICulture.NumberFormat.CurrencyDecimalDigits)

    End Sub

    Public Sub InitGlobalVars()
        pubStrSeparadorDecimalesRegional = String.Empty
        prvStrFormatoMonedaRegional = String.Empty
    End Sub

    ''' <summary>
    ''' A twip is 1/1440 inch, so pixels = twips / 1440 × DPI. Example: 720 twips at 96 DPI gives 48
    ''' pixels. ctl is late bound and must expose CreateGraphics; the Graphics is disposed by Using.
    ''' </summary>
    Public Function ConvertTwipsToXPixels(ByVal ctl As Object, ByVal pvTwips As Integer) As Integer
        Using g As System.Drawing.Graphics = ctl.CreateGraphics
            Return pvTwips * (1 / 1440) * g.DpiX
        End Using
    End Function

    Public Function ConvertTwipsToYPixels(ByVal ctl As Object, ByVal pvTwips As Integer) As Integer
        Using g As System.Drawing.Graphics = ctl.CreateGraphics
            ' Same conversion as the X version but with the vertical DPI, which can differ from
            ' the horizontal one.
            Return pvTwips * (1 / 1440) * g.DpiY
        End Using
    End Function

    ''' <summary>
    ''' Inverse of ConvertTwipsToXPixels: 96 pixels at 96 DPI gives 1440 twips. CInt rounds the
    ''' fractional result.
    ''' </summary>
    Public Function ConvertPixelsToXTwips(ByVal ctl As Object, ByVal pvPixels As Integer) As Integer
        Using g As System.Drawing.Graphics = ctl.CreateGraphics
            Return CInt((pvPixels / g.DpiX) * 1440.0)
        End Using
    End Function

    ''' <summary>
    ''' Makes a deep copy by serializing the object graph into memory and reading it back. Every
    ''' object in the graph must be serializable or Serialize throws. Finally still closes the
    ''' stream, and the exception passes on to the caller.
    ''' </summary>
    Public Function Clonar(ByVal obj As Object) As Object
        Dim ms As New MemoryStream
        Dim cln As Object = Nothing

        Try
            Dim fmt As New BinaryFormatter
            fmt.Serialize(ms, obj)
            ' Serialize leaves the position at the end of the stream, so it must go back to 0
            ' before Deserialize can read.
            ms.Position = 0
            cln = fmt.Deserialize(ms)
        Finally
            ms.Close()
        End Try

        Return cln
    End Function

    ''' <summary>
    ''' Despite its name, 0 returns the culture's number group separator and any other value returns
    ''' the decimal separator. The culture is built with useUserOverride False, so the culture's
    ''' defaults are used, not user changes in the regional settings.
    ''' </summary>
    Public Function SeparadorLista(ByVal pvIntSeparador As Integer) As String
        'Entrega el separador de la lista o el decimal de acuerdo al valor de la cultura destion actual
        Dim c As New System.Globalization.CultureInfo(Globalization.CultureInfo.CurrentCulture.Name, False)
        Dim n As System.Globalization.NumberFormatInfo = c.NumberFormat
        If pvIntSeparador = 0 Then 'Lista
            SeparadorLista = Trim(n.NumberGroupSeparator)
        Else
            SeparadorLista = Trim(n.NumberDecimalSeparator)
        End If
        n = Nothing
    End Function

    ''' <summary>
    ''' Probes the key by reading the item: a read that succeeds gives True. Any error jumps to the
    ''' handler, and since the result was never set it stays False there. Error 5 is the one set to
    ''' False explicitly.
    ''' </summary>
    Public Function ExisteObjetoEnColeccion(ByVal pvCollection As Object, ByVal pvStrKey As String) As Boolean
        On Error GoTo Err_ExisteObjectoEnColeccion
        pvCollection.Item(pvStrKey)
        ExisteObjetoEnColeccion = True
        Exit Function

Err_ExisteObjectoEnColeccion:
        If Err.Number = 5 Then
            ExisteObjetoEnColeccion = False
        End If
        Exit Function

    End Function

    ''' <summary>
    ''' ByRef lets a Nothing collection be created here and handed back to the caller's variable.
    ''' Values are added without a key, so they can only be reached by position or by enumeration.
    ''' </summary>
    Public Sub AgregarValorAColeccion(ByRef prColColumnasEditables As Collection, ByVal pvObjValor As Object)

        If prColColumnasEditables Is Nothing Then
            prColColumnasEditables = New Collection
        End If
        prColColumnasEditables.Add(pvObjValor)

    End Sub

End Module
