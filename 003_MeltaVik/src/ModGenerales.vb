Imports System.IO
Imports C1.Win.C1Input
Imports System.ComponentModel.Design
Imports System.Runtime.InteropServices

Public Module ModGenerales
#Region "Declaraciones"
    Private prvRsRecursos As New Resources.ResourceManager("MeltaVik.Recursos", System.Reflection.Assembly.GetExecutingAssembly)
    ''' <summary>
    ''' The tab header height in twips, 25 px at 96 DPI. The Top getter and setter add and subtract
    ''' it.
    ''' </summary>
    Public Const pubIntTabHeight As Short = 375
    Friend pubStrHandleControlActivo As String
    Public Const gConstStrPredeterminado As String = "<Predeterminado>"
    Public Const pubConsPredeterminado As String = "<Predeterminado>"
    Public pubBlnEjecutarChangeMasked As Boolean
    ''' <summary>
    ''' For system colors, ToOle returns the system-color form, so translating back follows the
    ''' user's current theme.
    ''' </summary>
    Public ReadOnly vbButtonFace As Long = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.ButtonFace)
    Public ReadOnly vbButtonText As Long = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.ControlText)
    Public ReadOnly vbButtonShadow As Long = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.ButtonShadow)
    Public ReadOnly vbWindowBackground As Long = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window)
    Public ReadOnly vbWindowText As Long = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.WindowText)
    Public ReadOnly vbRed As Long = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red)
    Public ReadOnly vbWhite As Long = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White)
    Public ReadOnly vbBlack As Long = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black)
    ''' <summary>
    ''' Keyed by the string built in RowColChangeAdicionarHandle, and emptied per key by
    ''' RowColChangeProcesarDisparar.
    ''' </summary>
    Friend publstControlesTrueDbGrid As New Dictionary(Of String, List(Of UnoEETrueDbGridVb6))
    Friend pubValidateTxt As Boolean = False
#End Region
    Private frmPreparando As frmPreparando
#Region "Clases y Sub Clases"
#End Region
#Region "Aplicacion (Funciones)"
#End Region
#Region "SDI (Funciones)"
#End Region
#Region "Form (Metodos)"
#End Region
#Region "Funciones"
#Region "Teclado"
    Friend Sub DefinirTecla(ByRef pvObjTeclaObjetivo As Control, ByVal pvStrTextoTecla As String, ByVal pvStrValorTecla As String)
        pvObjTeclaObjetivo.Text = pvStrTextoTecla
        pvObjTeclaObjetivo.Tag = pvStrValorTecla
    End Sub

    ''' <summary>
    ''' With pvValorPropiedadTag at 0 or above, a labelled key is set only when its Tag is below the
    ''' value (type 0) or above it (type 1). A Tag equal to the value is never set. For example,
    ''' with 50 and type 0, a key tagged 47 changes and one tagged 51 does not.
    ''' </summary>
    Friend Sub CambiarPropiedadTeclasDisponibles(ByRef pvObjControlElegido As Control, ByVal pvStrNombrePropiedad As String, ByVal pvObjNuevoValorPropiedad As Object,
                                                 Optional ByVal pvValorPropiedadTag As Integer = -1, Optional ByVal pvTipoComparacion As Integer = -1)
        Dim ctlTecla As Control
        If pvObjControlElegido.Controls IsNot Nothing Then
            If pvValorPropiedadTag > -1 Then
                For Each ctlTecla In pvObjControlElegido.Controls
                    If (TypeOf ctlTecla Is UnoEELabel Or TypeOf ctlTecla Is UnoEECheckBox) And ctlTecla.Tag IsNot Nothing Then
                        ' Tag is compared as a number through late binding, so a Tag that is not
                        ' numeric throws.
                        If ctlTecla.Tag < pvValorPropiedadTag And pvTipoComparacion = 0 Then
                            ' CallByName resolves the property by name at run time, so a misspelt
                            ' name fails only when this runs.
                            CallByName(ctlTecla, pvStrNombrePropiedad, CallType.Set, pvObjNuevoValorPropiedad)
                        ElseIf ctlTecla.Tag > pvValorPropiedadTag And pvTipoComparacion = 1 Then
                            CallByName(ctlTecla, pvStrNombrePropiedad, CallType.Set, pvObjNuevoValorPropiedad)
                        End If
                        ' The recursive call passes no filter, so the children of a matched key
                        ' are set whatever their Tag. Recursion only enters labels and check boxes
                        ' that have a Tag.
                        CambiarPropiedadTeclasDisponibles(ctlTecla, pvStrNombrePropiedad, pvObjNuevoValorPropiedad)
                    End If
                Next
            Else
                ' Without a filter, every label or check box that has a Tag is set, at any depth.
                ' Recursion enters every child.
                For Each ctlTeclaHija As Control In pvObjControlElegido.Controls
                    If (TypeOf ctlTeclaHija Is UnoEELabel Or TypeOf ctlTeclaHija Is UnoEECheckBox) And ctlTeclaHija.Tag IsNot Nothing Then CallByName(ctlTeclaHija, pvStrNombrePropiedad, CallType.Set, pvObjNuevoValorPropiedad)
                    CambiarPropiedadTeclasDisponibles(ctlTeclaHija, pvStrNombrePropiedad, pvObjNuevoValorPropiedad)
                Next
            End If
        End If
    End Sub

    Friend Sub AlternarIconoCheckBox(ByRef pvObjCheckBoxSolicitado As UnoEECheckBox, ByVal pvIconoCuandoEstadoNormal As Image, ByVal pvIconoCuandoEstadoPresionado As Image)
        If pvObjCheckBoxSolicitado.Checked Then
            pvObjCheckBoxSolicitado.Image = pvIconoCuandoEstadoPresionado
        Else
            pvObjCheckBoxSolicitado.Image = pvIconoCuandoEstadoNormal
        End If
    End Sub
#End Region
#Region "C1Input"
    ''' <summary>
    ''' ctlInput must expose Separator and DecimalPoint at run time. Both are taken from the current
    ''' culture.
    ''' </summary>
    Public Sub LocaleInfo(ByRef ctlInput As Object)
        'Script para obtener el Formato de Separador de miles y decimales
        'del SO, para setearlo al control de acuerdo al SO del cliente
        ctlInput.Separator = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberGroupSeparator
        ctlInput.DecimalPoint = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
    End Sub

    ''' <summary>
    ''' Walks the format from the right, counting characters that are not separators, and stops at
    ''' the fifteenth. For example, "###,###,###,###,###.##" returns "#,###,###,###,###.##".
    ''' </summary>
    Private Function DeterminarFormato(ByRef strFormato As String, ByRef strSeparadorMiles As String, ByRef strSeparadorDecimales As String) As String
        'inicializacion
        Dim intPosicion As Short
        Dim intContador As Short
        Dim intLen As Short
        Dim strStrFormatoSinNumeros As String

        intContador = 0
        intLen = Len(strFormato)
        For intPosicion = intLen To 1 Step -1
            If Mid(strFormato, intPosicion, 1) <> strSeparadorMiles And Mid(strFormato, intPosicion, 1) <> strSeparadorDecimales Then
                intContador = intContador + 1
                If intContador >= 15 Then
                    Exit For
                End If
            End If
        Next
        ' After an early exit, intPosicion sits on a counted character. After a full pass it ends
        ' at 0 and the whole string is used.
        strStrFormatoSinNumeros = Mid(strFormato, CInt(IIf(intPosicion > 0, intPosicion, 1)), Len(strFormato))
        ' Only a tail that starts with a separator changes the caller's strFormato, which then
        ' loses that first character. A tail cut after an early exit always starts with a counted
        ' character, so it leaves strFormato as it was.
        If Mid(strStrFormatoSinNumeros, 1, 1) = strSeparadorMiles Or Mid(strStrFormatoSinNumeros, 1, 1) = strSeparadorDecimales Then
            strFormato = Mid(strStrFormatoSinNumeros, 2, Len(strStrFormatoSinNumeros))
        End If
        'retorno
        DeterminarFormato = strStrFormatoSinNumeros
    End Function

    Public Sub FormatoControl(ByRef ctlInput As Object, ByRef strSimbolo As String, ByRef strFormatoCtl As String,
                              ByRef strDisplayFormatCtl As String, ByRef intNumeroDecimal As Short)
        'Solo dejo decimales de acuerdo a como lo definieron

        Dim strFormato As String = strFormatoCtl
        strFormato = strSimbolo + strFormato
        If intNumeroDecimal > 0 Then
            strFormato = strFormato.Split(CChar("."))(0)
            strFormato = strFormato + "." + New String("0", intNumeroDecimal)
        End If
        With ctlInput
            .Format = strFormato
            .DisplayFormat = strFormato
        End With
    End Sub

    ''' <summary>
    ''' Example: symbol "$", format "$#,##0.00", display "#,##0.00;(#,##0.00)" and 3 decimals give
    ''' the edit format "$#,##0.000" and the display format "$#,##0.000;(#,##0)". Only the first
    ''' display section gets the decimals.
    ''' </summary>
    Public Sub FormatoControlVb6(ByRef tdbn As Object, ByRef strSimbolo As String, ByRef strFormatoCtl As String, ByRef strDisplayFormatCtl As String,
                                 ByRef intNumeroDecimal As Short)
        Dim strItmFor() As String
        Dim strFormato As String = CStr(IIf(intNumeroDecimal > 0, RemoverDecimales(strFormatoCtl, "."), strFormatoCtl))
        'Removiendo formato simbolo 
        strFormato = Replace(strFormato, strSimbolo, "")

        ' strDisplayFormatCtl is ByRef, so the caller's variable also loses the symbol.
        strDisplayFormatCtl = Replace(strDisplayFormatCtl, strSimbolo, "")

        'Solo dejo decimales de acuerdo a como lo definieron
        If intNumeroDecimal > 0 Then
            strFormato = strFormato + "." + StrDup(intNumeroDecimal, "0")
        End If

        strItmFor = Split(CStr(IIf(intNumeroDecimal > 0, RemoverDecimales(strDisplayFormatCtl, "."), strDisplayFormatCtl)), ";")
        Dim strFormatoGrupo As String = strItmFor(0)

        If intNumeroDecimal > 0 Then
            strFormatoGrupo = strItmFor(0) + "." + StrDup(intNumeroDecimal, "0")
        End If

        Dim intIndiceFormato As Integer
        ' Only sections 1 and 2 are appended. Section 2 goes after ";;". Any section after the
        ' third is dropped.
        For intIndiceFormato = 0 To strItmFor.Length - 1
            If intIndiceFormato = 1 Then strFormatoGrupo = strFormatoGrupo & ";" & Trim(strItmFor(1))
            If intIndiceFormato = 2 Then strFormatoGrupo = strFormatoGrupo & ";;" & Trim(strItmFor(2))
        Next

        With tdbn
            ' The value is parked in Tag while the formats change and then written back. DBNull
            ' becomes 0. Val reads only up to the first character it cannot parse, and it takes
            ' "." as the decimal point.
            .Tag = .Value
            .EditFormat.CustomFormat = strSimbolo + strFormato

            ' With no decimals, a display format of ";;;" rebuilds to ";;;" again. In that case
            ' the display uses the edit format, unless that is blank.
            If UnoEEGeneral.clsGenerales.GblCadenasIguales(strFormatoGrupo, ";;;") Then
                If Not UnoEEGeneral.clsGenerales.GblEsBlanco(strFormato) Then .DisplayFormat.CustomFormat = strSimbolo + strFormato
            Else
                .DisplayFormat.CustomFormat = strSimbolo + strFormatoGrupo
            End If
            If IsDBNull(tdbn.Tag) Then
                .Value = 0
            Else
                .Value = Val(.Tag)
            End If
        End With
        strItmFor = Nothing
    End Sub

    Public Sub FormatoControlTxt(ByRef tdbn As Object, ByRef tdbn2 As UnoEEC1NumericEdit, ByRef strSimbolo As String, ByRef strFormatoCtl As String, ByRef strDisplayFormatCtl As String,
                                 ByRef intNumeroDecimal As Integer)
        ' Errors are skipped line by line. A step that fails leaves its property as it was, and
        ' the remaining lines still run.
        On Error Resume Next
        Dim strItmFor() As String
        Dim strFormato As String = CStr(IIf(intNumeroDecimal > 0, RemoverDecimales(strFormatoCtl, "."), strFormatoCtl))
        'Removiendo formato simbolo 
        strFormato = Replace(strFormato, strSimbolo, "")

        strDisplayFormatCtl = Replace(strDisplayFormatCtl, strSimbolo, "")

        'Solo dejo decimales de acuerdo a como lo definieron
        If intNumeroDecimal > 0 Then
            strFormato = strFormato & "." & StrDup(intNumeroDecimal, "0")
        End If

        strItmFor = Split(CStr(IIf(intNumeroDecimal > 0, RemoverDecimales(strDisplayFormatCtl, "."), strDisplayFormatCtl)), ";")
        Dim strFormatoGrupo As String = strItmFor(0)

        If intNumeroDecimal > 0 Then
            strFormatoGrupo = strItmFor(0) & "." & StrDup(intNumeroDecimal, "0")
        End If

        Dim intIndiceFormato As Integer
        For intIndiceFormato = 0 To strItmFor.Length - 1
            If intIndiceFormato = 1 Then strFormatoGrupo = strFormatoGrupo & ";" & strItmFor(1)
            If intIndiceFormato = 2 Then strFormatoGrupo = strFormatoGrupo & ";;" & strItmFor(2)
        Next

        ' Only tdbn2 is formatted here. Unlike FormatoControlVb6, sections are not trimmed, there
        ' is no ";;;" fallback and there is no DBNull check.
        With tdbn2
            .Tag = .Value
            .EditFormat.CustomFormat = strSimbolo + strFormato
            .DisplayFormat.CustomFormat = strSimbolo + strFormatoGrupo
            .Value = Val(.Tag)
        End With
        strItmFor = Nothing
    End Sub
#End Region

#Region "Fonts"
    Public Enum pubEnumFontStyle
        Bold
        Italic
        StrikeOut
        Underline
    End Enum

    ''' <summary>
    ''' Builds the full style from the control's current font with just the chosen flag set to
    ''' value. For example, a bold underlined font with Italic True gives Bold, Italic and
    ''' Underline. The caller creates the Font.
    ''' </summary>
    Public Function ModificarFontStyle(ByVal pvControl As Control,
                                       ByVal pvEnumFontStyle As ModGenerales.pubEnumFontStyle, ByVal value As Boolean) As FontStyle
        Dim fs As FontStyle = FontStyle.Regular

        Select Case pvEnumFontStyle
            Case pubEnumFontStyle.Bold
                If value Then fs = fs Or FontStyle.Bold
                If pvControl.Font.Italic Then fs = fs Or FontStyle.Italic
                If pvControl.Font.Strikeout Then fs = fs Or FontStyle.Strikeout
                If pvControl.Font.Underline Then fs = fs Or FontStyle.Underline
            Case pubEnumFontStyle.Italic
                If pvControl.Font.Bold Then fs = fs Or FontStyle.Bold
                If value Then fs = fs Or FontStyle.Italic
                If pvControl.Font.Strikeout Then fs = fs Or FontStyle.Strikeout
                If pvControl.Font.Underline Then fs = fs Or FontStyle.Underline
            Case pubEnumFontStyle.StrikeOut
                If pvControl.Font.Bold Then fs = fs Or FontStyle.Bold
                If pvControl.Font.Italic Then fs = fs Or FontStyle.Italic
                If value Then fs = fs Or FontStyle.Strikeout
                If pvControl.Font.Underline Then fs = fs Or FontStyle.Underline
            Case pubEnumFontStyle.Underline
                If pvControl.Font.Bold Then fs = fs Or FontStyle.Bold
                If pvControl.Font.Italic Then fs = fs Or FontStyle.Italic
                If pvControl.Font.Strikeout Then fs = fs Or FontStyle.Strikeout
                If value Then fs = fs Or FontStyle.Underline
        End Select
        Return fs
    End Function

#End Region
#Region "Treview"
#End Region

#Region "Funciones"

    ''' <summary>
    ''' REMOVER DECIMALES
    ''' </summary>
    ''' <param name="pvStrFormato"></param>
    ''' <param name="strSeparadorDecimales"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RemoverDecimales(ByVal pvStrFormato As String, ByVal strSeparadorDecimales As String) As String
        'inicializacion
        Dim strItmFor() As String
        Dim strFormato As String
        Dim itmX As String

        strFormato = ""
        'proceso
        strItmFor = Split(pvStrFormato, ";")
        For Each itmX In strItmFor
            ' The ";" is added only once the result is non-empty. Empty leading sections therefore
            ' vanish, so ";;;" becomes "" and ";#.00" becomes "#". Only the first character of
            ' strSeparadorDecimales is used. Only the separator and its digits go: "(#,##0.00)" keeps its ")".
            strFormato = strFormato & IIf(StrComp(strFormato, "") = 0, "", ";") & Text.RegularExpressions.Regex.Replace(itmX, Text.RegularExpressions.Regex.Escape(Left(strSeparadorDecimales, 1)) & "[0#]*", "")
        Next
        'retorno
        RemoverDecimales = strFormato
    End Function

#Region "Funciones Fotos - Imagen"
    Public Function FotoLeerArchivo(ByVal inStr_RutaArchivo As String) As System.Drawing.Image
        'Leer archivo de foto
        On Error GoTo Err_FotoLeerArchivo

        Dim InFile As Image = Nothing
        ' Image.FromFile keeps the file locked until the image is disposed. Any failure, such as a
        ' missing file or bad data, returns Nothing.
        InFile = Image.FromFile(inStr_RutaArchivo)
        Return InFile

Err_FotoLeerArchivo:
        Return Nothing
    End Function
    Public Sub FotoAParameterExt(ByVal inObj_Imagen As Image, ByRef inLng_TamanoImagen As Long, ByRef inObj_OtraImagen As Object)
        'Convertir funcion para leer foto a una cadena de binarios pasar
        'a un parametro

        Dim ms As MemoryStream
        ms = New MemoryStream
        ' The image is always re-encoded as JPEG, whatever its original format. The size returned
        ' is that JPEG's byte count.
        inObj_Imagen.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
        inObj_OtraImagen = ms.ToArray

        inLng_TamanoImagen = ms.Length
    End Sub
    ''' <summary>
    ''' A Bitmap built from a stream needs that stream for its whole life, so the MemoryStream is
    ''' left open here.
    ''' </summary>
    Public Function FotoDesdeParameterExt(ByVal varFoto As Object, ByVal lngTamanoArchivo As Long) As System.Drawing.Image
        'Se convierte el array de binarios en foto
        If Not TypeOf varFoto Is Byte() Then
            Return Nothing
        Else
            Dim imgbinaria() As Byte
            imgbinaria = CType(varFoto, Byte())
            Dim ms As MemoryStream = New MemoryStream(imgbinaria)
            Dim img As System.Drawing.Image = New Bitmap(ms)
            Return img
        End If
    End Function

    ''' <summary>
    ''' GetTempFileName creates an empty file and returns its path. The caller owns that file.
    ''' </summary>
    Public Function GenerarNombreArchivoTemporal(ByVal strPrefix As String) As String
        Return System.IO.Path.GetTempFileName()

    End Function

    ''' <summary>
    ''' Examples: 512 gives "512 bytes"; 1536 and 2560 both give "2 KB", since Math.Round rounds
    ''' halves to even; 1572864 gives "1.5" MB with the culture's decimal separator.
    ''' </summary>
    Public Function FormatoTamano(ByVal inLng_TamanoEnBytes As Long) As String
        'Dar formato adecuado para mostrar tamaño del archivo
        Dim strTamano As String
        Dim dblTamano As Double

        dblTamano = inLng_TamanoEnBytes


        If inLng_TamanoEnBytes < 1024 Then
            strTamano = dblTamano.ToString
            FormatoTamano = strTamano + " bytes"
        Else

            If inLng_TamanoEnBytes < 1024 * 1024 Then
                strTamano = System.Math.Round(dblTamano / 1024, 0).ToString
                FormatoTamano = strTamano + " KB"
            Else
                strTamano = System.Math.Round(dblTamano / (1024 * 1024), 2).ToString
                FormatoTamano = strTamano + " MB"
            End If
        End If
    End Function

#End Region


    ''' <summary>
    ''' SELECCIONA EL TEXTO DE LOS TEXTBOX
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <remarks></remarks>
    Public Sub SeleccionarTexto(ByVal ctl As Object)
        ' A control without SelectionStart, SelectionLength or Text simply leaves the sub.
        On Error GoTo Error_SeleccionarTexto
        ctl.SelectionStart = 0
        ctl.SelectionLength = ctl.Text.Length
Error_SeleccionarTexto:
    End Sub

    ''' <summary>
    ''' Esta función obtiene el nombre del usuario logeado, limitado a sus
    ''' primeros 32 caracteres, para guardarlo dentro de la auditoria.
    ''' </summary>
    ''' <returns>La funcion devuelve el nombre del usuario</returns>
    ''' <remarks></remarks>
    Public Function LeerNombreUsuario() As String

        Dim strNomUsuario As String = ""
        Dim strCadena As String = Environment.UserName
        ' &H21 is 33, so the name is cut to its first 32 characters.
        Dim lngContador As Long = &H21&

        If strCadena <> "" Then

            strNomUsuario = Left(strCadena, lngContador - 1)
        End If
        Return strNomUsuario

    End Function

    Public Function EnDebug() As Boolean
        Return Debugger.IsAttached
    End Function

    ''' <summary>
    ''' Buscar Item en Combo
    ''' </summary>
    ''' <param name="Ctl">Control de la lista de opciones</param>
    ''' <param name="ItemData">Item que se desea ubicar en el combo</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function BuscarComboItemData(ByVal Ctl As System.Windows.Forms.ComboBox, ByVal ItemData As Integer) As System.Int32
        ' Searching moves SelectedIndex through the items, so SelectedIndexChanged fires for each
        ' one tried. A miss leaves the last item selected and returns -1.
        Dim lngPosCtl As Integer

        Try
            For lngPosCtl = 0 To Ctl.Items.Count - 1
                Ctl.SelectedIndex = lngPosCtl
                ' Equals on a boxed Integer matches only when SelectedValue is also an Integer. A
                ' Long or String of the same number never matches.
                If Ctl.SelectedValue.Equals(ItemData) Then
                    Return lngPosCtl
                End If
            Next
            Return -1
        Catch ex As Exception
            ' A null SelectedValue, or any other failure during the scan, returns -1.
            Return -1
        End Try
    End Function

#End Region

    ''' <summary>
    ''' PROCESAMIENTO PARA AGREGAR ESPACIOS EN BLANCOS PARA LOS CONTROLES UNOEEBUTTON
    ''' </summary>
    ''' <param name="lngTextWidth"></param>
    ''' <param name="intTamanoEspacio"></param>
    ''' <param name="strCadena"></param>
    ''' <param name="lngTamano"></param>
    ''' <param name="lngMargen"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AnchoTexto2(ByVal lngTextWidth As Long, ByVal intTamanoEspacio As Integer, ByVal strCadena As String, ByVal lngTamano As Long, Optional ByVal lngMargen As Long = 16) As String
        'inicializa parametros
        Dim lngPosicion As Integer

        ' On error the string is returned as it stands at that point, possibly without its "&".
        On Error GoTo Err_AnchoTexto2

        ' Pads with spaces until the counted width reaches lngTamano - lngMargen. For example,
        ' width 40, space 4, size 80 and margin 16 add 6 spaces. intTamanoEspacio must be above 0
        ' for the loop to reach the target.
        If lngTamano - lngMargen > 0 Then
            'ubica simbolo x eliminar
            lngPosicion = InStr(1, strCadena, "&")
            If lngPosicion > 0 Then
                'elimina simbolo
                strCadena = Left(strCadena, lngPosicion - 1) & Mid(strCadena, lngPosicion + 1)
            End If
            'adiciona espacios en blanco a la cadena
            While (lngTextWidth < lngTamano - lngMargen)
                strCadena = strCadena + " "
                lngTextWidth = lngTextWidth + intTamanoEspacio
            End While
        End If
        'restituye '&' en la posicion
        If lngPosicion > 0 Then
            ' Puts the mnemonic "&" back in front of the character it marked before padding.
            strCadena = Left(strCadena, lngPosicion - 1) & "&" & Mid(strCadena, lngPosicion)
        End If

        'retorno
        Return strCadena

Err_AnchoTexto2:
        Return strCadena
    End Function

    ''' <summary>
    ''' PROCESAMIENTO PARA EL MANEJO DE ARRIBA Y ABAJO EN LAS CAJAS DE TEXTO
    ''' </summary>
    ''' <param name="pvKeyEventArgs"></param>
    ''' <param name="pvBlnNavegarKeyUP"></param>
    ''' <param name="pvBlnNavegarKeyDown"></param>
    ''' <remarks></remarks>
    Public Sub NavegarUPDown(ByVal pvKeyEventArgs As System.Windows.Forms.KeyEventArgs, pvBlnNavegarKeyUP As Boolean, pvBlnNavegarKeyDown As Boolean)
        'selecciona la tecla presionada
        Select Case pvKeyEventArgs.KeyCode
            'simbolo abajo
            Case KeyCodeConstants.vbKeyDown
                'avanza siguiente control
                If pvBlnNavegarKeyDown Then SendKeys.Send("{TAB}")
                'simbolo arriba
            Case KeyCodeConstants.vbKeyUp
                'retrocede control anterior
                If pvBlnNavegarKeyUP Then SendKeys.Send("+{TAB}")
        End Select
    End Sub

    ''' <summary>
    ''' Estilos Visuales dependiendo del tipo de control
    ''' </summary>
    ''' <param name="pvControl"></param>
    ''' <param name="pvEnumEstilo"></param>
    ''' <remarks></remarks>
    Public Sub EstiloControl(ByVal pvControl As Control, ByVal pvEnumEstilo As clsGeneral.pubEnumEstilo)

        Select Case pvEnumEstilo
            Case clsGeneral.pubEnumEstilo.Ninguno, clsGeneral.pubEnumEstilo.RenvoZa
                'Si el estilo es automatico puede hacer el manejo para cada control del MeltaVik
                If TypeOf pvControl Is UnoEELabel Then
                ElseIf TypeOf pvControl Is UnoEEButton Then
                    With DirectCast(pvControl, UnoEEButton)
                        .BackColor = SystemColors.ButtonFace
                        .ForeColor = SystemColors.WindowText
                    End With
                ElseIf TypeOf pvControl Is UnoEEGroupBox Then
                    With DirectCast(pvControl, UnoEEGroupBox)
                        .BackColor = SystemColors.ButtonFace
                        .ForeColor = SystemColors.WindowText
                    End With
                ElseIf TypeOf pvControl Is UnoEEGroupBoxDXVb6 Then
                    With DirectCast(pvControl, UnoEEGroupBoxDXVb6)
                        .LookAndFeel.UseDefaultLookAndFeel = False
                        .GroupStyle = DevExpress.Utils.GroupStyle.Light
                        .LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
                        ' A borderless group box stays borderless; only bordered ones become
                        ' Fixed3D.
                        If .BorderStyle <> MeltaVik.clsGeneralDX.pubEnumBorderStyle.None Then .BorderStyle = MeltaVik.clsGeneralDX.pubEnumBorderStyle.Fixed3D
                    End With
                ElseIf TypeOf pvControl Is UnoEETextBox Then
                    With DirectCast(pvControl, UnoEETextBox)
                        .BackColor = SystemColors.Window
                        .ForeColor = SystemColors.WindowText
                        .BorderStyle = BorderStyle.FixedSingle
                    End With
                ElseIf TypeOf pvControl Is UnoEECheckBox Then
                    With DirectCast(pvControl, UnoEECheckBox)
                        .BackColor = SystemColors.ButtonFace
                        .ForeColor = SystemColors.WindowText
                    End With
                ElseIf TypeOf pvControl Is UnoEEComboBox Then
                    With DirectCast(pvControl, UnoEEComboBox)
                        .BackColor = SystemColors.Window
                        .ForeColor = SystemColors.WindowText
                    End With
                ElseIf TypeOf pvControl Is UnoEETabControl Then
                    With DirectCast(pvControl, UnoEETabControl)
                        .BackColor = SystemColors.ButtonFace
                        .ForeColor = SystemColors.WindowText
                    End With
                ElseIf TypeOf pvControl Is UnoEETabControlDXVb6 Then
                    ' The DirectCast succeeds only if UnoEETabControlDXVb6 derives from
                    ' UnoEETabControlDX.
                    With DirectCast(pvControl, UnoEETabControlDX)
                        .LookAndFeel.UseDefaultLookAndFeel = False
                        .LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
                        .BorderStylePage = DevExpress.XtraEditors.Controls.BorderStyles.HotFlat
                    End With
                ElseIf TypeOf pvControl Is UnoEERadioButton Then
                    With DirectCast(pvControl, UnoEERadioButton)
                        .BackColor = SystemColors.ButtonFace
                        .ForeColor = SystemColors.WindowText
                    End With
                ElseIf TypeOf pvControl Is RenvoZaTreeView Then
                    With DirectCast(pvControl, RenvoZaTreeView)
                        .BackColor = SystemColors.ButtonFace
                        .ForeColor = SystemColors.WindowText
                    End With
                ElseIf TypeOf pvControl Is UnoEEMaskedTextBox Then
                    With DirectCast(pvControl, UnoEEMaskedTextBox)
                        .ForeColor = SystemColors.WindowText
                    End With
                End If

            Case clsGeneral.pubEnumEstilo.PDV
                'Si el estilo es automatico puede hacer el manejo para cada control del MeltaVik
                If TypeOf pvControl Is UnoEEButton Then
                    With DirectCast(pvControl, UnoEEButton)

                        .BackgroundImage = My.Resources.botonGeneral
                        .BackgroundImageLayout = ImageLayout.Stretch
                        .FlatAppearance.BorderSize = 0
                        .FlatAppearance.CheckedBackColor = Color.Transparent
                        .FlatAppearance.MouseDownBackColor = Color.DimGray
                        .FlatAppearance.MouseOverBackColor = Color.Gainsboro
                        .FlatStyle = FlatStyle.Flat
                        .ForeColor = Color.White
                        .UseVisualStyleBackColor = True
                    End With
                ElseIf TypeOf pvControl Is UnoEETextBox Then
                    With DirectCast(pvControl, UnoEETextBox)
                        .BackColor = Color.FromArgb(CType(170, Byte), CType(193, Byte), CType(227, Byte))
                        .ForeColor = System.Drawing.Color.White
                    End With
                ElseIf TypeOf pvControl Is UnoEEDataGridView Then
                    With DirectCast(pvControl, UnoEEDataGridView)
                        Dim DataGridViewCellStyle1 As New DataGridViewCellStyle()
                        Dim DataGridViewCellStyle3 As New DataGridViewCellStyle()
                        Dim dataGridViewCellStyle2 As New DataGridViewCellStyle()

                        .BackgroundColor = Color.FromArgb(CType(CType(81, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(193, Byte), Integer))
                        .BorderStyle = BorderStyle.None
                        .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
                        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleCenter
                        DataGridViewCellStyle1.BackColor = Color.FromArgb(CType(CType(56, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(153, Byte), Integer))
                        ' If "Open Sans" is not installed, the Font constructor falls back to a
                        ' default family.
                        DataGridViewCellStyle1.Font = New Font("Open Sans", 11.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                        DataGridViewCellStyle1.ForeColor = Color.White
                        DataGridViewCellStyle1.SelectionBackColor = Color.FromArgb(CType(CType(56, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(153, Byte), Integer))
                        DataGridViewCellStyle1.SelectionForeColor = Color.White
                        DataGridViewCellStyle1.WrapMode = DataGridViewTriState.[True]
                        .ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
                        .ColumnHeadersHeight = 30
                        .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleLeft
                        DataGridViewCellStyle3.BackColor = Color.CornflowerBlue
                        DataGridViewCellStyle3.Font = New Font("Open Sans", 9.75!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                        DataGridViewCellStyle3.ForeColor = Color.White
                        DataGridViewCellStyle3.SelectionBackColor = Color.RoyalBlue
                        DataGridViewCellStyle3.SelectionForeColor = Color.White
                        DataGridViewCellStyle3.WrapMode = DataGridViewTriState.[False]
                        .DefaultCellStyle = DataGridViewCellStyle3
                        .EditMode = DataGridViewEditMode.EditProgrammatically
                        .EnableHeadersVisualStyles = False
                        .GridColor = Color.Snow
                        .Margin = New Padding(0)
                        .MultiSelect = False
                        .ReadOnly = True
                        dataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleLeft
                        dataGridViewCellStyle2.BackColor = SystemColors.Control
                        dataGridViewCellStyle2.Font = New Font("Open Sans", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                        dataGridViewCellStyle2.ForeColor = SystemColors.WindowText
                        dataGridViewCellStyle2.SelectionBackColor = SystemColors.Highlight
                        dataGridViewCellStyle2.SelectionForeColor = SystemColors.HighlightText
                        dataGridViewCellStyle2.WrapMode = DataGridViewTriState.[True]
                        .RowHeadersDefaultCellStyle = dataGridViewCellStyle2
                        .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                        .ShowCellErrors = False
                        .ShowCellToolTips = False
                        .ShowEditingIcon = False
                        .ShowRowErrors = False
                    End With
                ElseIf TypeOf pvControl Is UnoEEDateTimePicker Then
                    With DirectCast(pvControl, UnoEEDateTimePicker)
                        .CalendarForeColor = System.Drawing.SystemColors.ControlDarkDark
                        .CalendarMonthBackground = System.Drawing.SystemColors.Control
                        .CalendarTitleBackColor = System.Drawing.SystemColors.ControlDark
                        .CalendarTitleForeColor = System.Drawing.SystemColors.ControlText
                        .CalendarTrailingForeColor = System.Drawing.SystemColors.ControlText
                        .Font = New System.Drawing.Font("Open Sans", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                        .Format = System.Windows.Forms.DateTimePickerFormat.[Short]
                    End With
                ElseIf TypeOf pvControl Is ctlGridView Then
                End If
            ' WINRT styles only buttons. Other controls keep their look.
            Case clsGeneral.pubEnumEstilo.WINRT
                'Si el estilo es automatico puede hacer el manejo para cada control del MeltaVik
                If TypeOf pvControl Is UnoEEButton Then
                    With DirectCast(pvControl, UnoEEButton)

                        .BackgroundImage = Nothing
                        .BackColor = Color.DarkGray
                        .BackgroundImageLayout = ImageLayout.None
                        .FlatAppearance.BorderColor = Color.Black
                        .FlatAppearance.BorderSize = 0
                        .FlatAppearance.CheckedBackColor = Color.Transparent
                        .FlatAppearance.MouseDownBackColor = Color.LightGray
                        .FlatAppearance.MouseOverBackColor = Color.Gray
                        .FlatStyle = FlatStyle.Flat
                        .ForeColor = Color.White
                        .UseVisualStyleBackColor = False
                    End With
                End If
        End Select

    End Sub

    ''' <summary>
    ''' PROCESA LA CADENA VACIA U ESPACIOS EN BLANCO
    ''' </summary>
    ''' <param name="pvStrCadena"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function EsCadenaVacia(ByVal pvStrCadena As String) As Boolean
        Return String.IsNullOrWhiteSpace(pvStrCadena)
    End Function

    ''' <summary>
    ''' VALIDA SI ES UN NUMERO, TEXTO  o VACIO
    ''' </summary>
    ''' <param name="txtVControl"></param>
    ''' <remarks></remarks>
    Public Sub ValidarNumeroTextBox(ByVal txtVControl As TextBox)
        Try
            txtVControl.Text = Trim(txtVControl.Text)

            ' Tag keeps the last accepted text. Non-numeric input reverts to it, and blank input
            ' clears it. IsNumeric follows the current culture.
            If IsNumeric(txtVControl.Text) Then
                txtVControl.Tag = txtVControl.Text
            Else
                If EsCadenaVacia(txtVControl.Text) Then
                    txtVControl.Tag = ""
                Else
                    ' A Tag that was never set converts to "", so the box is emptied.
                    txtVControl.Text = CStr(txtVControl.Tag)
                    txtVControl.SelectionStart = txtVControl.Text.Length
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error",
                     MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' PROCESO QUE VALIDA LOS RANGOS MINIMOS Y MAXIMOS DEL UNOEENUMERICEDIT
    ''' </summary>
    ''' <param name="pvObjC1numericEdit">UNOEENUMERICEDIT</param>
    ''' <param name="pvDblUltimoValorValidoIngresado">ULTIMO VALOR INGRESADO</param>
    ''' <remarks></remarks>
    Public Sub EstaDentroDelRangoC1NumericEdit(ByRef pvObjC1numericEdit As UnoEEC1NumericEdit, ByRef pvDblUltimoValorValidoIngresado As Double)
        'inicializa parametros
        Dim pvDblValor As Double

        'valida nulos
        If Not pvObjC1numericEdit.ValueIsNull Then
            ' A null value stays 0 and is checked against the range like any other value.
            pvDblValor = pvObjC1numericEdit.Value
        End If

        'rango valido
        If pvDblValor >= Convert.ToDouble(pvObjC1numericEdit.MinValue) And pvDblValor <= Convert.ToDouble(pvObjC1numericEdit.MaxValue) Then
            ' Out-of-range input is replaced by the last valid value, and the caret moves to the
            ' end.
            pvDblUltimoValorValidoIngresado = pvDblValor
        Else
            'revierte al valor anterior
            pvObjC1numericEdit.Value = pvDblUltimoValorValidoIngresado
            pvObjC1numericEdit.SelectionStart = pvObjC1numericEdit.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' INVERTIR COLORES
    ''' </summary>
    ''' <param name="pvLngColor"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ColorTranslatorVB6(ByVal pvLngColor As Int64) As System.Drawing.Color
        Dim pvIntValueColor As Integer = 0
        Try
            Dim pvValueColorBin As String
            Dim pvStrNewBin As String = String.Empty
            Dim pvIntLogitud As Integer = 0
            Dim pvStrDigit As String = String.Empty
            ' Values that fit in Int32 go straight to FromOle. Larger positive values are taken as
            ' an unsigned 32-bit pattern and turned into the signed Int32 with the same bits. For
            ' example, 4294967295 becomes -1 and 4294967294 becomes -2.
            If Not Int32.TryParse(pvLngColor, pvIntValueColor) Then
                'obtiene valor binario
                pvValueColorBin = Convert.ToString(pvLngColor, 2).PadLeft(32, CChar("0"))
                pvIntLogitud = pvValueColorBin.Length
                'invierte el valor binario
                For i As Integer = 0 To pvIntLogitud - 1
                    pvStrDigit = pvValueColorBin.Substring(i, 1).Trim
                    If pvStrDigit.Equals("0") Then
                        pvStrNewBin = pvStrNewBin + "1"
                    ElseIf pvStrDigit.Equals("1") Then
                        pvStrNewBin = pvStrNewBin + "0"
                    End If
                Next
                'obtiene valor decimal
                pvIntValueColor = Convert.ToInt32(pvStrNewBin, 2)
                'covierte valor a negativo
                pvIntValueColor = (pvIntValueColor + 1) * (-1)
            End If
            'retorno de color
            Return System.Drawing.ColorTranslator.FromOle(pvIntValueColor)
        Catch ex As Exception
            ' Values that need more than 32 bits make the conversion throw. TryParse has already
            ' zeroed pvIntValueColor, so those values come back as FromOle(0).
            Return System.Drawing.ColorTranslator.FromOle(pvIntValueColor)
        End Try
    End Function

    Public Function MaxDateVb6(ByVal pvStrFecha As String)
        'inicializa parametros
        Dim pvDtValue As DateTime
        Dim pvDtPicker As New DateTimePicker
        ' The picker limits are the Windows ones, 1753 to 9998. Only the year is clamped; month
        ' and day are kept.
        Dim pvLngYear As Integer = pvDtPicker.MaxDate.Year
        'obtiene formato date
        If DateTime.TryParse(pvStrFecha, pvDtValue) Then
            'valida rango
            If pvDtValue.Year > pvLngYear Then pvDtValue = New Date(pvLngYear, pvDtValue.Month, pvDtValue.Day)
        Else
            ' Text that does not parse, under the current culture, yields the picker's MaxDate.
            pvDtValue = pvDtPicker.MaxDate
        End If
        'retorno
        Return pvDtValue
    End Function

    Public Function MinDateVb6(ByVal pvStrfecha As String)
        'inicializa parametros
        Dim pvDtValue As DateTime
        Dim pvDtPicker As New DateTimePicker
        Dim pvLngYear As Integer = pvDtPicker.MinDate.Year
        'obtiene formato date
        If DateTime.TryParse(pvStrfecha, pvDtValue) Then
            'valida rango
            If pvDtValue.Year < pvLngYear Then pvDtValue = New Date(pvLngYear, pvDtValue.Month, pvDtValue.Day)
        Else
            ' Text that does not parse yields the picker's MinDate.
            pvDtValue = pvDtPicker.MinDate
        End If
        'retorno
        Return pvDtValue
    End Function

    Public Function ValueDateVb6(ByVal pvStrDate As String)
        'inicializa parametros
        Dim pvDtValue As DateTime
        Dim pvDtPicker As New DateTimePicker
        'obtiene formato date
        If DateTime.TryParse(pvStrDate, pvDtValue) Then
            'valida rango
            If pvDtValue.Year < pvDtPicker.MinDate.Year Then
                pvDtValue = New Date(pvDtPicker.MinDate.Year, pvDtValue.Month, pvDtValue.Day)
            ElseIf pvDtValue.Year > pvDtPicker.MaxDate.Year Then
                pvDtValue = New Date(pvDtPicker.MaxDate.Year, pvDtValue.Month, pvDtValue.Day)
            End If
        Else
            ' Text that does not parse yields a new picker's Value, which is the current date and
            ' time.
            pvDtValue = pvDtPicker.Value
        End If
        'retorno
        Return pvDtValue
    End Function

    Public Sub AddItemCategory(pvItems As DesignerActionItemCollection, pvStrCategoria As String)
        pvItems.Add(New DesignerActionHeaderItem(pvStrCategoria))
    End Sub

    ''' <summary>
    ''' The property name must match a property on the action list, which the designer looks up by
    ''' name.
    ''' </summary>
    Public Sub AddItemProperty(pvItems As DesignerActionItemCollection, pvStrPropiedad As String, pvStrDescripcion As String, pvStrCategoria As String, pvStrToolTip As String)
        pvItems.Add(New DesignerActionPropertyItem(pvStrPropiedad, pvStrDescripcion, pvStrCategoria, pvStrToolTip))
    End Sub

    ''' <summary>
    ''' pvMe must be the DesignerActionList that owns the named method, which is found by name.
    ''' </summary>
    Public Sub AddItemMethod(pvItems As DesignerActionItemCollection, pvMe As Object, pvStrPropiedad As String, pvStrDescripcion As String, pvStrCategoria As String, pvStrToolTip As String, pvDesignerVerb As Boolean)
        pvItems.Add(New DesignerActionMethodItem(pvMe, pvStrPropiedad, pvStrDescripcion, pvStrCategoria, pvStrToolTip, pvDesignerVerb))
    End Sub

    ''' <summary>
    ''' CONVERSION PIXELS TO TWIPS - TWIPS TO PIXELS
    ''' </summary>
    ''' <param name="ctl">CONTROL</param>
    ''' <param name="pvTwips">TWIPS & ROWHEIGHT</param>
    ''' <param name="pvObjControl">CONTROL SOLICITADO <CAPTURAR SOLO ANCHO INCIAL DEL CONTROL</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TwipsToPixelsXVb6(ByVal ctl As Object, ByVal pvTwips As Integer, Optional ByVal pvObjControl As pubEnumPropiedadControl = pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, Optional ByVal pvIntValorActual As Integer = 0) As Integer
        'validar grid - columna
        If (pvObjControl = pubEnumPropiedadControl.pubEnumPropiedadControlWidth Or pvObjControl = pubEnumPropiedadControl.pubEnumPropiedadControlHeight) And pvTwips < 0 Then Return pvIntValorActual
        'convierte twips to pixels
        Return pvTwips * (1 / 1440) * LeerDpi(ctl, True)
    End Function

    ''' <summary>
    ''' Pixels = twips × DPI / 1440, read through a late-bound DeviceDpi. At 96 DPI, 375 twips is 25
    ''' px; at 120 DPI it is 31.25, rounded to 31. A negative width or height returns
    ''' pvIntValorActual instead.
    ''' </summary>
    Public Function TwipsToPixelsYVb6(ByVal ctl As Object, ByVal pvTwips As Integer, Optional ByVal pvObjControl As pubEnumPropiedadControl = pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, Optional ByVal pvIntValorActual As Integer = 0) As Integer
        'validar grid - columna
        If (pvObjControl = pubEnumPropiedadControl.pubEnumPropiedadControlWidth Or pvObjControl = pubEnumPropiedadControl.pubEnumPropiedadControlHeight) And pvTwips < 0 Then Return pvIntValorActual
        'convierte twips to pixels
        Return pvTwips * (1 / 1440) * LeerDpi(ctl, False)
    End Function

    ''' <summary>
    ''' The inverse of the twips conversion: 25 px at 96 DPI is 375 twips.
    ''' </summary>
    Public Function PixelsToTwipsXVb6(ByVal ctl As Object, ByVal pvPixels As Integer) As Integer
        Return (pvPixels / LeerDpi(ctl, True)) * 1440.0
    End Function

    Public Function PixelsToTwipsYVb6(ByVal ctl As Object, ByVal pvPixels As Integer) As Integer
        Return (pvPixels / LeerDpi(ctl, False)) * 1440.0
    End Function

    ''' <summary>
    ''' The control's DeviceDpi; where the runtime's Control has no DeviceDpi (Mono), the DPI of the
    ''' control's Graphics, which is the same device DPI.
    ''' </summary>
    Private Function LeerDpi(ByVal ctl As Object, ByVal blnX As Boolean) As Single
        Dim objPropiedad As System.Reflection.PropertyInfo = ctl.GetType().GetProperty("DeviceDpi")
        If objPropiedad IsNot Nothing Then Return CSng(objPropiedad.GetValue(ctl, Nothing))
        Using objGrafico As Graphics = DirectCast(ctl, Control).CreateGraphics()
            Return If(blnX, objGrafico.DpiX, objGrafico.DpiY)
        End Using
    End Function

    Public Enum MouseButtonConstantsVb6
        [None] = 0
        vbLeftButton = 1 '                     1      Left Button      
        vbRightButton = 2 '                     2      Right Button        
        vbMiddleButton = 4 '                     4      Middle Button      
    End Enum

    Public Function EquivMouseButton(vlrButton As MouseButtons) As MouseButtonConstantsVb6
        ' Any other button or combination matches no case and returns None (0).
        Select Case vlrButton
            Case MouseButtons.Left
                Return MouseButtonConstantsVb6.vbLeftButton
            Case MouseButtons.Right
                Return MouseButtonConstantsVb6.vbRightButton
            Case MouseButtons.Middle
                Return MouseButtonConstantsVb6.vbMiddleButton
        End Select
    End Function

    Public Enum ShiftConstantsVb6
        [None] = 0
        vbShiftMask = 1 '                     1      SHIFT key bit mask      
        vbCtrlMask = 2 '                     2      CTRL key bit mask       
        vbAltMask = 4 '                     4      ALT key bit mask        
        ''' <summary>
        ''' Equals vbAltMask Or vbCtrlMask.
        ''' </summary>
        vbAltCtrlMask = 6
    End Enum

    ''' <summary>
    ''' The control carried in a drag's data, which DragDrop_vb6 hands on as its Source; Nothing
    ''' when the data holds no control.
    ''' </summary>
    Public Function ObtenerControlArrastrado(ByVal pData As IDataObject) As Control
        If pData Is Nothing Then Return Nothing
        For Each strFormato As String In pData.GetFormats()
            Dim ctlArrastrado As Control = TryCast(pData.GetData(strFormato), Control)
            If ctlArrastrado IsNot Nothing Then Return ctlArrastrado
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The text a Vb6 control keeps in Tag: CStr for Nothing, strings, numbers, dates and Char
    ''' arrays, ToString() for any other object.
    ''' </summary>
    Public Function TagComoTexto(ByVal value As Object) As String
        If value Is Nothing OrElse TypeOf value Is IConvertible OrElse TypeOf value Is Char() Then Return CStr(value)
        Return value.ToString()
    End Function

    ''' <summary>
    ''' Hands the KeyAscii that the KeyPress_vb6 handlers left back to the key event: 0 drops the
    ''' key, another code replaces the typed character.
    ''' </summary>
    Public Sub DevolverKeyAscii(ByVal e As KeyPressEventArgs, ByVal KeyAscii As Integer)
        If KeyAscii = 0 Then
            e.Handled = True
        ElseIf KeyAscii <> Asc(e.KeyChar) Then
            e.KeyChar = Chr(KeyAscii)
        End If
    End Sub

    Public Function EquivShiftConstants(vlrModifierKeys As Keys) As ShiftConstantsVb6
        ' Only an exact modifier set matches. Keys with a key code mixed in fall through to None
        ' (0). Control with Alt gives 6.
        Select Case vlrModifierKeys
            Case Keys.Control
                Return ShiftConstantsVb6.vbCtrlMask
            Case Keys.Shift
                Return ShiftConstantsVb6.vbShiftMask
            Case Keys.Alt
                Return ShiftConstantsVb6.vbAltMask
            Case Keys.Shift Or Keys.Alt
                Return ShiftConstantsVb6.vbShiftMask Or ShiftConstantsVb6.vbAltMask
            Case Keys.Shift Or Keys.Control
                Return ShiftConstantsVb6.vbShiftMask Or ShiftConstantsVb6.vbCtrlMask
            Case Keys.Control Or Keys.Alt
                Return ShiftConstantsVb6.vbAltCtrlMask
            Case Keys.Shift Or Keys.Alt Or Keys.Control
                Return ShiftConstantsVb6.vbShiftMask Or ShiftConstantsVb6.vbAltMask Or ShiftConstantsVb6.vbCtrlMask
        End Select
    End Function

    ''' <summary>
    ''' PROCESO QUE VALIDA QUE EL CONTROL HAYA SIDO CREADO.
    ''' </summary>
    ''' <param name="pvctlControl"></param>
    ''' <returns>TRUE/FALSE</returns>
    ''' <remarks></remarks>
    Public Function GenerarEventoControl(ByVal pvctlControl As Control) As Boolean
        Try
            ' True only when the control sits on a form. Any exception also counts as True.
            Return Not (pvctlControl.FindForm Is Nothing)
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' SIMULA EL TEXTWIDTH VB6
    ''' </summary>
    ''' <param name="pvValorCadena"></param>
    ''' <param name="pvMe"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TextWidth(ByVal pvValorCadena As String, ByVal pvMe As Object) As Integer
        'inicial parametros
        Dim pvSngWidth As Single
        ' The result is in points, not pixels or twips, because PageUnit is set to Point before
        ' measuring.
        Dim pvGraphics As Graphics = pvMe.CreateGraphics
        'verifica valor del control
        pvGraphics.PageUnit = GraphicsUnit.Point
        pvSngWidth = pvGraphics.MeasureString(pvValorCadena, pvMe.Font).Width
        'retorno
        Return pvSngWidth
    End Function

    ''' <summary>
    ''' SIMULA LOS OBJETOS DE TIPO CONTROL
    ''' </summary>
    ''' <param name="pvobjcontenedor"></param>
    ''' <param name="probjListControls"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ObtenerTodosControles(ByVal pvobjcontenedor As Control, Optional ByRef probjListControls As Object = Nothing) As SortedList
        'inicializar parametros
        Dim pvLstControles As New SortedList
        ' Recursive calls pass the same SortedList, so all levels fill one list.
        If probjListControls Is Nothing Then
            pvLstControles = New SortedList
        Else
            pvLstControles = DirectCast(probjListControls, SortedList)
        End If
        Dim property_ As Reflection.PropertyInfo
        Dim pbltnRenvoZa As Boolean

        'validar contenedor
        For Each objctl As Control In pvobjcontenedor.Controls
            'validar si el control tiene la propiedad ParentForm (RenvoZa con estilo clsGeneral)
            Try
                pbltnRenvoZa = True
                ' Entries are keyed by Name and ordered by it, not by z-order. A later control
                ' with a name already seen, including an empty one, is skipped along with its
                ' children.
                property_ = objctl.[GetType]().GetProperty("ParentForm")
                pbltnRenvoZa = property_ IsNot Nothing

            Catch ex As System.Reflection.AmbiguousMatchException
                pbltnRenvoZa = True
            Catch
                'No corresponde a un objeto de RenvoZa
                pbltnRenvoZa = False
            End Try


            ' The flag is set to True here, so every control reaches the name check whatever the
            ' reflection step found.
            pbltnRenvoZa = True
            'evalua solo los Controls de RenvoZa
            If pbltnRenvoZa Then
                'verifica si el control ya esta en la lista
                If Not pvLstControles.ContainsKey(objctl.Name) Then
                    'adiciona controles a la lista
                    pvLstControles.Add(objctl.Name, objctl)
                    'verifica indicador de controles
                    If objctl.HasChildren Then ObtenerTodosControles(objctl, pvLstControles)
                End If
            End If
        Next

        'retorno
        Return pvLstControles
    End Function

    Public Function DeducirCursorFromMousePointer(pvIntMousePointer As Short) As System.Windows.Forms.Cursor
        Try
            Select Case pvIntMousePointer

                ' 0 - Default.Forma estándar   
                Case 0
                    Return Cursors.Default
                ' 1 - Arrow. Flecha. 14 - UpArrow similar
                Case 1, 13, 14
                    Return Cursors.Arrow
                ' 2 - Cross. Cruz (en forma de +) 

                Case 2
                    Return Cursors.Cross
                '  3 - IBeam. En forma de I 
                Case 3
                    Return Cursors.IBeam
                ' 4 - Forma de "icono" label n/s
                ' 5 - Size Mismo que forma de "icono" Special n/s
                '  6 - Size NE, SW. Flechas que señalan NE y SW (esquinas superior derecha /inferior izquierda) 

                Case 6
                    Return Cursors.SizeNESW
                ' 7 - Size N, S. Flechas que señalan N y S (líneas superior/inferior del formulario) 

                Case 7
                    Return Cursors.SizeNS
                ' 8 - Size NW, SE. Flechas que señalan NW y SE (esquinas superior izquierda /inferior derecha) 
                Case 8
                    Return Cursors.SizeNWSE
                '  9 - Size W, E. Flechas que señalan W y E (líneas de margen izquierdo y derecho) 

                Case 9
                    Return Cursors.SizeWE
                ' 10 - UpArrow. Flecha hacia arriba 
                Case 10
                    Return Cursors.UpArrow
                ' 11 - Hourglass. Forma de reloj de arena 12 - NoDrop No utilizado.
                Case 11
                    Return Cursors.WaitCursor
                Case 12
                    Return Cursors.No
                ' 15 - SizeAll. Todas las flechas
                Case 15
                    Return Cursors.SizeAll
                ' 54 - ArrowCD. Flecha con Icono en forma de disco 
                Case 54
                    Return Cursors.Hand
                Case 99
                    Return Cursors.Default
                ' 100 - Custom. Utiliza el icono especificado en la propiedad MouseIcon

                Case Else
                    ' Values with no case, including 4, 5, 99 and 100, fall back to Default.
                    Return Cursors.Default
            End Select

        Catch ex As Exception
            Return Cursors.Default

        End Try

    End Function

    ''' <summary>
    ''' DEDUCCION DE UN PATH DE UN ARCHIVO ESPECIFICO (ARCHIVOS)
    ''' </summary>
    ''' <param name="pvstrRutaConArchivo">STRING</param>
    ''' <returns>STRING</returns>
    ''' <remarks></remarks>
    Public Function DeducirPath(pvstrRutaConArchivo As String) As String
        'invoca subrutina
        Dim pvintPos As Short
        Dim pvintLong As Short
        Dim pvstrRutaSinArchivo As String = ""

        Try
            ' "C:\dir\file.txt" gives "C:\dir". A path without "\" makes Remove throw, and "" is
            ' returned. Paths longer than Short can hold also end in "".
            pvintPos = InStrRev(pvstrRutaConArchivo, "\")
            pvintLong = Len(pvstrRutaConArchivo)
            pvstrRutaSinArchivo = pvstrRutaConArchivo.Remove(pvintPos - 1, (pvintLong - pvintPos) + 1)

        Catch ex As Exception
        End Try

        'retorno
        Return pvstrRutaSinArchivo
    End Function

    Friend Function DeducirTamanoPropiedadGetVb6(ByVal pvobjControl As System.Windows.Forms.Control, pvintTipoPropiedad As clsGeneral.pubEnumTipoPropiedad) As Single
        'inicializar parametros
        Dim pvsngTamanoPrimordial As Single = New Single

        Try
            With pvobjControl
                Select Case pvintTipoPropiedad
                    Case clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop
                        pvsngTamanoPrimordial = .Top
                        'tab page dx
                        If TypeOf .Parent Is UnoEETabPageDXVb6 Then
                            With DirectCast(.Parent, UnoEETabPageDXVb6)
                                If Not (.TabControl.HeaderOrientation = DevExpress.XtraTab.TabOrientation.Vertical) And (.TabControl.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Left) Then
                                    ' Inside a tab page, Top is reported from the tab control's
                                    ' own top, so the header height is added. For DX pages this
                                    ' applies only to horizontal headers on the left. For example,
                                    ' at 96 DPI a Top of 10 px plus 25 px gives 35 px, returned as
                                    ' 525 twips.
                                    pvsngTamanoPrimordial = pvsngTamanoPrimordial + TwipsToPixelsYVb6(pvobjControl, pubIntTabHeight)
                                End If
                            End With
                            'tab page
                        ElseIf TypeOf .Parent Is UnoEETabPageVb6 Then
                            ' For plain tab pages, the header counts only when tabs are on the top
                            ' or bottom. The page's parent must be an UnoEETabControlVb6. If the
                            ' cast fails, the Catch keeps Top without the header.
                            With DirectCast(.Parent.Parent, UnoEETabControlVb6)
                                If Not (.Alignment = TabAlignment.Left Or .Alignment = TabAlignment.Right) Then
                                    pvsngTamanoPrimordial = pvsngTamanoPrimordial + TwipsToPixelsYVb6(pvobjControl, pubIntTabHeight)
                                End If
                            End With
                        End If
                End Select
            End With
        Catch ex As Exception
        End Try

        'retorno
        Return PixelsToTwipsYVb6(pvobjControl, pvsngTamanoPrimordial)

    End Function

    ''' <summary>
    ''' UNIDADES EN PIXELES - TWIPS
    ''' </summary>
    ''' <param name="pvobjControl"></param>
    ''' <param name="pvintTipoPropiedad"></param>
    ''' <param name="pvshtValorAAsignar"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function DeducirTamanoPropiedadSetVb6(ByVal pvobjControl As System.Windows.Forms.Control, pvintTipoPropiedad As clsGeneral.pubEnumTipoPropiedad, pvshtValorAAsignar As Single, Optional ByVal pvblnPermitirNegativo As Boolean = False) As Single
        'inicializar parametros
        Dim pvsngTamanoAAsignar As Single

        Try
            pvsngTamanoAAsignar = pvshtValorAAsignar
            With pvobjControl
                Select Case pvintTipoPropiedad
                    Case clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop
                        'Top
                        If TypeOf .Parent Is UnoEETabPageDXVb6 Then
                            With DirectCast(.Parent, UnoEETabPageDXVb6)
                                If Not (.TabControl.HeaderOrientation = DevExpress.XtraTab.TabOrientation.Vertical) And (.TabControl.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Left) Then
                                    ' This mirrors the getter in twips: 525 - 375 = 150 twips,
                                    ' which is 10 px at 96 DPI.
                                    pvsngTamanoAAsignar = pvsngTamanoAAsignar - pubIntTabHeight
                                End If
                            End With
                        ElseIf TypeOf .Parent Is UnoEETabPageVb6 Then
                            With DirectCast(.Parent.Parent, UnoEETabControlVb6)
                                If Not (.Alignment = TabAlignment.Left Or .Alignment = TabAlignment.Right) Then
                                    pvsngTamanoAAsignar = pvsngTamanoAAsignar - pubIntTabHeight
                                End If
                            End With
                        End If

                End Select
            End With
        Catch ex As Exception
        End Try

        ' Negative results are clamped to 0 unless the caller allows them, so a control cannot be
        ' pushed under the tab header.
        If pvsngTamanoAAsignar < 0 And Not pvblnPermitirNegativo Then pvsngTamanoAAsignar = 0

        Return TwipsToPixelsYVb6(pvobjControl, pvsngTamanoAAsignar)
    End Function

    ''' <summary>
    ''' DEDUCCIONES DE UN VALOR DE PROPIEDAD
    ''' </summary>
    ''' <param name="pvobjControl"></param>
    ''' <param name="pvintTipoPropiedad"></param>
    ''' <param name="pvblnValorActual"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeducirPropiedadGetVb6(ByVal pvobjControl As System.Windows.Forms.Control, pvintTipoPropiedad As clsGeneral.pubEnumTipoPropiedad, pvblnValorActual As Object) As Object
        'inicializar parametros
        Dim pvblnValor As Boolean
        Dim pvObjParentControl As Object

        Try
            ' Only Visible is handled. Any other property type returns False.
            Select Case pvintTipoPropiedad
                Case clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadVisible
                    'verifica si el padre es 'GroupBox' no es 'label' y devuelve su visibilidad real
                    If (TypeOf pvobjControl.Parent Is UnoEEGroupBoxDXVb6 Or TypeOf pvobjControl.Parent Is UnoEEGroupBoxDX) And Not TypeOf pvobjControl Is UnoEELabelVb6 Then
                        pvObjParentControl = pvobjControl.Parent
                        If Not pvObjParentControl.Visible Then
                            pvblnValor = False
                        Else
                            pvblnValor = CBool(pvblnValorActual)
                        End If
                    Else
                        pvblnValor = CBool(pvblnValorActual)
                    End If
            End Select
        Catch ex As Exception
        End Try


        Return pvblnValor
    End Function

    Public Sub DeducirPropiedadSetVb6(ByRef pvobjControl As System.Windows.Forms.Control, pvintTipoPropiedad As clsGeneral.pubEnumTipoPropiedad, pvobjValorAAsignar As Object)
        'En caso de controles container que tenga un ocx se debe ejecutar el metodo .Parent que no sea del tipo container
        Try
            Select Case pvintTipoPropiedad
                Case clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadContainer

                    'evaluar controles CaJaTab con label u otro control
                    If TypeOf pvobjValorAAsignar Is UnoEETabControlDXVb6 Or TypeOf pvobjValorAAsignar Is UnoEETabControlDX Then
                        ' A DX tab control cannot take the control directly, so the control goes
                        ' into the currently selected page.
                        pvobjControl.Parent = DirectCast(pvobjValorAAsignar.SelectedTabPage, System.Windows.Forms.Control)
                    Else
                        pvobjControl.Parent = DirectCast(pvobjValorAAsignar, System.Windows.Forms.Control)
                    End If

                    '-- GROUPBOX --
                    'UnoEEGroupBoxDX - UnoEEGroupBoxDXVb6 - UnoEEGroupBox
                    If TypeOf pvobjControl Is UnoEEGroupBoxDX Or TypeOf pvobjControl Is UnoEEGroupBoxDXVb6 Or TypeOf pvobjControl Is UnoEEGroupBoxVb6 Or TypeOf pvobjControl Is UnoEEGroupBox Then
                        'Restablecer propiedad autosize en los labels
                        For Each ctl As Object In pvobjControl.Controls
                            If TypeOf ctl Is UnoEELabelVb6 Or TypeOf ctl Is UnoEELabelDX Or TypeOf ctl Is UnoEELabel Then
                                ' AutoSize is switched off and on so each label measures itself
                                ' again under its new parent.
                                If ctl.AutoSize Then
                                    ctl.AutoSize = False
                                    ctl.AutoSize = True
                                End If
                            End If
                        Next
                    End If

            End Select
        Catch ex As Exception
            Select Case pvintTipoPropiedad
                Case clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadContainer
                    ' If anything above fails, the control is parented directly. An error here
                    ' leaves the sub.
                    pvobjControl.Parent = DirectCast(pvobjValorAAsignar, System.Windows.Forms.Control)
            End Select
        End Try

    End Sub

    ''' <summary>
    ''' Esta subrutina se encarga de cerrar la pantalla de preparando
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OcultarPreparando()

        Dim lngErrNumber As Long, strErrDesc As String, strErrSrc As String

        ' Closing the form runs its event code, which can reset Err. The caller's pending error is
        ' saved here and put back afterwards.
        lngErrNumber = Err.Number
        strErrDesc = Err.Description
        strErrSrc = Err.Source

        'se hace por que la variable global frmPreparando no lo ha hecho.
        If Not IsNothing(frmPreparando) Then
            frmPreparando.Close()
        End If

        If lngErrNumber <> 0 Then
            Err.Number = lngErrNumber
            Err.Description = strErrDesc
            Err.Source = strErrSrc
        End If

    End Sub

    ''' <summary>
    ''' Esta subrutina se encarga de mostrar la pantalla de preparando
    ''' </summary>
    ''' <param name="strMensaje"></param>
    Public Sub MostrarPreparando(Optional ByVal strMensaje As String = "", Optional ByVal strArchivoAVI As String = "print.gif",
                                 Optional ByVal pvLngAlturaAnimacion As Long = 0, Optional ByVal pvLngAnchoAnimacion As Long = 0,
                                 Optional ByVal pvStrMensaje2 As String = "", Optional pvStrTitulo As String = "")

        ' A missing animation file or a failing layout step is skipped, so the window still shows.
        On Error Resume Next

        ' Each call creates a new window and replaces the reference. Call OcultarPreparando first,
        ' because it only closes the latest one.
        frmPreparando = New frmPreparando

        If strMensaje = "" Then
            strMensaje = UnoEEGeneral.clsGenerales.GblLeerRecursoCadenaCliente(1050, False)
        End If

        frmPreparando.lblMensaje.LeftVb6 = 60
        frmPreparando.lblMensaje.TextAlign = ContentAlignment.TopCenter
        frmPreparando.lblMensaje.Text = strMensaje

        If UnoEEGeneral.clsGenerales.GblEsBlanco(pvStrTitulo) Then
            frmPreparando.Caption = strMensaje
        Else
            frmPreparando.Caption = pvStrTitulo
        End If

        ' A ".avi" name is swapped for a ".gif" of the same base name, loaded from the application
        ' folder.
        If strArchivoAVI.EndsWith(".avi") Then strArchivoAVI = strArchivoAVI.Replace(".avi", ".gif")

        frmPreparando.picBox.Load(System.AppDomain.CurrentDomain.BaseDirectory & strArchivoAVI)
        frmPreparando.picBox.Visible = True

        ' Show is followed by Refresh so the window paints at once, even if the caller keeps the
        ' UI thread busy right after.
        frmPreparando.Show()

        frmPreparando.Refresh()

        ' Long compared with Nothing means compared with 0. The animation layout runs only when
        ' both height and width are nonzero. All sizes are in twips.
        If pvLngAlturaAnimacion <> Nothing And pvLngAnchoAnimacion <> Nothing Then

            ' For example, an animation 600 high puts the label at 840, and the form becomes 840 +
            ' label height + 480 tall.
            frmPreparando.lblMensaje.TopVb6 = 120 + pvLngAlturaAnimacion + 120  'Ponemos el texto de preparando en el medio

            frmPreparando.HeightVb6 = frmPreparando.lblMensaje.TopVb6 + frmPreparando.lblMensaje.HeightVb6 + 480 '480 por el borde del form

            frmPreparando.Refresh()

            frmPreparando.picBox.HeightVb6 = pvLngAlturaAnimacion
            frmPreparando.picBox.WidthVb6 = pvLngAnchoAnimacion

            frmPreparando.picBox.LeftVb6 = frmPreparando.WidthVb6 / 2 - frmPreparando.picBox.WidthVb6 / 2

            If pvLngAnchoAnimacion > frmPreparando.WidthVb6 Then frmPreparando.WidthVb6 = frmPreparando.picBox.WidthVb6 + 360

            frmPreparando.lblMensaje.WidthVb6 = frmPreparando.WidthVb6 - 120

            ' Centring comes after all resizing so that the final size is used.
            CentrarForma(frmPreparando)

        End If

        If Not UnoEEGeneral.clsGenerales.GblEsBlanco(pvStrMensaje2) Then
            frmPreparando.lblMensaje2.Visible = True
            frmPreparando.lblMensaje2.Caption = pvStrMensaje2

            ' The second line is placed one of its own heights below the first label's top.
            frmPreparando.lblMensaje2.TopVb6 = frmPreparando.lblMensaje.TopVb6 + frmPreparando.lblMensaje2.HeightVb6
            frmPreparando.HeightVb6 = frmPreparando.HeightVb6 + frmPreparando.lblMensaje2.HeightVb6 + 60

            frmPreparando.lblMensaje2.LeftVb6 = 60
            frmPreparando.lblMensaje2.WidthVb6 = frmPreparando.WidthVb6 - 120
        End If


        frmPreparando.Refresh()

    End Sub

    ''' <summary>
    ''' Centra un formulario con la pantalla o con el MDI padre (si es hijo).
    ''' </summary>
    ''' <param name="frm"></param>
    ''' <remarks></remarks>
    Friend Sub CentrarForma(ByRef frm As Form)
        ' A form that is not an MDI child is centred on the whole primary screen. An MDI child
        ' only gets CenterParent, which takes effect when the form is shown.
        If Not frm.IsMdiChild Then
            frm.Left = CInt((My.Computer.Screen.Bounds.Width - frm.Width) / 2)
            frm.Top = CInt((My.Computer.Screen.Bounds.Height - frm.Height) / 2)
        Else
            frm.StartPosition = FormStartPosition.CenterParent
        End If
    End Sub

    ''' <summary>
    ''' Evaluar tipo de dato de la columna para asignar el valor nulo
    ''' </summary>
    ''' <param name="pvobjColumn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function DeducirValorColumnaTrueDBGrid(ByVal pvobjColumn As C1.Win.C1TrueDBGrid.C1DataColumn) As Object
        ' Matching is on substrings of the type's full name. Int16, Int32, Int64 and the unsigned
        ' types all contain "Int". Single, Boolean and TimeSpan fall through to "".
        If pvobjColumn.DataType.FullName.Contains("Int") Or pvobjColumn.DataType.FullName.Contains("Double") Or pvobjColumn.DataType.FullName.Contains("Decimal") Then
            Return 0
        ElseIf pvobjColumn.DataType.FullName.Contains("String") Then
            Return String.Empty
        ElseIf pvobjColumn.DataType.FullName.Contains("Date") Or pvobjColumn.DataType.FullName.Contains("DateTime") Then
            ' "DateTime" already contains "Date", so the second test adds nothing to the match.
            Return Nothing
        ElseIf pvobjColumn.DataType.FullName.Contains("Guid") Then
            Return ""
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Enlazar el recordset del adodc con el control
    ''' </summary>
    ''' <param name="prCtlAdodc"></param>
    ''' <param name="prObjControl"></param>
    ''' <param name="pvBlnAsinar"></param>
    ''' <remarks></remarks>
    Public Sub AsignaRecordsetAdodc(ByRef prCtlAdodc As ctlAdodcVb6, ByRef prObjControl As Object, pvBlnAsinar As Boolean)
        'vinculo datasource - datasourcevb6
        If TypeName(prObjControl).Equals("UnoEETrueDbGridVb6") Then prObjControl.DataSourceVb6 = prCtlAdodc.Name

        ' True makes the data control take the bound control's source. False binds the control to
        ' the data control's recordset.
        If pvBlnAsinar Then
            prCtlAdodc.Recordset = prObjControl.DataSource
        Else
            prCtlAdodc.Recordset = prCtlAdodc.Recordset
            prObjControl.DataSource = prCtlAdodc.Recordset
        End If
    End Sub

    ''' <summary>
    ''' PROCESAMIENO PARA LIBERAR MEMORIA
    ''' </summary>
    ''' <param name="pvstrHandle"></param>
    ''' <remarks></remarks>
    Friend Sub RowColChangeProcesarDisparar(ByVal pvstrHandle As String)
        'inicializa parametros
        Dim pvobjMemCtlTDBVb6 As UnoEETrueDbGridVb6
        Dim pvlstMemCtlTDBVb6 As List(Of UnoEETrueDbGridVb6)

        'valida si la lista tiene objetos para liberar memoria
        Try
            ' Removes the handle's list of grids and its dictionary entry. The active handle is
            ' cleared when no entries remain.
            If publstControlesTrueDbGrid.Count > 0 Then
                'libera memoria de la coleccion con referencia al grid
                If publstControlesTrueDbGrid.ContainsKey(pvstrHandle) Then
                    pvlstMemCtlTDBVb6 = publstControlesTrueDbGrid.Item(pvstrHandle)
                    For Each pvobjMemCtlTDBVb6 In pvlstMemCtlTDBVb6

                    Next
                    'libera memoria de los controles (grids) que contiene en su interior
                    pvlstMemCtlTDBVb6.Clear()
                    'libera memoria en la coleccion
                    publstControlesTrueDbGrid.Remove(pvstrHandle)
                End If
            End If

            'libera memoria
            If publstControlesTrueDbGrid.Count = 0 Then pubStrHandleControlActivo = ""
        Catch ex As Exception
            'libera objetos
            If Not publstControlesTrueDbGrid Is Nothing Then
                'libera memoria de la coleccion con referencia al grid
                If publstControlesTrueDbGrid.ContainsKey(pvstrHandle) Then
                    'libera memoria de los controles (grids) que contiene en su interior
                    publstControlesTrueDbGrid.Item(pvstrHandle).Clear()
                    'libera memoria en la coleccion con referencia al grid
                    publstControlesTrueDbGrid.Remove(pvstrHandle)
                End If

                'libera memoria
                If publstControlesTrueDbGrid.Count = 0 Then pubStrHandleControlActivo = ""
            End If
        End Try
    End Sub

    ''' <summary>
    ''' PROCESAMIENTO PARA ADICIONAR HANDLE AL PADRE DE CONTROLES INTERIORES
    ''' </summary>
    ''' <param name="pvobjControl"></param>
    ''' <returns>DEVOLVER HANDLE DEL CONTROL PADRE</returns>
    ''' <remarks></remarks>
    Friend Function RowColChangeAdicionarHandle(ByVal pvobjControl As Object) As String
        ' The key is the container's ToString, "-", then the control's Handle. Reading Handle
        ' creates the window if it does not exist yet.
        Try
            'crea icono de handle al control (container)            
            pubStrHandleControlActivo = pvobjControl.getcontainercontrol.ToString & CStr("-") & pvobjControl.Handle.ToString
            'libera el handle en la coleccion con referencia al grid            
            If Not publstControlesTrueDbGrid.ContainsKey(pubStrHandleControlActivo) Then publstControlesTrueDbGrid.Add(pubStrHandleControlActivo, New List(Of UnoEETrueDbGridVb6))
            'retorna el handle
            Return pubStrHandleControlActivo
        Catch ex As Exception
            ' On failure the function returns Nothing instead of a key.
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' INVERTIR FECHA DD/MM/YYYY 
    ''' </summary>
    ''' <param name="pvStrFecha"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function IntercambiarFechaString(ByVal pvStrFecha As String) As String
        'inicializa parametros
        Dim pvIntPos As Integer = 0
        ' The first character that is not a digit is taken as the separator.
        Dim pvCharSepara As Char = String.Empty
        'elimina el separador
        For pvIntPos = 0 To pvStrFecha.Length - 1
            If Not IsNumeric(pvStrFecha(pvIntPos)) Then
                pvCharSepara = pvStrFecha(pvIntPos)
                Exit For
            End If
        Next
        'invierte el string
        Dim pvFecha() As String
        pvFecha = pvStrFecha.Split(pvCharSepara)
        ' Swaps the first two parts, for example "dd/mm/yyyy" to "mm/dd/yyyy". At least three
        ' parts are needed, and any part after the third is dropped.
        Return pvFecha(1) & CStr(pvCharSepara) & pvFecha(0) & CStr(pvCharSepara) & pvFecha(2)
    End Function

#Region "Log Textbox"

    ''' <summary>
    ''' File number 1 is fixed, so no other code may hold that number open when this runs.
    ''' </summary>
    Sub GenerarLog(ByRef vStrLinea As String, ByRef vStrNomLog As String)
        'open file (in append mode)
        FileOpen(1, My.Application.Info.DirectoryPath + "\" + vStrNomLog + ".log", OpenMode.Append)
        ' The time stamp is Now converted with the current culture's format.
        PrintLine(1, vStrLinea & " Hora: " & Now)
        FileClose(1)

    End Sub


#End Region

#End Region

    ''' <summary>
    ''' LEE EL RECURSO DE CONTROLES
    ''' </summary>
    ''' <param name="lngVId">NUMERO ID DEL RECURSO</param>
    ''' <param name="blnCerrar">CONEXION</param>
    ''' <returns>Cadena con el resource localizado</returns>
    Public Function GblLeerRecursoCadenaControles(ByVal lngVId As Long, Optional ByVal blnCerrar As Boolean = False) As String
        'inicializacion
        Dim strCadena As String = ""
        Dim strVId As String = ""

        'Solo el numero en el mensaje de advertencia
        strVId = "c" & CStr(lngVId)
        ' Resource names are "c" plus the id, for example 1050 gives "c1050". GetString returns
        ' Nothing for an unknown name, which becomes "".
        strCadena = prvRsRecursos.GetString(strVId)
        If strCadena Is Nothing Then
            strCadena = ""
        End If
        'retorno
        Return strCadena
    End Function



#Region "GRID VB6"
    Public Enum DragConstants
        vbBeginDrag = 1 ' Inicio del arrastre ManualDrag.                   
        vbEndDrag = 2 ' Finalizar el arrastre.                     
    End Enum

    Public Enum DragOverConstants
        vbEnter = 0 ' Un control está arrastrándose a la región de destino.                    
        vbLeave = 1 ' Un control está arrastrándose fuera de la región de destino.                      
        vbOver = 2 ' Un control se encuentra fuera del destino del arrastre.                    
    End Enum

    Public Enum EnumXDA
        xda_every = -1 'Muestra líneas en filas, columnas y regiones en blanco.
        xda_vertical = 0 '(predeterminado) Solo muestra líneas en las filas o columnas.
        xda_horizontal = 1 'Obsoleto.Solo muestra líneas en las columnas.
        xda_outside = 2 'Muestra un borde en torno a las regiones de datos con líneas o regiones en blanco.
        xda_invisible = 3 'No muestra líneas.
    End Enum

    Public Enum EnumIndicador
        EnumIndicadorNo = 0
        EnumIndicadorSi = 1
    End Enum

    Public Enum AlignmentConstants
        vbLeftJustify = 0
        ''' <summary>
        ''' The dbg names share the values of the vb names, so both sets compare equal.
        ''' </summary>
        dbgLeft = vbLeftJustify
        vbRightJustify = 1
        dbgRight = vbRightJustify
        vbCenter = 2
        dbgCenter = vbCenter
        dbgGeneral = 3
    End Enum

    Public Enum pubEnumPropiedadControl
        pubEnumPropiedadControlNinguno
        pubEnumPropiedadControlWidth
        pubEnumPropiedadControlHeight
    End Enum

    Public Enum pubEnumBorderStyle
        None = 0
        FixedSingle = 1
        Fixed3D = 2
    End Enum

    Public Enum KeyCodeConstants
        ''' <summary>
        ''' These match Keys.Up and Keys.Down, so they can be compared directly with
        ''' KeyEventArgs.KeyCode.
        ''' </summary>
        vbKeyUp = &H26
        vbKeyDown = &H28
    End Enum

#End Region

#Region "Enumeraciones"
    Public Enum PubEnumVisible
        pubEnumIndVisible = 1
        pubEnumIndOculto = 2
        pubEnumIndInvisible = 3
    End Enum

    Public Enum PubEnumCol
        pubEnumColVisible = 0
        pubEnumColAlias = 1
        pubEnumColIndAgrupable = 2
        pubEnumColPlanTipo = 3
        pubEnumColCaption = 4
    End Enum

    Public Enum PubEnumPlanTipo
        pubEnumPlanTipoNinguno = 0
        pubEnumPlanTipoDimCalculadas = 97
        pubEnumPlanTipoHechoCalculados = 98
        pubEnumPlanTipoCriterios = 99
    End Enum

    Public Enum PubEnumTipoDato
        pubEnumTipoDatoCantidad = 6
        pubEnumTipoDatoDinero = 7
        pubEnumTipoDatoTasa = 11
    End Enum

    Public Enum PubEnumTypeCube
        pubEnumTypeCube_Dim = 0
        pubEnumTypeCube_Dim_Calc = 1
        pubEnumTypeCube_Fact = 2
    End Enum

    Public Enum PubEnumIndicador
        pubEnumIndicadorNo = 0
        pubEnumIndicadorSi = 1
    End Enum

    Public Enum PubEnumTipoOper
        pubEnumTipoOperSum = 1  'TRADUCIDO SUM vb lee la funcion 'SUM()' y no devuelve el error que busca el SP_P_crearHecho.
        pubEnumTipoOperMin = 2  'TRADUCIDO MIN vb lee la funcion 'MIN()' y no devuelve el error que busca el SP_P_crearHecho.
        pubEnumTipoOperMax = 3  'TRADUCIDO MAX vb lee la funcion 'MAX()' y no devuelve el error que busca el SP_P_crearHecho.
        pubEnumTipoOperFormula = 4096
        pubEnumTipoOperCount = 4097
        pubEnumTipoOperSum_ = 4098
        pubEnumTipoOperMin_ = 4099
        pubEnumTipoOperMax_ = 4100
        pubEnumTipoOperAverage = 4101
        pubEnumTipoOperAverage_deviation = 4102
        pubEnumTipoOpervariance = 4103
        pubEnumTipoOperstandard_deviation = 4104
        pubEnumTipoOperBiased_variance = 4105
        pubEnumTipoOperBiased_standard_deviation = 4106
        pubEnumTipoOperRoot_mean_squre = 4107
        pubEnumTipoOperAscending_rank = 4108
        pubEnumTipoOperDescending_rank = 4109
    End Enum

    Public Enum EnumFilterGroupEnum
        adFilterNone = 0
        adFilterPendingRecords = 1
        adFilterAffectedRecords = 2
        adFilterFetchedRecords = 3
        adFilterConflictingRecords = 5
    End Enum

    ''' <summary>
    ''' Teclas disponibles para asignacion de operaciones en el panel de teclado.
    ''' </summary>
    Public Enum pubEnumTeclasDisponibles
        'NUMEROS:
        DIGITO_0 = 0
        DIGITO_1 = 1
        DIGITO_2 = 2
        DIGITO_3 = 3
        DIGITO_4 = 4
        DIGITO_5 = 5
        DIGITO_6 = 6
        DIGITO_7 = 7
        DIGITO_8 = 8
        DIGITO_9 = 9

        'LETRAS MINUSCULAS:
        LETRA_Q = 21
        LETRA_W = 22
        LETRA_E = 23
        LETRA_R = 24
        LETRA_T = 25
        LETRA_Y = 26
        LETRA_U = 27
        LETRA_I = 28
        LETRA_O = 29
        LETRA_P = 30
        LETRA_A = 31
        LETRA_S = 32
        LETRA_D = 33
        LETRA_F = 34
        LETRA_G = 35
        LETRA_H = 36
        LETRA_J = 37
        LETRA_K = 38
        LETRA_L = 39
        LETRA_NH = 40
        LETRA_Z = 41
        LETRA_X = 42
        LETRA_C = 43
        LETRA_V = 44
        LETRA_B = 45
        LETRA_N = 46
        LETRA_M = 47
        ''' <summary>
        ''' FINLETRAS (50) is above every letter and below every sign, and ESPECIALES (90) is above
        ''' every sign and below every arrow and operation. Either can serve as the limit in a Tag
        ''' comparison like the one in CambiarPropiedadTeclasDisponibles.
        ''' </summary>
        FINLETRAS = 50

        'SIGNOS DE PUNTUACION:
        SIGNO_ADMIRACION = 51
        SIGNO_ARROBA = 52
        SIGNO_NUMERAL = 53
        SIGNO_PESOS = 54
        SIGNO_PORCENTAJE = 55
        SIGNO_ASTERISCO = 56
        SIGNO_ABREPARENTESIS = 57
        SIGNO_CIERRAPARENTESIS = 58
        SIGNO_GUION = 59
        SIGNO_GUIONBAJO = 60
        SIGNO_IGUAL = 61
        SIGNO_INTERROGACION = 62
        SIGNO_MAS = 63
        SIGNO_ABRECORCHETE = 64
        SIGNO_CIERRACORCHETE = 65
        SIGNO_BACKSLASH = 66
        SIGNO_PUNTOCOMA = 67
        SIGNO_DOSPUNTOS = 68
        SIGNO_APOSTROFE = 69
        SIGNO_PUNTO = 70
        SIGNO_COMA = 71
        SIGNO_COMILLAS = 72
        SIGNO_SLASH = 73
        SIGNO_MAYORQUE = 74
        SIGNO_MENORQUE = 75

        'OTRAS TECLAS: FLECHAS - OPERACIONES (ENTER, ALTERAR - MAYUS - MINUS - ESPACIO, BACKSPACE, TAB)
        ESPECIALES = 90

        FLECHA_ARRIBA = 91
        FLECHA_DERECHA = 92
        FLECHA_ABAJO = 93
        FLECHA_IZQUIERDA = 94

        OPERACION_BORRAR = 95
        OPERACION_ENTRAR = 96
        OPERACION_TABULAR = 97
        OPERACION_ALTERNAR = 98
        OPERACION_MAYUSMINUS = 99
        OPERACION_ESPACIO = 100
        TECLA_PANELOCULTO = 101

        OPERACION_VERTECLADO = 990
        OPERACION_CERRAR = 991
    End Enum

#End Region

End Module
