''' <summary>
''' This TextBox keeps its text in the Mascara format. On each key, the separator positions are
''' searched in the displayed text using the culture separators captured in New. Characters not
''' matched in OnKeyPress, such as punctuation or control characters, get the TextBox's default
''' handling.
''' </summary>
Public Class ctlValorTextBox
    Inherits TextBox
    'Máscara del Control
    Dim prvStrMascara As String
    'Región de Manipualación con la alta de texto
    Dim prvStrBufferedString As String
    'Región que almcena el valor Real del Control
    Dim prvDecValorReal As Decimal
    'Definidor Moneda 
    Dim strCurrSep, strCurrDec As String
    'Total de Dígitos del Valor
    Dim prvIntTotalDigitos, prvIntTotalDigitosDec As Integer
    'Posicion Textual del Cursor
    Dim prvintPosActual As Integer = 0
    Dim prvintSeleccionTotal As Integer = 0
    ''' <summary>
    ''' After Mascara is set this holds an index into the mask. Every key handler overwrites it with
    ''' an index into Text, or with Text.Length when no decimal separator is shown, so recompute it
    ''' before use.
    ''' </summary>
    Dim prvintPosSeparadorDec As Integer = 0
    Dim prvStrTextOperando As String = String.Empty 'Valor 

    ''' <summary>
    ''' The mask is a custom numeric format string, so its "," and "." are placeholders that Format
    ''' renders with the culture's separators. The decimal position and digit counts are taken from
    ''' the mask itself, not from the displayed text.
    ''' </summary>
    Public Property Mascara() As String
        Get
            Return prvStrMascara
        End Get
        Set(ByVal Value As String)
            ' A Nothing value leaves everything unchanged.
            If Not Value Is Nothing Then
                If Value.Contains("#") = False Or Value.Contains(",") = False Then
                    ' The default mask is set as any other mask is, so Text, the value and the
                    ' digit counts follow it.
                    Me.Mascara = "###,###,###,###,##0"
                Else
                    prvStrMascara = Value
                    prvDecValorReal = Convert.ToDecimal("0")

                    Me.Text = Format(Decimal.Zero, prvStrMascara)
                    'Concentramos la posición de la separación decimal
                    prvintPosSeparadorDec = prvStrMascara.LastIndexOf(".")

                    'Concentramos cuantos Dígitos totales Posee el control
                    If prvintPosSeparadorDec > 0 Then
                        ' This counts the placeholders after the mask's last ".". "###,##0.00"
                        ' gives 2 decimals, and the next step gives 6 whole digits once the commas
                        ' are removed.
                        prvIntTotalDigitosDec = (prvStrMascara.Substring(prvintPosSeparadorDec + 1, prvStrMascara.Length - (prvintPosSeparadorDec + 1))).Length
                    Else
                        prvIntTotalDigitosDec = 0
                        ' Without a ".", the whole mask counts as the integer part.
                        prvintPosSeparadorDec = prvStrMascara.Length
                    End If

                    'Cantidad de Dígitos enteros permitidos 
                    prvIntTotalDigitos = (prvStrMascara.Substring(0, prvintPosSeparadorDec).Replace(",", "")).Length


                    Me.SelectionStart = 0
                    Me.SelectionLength = 0
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The value is parsed with the current culture. Unlike the key handlers, nothing is caught
    ''' here, so a malformed string throws to the caller.
    ''' </summary>
    Public WriteOnly Property SetValor() As String
        Set(ByVal Value As String)
            'Setea el valor de despliegue del control
            prvDecValorReal = Convert.ToDecimal(Value)
            Me.Text = Format(prvDecValorReal, prvStrMascara)
        End Set
    End Property

    ''' <summary>
    ''' This handles typed characters. After each edit the whole part is reformatted through Decimal
    ''' and the mask, while decimal digits are shifted in place with zeros to keep their count.
    ''' Setting e.Handled to True stops the TextBox from inserting the character itself.
    ''' </summary>
    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim c As Char
        c = e.KeyChar
        'Cargamos la Posición del Cursos, actual
        prvintPosActual = Me.SelectionStart
        prvintSeleccionTotal = Me.SelectionLength

        ' Every exception is swallowed. If one occurs before e.Handled is set, for example when
        ' the decimal part is empty or a parse fails, the TextBox inserts the key as typed.
        Try
            Dim lngBuffer As Integer
            Dim strDecimales As String

            If Char.IsDigit(c) And prvintSeleccionTotal = 0 Then
                'Se está ingresando una tecla de Entrada para Ingreso de Valores
                'Selección no se está borrando 

                'Debemos saber si existe un decimal
                prvintPosSeparadorDec = Me.Text.LastIndexOf(strCurrDec)
                'Si no existe entonces ponemos el largo del control como el 
                'Lugar donde se separa la parte decimal de la entera.

                If prvintPosSeparadorDec = -1 Then
                    prvintPosSeparadorDec = Me.Text.Length
                End If

                ' This counts whole digits without group separators. With mask "#,##0.00",
                ' "1,234.00" already has the maximum of 4, so digits typed left of the separator
                ' are refused; at the separator they go into the decimals instead.
                If prvintPosActual <= prvintPosSeparadorDec And prvIntTotalDigitos <= (Me.Text.Substring(0, prvintPosSeparadorDec).Replace(strCurrSep, "")).Length Then
                    'Si la posicion del cursor es antes del decimal 
                    'Y si ya se llegó al limite de Dígitos 

                    If prvintPosActual < prvintPosSeparadorDec Then
                        'Si la posicion del cursor es menos al separador

                        'Omitimos el valor
                        e.Handled = True
                        Exit Sub

                    ElseIf prvintPosActual = prvintPosSeparadorDec And prvintPosSeparadorDec < Me.Text.Length Then
                        'Si la posicion del cursel separador decimal esta exactamente al lado del separador
                        'Entonces La función debe ser diferente captura los dígitos decimales para posterior validaciones
                        prvStrBufferedString = Me.Text.Substring(prvintPosSeparadorDec + 1, Me.Text.Length - (prvintPosSeparadorDec + 1))

                        'Validamos
                        If prvStrBufferedString.Contains("0") = False Or prvStrBufferedString.Last <> "0"c Then
                            'No existen Ceros ni existe un Cero al final
                            'Validamte el Separador
                            e.Handled = True
                            ' Decimal digits are inserted rather than overwritten, and the last
                            ' decimal is dropped to keep the count fixed. That is allowed only
                            ' when the dropped digit is 0, so a full decimal part refuses the key.
                            Exit Sub

                        ElseIf prvStrBufferedString.Last = "0"c Then

                            'Insertamos el dígito en la poisición y removemos el Pimer Cero del Sistema 
                            prvStrBufferedString = prvStrBufferedString.Remove(prvStrBufferedString.Length - 1, 1)
                            'Ingresa el número nuevo
                            prvStrBufferedString = prvStrBufferedString.Insert(0, c)

                            'PostProceso
                            Me.Text = Me.Text.Substring(0, prvintPosSeparadorDec + 1) + prvStrBufferedString

                            'Ponemos el valor normal del cursor
                            e.Handled = True

                            ' The cursor sat just left of the separator, so +2 moves it past the
                            ' separator and the new first decimal. With mask "#,##0.00" and "." as
                            ' separator, "1,234.50" with 7 typed gives "1,234.75" and the cursor
                            ' ends after the 7.
                            Me.SelectionStart = prvintPosActual + 2

                            Exit Sub
                        End If

                    End If

                ElseIf prvintPosActual > prvintPosSeparadorDec Then
                    'Si el cursor esta  a la derecha

                    'Ajustamos un valor que pasa a modificarse
                    prvintPosActual = prvintPosActual - (prvintPosSeparadorDec + 1)

                    'Primero removemos los dígitos decimales mas los puntos iniciales
                    'Namejos el ejemplo
                    prvStrBufferedString = Me.Text.Substring(prvintPosSeparadorDec + 1, Me.Text.Length - (prvintPosSeparadorDec + 1))

                    'Validamos
                    If prvStrBufferedString.Contains("0") = False Or prvStrBufferedString.Last <> "0"c Then
                        'No existen Ceros ni existe un Cero al final
                        'Validamte el Separador
                        e.Handled = True
                        Exit Sub

                    ElseIf prvStrBufferedString.Last = "0"c Then
                        'Insertamos el dígito en la poisición y removemos el Pimer Cero del Sistema 
                        prvStrBufferedString = prvStrBufferedString.Remove(prvStrBufferedString.Length - 1, 1)
                        'Ingresa el número nuevo
                        prvStrBufferedString = prvStrBufferedString.Insert(prvintPosActual, c)

                        'PostProceso
                        Me.Text = Me.Text.Substring(0, prvintPosSeparadorDec + 1) + prvStrBufferedString

                        'Ponemos el valor normal del cursor
                        e.Handled = True

                        ' The offset is the cursor's index within the decimals. "12.30" with the
                        ' cursor after "." gives offset 0; typing 5 gives "12.53", and 2 + 0 + 2 =
                        ' 4 puts the cursor after the 5.
                        Me.SelectionStart = prvintPosSeparadorDec + prvintPosActual + 2

                        Exit Sub
                    End If

                End If


                'Como el valor de la película cumple con las condiciones 
                'se inserta en la película el valor de la posición actual
                lngBuffer = Me.Text.Length
                prvStrBufferedString = Me.Text.Insert(prvintPosActual, c)


                'Se hace conversión a FORMAT para que coloque los 
                'agregados y separadores correspondientes !
                prvDecValorReal = Convert.ToDecimal(prvStrBufferedString)
                ' Parsing accepts the group separators still in the buffer, and Format then places
                ' them again for the new length.
                Me.Text = Format(prvDecValorReal, prvStrMascara)

                ' Two extra characters mean Format added a group separator along with the digit.
                ' "999" with the cursor at the end and 9 typed becomes "9,999", so the cursor
                ' moves from 3 to 5.
                If Me.Text.Length = (lngBuffer + 2) Then
                    Me.SelectionStart = prvintPosActual + 2
                Else
                    Me.SelectionStart = prvintPosActual + 1
                End If

                e.Handled = True


            ElseIf Char.IsDigit(c) And prvintSeleccionTotal > 0 Then

                'Vemos si lo q se está ingresando es un Número o un Literal

                'Número
                'Vemos cuantos Dígitos se está borrando para poner el nuevo Valor
                'En la posición  del cursor actual

                'Vemos si hay un decimal para comprender cuando se trata de una parte entera o una parte Decimal 
                prvintPosSeparadorDec = Me.Text.LastIndexOf(strCurrDec)

                'Si no existe entonces ponemos el largo del control como el 
                'Lugar donde se separa la parte decimal de la entera.
                If prvintPosSeparadorDec = -1 Then
                    prvintPosSeparadorDec = Me.Text.Length
                End If

                'Analisamos la situación primer si el control tiene una parte entera 
                'y una Parte Decimal
                If prvintPosActual + prvintSeleccionTotal > prvintPosSeparadorDec Then
                    'Si el largo de lo seleccionado abarca también parte de la parte decimal 
                    Dim intTamañoDecimales As Integer = ((prvintPosActual + prvintSeleccionTotal) - prvintPosSeparadorDec)
                    strDecimales = Me.Text.Substring(prvintPosActual + prvintSeleccionTotal)
                    ' A selection that began among the decimals keeps those before it, then the digit.
                    If prvintPosActual > prvintPosSeparadorDec Then strDecimales = Me.Text.Substring(prvintPosSeparadorDec + 1, prvintPosActual - prvintPosSeparadorDec - 1) + c + strDecimales
                    'Como el valor de la película cumple con las condiciones 
                    'se inserta en (Textbase) el valor de la posición actual
                    prvStrBufferedString = Me.Text.Substring(0, prvintPosActual) + c
                    ' Only the text before the selection plus the new digit is parsed, so whole
                    ' digits after the selection are dropped. With mask "#,##0.00" and "." as
                    ' separator, selecting "23.4" in "123.45" and typing 9 gives "19", then ".5"
                    ' padded with one "0": "19.50".
                    prvDecValorReal = Convert.ToDecimal(prvStrBufferedString)
                    prvStrBufferedString = Format(prvDecValorReal, prvStrMascara)

                    'Se elimina la Seleccion Actual 
                    strDecimales = strCurrDec + strDecimales.PadRight(prvIntTotalDigitosDec, "0"c)

                    'Ubicamos los Valores "Enteros" y de "Punto" 
                    prvintPosSeparadorDec = prvStrBufferedString.LastIndexOf(strCurrDec)

                    'Reconstruimos el Texto del Control
                    Me.Text = prvStrBufferedString.Substring(0, prvintPosSeparadorDec) + strDecimales

                    ' A selection that began among the decimals reaches further into them than its own length;
                    ' one that began in the whole part leaves the caret after the digit, at the separator.
                    If intTamañoDecimales > prvintSeleccionTotal Then
                        Me.SelectionStart = prvintPosActual + 1
                    Else
                        Me.SelectionStart = prvintPosSeparadorDec
                    End If
                    ' Mono keeps the length of the replaced selection through Text and SelectionStart.
                    Me.SelectionLength = 0
                    e.Handled = True

                Else
                    'Si solo se tiene en lo seleccionado Solo Parte Entera

                    'Conocemos los Decimales
                    If prvintPosSeparadorDec < Me.Text.Length Then
                        strDecimales = Me.Text.Substring(prvintPosSeparadorDec)
                    Else
                        strDecimales = String.Empty
                    End If

                    'Asignamos una cadena de SeleccionStyle
                    prvStrBufferedString = Me.Text.Remove(prvintPosActual, prvintSeleccionTotal).Insert(prvintPosActual, c)
                    lngBuffer = prvStrBufferedString.Length - prvintPosActual - 1

                    prvDecValorReal = Convert.ToDecimal(prvStrBufferedString)
                    prvStrBufferedString = Format(prvDecValorReal, prvStrMascara)

                    'Ubicamos las Posiciones del Punto para reconstruir el control
                    prvintPosSeparadorDec = prvStrBufferedString.LastIndexOf(strCurrDec)
                    'Si no existe entonces ponemos el largo del control como el 
                    'Lugar donde se separa la parte decimal de la entera.
                    If prvintPosSeparadorDec = -1 Then
                        prvintPosSeparadorDec = prvStrBufferedString.Length
                    End If


                    'Reconstruimos el Texto del Control
                    Me.Text = prvStrBufferedString.Substring(0, prvintPosSeparadorDec) + strDecimales

                    Me.SelectionStart = Me.Text.Length - lngBuffer
                    Me.SelectionLength = 0
                    e.Handled = True


                End If

            ElseIf c = strCurrDec(0) Then
                'Se ingreso una coma (o punto) el separador decimal
                'liberamos el cursor al separador decimal si se encuentra a la izquierda 
                prvintPosSeparadorDec = Me.Text.LastIndexOf(strCurrDec)

                If prvintPosSeparadorDec = -1 Then
                    'No lo ha encontrado
                ElseIf prvintPosActual <= prvintPosSeparadorDec Then
                    'La posición a la derecha del separador
                    'liberamos cursor
                    Me.SelectionStart = prvintPosSeparadorDec + 1
                    Me.SelectionLength = 0
                End If
                e.Handled = True
            ElseIf c = Chr(Keys.Back) Then
                'Se hace borrado normal APago y se corre el cursor 2 posiciones

                'Vemos cuantos Dígitos se está borrando para poner el nuevo Valor
                'En la posición  del cursor actual

                If prvintSeleccionTotal > 0 Then
                    'Se está eliminando un número o una secuenciao
                    'Si el cursor está a la derecha del punto entonces rellenar con Or

                    'Buscamos Separador decimal de la parte entera
                    prvintPosSeparadorDec = Me.Text.LastIndexOf(strCurrDec)

                    'Si no existe entonces ponemos el largo del control como el 
                    'Lugar donde se separa la parte decimal de la entera.
                    If prvintPosSeparadorDec = -1 Then
                        prvintPosSeparadorDec = Me.Text.Length
                    End If

                    'Los separadores o punto son Solo Dos Caracteres
                    '_0,00 || _0.00
                    'Eso solo ocurre cuando se esta borrando completamente 


                    'Analisamos la situación primer si el control tiene una parte entera 
                    'y una Parte Decimal
                    If prvintPosActual + prvintSeleccionTotal > prvintPosSeparadorDec Then
                        'Si el largo de lo seleccionado abarca también parte de la parte decimal 
                        Dim intTamañoDecimales As Integer = ((prvintPosActual + prvintSeleccionTotal) - prvintPosSeparadorDec)
                        strDecimales = Me.Text.Substring(prvintPosActual + prvintSeleccionTotal)
                        ' A selection that began among the decimals keeps those before it.
                        If prvintPosActual > prvintPosSeparadorDec Then strDecimales = Me.Text.Substring(prvintPosSeparadorDec + 1, prvintPosActual - prvintPosSeparadorDec - 1) + strDecimales

                        'como se está borrando primero verificamos los lugares que "comen"
                        'caracteres Invisibles (Decimales)

                        prvStrBufferedString = Me.Text.Substring(0, prvintPosActual)
                        If prvStrBufferedString = String.Empty Then
                            ' With nothing before the selection, the whole part is copied from the
                            ' mask, starting one character before its last decimal separator. Mask
                            ' "###,##0.00" with "." as separator yields "0.00".
                            prvStrBufferedString = prvStrMascara.Substring(prvStrMascara.LastIndexOf(strCurrDec) - 1)
                        Else
                            'Como el valor de la película cumple con las condiciones 
                            'se inserta en la película el valor de la posición actual
                            prvDecValorReal = Convert.ToDecimal(prvStrBufferedString)
                            prvStrBufferedString = Format(prvDecValorReal, prvStrMascara)
                        End If

                        'Se elimina la Seleccion Actual 
                        strDecimales = strCurrDec + strDecimales.PadRight(prvIntTotalDigitosDec, "0"c)

                        'Ubicamos los Valores "Enteros" y de "Punto" 
                        prvintPosSeparadorDec = prvStrBufferedString.LastIndexOf(strCurrDec)

                        'Reconstruimos el Texto del Control
                        Me.Text = prvStrBufferedString.Substring(0, prvintPosSeparadorDec) + strDecimales

                        ' The caret stays among the decimals where the selection began there, else it goes to the separator.
                        If intTamañoDecimales > prvintSeleccionTotal Then
                            Me.SelectionStart = prvintPosActual
                        Else
                            Me.SelectionStart = prvintPosSeparadorDec
                        End If
                        Me.SelectionLength = 0
                        e.Handled = True

                    Else
                        'Si solo se tiene en lo seleccionado Solo Parte Entera

                        'Conocemos los Decimales
                        If prvintPosSeparadorDec < Me.Text.Length Then
                            strDecimales = Me.Text.Substring(prvintPosSeparadorDec)
                        Else
                            strDecimales = String.Empty
                        End If

                        'Đonde comienzo el borrado y que caracteres borro?
                        prvStrBufferedString = Me.Text.Remove(prvintPosActual, prvintSeleccionTotal)
                        lngBuffer = prvStrBufferedString.Length - prvintPosActual

                        If prvStrBufferedString = String.Empty Then
                            If prvStrMascara.LastIndexOf(strCurrDec) > -1 Then
                                ' If the mask has no decimal separator the buffer stays empty, and
                                ' the text is cleared below.
                                prvStrBufferedString = prvStrMascara.Substring(prvStrMascara.LastIndexOf(strCurrDec) - 1)
                            End If
                        Else
                            prvDecValorReal = Convert.ToDecimal(prvStrBufferedString)
                            prvStrBufferedString = Format(prvDecValorReal, prvStrMascara)
                        End If

                        'Ubicamos las Posiciones del Punto para reconstruir el control
                        prvintPosSeparadorDec = prvStrBufferedString.LastIndexOf(strCurrDec)
                        If prvintPosSeparadorDec > -1 Then
                            'Reconstruimos el Texto del Control
                            Me.Text = prvStrBufferedString.Substring(0, prvintPosSeparadorDec) + strDecimales
                            Me.SelectionStart = Math.Max(0, Me.Text.Length - lngBuffer)
                        Else
                            'No hay separador quiere decir que solo se ha borrado un número entero
                            Me.Text = prvStrBufferedString
                            Me.SelectionStart = Math.Max(0, Me.Text.Length - lngBuffer)
                        End If
                        Me.SelectionLength = 0

                        e.Handled = True

                    End If

                Else
                    'No hay seleccion o rango 

                    'Buscamos Separador decimal de la parte entera
                    prvintPosSeparadorDec = Me.Text.LastIndexOf(strCurrDec)

                    'Si no existe entonces ponemos el largo del control como el 
                    'Lugar donde se separa la parte decimal de la entera.
                    If prvintPosSeparadorDec = -1 Then
                        prvintPosSeparadorDec = Me.Text.Length
                    End If

                    'Los separadores o punto son Solo Dos Caracteres
                    '_0,00 || _0.00
                    'Eso solo ocurre cuando se esta borrando completamente 

                    'Buscamos donde está la Posicion del cusor (Donde se ubica
                    'Se Debe considerar Solo los Valores del Texto 
                    'Se debe reconstruir el el cursor se mueve a la posición
                    lngBuffer = Me.Text.Length

                    ' Backspace at the start or just after the decimal separator does nothing, so
                    ' the separator itself is not deleted this way.
                    If prvintPosActual = 0 Or prvintPosActual = prvintPosSeparadorDec + 1 Then
                        'Se está borrando el separador Asi que obviamos
                        '_0,|00
                        e.Handled = True
                        Exit Sub

                    ElseIf prvintPosActual > prvintPosSeparadorDec Then
                        ' The digit before the cursor is removed and a "0" is appended, so the
                        ' decimal count stays fixed. "12.34" with the cursor at the end becomes
                        ' "12.30", and the cursor moves to 4.
                        prvStrBufferedString = Me.Text.Remove(prvintPosActual - 1, 1)

                        prvStrBufferedString = prvStrBufferedString.Substring(prvintPosSeparadorDec) + "0"
                        Me.Text = Me.Text.Substring(0, prvintPosSeparadorDec) + prvStrBufferedString

                        Me.SelectionStart = prvintPosActual - 1
                        e.Handled = True
                        Exit Sub

                    ElseIf prvintPosActual > 0 And Me.Text(prvintPosActual - 1) = strCurrSep Then

                        ' Removing only a group separator would be undone by Format, so the digit
                        ' before it goes too. "1,234" with the cursor after "," becomes "234".
                        prvStrBufferedString = Me.Text.Remove(prvintPosActual - 2, 2)
                    ElseIf prvintPosActual > 0 Then
                        prvStrBufferedString = Me.Text.Remove(prvintPosActual - 1, 1)
                    End If




                    'Ubicación del punto
                    prvintPosSeparadorDec = prvStrBufferedString.LastIndexOf(strCurrDec)
                    If prvintPosSeparadorDec = -1 Then
                        strDecimales = String.Empty
                        prvintPosSeparadorDec = prvStrBufferedString.Length
                    Else
                        strDecimales = prvStrBufferedString.Substring(prvintPosSeparadorDec)
                    End If

                    prvStrBufferedString = prvStrBufferedString.Substring(0, prvintPosSeparadorDec)
                    prvStrBufferedString = prvStrBufferedString.Replace(strCurrSep, String.Empty)

                    If prvStrBufferedString = String.Empty Then
                        ' Deleting the last whole digit leaves no whole part at all rather than
                        ' "0". "5.50" with the cursor after the 5 becomes ".50".
                        Me.Text = strDecimales
                        Me.SelectionStart = 0
                        e.Handled = True
                        Exit Sub
                    End If

                    'Total de Caracteres Borrados
                    prvStrBufferedString = Format(CLng(prvStrBufferedString), prvStrMascara)

                    'Ubicamos las Posiciones del Punto para reconstruir el control
                    prvintPosSeparadorDec = prvStrBufferedString.LastIndexOf(strCurrDec)
                    'Si no existe entonces ponemos el largo del control como el 
                    'Lugar donde se separa la parte decimal de la entera.
                    If prvintPosSeparadorDec = -1 Then
                        prvintPosSeparadorDec = prvStrBufferedString.Length
                    End If


                    'Reconstruimos el Texto del Control
                    Me.Text = prvStrBufferedString.Substring(0, prvintPosSeparadorDec) + strDecimales

                    If Me.Text.Length = (lngBuffer - 2) Then
                        Me.SelectionStart = prvintPosActual - 2
                    Else
                        Me.SelectionStart = prvintPosActual - 1
                    End If
                    e.Handled = True

                End If
                e.Handled = True

            ElseIf Char.IsLetter(c) Then
                'Letras No hace nada es inhibido 
                e.Handled = True
            End If
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Delete and the arrow keys do not raise KeyPress, so they are handled here. Returning True
    ''' stops the TextBox from processing the key.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        'Cargamos la Posición del Cursos, actual
        prvintPosActual = Me.SelectionStart
        prvintSeleccionTotal = Me.SelectionLength

        ' Exceptions are swallowed, and the key then goes to MyBase.ProcessCmdKey like an unmatched
        ' key, so the TextBox and the form's shortcuts handle it as usual.
        Try
            Dim lngBuffer As Integer
            Dim strDecimales As String

            Select Case keyData
                Case Keys.Delete
                    If prvintSeleccionTotal > 0 Then
                        'Se está eliminando un número o una secuenciao
                        'Si el cursor está a la derecha del punto entonces rellenar con Or

                        'Buscamos Separador decimal de la parte entera
                        prvintPosSeparadorDec = Me.Text.LastIndexOf(strCurrDec)

                        'Si no existe entonces ponemos el largo del control como el 
                        'Lugar donde se separa la parte decimal de la entera.
                        If prvintPosSeparadorDec = -1 Then
                            prvintPosSeparadorDec = Me.Text.Length
                        End If

                        'Los separadores o punto son Solo Dos Caracteres
                        '_0,00 || _0.00
                        'Eso solo ocurre cuando se esta borrando completamente 


                        'Analisamos la situación primer si el control tiene una parte entera 
                        'y una Parte Decimal
                        If prvintPosActual + prvintSeleccionTotal > prvintPosSeparadorDec Then
                            'Si el largo de lo seleccionado abarca también parte de la parte decimal 
                            Dim intTamañoDecimales As Integer = ((prvintPosActual + prvintSeleccionTotal) - prvintPosSeparadorDec)
                            strDecimales = Me.Text.Substring(prvintPosActual + prvintSeleccionTotal)
                            ' A selection that began among the decimals keeps those before it.
                            If prvintPosActual > prvintPosSeparadorDec Then strDecimales = Me.Text.Substring(prvintPosSeparadorDec + 1, prvintPosActual - prvintPosSeparadorDec - 1) + strDecimales

                            'como se está borrando primero verificamos los lugares que "comen"
                            'caracteres Invisibles (Decimales)

                            prvStrBufferedString = Me.Text.Substring(0, prvintPosActual)
                            If prvStrBufferedString = String.Empty Then
                                prvStrBufferedString = prvStrMascara.Substring(prvStrMascara.LastIndexOf(strCurrDec) - 1)
                            Else
                                'Como el valor de la película cumple con las condiciones 
                                'se inserta en la película el valor de la posición actual
                                prvDecValorReal = Convert.ToDecimal(prvStrBufferedString)
                                prvStrBufferedString = Format(prvDecValorReal, prvStrMascara)
                            End If

                            'Se elimina la Seleccion Actual 
                            strDecimales = strCurrDec + strDecimales.PadRight(prvIntTotalDigitosDec, "0"c)

                            'Ubicamos los Valores "Enteros" y de "Punto" 
                            prvintPosSeparadorDec = prvStrBufferedString.LastIndexOf(strCurrDec)

                            'Reconstruimos el Texto del Control
                            Me.Text = prvStrBufferedString.Substring(0, prvintPosSeparadorDec) + strDecimales

                            If intTamañoDecimales > prvintSeleccionTotal Then
                                Me.SelectionStart = prvintPosActual
                            Else
                                Me.SelectionStart = prvintPosSeparadorDec
                            End If
                            Me.SelectionLength = 0
                            Return True

                        Else
                            'Si solo se tiene en lo seleccionado Solo Parte Entera

                            'Conocemos los Decimales
                            If prvintPosSeparadorDec < Me.Text.Length Then
                                strDecimales = Me.Text.Substring(prvintPosSeparadorDec)
                            Else
                                strDecimales = String.Empty
                            End If

                            'Đonde comienzo el borrado y que caracteres borro?
                            prvStrBufferedString = Me.Text.Remove(prvintPosActual, prvintSeleccionTotal)
                            lngBuffer = prvStrBufferedString.Length - prvintPosActual

                            If prvStrBufferedString = String.Empty Then
                                If prvStrMascara.LastIndexOf(strCurrDec) > -1 Then
                                    prvStrBufferedString = prvStrMascara.Substring(prvStrMascara.LastIndexOf(strCurrDec) - 1)
                                End If
                            Else
                                prvDecValorReal = Convert.ToDecimal(prvStrBufferedString)
                                prvStrBufferedString = Format(prvDecValorReal, prvStrMascara)
                            End If

                            'Ubicamos las Posiciones del Punto para reconstruir el control
                            prvintPosSeparadorDec = prvStrBufferedString.LastIndexOf(strCurrDec)
                            If prvintPosSeparadorDec > -1 Then
                                'Reconstruimos el Texto del Control
                                Me.Text = prvStrBufferedString.Substring(0, prvintPosSeparadorDec) + strDecimales
                                Me.SelectionStart = Math.Max(0, Me.Text.Length - lngBuffer)
                            Else
                                'No hay separador quiere decir que solo se ha borrado un número entero
                                Me.Text = prvStrBufferedString
                                Me.SelectionStart = Math.Max(0, Me.Text.Length - lngBuffer)
                            End If
                            Me.SelectionLength = 0

                            Return True

                        End If

                    Else
                        'No hay seleccion o rango 

                        'Buscamos Separador decimal de la parte entera
                        prvintPosSeparadorDec = Me.Text.LastIndexOf(strCurrDec)

                        'Si no existe entonces ponemos el largo del control como el 
                        'Lugar donde se separa la parte decimal de la entera.
                        If prvintPosSeparadorDec = -1 Then
                            prvintPosSeparadorDec = Me.Text.Length
                        End If

                        'Los separadores o punto son Solo Dos Caracteres
                        '_0,00 || _0.00
                        'Eso solo ocurre cuando se esta borrando completamente 

                        'Buscamos donde está la Posicion del cusor (Donde se ubica
                        'Se Debe considerar Solo los Valores del Texto 
                        'Se debe reconstruir el el cursor se mueve a la posición
                        lngBuffer = Me.Text.Length

                        ' Delete just left of the decimal separator is ignored. With no separator
                        ' shown, this also covers the cursor at the end.
                        If prvintPosActual = prvintPosSeparadorDec Then
                            'Se está borrando el separador Asi que obviamos
                            '_0,|00
                            Return True

                        ElseIf prvintPosActual > prvintPosSeparadorDec Then
                            prvStrBufferedString = Me.Text.Remove(prvintPosActual, 1)

                            prvStrBufferedString = prvStrBufferedString.Substring(prvintPosSeparadorDec) + "0"
                            Me.Text = Me.Text.Substring(0, prvintPosSeparadorDec) + prvStrBufferedString

                            Me.SelectionStart = prvintPosActual
                            Return True

                        ElseIf prvintPosActual + 1 < Me.Text.Length AndAlso Me.Text(prvintPosActual + 1) = strCurrSep Then

                            ' Deleting a digit whose right neighbour is a group separator removes
                            ' both. "1,234" with the cursor at 0 becomes "234".
                            prvStrBufferedString = Me.Text.Remove(prvintPosActual, 2)
                        ElseIf prvintPosActual >= 0 Then
                            prvStrBufferedString = Me.Text.Remove(prvintPosActual, 1)
                        End If

                        'Ubicación del punto
                        prvintPosSeparadorDec = prvStrBufferedString.LastIndexOf(strCurrDec)
                        If prvintPosSeparadorDec = -1 Then
                            strDecimales = String.Empty
                            prvintPosSeparadorDec = prvStrBufferedString.Length
                        Else
                            strDecimales = prvStrBufferedString.Substring(prvintPosSeparadorDec)
                        End If

                        prvStrBufferedString = prvStrBufferedString.Substring(0, prvintPosSeparadorDec)
                        prvStrBufferedString = prvStrBufferedString.Replace(strCurrSep, String.Empty)

                        If prvStrBufferedString = String.Empty Then
                            Me.Text = strDecimales
                            Me.SelectionStart = 0
                            Return True
                        End If

                        'Total de Caracteres Borrados
                        prvStrBufferedString = Format(CLng(prvStrBufferedString), prvStrMascara)

                        'Ubicamos las Posiciones del Punto para reconstruir el control
                        prvintPosSeparadorDec = prvStrBufferedString.LastIndexOf(strCurrDec)
                        'Si no existe entonces ponemos el largo del control como el 
                        'Lugar donde se separa la parte decimal de la entera.
                        If prvintPosSeparadorDec = -1 Then
                            prvintPosSeparadorDec = prvStrBufferedString.Length
                        End If


                        'Reconstruimos el Texto del Control
                        Me.Text = prvStrBufferedString.Substring(0, prvintPosSeparadorDec) + strDecimales

                        ' A group separator that goes with the digit stands left of the caret, unless the caret is at the start.
                        If Me.Text.Length = (lngBuffer - 2) And prvintPosActual > 0 Then
                            Me.SelectionStart = prvintPosActual - 1
                        Else
                            Me.SelectionStart = prvintPosActual
                        End If
                        Return True

                    End If

                ' Relational operators bind tighter than And, so the Boolean becomes -1 or 0. The
                ' case value is Keys.Left when the cursor is past the start and Keys.None
                ' otherwise, so Left at position 0 falls through to default handling.
                Case Keys.Left And prvintPosActual > 0

                    If prvintSeleccionTotal > 0 Then
                        ' With a selection, Left collapses it to its start, and Right below
                        ' collapses it to its end.
                        Me.SelectionStart = prvintPosActual
                        Me.SelectionLength = 0
                    Else
                        ' This skips a group separator so that one press also moves past the digit
                        ' before it. "1,234" with the cursor at 2 moves to 0.
                        If Me.Text(prvintPosActual - 1) = strCurrSep Then
                            Me.SelectionStart = prvintPosActual - 2
                        Else
                            Me.SelectionStart = prvintPosActual - 1
                        End If
                    End If
                    Me.SelectionLength = 0
                    Return True

                ' This uses the same Boolean mask as Left. At the end of the text the case value
                ' becomes Keys.None, and the key is left to the TextBox.
                Case Keys.Right And prvintPosActual < Me.Text.Length

                    If prvintSeleccionTotal > 0 Then
                        Me.SelectionStart = prvintPosActual + prvintSeleccionTotal
                        Me.SelectionLength = 0
                    Else
                        ' "1,234" with the cursor at 0 moves to 2, past the "1" and the separator.
                        ' At the last position the lookup throws, and the default Right runs.
                        If Me.Text(prvintPosActual + 1) = strCurrSep Then
                            Me.SelectionStart = prvintPosActual + 2
                        Else
                            Me.SelectionStart = prvintPosActual + 1
                        End If
                    End If
                    Me.SelectionLength = 0
                    Return True

                ' Space (0x20) Or MButton (0x04) Or LButton (0x01) equals Keys.Left (0x25), so
                ' this case is Shift+Left. The selection grows to the left by one character, or by
                ' two when it would end just after a group separator, so that separator and the
                ' digit before it are taken together. At position 0 the index lookup throws, and
                ' the key then gets default handling.
                Case Keys.Shift Or Keys.Space Or Keys.MButton Or Keys.LButton
                    If Me.Text(prvintPosActual - 1) = strCurrSep Then
                        Me.SelectionStart = prvintPosActual - 2
                        Me.SelectionLength = prvintSeleccionTotal + 2
                    Else
                        Me.SelectionStart = prvintPosActual - 1
                        Me.SelectionLength = prvintSeleccionTotal + 1
                    End If
                    Return True

                ' Adding RButton (0x02) gives Keys.Right (0x27), so this case is Shift+Right. The
                ' selection keeps its start and grows by one, or by two when the character after
                ' the next one is a group separator, as the plain Right arrow does.
                Case Keys.Shift Or Keys.Space Or Keys.MButton Or Keys.LButton Or Keys.RButton
                    If Me.Text(prvintPosActual + prvintSeleccionTotal + 1) = strCurrSep Then
                        Me.SelectionLength = prvintSeleccionTotal + 2
                    Else
                        Me.SelectionLength = prvintSeleccionTotal + 1
                    End If
                    Return True

            End Select
        Catch ex As Exception
        End Try
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'Buscamos Definiciones Preestablecidas
        strCurrSep = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyGroupSeparator 'Currency Separator
        ' The separators are read once here from the current culture. Format and Convert.ToDecimal
        ' use the culture's number separators at call time, and every search in the key handling
        ' assumes those match these currency separators.
        strCurrDec = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator 'Currency decimal
    End Sub

End Class
