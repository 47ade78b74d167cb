' Stand-in for UnoEEGeneral.clsGenerales (the maker's general-purpose library, not available here): the
' shared helper functions the library calls, as a Module so that files importing UnoEEGeneral call them
' unqualified. The maker's client string table can't be had: GblLeerRecursoCadenaCliente returns a
' plain placeholder ("Mensaje <id>").
Imports System.Globalization
Imports UnoEEDatos

Namespace UnoEEGeneral

    Public Module clsGenerales

        Public Const vbKeySpace As Integer = 32

        ''' <summary>The TrueDBGrid event running at the moment (both "none" values are 0).</summary>
        Public Enum pubEnumEventoTDGrid
            pubEnumEventoTDGridNinguno = 0
            NoEjecutandoEventoTDGrid = 0
            BeforeColUpdate
            AfterColUpdate
            AfterColEdit
            BeforeDelete
            AfterDelete
            AfterInsert
            AfterUpdate
            pubEnumRowColChange
        End Enum

#Region "Validaciones"
        ''' <summary>Nothing, DBNull, or a string that is empty or only blanks (a field is judged by its value).</summary>
        Public Function GblEsBlanco(ByVal pvObjValor As Object) As Boolean
            If TypeOf pvObjValor Is clsField Then pvObjValor = DirectCast(pvObjValor, clsField).Value
            Return pvObjValor Is Nothing OrElse IsDBNull(pvObjValor) OrElse (TypeOf pvObjValor Is String AndAlso CStr(pvObjValor).Trim() = "")
        End Function

        ''' <summary>Equal after trimming, ignoring case (Nothing and DBNull count as "").</summary>
        Public Function GblCadenasIguales(ByVal pvObjCadena1 As Object, ByVal pvObjCadena2 As Object) As Boolean
            Return String.Equals(Texto(pvObjCadena1).Trim(), Texto(pvObjCadena2).Trim(), StringComparison.CurrentCultureIgnoreCase)
        End Function

        Private Function Texto(ByVal pvObjValor As Object) As String
            Return If(pvObjValor Is Nothing OrElse IsDBNull(pvObjValor), "", CStr(pvObjValor))
        End Function

        ''' <summary>An open clsRecordset with at least one record in its view.</summary>
        Public Function GblEsValidoRecordSet(ByVal pvObjRecordset As Object) As Boolean
            Return TypeOf pvObjRecordset Is clsRecordset AndAlso Not (DirectCast(pvObjRecordset, clsRecordset).EOF And DirectCast(pvObjRecordset, clsRecordset).BOF)
        End Function

        Public Function GblEsValidaColeccion(ByVal pvObjColeccion As Object) As Boolean
            Return pvObjColeccion IsNot Nothing AndAlso pvObjColeccion.Count > 0
        End Function

        Public Function GblEsValidoDataTable(ByVal pvObjTabla As Object) As Boolean
            Return TypeOf pvObjTabla Is DataTable AndAlso DirectCast(pvObjTabla, DataTable).Rows.Count > 0
        End Function

        ''' <summary>True for Nothing and for a value equal to its type's default (0, "", an empty date).</summary>
        Public Function GblCompararConIgualNothing(ByVal pvObjValor As Object) As Boolean
            If pvObjValor Is Nothing Then Return True
            If TypeOf pvObjValor Is String Then Return CStr(pvObjValor) = ""
            Return pvObjValor.GetType().IsValueType AndAlso pvObjValor.Equals(Activator.CreateInstance(pvObjValor.GetType()))
        End Function
#End Region

#Region "Datos"
        ''' <summary>
        ''' The current record's value of pvObjCampo (a field name, position or clsField), or
        ''' pvObjDefecto when the recordset has no current record, the field is missing or the value is null.
        ''' </summary>
        Public Function GblLeerDatoADO(ByVal pvObjRecordset As Object, ByVal pvObjCampo As Object, Optional ByVal pvObjDefecto As Object = Nothing, Optional ByVal pvObjReservado As Object = Nothing) As Object
            Try
                Dim objValor As Object
                If TypeOf pvObjCampo Is clsField Then
                    objValor = DirectCast(pvObjCampo, clsField).Value
                ElseIf GblEsValidoRecordSet(pvObjRecordset) Then
                    objValor = DirectCast(pvObjRecordset, clsRecordset).Fields(pvObjCampo, False).Value
                Else
                    Return pvObjDefecto
                End If
                Return If(objValor Is Nothing OrElse IsDBNull(objValor), pvObjDefecto, objValor)
            Catch ex As Exception
                Return pvObjDefecto
            End Try
        End Function

        Public Sub GblCerrarRecordSet(ByVal pvObjRecordset As clsRecordset)
            If pvObjRecordset IsNot Nothing Then pvObjRecordset.Close()
        End Sub
#End Region

#Region "Formatos"
        ''' <summary>
        ''' VB6 Format: Nothing/DBNull give "", numeric and date strings are formatted as numbers and
        ''' dates, and VB6 date patterns (m = month, n = minutes, h = 24-hour unless AM/PM) are read as VB6 did.
        ''' </summary>
        Public Function GblFormat(ByVal pvObjValor As Object, Optional ByVal pvStrFormato As String = "") As String
            If pvObjValor Is Nothing OrElse IsDBNull(pvObjValor) Then Return ""
            If TypeOf pvObjValor Is String Then
                If IsNumeric(pvObjValor) Then
                    pvObjValor = CDec(pvObjValor)
                ElseIf IsDate(pvObjValor) Then
                    pvObjValor = CDate(pvObjValor)
                End If
            End If
            If TypeOf pvObjValor Is Date Then pvStrFormato = FormatoFechaVb6(pvStrFormato)
            Return Format(pvObjValor, pvStrFormato)
        End Function

        Public Function GblFormatVb6(ByVal pvObjValor As Object, ByVal pvStrFormato As String) As String
            Return GblFormat(pvObjValor, pvStrFormato)
        End Function

        ''' <summary>Turns a VB6 date pattern into a .NET one; named formats ("Short Date"...) pass unchanged.</summary>
        Private Function FormatoFechaVb6(ByVal pvStrFormato As String) As String
            If pvStrFormato Is Nothing OrElse pvStrFormato.Contains(" Date") OrElse pvStrFormato.Contains(" Time") Then Return pvStrFormato
            Dim blnAmPm As Boolean = pvStrFormato.IndexOf("AM/PM", StringComparison.OrdinalIgnoreCase) >= 0 OrElse pvStrFormato.IndexOf("A/P", StringComparison.OrdinalIgnoreCase) >= 0
            Dim strResultado As New System.Text.StringBuilder
            Dim chrUltimo As Char = " "c
            Dim intI As Integer = 0
            While intI < pvStrFormato.Length
                Dim chrActual As Char = Char.ToLower(pvStrFormato(intI))
                If pvStrFormato.Substring(intI).StartsWith("am/pm", StringComparison.OrdinalIgnoreCase) Then
                    strResultado.Append("tt") : intI += 5 : Continue While
                End If
                If pvStrFormato.Substring(intI).StartsWith("a/p", StringComparison.OrdinalIgnoreCase) Then
                    strResultado.Append("t") : intI += 3 : Continue While
                End If
                Dim intLargo As Integer = 1
                While intI + intLargo < pvStrFormato.Length AndAlso Char.ToLower(pvStrFormato(intI + intLargo)) = chrActual
                    intLargo += 1
                End While
                Select Case chrActual
                    Case "d"c : strResultado.Append("d"c, Math.Min(intLargo, 4))
                    Case "m"c : strResultado.Append(If(chrUltimo = "h"c, "m"c, "M"c), Math.Min(intLargo, If(chrUltimo = "h"c, 2, 4)))
                    Case "n"c : strResultado.Append("m"c, Math.Min(intLargo, 2))
                    Case "y"c : strResultado.Append(If(intLargo <= 2, "yy", "yyyy"))
                    Case "h"c : strResultado.Append(If(blnAmPm, "h"c, "H"c), Math.Min(intLargo, 2))
                    Case "s"c : strResultado.Append("s"c, Math.Min(intLargo, 2))
                    Case "/"c, ":"c, " "c, "-"c, "."c, ","c : strResultado.Append(pvStrFormato, intI, intLargo)
                    Case Else
                        For intJ As Integer = 0 To intLargo - 1
                            strResultado.Append("\"c).Append(pvStrFormato(intI + intJ))
                        Next
                End Select
                If "dmnyhs".IndexOf(chrActual) >= 0 Then chrUltimo = chrActual
                intI += intLargo
            End While
            Return strResultado.ToString()
        End Function

        ''' <summary>
        ''' A money amount (null or non-numeric counts as 0). A pattern written with "." for thousands
        ''' and "," for decimals ("###.###.###,00") is honoured as written.
        ''' </summary>
        Public Function GblFormatearLabelMoneda(ByVal pvObjValor As Object, ByVal pvStrFormato As String) As String
            Dim decValor As Decimal = If(Not GblEsBlanco(pvObjValor) AndAlso IsNumeric(pvObjValor), CDec(pvObjValor), 0D)
            If pvStrFormato IsNot Nothing AndAlso pvStrFormato.Contains(".") AndAlso pvStrFormato.LastIndexOf(","c) > pvStrFormato.LastIndexOf("."c) Then
                Return IntercambiarSeparadores(decValor.ToString(IntercambiarSeparadores(pvStrFormato), CultureInfo.InvariantCulture))
            End If
            Return GblFormat(decValor, pvStrFormato)
        End Function

        Private Function IntercambiarSeparadores(ByVal pvStrTexto As String) As String
            Return pvStrTexto.Replace(".", vbNullChar).Replace(",", ".").Replace(vbNullChar, ",")
        End Function

        Public Function GblFormatearLabelMonedaSimbolo(ByVal pvObjValor As Object, ByVal pvStrFormato As String, ByVal pvStrSimbolo As String) As String
            Return pvStrSimbolo & GblFormatearLabelMoneda(pvObjValor, pvStrFormato)
        End Function

        Public Function GblRemoverHoraDeFecha(ByVal pvDtmFecha As Date) As Date
            Return pvDtmFecha.Date
        End Function
#End Region

#Region "Interfaz"
        Public Sub GblMostrarMensajeExt(ByVal pvLngNumero As Long, ByVal pvStrDescripcion As String, ByVal pvIntEstilo As MsgBoxStyle)
            MsgBox(pvStrDescripcion, pvIntEstilo, If(pvLngNumero <> 0, "Error " & pvLngNumero, ""))
        End Sub

        Public Sub GblIconWaitExt()
            Cursor.Current = Cursors.WaitCursor
        End Sub

        Public Sub GblIconDefaultExt()
            Cursor.Current = Cursors.Default
        End Sub

        ''' <summary>Gives the control the focus when it can take it; returns whether it did.</summary>
        Public Function GblColocarFocoControl(ByVal pvObjControl As Control) As Boolean
            Return pvObjControl IsNot Nothing AndAlso pvObjControl.CanFocus AndAlso pvObjControl.Focus()
        End Function

        ''' <summary>True when an open modal form other than pvObjParent is showing.</summary>
        Public Function GblExisteModalCargadaDiferenteAParent(ByVal pvObjParent As Form) As Boolean
            For Each objForma As Form In System.Windows.Forms.Application.OpenForms
                If objForma.Modal AndAlso objForma IsNot pvObjParent Then Return True
            Next
            Return False
        End Function

        Public Function GblLeerRecursoCadenaCliente(ByVal pvLngId As Long, Optional ByVal pvBlnCerrar As Boolean = False) As String
            Return "Mensaje " & pvLngId
        End Function

        Public Sub LiberarMemoria()
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Sub
#End Region

    End Module

End Namespace
