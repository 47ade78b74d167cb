Imports System.Globalization

''' <summary>
''' Evalúa fórmulas de columnas calculadas. StoreExpression analiza el texto (False si la sintaxis
''' no es válida) y deja en VarName(1..VarTop) las variables que nombra, en orden de aparición;
''' el llamador asigna VarValue(i) (las fechas llegan como números OLE) y Eval devuelve el Double.
''' Operandos: números ("2.5"), alias de columna sueltos ("valor_neto") o entre corchetes
''' ("[F3 Ventas]", y "[2.5]" es constante). Operadores + - * / ^, paréntesis, signo unario y las
''' funciones ABS, SQR/SQRT, INT, FIX, ROUND(x[,n]), EXP, LOG/LN, LOG10, SIN, COS, TAN, ATN, SGN,
''' MIN(...), MAX(...), con argumentos separados por "," o ";".
''' </summary>
Public Class clsMathParser

    ''' <summary>
    ''' Node of the tree built by StoreExpression and walked by Evaluar. Tipo decides which of the
    ''' other fields are used.
    ''' </summary>
    Private Class clsNodo
        Public Tipo As Char           ' N número, V variable, O operador, U menos unario, F función
        ''' <summary>
        ''' Read only for N nodes.
        ''' </summary>
        Public Valor As Double
        ''' <summary>
        ''' Zero-based slot in prvLstNombres and prvLstValores, while VarName and VarValue are
        ''' one-based.
        ''' </summary>
        Public Indice As Integer
        ''' <summary>
        ''' Holds the operator character for O nodes and the upper-cased function name for F nodes.
        ''' </summary>
        Public Nombre As String
        ''' <summary>
        ''' Two operands for O, one for U, and one or more arguments for F.
        ''' </summary>
        Public Hijos As New List(Of clsNodo)
    End Class

    ''' <summary>
    ''' Matched case-insensitively at parse time. Any name added here also needs its own case in
    ''' Evaluar, or it is evaluated as MAX.
    ''' </summary>
    Private Shared ReadOnly prvArrFunciones As String() = {"ABS", "SQR", "SQRT", "INT", "FIX", "ROUND", "EXP", "LOG", "LN", "LOG10", "SIN", "COS", "TAN", "ATN", "SGN", "MIN", "MAX"}

    Dim prvStrTexto As String
    ''' <summary>
    ''' Index of the next unread character; every parsing method reads and advances this shared
    ''' cursor.
    ''' </summary>
    Dim prvIntPos As Integer
    ''' <summary>
    ''' Stays Nothing until StoreExpression succeeds, which makes Eval throw.
    ''' </summary>
    Dim prvObjRaiz As clsNodo
    ''' <summary>
    ''' Parallel to prvLstValores; NodoVariable adds to both together so they keep the same length.
    ''' </summary>
    Dim prvLstNombres As New List(Of String)
    Dim prvLstValores As New List(Of Object)

#Region "Propiedades Públicas"
    Public ReadOnly Property VarTop As Integer
        Get
            Return prvLstNombres.Count
        End Get
    End Property

    ''' <summary>
    ''' VarName(1) is the first variable found. An index of 0 or above VarTop throws from the list.
    ''' </summary>
    Public ReadOnly Property VarName(ByVal pvIntIndice As Integer) As String
        Get
            Return prvLstNombres(pvIntIndice - 1)
        End Get
    End Property

    ''' <summary>
    ''' Any object may be stored; it is converted only when Eval runs, through ValorVariable.
    ''' </summary>
    Public Property VarValue(ByVal pvIntIndice As Integer) As Object
        Get
            Return prvLstValores(pvIntIndice - 1)
        End Get
        Set(ByVal value As Object)
            prvLstValores(pvIntIndice - 1) = value
        End Set
    End Property
#End Region

#Region "Métodos Públicos"
    Public Function StoreExpression(ByVal pvStrExpresion As String) As Boolean
        ' Nothing is treated as empty text, which has no operand and so returns False.
        prvStrTexto = If(pvStrExpresion, "")
        prvIntPos = 0
        prvObjRaiz = Nothing
        prvLstNombres.Clear()
        prvLstValores.Clear()
        Try
            Dim objRaiz As clsNodo = LeerSuma()
            SaltarEspacios()
            ' Leftover text such as the "3" in "2 3" makes the call fail. On this path the names
            ' read so far stay in VarName.
            If prvIntPos < prvStrTexto.Length Then Return False
            ' The root is stored only on success, so after a failed call Eval throws even if an
            ' earlier expression was valid.
            prvObjRaiz = objRaiz
            Return True
        Catch ex As FormatException
            prvLstNombres.Clear()
            prvLstValores.Clear()
            Return False
        End Try
    End Function

    Public Function Eval() As Double
        If prvObjRaiz Is Nothing Then Throw New InvalidOperationException("No hay una expresión válida almacenada.")
        ' The tree is kept, so the same formula can be evaluated repeatedly after new VarValue
        ' assignments.
        Return Evaluar(prvObjRaiz)
    End Function
#End Region

#Region "Análisis"
    Private Sub SaltarEspacios()
        While prvIntPos < prvStrTexto.Length AndAlso Char.IsWhiteSpace(prvStrTexto(prvIntPos))
            prvIntPos += 1
        End While
    End Sub

    Private Function Siguiente() As Char
        SaltarEspacios()
        ' ChrW(0) marks the end of text and matches no operator or operand start, so every loop
        ' stops there.
        Return If(prvIntPos < prvStrTexto.Length, prvStrTexto(prvIntPos), ChrW(0))
    End Function

    Private Function Binario(ByVal pvChrOperador As Char, ByVal pvObjIzq As clsNodo, ByVal pvObjDer As clsNodo) As clsNodo
        Dim objNodo As New clsNodo With {.Tipo = "O"c, .Nombre = pvChrOperador}
        objNodo.Hijos.Add(pvObjIzq)
        objNodo.Hijos.Add(pvObjDer)
        Return objNodo
    End Function

    ''' <summary>
    ''' The loop builds a left-leaning tree, so "8-3-2" is (8-3)-2 = 3.
    ''' </summary>
    Private Function LeerSuma() As clsNodo
        Dim objNodo As clsNodo = LeerProducto()
        While Siguiente() = "+"c OrElse Siguiente() = "-"c
            ' Siguiente has already skipped spaces, so prvIntPos is on the operator.
            Dim chrOperador As Char = prvStrTexto(prvIntPos)
            prvIntPos += 1
            objNodo = Binario(chrOperador, objNodo, LeerProducto())
        End While
        Return objNodo
    End Function

    ''' <summary>
    ''' Same left grouping for * and /: "8/4/2" is (8/4)/2 = 1.
    ''' </summary>
    Private Function LeerProducto() As clsNodo
        Dim objNodo As clsNodo = LeerUnario()
        While Siguiente() = "*"c OrElse Siguiente() = "/"c
            Dim chrOperador As Char = prvStrTexto(prvIntPos)
            prvIntPos += 1
            objNodo = Binario(chrOperador, objNodo, LeerUnario())
        End While
        Return objNodo
    End Function

    ''' <summary>
    ''' El signo unario liga menos que la potencia: -2^2 es -4.
    ''' </summary>
    Private Function LeerUnario() As clsNodo
        If Siguiente() = "-"c OrElse Siguiente() = "+"c Then
            Dim blnMenos As Boolean = prvStrTexto(prvIntPos) = "-"c
            prvIntPos += 1
            ' Recursion handles repeated signs: "--2" nests two U nodes and gives 2; a plus sign
            ' adds no node.
            Dim objOperando As clsNodo = LeerUnario()
            If Not blnMenos Then Return objOperando
            Dim objNodo As New clsNodo With {.Tipo = "U"c}
            objNodo.Hijos.Add(objOperando)
            Return objNodo
        End If
        Dim objBase As clsNodo = LeerPrimario()
        If Siguiente() = "^"c Then
            prvIntPos += 1
            ' The exponent is read by LeerUnario, so ^ groups to the right and the exponent may
            ' carry a sign: 2^3^2 = 2^9 = 512, and 2^-1 = 0.5.
            Return Binario("^"c, objBase, LeerUnario())
        End If
        Return objBase
    End Function

    Private Function LeerPrimario() As clsNodo
        Dim chrActual As Char = Siguiente()
        If chrActual = "("c Then
            prvIntPos += 1
            Dim objNodo As clsNodo = LeerSuma()
            Esperar(")"c)
            Return objNodo
        ElseIf chrActual = "["c Then
            ' A bracketed operand runs to the first "]", so names may contain spaces but brackets
            ' cannot nest.
            Dim intCierre As Integer = prvStrTexto.IndexOf("]"c, prvIntPos)
            If intCierre < 0 Then Throw New FormatException("Falta ']'")
            Dim strNombre As String = prvStrTexto.Substring(prvIntPos + 1, intCierre - prvIntPos - 1).Trim()
            prvIntPos = intCierre + 1
            If strNombre = "" Then Throw New FormatException("Operando vacío")
            Dim dblConstante As Double
            ' Bracket content that parses as an invariant number is a constant, so "[1e3]" is
            ' 1000, not a variable.
            If Double.TryParse(strNombre, NumberStyles.Float, CultureInfo.InvariantCulture, dblConstante) Then Return New clsNodo With {.Tipo = "N"c, .Valor = dblConstante}
            Return NodoVariable(strNombre)
        ElseIf Char.IsDigit(chrActual) OrElse chrActual = "."c Then
            Dim intInicio As Integer = prvIntPos
            ' Digits and dots are taken greedily; "1.2.3" is then rejected by TryParse.
            While prvIntPos < prvStrTexto.Length AndAlso (Char.IsDigit(prvStrTexto(prvIntPos)) OrElse prvStrTexto(prvIntPos) = "."c)
                prvIntPos += 1
            End While
            If prvIntPos < prvStrTexto.Length AndAlso (prvStrTexto(prvIntPos) = "E"c OrElse prvStrTexto(prvIntPos) = "e"c) Then
                Dim intMarca As Integer = prvIntPos
                prvIntPos += 1
                If prvIntPos < prvStrTexto.Length AndAlso (prvStrTexto(prvIntPos) = "+"c OrElse prvStrTexto(prvIntPos) = "-"c) Then prvIntPos += 1
                If prvIntPos < prvStrTexto.Length AndAlso Char.IsDigit(prvStrTexto(prvIntPos)) Then
                    While prvIntPos < prvStrTexto.Length AndAlso Char.IsDigit(prvStrTexto(prvIntPos))
                        prvIntPos += 1
                    End While
                Else
                    ' With no digits after E, the cursor goes back to the E so it is not part of
                    ' the number; "2e" then fails as leftover text.
                    prvIntPos = intMarca
                End If
            End If
            Dim dblNumero As Double
            If Not Double.TryParse(prvStrTexto.Substring(intInicio, prvIntPos - intInicio), NumberStyles.Float, CultureInfo.InvariantCulture, dblNumero) Then Throw New FormatException("Número no válido")
            Return New clsNodo With {.Tipo = "N"c, .Valor = dblNumero}
        ElseIf Char.IsLetter(chrActual) OrElse chrActual = "_"c Then
            Dim intInicio As Integer = prvIntPos
            ' Identifiers take letters, digits and underscores only, so "a.b" stops at the dot.
            While prvIntPos < prvStrTexto.Length AndAlso (Char.IsLetterOrDigit(prvStrTexto(prvIntPos)) OrElse prvStrTexto(prvIntPos) = "_"c)
                prvIntPos += 1
            End While
            Dim strNombre As String = prvStrTexto.Substring(intInicio, prvIntPos - intInicio)
            ' An identifier is a call only when "(" follows, even after spaces. Alone, "ABS" is a
            ' variable.
            If Siguiente() <> "("c Then Return NodoVariable(strNombre)
            ' Unknown names followed by "(" are rejected rather than read as variables.
            If Array.IndexOf(prvArrFunciones, strNombre.ToUpperInvariant()) < 0 Then Throw New FormatException("Función desconocida: " & strNombre)
            prvIntPos += 1
            Dim objFuncion As New clsNodo With {.Tipo = "F"c, .Nombre = strNombre.ToUpperInvariant()}
            ' At least one argument is required; "MAX()" fails because LeerSuma finds no operand.
            objFuncion.Hijos.Add(LeerSuma())
            While Siguiente() = ","c OrElse Siguiente() = ";"c
                prvIntPos += 1
                objFuncion.Hijos.Add(LeerSuma())
            End While
            Esperar(")"c)
            Dim intArgs As Integer = objFuncion.Hijos.Count
            ' Arity is checked after parsing: MIN and MAX take one or more arguments, ROUND takes
            ' 1 or 2, and all others take exactly 1.
            Select Case objFuncion.Nombre
                Case "MIN", "MAX"
                Case "ROUND" : If intArgs > 2 Then Throw New FormatException("ROUND admite 1 o 2 argumentos")
                Case Else : If intArgs <> 1 Then Throw New FormatException(objFuncion.Nombre & " admite 1 argumento")
            End Select
            Return objFuncion
        End If
        ' The reported position is one-based.
        Throw New FormatException("Se esperaba un operando en la posición " & (prvIntPos + 1))
    End Function

    Private Sub Esperar(ByVal pvChrEsperado As Char)
        If Siguiente() <> pvChrEsperado Then Throw New FormatException("Se esperaba '" & pvChrEsperado & "'")
        prvIntPos += 1
    End Sub

    ''' <summary>
    ''' Cada nombre distinto (sin importar mayúsculas) ocupa una sola posición de VarName.
    ''' </summary>
    Private Function NodoVariable(ByVal pvStrNombre As String) As clsNodo
        ' Lookup ignores case, so "Neto" and "NETO" share one slot and VarName keeps the first
        ' spelling.
        Dim intIndice As Integer = prvLstNombres.FindIndex(Function(x) String.Equals(x, pvStrNombre, StringComparison.OrdinalIgnoreCase))
        If intIndice < 0 Then
            prvLstNombres.Add(pvStrNombre)
            ' A new variable starts at 0.0 until the caller assigns VarValue.
            prvLstValores.Add(0.0)
            intIndice = prvLstNombres.Count - 1
        End If
        Return New clsNodo With {.Tipo = "V"c, .Indice = intIndice}
    End Function
#End Region

#Region "Evaluación"
    ''' <summary>
    ''' Nulos y textos vacíos valen 0; las fechas, su número OLE.
    ''' </summary>
    Private Function ValorVariable(ByVal pvIntIndice As Integer) As Double
        Dim objValor As Object = prvLstValores(pvIntIndice)
        If objValor Is Nothing OrElse IsDBNull(objValor) Then Return 0
        If TypeOf objValor Is Date Then Return CDate(objValor).ToOADate()
        If TypeOf objValor Is String Then
            If String.IsNullOrWhiteSpace(CStr(objValor)) Then Return 0
            Dim dblValor As Double
            ' Strings are parsed with the current culture and thousands separators; under a
            ' comma-decimal culture, "1.234,5" gives 1234.5. Strings that fail here are retried by
            ' Convert with the invariant culture, which throws out of Eval if the text is not
            ' numeric.
            If Double.TryParse(CStr(objValor), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, dblValor) Then Return dblValor
        End If
        Return Convert.ToDouble(objValor, CultureInfo.InvariantCulture)
    End Function

    Private Function Evaluar(ByVal pvObjNodo As clsNodo) As Double
        Select Case pvObjNodo.Tipo
            Case "N"c : Return pvObjNodo.Valor
            Case "V"c : Return ValorVariable(pvObjNodo.Indice)
            Case "U"c : Return -Evaluar(pvObjNodo.Hijos(0))
            Case "O"c
                Dim dblIzq As Double = Evaluar(pvObjNodo.Hijos(0))
                Dim dblDer As Double = Evaluar(pvObjNodo.Hijos(1))
                Select Case pvObjNodo.Nombre
                    Case "+" : Return dblIzq + dblDer
                    Case "-" : Return dblIzq - dblDer
                    Case "*" : Return dblIzq * dblDer
                    ' Floating-point division, so dividing by zero gives Infinity or NaN instead
                    ' of throwing.
                    Case "/" : Return dblIzq / dblDer
                    ' Only "^" reaches this branch.
                    Case Else : Return Math.Pow(dblIzq, dblDer)
                End Select
        End Select
        ' Only F nodes reach here. All arguments are evaluated first, even for single-argument
        ' functions.
        Dim lstArgs As List(Of Double) = pvObjNodo.Hijos.Select(Function(h) Evaluar(h)).ToList()
        Dim dblX As Double = lstArgs(0)
        Select Case pvObjNodo.Nombre
            Case "ABS" : Return Math.Abs(dblX)
            Case "SQR", "SQRT" : Return Math.Sqrt(dblX)
            Case "INT" : Return Math.Floor(dblX)
            Case "FIX" : Return Math.Truncate(dblX)
            ' The digits argument is rounded by CInt, and Math.Round throws unless it is 0 to 15.
            ' Midpoints round away from zero: ROUND(2.5) is 3, ROUND(-1.25,1) is -1.3.
            Case "ROUND" : Return Math.Round(dblX, If(lstArgs.Count > 1, CInt(lstArgs(1)), 0), MidpointRounding.AwayFromZero)
            Case "EXP" : Return Math.Exp(dblX)
            ' LOG is the natural logarithm, the same as LN.
            Case "LOG", "LN" : Return Math.Log(dblX)
            Case "LOG10" : Return Math.Log10(dblX)
            Case "SIN" : Return Math.Sin(dblX)
            Case "COS" : Return Math.Cos(dblX)
            Case "TAN" : Return Math.Tan(dblX)
            Case "ATN" : Return Math.Atan(dblX)
            ' Returns -1, 0 or 1; Math.Sign throws ArithmeticException for NaN.
            Case "SGN" : Return Math.Sign(dblX)
            Case "MIN" : Return lstArgs.Min()
            ' Only MAX reaches here, given the names accepted by the parser.
            Case Else : Return lstArgs.Max()
        End Select
    End Function
#End Region
End Class
