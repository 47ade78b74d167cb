Imports C1.Win.C1FlexGrid
Imports UnoEEGeneral

Partial Public Class ctlFlexGridInterno
    Inherits System.Windows.Forms.UserControl

    'Siempre al agregar/modificar tipos de datos para que sean editables, agregar una colección específica para almacenar las propiedades

    '=========================================================================
    'ROUTINES
    '=========================================================================
    Public Sub ActualizarValorEnRecordset(ByVal pvIntFila As Integer, _
                                          ByVal pvIntCol As Integer, _
                                          ByVal pvObjValor As Object)
        Dim intCol As String 'Se declara la variable para obtener la estructura de la columna
        Dim lngCodigoGrid As Long

        With flexConsulta
            If pvIntCol >= 0 Then 'Utilizado para evitar el error cuando estoy desplazandome a la derecha con el SHIFT+TAB desde la última columna
                ' The column's UserData holds its alias, which names the field updated below.
                intCol = CStr(.Cols(pvIntCol).UserData)

                ' CLng needs the rowid cell of the row to hold a number. A non-numeric value
                ' raises an error, and this routine has no handler.
                lngCodigoGrid = CLng(.GetData(pvIntFila, BuscarColIndex(prvStrAliasColumnaRowid)))

                If clsGenerales.GblEsValidoRecordSet(pubObjEstructuraConsulta.PubRecDatos) Then
                    With pubObjEstructuraConsulta.PubRecDatos

                        ' Selects the record whose rowid column matches this grid row. For
                        ' example, alias "id" with code 25 gives the filter "id = 25". The alias
                        ' comes from the last AgregarCondicionCheck call, so that call must come
                        ' before any write-back.
                        .Filter = prvStrAliasColumnaRowid & " = " & CStr(lngCodigoGrid)

                        ' Checked again after filtering, so nothing is written when no record
                        ' carries the row's code.
                        If clsGenerales.GblEsValidoRecordSet(pubObjEstructuraConsulta.PubRecDatos) Then
                            .Fields(BuscarColIndexDatos(intCol)).Value = pvObjValor
                        End If
                        ' This leaves the data recordset unfiltered, whatever filter it carried
                        ' before the call. The earlier filter is not saved and restored, unlike
                        ' the structure recordset in ObtenerCollectionColumnaEditable.
                        .Filter = ""

                    End With
                End If

            End If

        End With

    End Sub
    ''' <summary>
    ''' Registers the rules for one check column: up to three field, operator and value conditions
    ''' for marking, and one for unmarking, each with its refusal message.
    ''' </summary>
    Public Sub AgregarCondicionCheck(ByVal pvStrAliasColumnaCheck As String, _
                                     ByVal pvStrAliasColumnaRowCheck As String, _
                                     ByVal pvStrCampoCondicionMarcar1 As String, _
                                     ByVal pvStrOperadorCondicionMarcar1 As String, _
                                     ByVal pvStrValorCondicionMarcar1 As String, _
                                     ByVal pvStrCampoCondicionMarcar2 As String, _
                                     ByVal pvStrOperadorCondicionMarcar2 As String, _
                                     ByVal pvStrValorCondicionMarcar2 As String, _
                                     ByVal pvStrCampoCondicionMarcar3 As String, _
                                     ByVal pvStrOperadorCondicionMarcar3 As String, _
                                     ByVal pvStrValorCondicionMarcar3 As String, _
                                     ByVal pvStrMensajeMarcar As String, _
                                     ByVal pvStrCampoCondicionDesmarcar1 As String, _
                                     ByVal pvStrOperadorCondicionDesmarcar1 As String, _
                                     ByVal pvStrValorCondicionDesmarcar1 As String, _
                                     ByVal pvStrMensajeDesmarcar As String, _
                                     Optional ByVal pvBlnNoMarcarDesmarcarTodos As Boolean = False)

        Dim udtTypeCondicionCheck As TypeCondicionCheck 'Se declara la variable para guardar las condiciones en las que el check se puede marcar/desmarcar

        ' Every call overwrites the rowid alias. When several check columns are registered, the
        ' last call decides which column identifies records in ActualizarValorEnRecordset.
        prvStrAliasColumnaRowid = pvStrAliasColumnaRowCheck
        'Armo las condiciones y las almaceno en un tipo estructurado
        udtTypeCondicionCheck.TypeStrAliasColumnaCheck = pvStrAliasColumnaCheck
        udtTypeCondicionCheck.TypeStrCampoCondicionMarcar1 = pvStrCampoCondicionMarcar1
        udtTypeCondicionCheck.TypeStrOperadorCondicionMarcar1 = pvStrOperadorCondicionMarcar1
        ' A value that IsNumeric rejects, including an empty string, is stored as 0. So operator
        ' ">" with value "abc" means "greater than 0".
        udtTypeCondicionCheck.TypeDblValorCondicionMarcar1 = IIf(IsNumeric(pvStrValorCondicionMarcar1), pvStrValorCondicionMarcar1, 0)
        udtTypeCondicionCheck.TypeStrCampoCondicionMarcar2 = pvStrCampoCondicionMarcar2
        udtTypeCondicionCheck.TypeStrOperadorCondicionMarcar2 = pvStrOperadorCondicionMarcar2
        udtTypeCondicionCheck.TypeDblValorCondicionMarcar2 = IIf(IsNumeric(pvStrValorCondicionMarcar2), pvStrValorCondicionMarcar2, 0)
        udtTypeCondicionCheck.TypeStrCampoCondicionMarcar3 = pvStrCampoCondicionMarcar3
        udtTypeCondicionCheck.TypeStrOperadorCondicionMarcar3 = pvStrOperadorCondicionMarcar3
        udtTypeCondicionCheck.TypeDblValorCondicionMarcar3 = IIf(IsNumeric(pvStrValorCondicionMarcar3), pvStrValorCondicionMarcar3, 0)
        udtTypeCondicionCheck.TypeStrMensajeMarcar = pvStrMensajeMarcar
        udtTypeCondicionCheck.TypeStrCampoCondicionDesmarcar1 = pvStrCampoCondicionDesmarcar1
        udtTypeCondicionCheck.TypeStrOperadorCondicionDesmarcar1 = pvStrOperadorCondicionDesmarcar1
        udtTypeCondicionCheck.TypeDblValorCondicionDesmarcar1 = IIf(IsNumeric(pvStrValorCondicionDesmarcar1), pvStrValorCondicionDesmarcar1, 0)
        udtTypeCondicionCheck.TypeStrMensajeDesmarcar = pvStrMensajeDesmarcar
        udtTypeCondicionCheck.TypeBlnNoMarcarDesmarcarTodos = pvBlnNoMarcarDesmarcarTodos

        'Almaceno las condiciones en un array
        If prvArrTypeCondicionCheck Is Nothing Then
            ' The array always keeps one spare, empty slot at its end. The first call sets the
            ' bounds to 0 to 0, the ReDim Preserve below grows them to 0 to 1, and the condition
            ' goes into slot 0. A second call grows the bounds to 0 to 2 and fills slot 1. The
            ' last used index is therefore always UBound - 1.
            ReDim prvArrTypeCondicionCheck(0)
        End If
        'Agrego un nuevo parámetro al Array
        ReDim Preserve prvArrTypeCondicionCheck(UBound(prvArrTypeCondicionCheck) + 1)

        'Agrego la nueva condición
        prvArrTypeCondicionCheck(UBound(prvArrTypeCondicionCheck) - 1) = udtTypeCondicionCheck

    End Sub

    ''' <summary>
    ''' Compares the row's value in column pvStrCampoCondicion against pvDblValorCondicion using
    ''' pvStrOperadorCondicion.
    ''' </summary>
    Private Function EjecutarCondicion(ByVal pvIntFila As Integer, _
                                       ByVal pvStrCampoCondicion As String, _
                                       ByVal pvStrOperadorCondicion As String, _
                                       ByVal pvDblValorCondicion As String) As Boolean

        Dim dblValorCampo As Double 'Se declara la variable para obtener el valor del campo de la condición
        Dim blnValorRetorno As Boolean 'Se declara la variable que contendrá el TRUE o FALSE para retornar según la condición definida

        ' The cell is read and converted to Double before the operator is examined. Even an unused
        ' slot therefore reads the column named in its field, and a cell that cannot convert to
        ' Double raises an error here.
        dblValorCampo = Me.flexConsulta.GetData(pvIntFila, BuscarColIndex(pvStrCampoCondicion))
        blnValorRetorno = False
        ' An operator not listed here, such as "==", leaves the result False. The check change is
        ' then refused with the configured message.
        Select Case pvStrOperadorCondicion
            ' An empty operator marks an unused condition slot and always passes. This is how
            ' fewer than three marking conditions are registered.
            Case ""
                blnValorRetorno = True
            Case "="
                If dblValorCampo = CDbl(pvDblValorCondicion) Then
                    blnValorRetorno = True
                End If
            Case "<>"
                If dblValorCampo <> CDbl(pvDblValorCondicion) Then
                    blnValorRetorno = True
                End If
            Case "<"
                If dblValorCampo < CDbl(pvDblValorCondicion) Then
                    blnValorRetorno = True
                End If
            Case "<="
                If dblValorCampo <= CDbl(pvDblValorCondicion) Then
                    blnValorRetorno = True
                End If
            Case ">"
                If dblValorCampo > CDbl(pvDblValorCondicion) Then
                    blnValorRetorno = True
                End If
            Case ">="
                If dblValorCampo >= CDbl(pvDblValorCondicion) Then
                    blnValorRetorno = True
                End If
        End Select

        EjecutarCondicion = blnValorRetorno

    End Function
    ''' <summary>
    ''' Returns the refusal message for toggling the check at this cell, or Nothing when the change
    ''' is allowed.
    ''' </summary>
    Private Function ValidarCheck(ByVal pvIntFila As Integer, _
                                  ByVal pvIntCol As Integer) As String
        Dim intCol As String 'Se declara la variable para obtener la estructura de la columna
        Dim udtTypeCondicionCheck As TypeCondicionCheck 'Se declara la variable para guardar las condiciones en las que el check se puede marcar/desmarcar
        Dim intIndex As Integer 'Se declara la variable para recorrer las condiciones de los checks

        On Error GoTo gbl_Excepcion

        With flexConsulta

            intCol = CStr(.Cols(pvIntCol).UserData)

            ' The loop runs up to UBound, so it also visits the trailing spare slot, whose alias
            ' is still the default Nothing. If no condition was ever added the array is Nothing,
            ' UBound raises an error, and the handler passes that error to the caller.
            For intIndex = 0 To UBound(prvArrTypeCondicionCheck)
                udtTypeCondicionCheck = prvArrTypeCondicionCheck(intIndex)
                If clsGenerales.GblCadenasIguales(udtTypeCondicionCheck.TypeStrAliasColumnaCheck, intCol) Then
                    ' The current state of the cell picks the rule set. An unchecked cell is
                    ' tested against the three marking conditions, and any other state against the
                    ' single unmarking condition.
                    If flexConsulta.GetData(pvIntFila, pvIntCol) = pubEnumEstadoCheck.pubEnumEstadoCheckDesmarcado Then 'Compruebo si puedo marcar
                        'Chequeo si se cumpliron las condiciones
                        If Not EjecutarCondicion(pvIntFila, udtTypeCondicionCheck.TypeStrCampoCondicionMarcar1, udtTypeCondicionCheck.TypeStrOperadorCondicionMarcar1, udtTypeCondicionCheck.TypeDblValorCondicionMarcar1) Then
                            ' The first failing condition ends the search and its message is
                            ' returned. Later conditions, and later entries for the same column,
                            ' are not evaluated.
                            Return (udtTypeCondicionCheck.TypeStrMensajeMarcar)
                        End If
                        If Not EjecutarCondicion(pvIntFila, udtTypeCondicionCheck.TypeStrCampoCondicionMarcar2, udtTypeCondicionCheck.TypeStrOperadorCondicionMarcar2, udtTypeCondicionCheck.TypeDblValorCondicionMarcar2) Then
                            Return (udtTypeCondicionCheck.TypeStrMensajeMarcar)
                        End If
                        If Not EjecutarCondicion(pvIntFila, udtTypeCondicionCheck.TypeStrCampoCondicionMarcar3, udtTypeCondicionCheck.TypeStrOperadorCondicionMarcar3, udtTypeCondicionCheck.TypeDblValorCondicionMarcar3) Then
                            Return (udtTypeCondicionCheck.TypeStrMensajeMarcar)
                        End If
                    Else
                        If Not EjecutarCondicion(pvIntFila, udtTypeCondicionCheck.TypeStrCampoCondicionDesmarcar1, udtTypeCondicionCheck.TypeStrOperadorCondicionDesmarcar1, udtTypeCondicionCheck.TypeDblValorCondicionDesmarcar1) Then 'Compruebo si puedo desmarcar
                            Return (udtTypeCondicionCheck.TypeStrMensajeDesmarcar)
                        End If
                    End If
                End If
            Next
        End With
        ' Reaching this point means no matching entry failed, or no entry matched this column, so
        ' the function returns Nothing.
        Exit Function
gbl_Excepcion:
        ' Re-raises with the same number, source and description, so the caller sees the original
        ' error.
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function

    'Función primaria que se utiliza para configurar el tipo de dato en una columna
    Private Sub ConfigurarTipoDeDato(ByVal pvIntColIndexEst As Integer, _
                                     ByVal pvIntTipoDato As EnumTipoDato, _
                                     ByRef prColColumnasEditables As Collection)

        'Si entra en este if, significa que el campo pertenece a los tipos de datos editables
        If EsTipoDatoEditable(pvIntTipoDato) Then
            'Habilito el grid para ser editable
            Me.flexConsulta.AllowEditing = True
            'Almaceno la columna como editable
            AgregarValorAColeccion(prColColumnasEditables, pvIntColIndexEst)
            'Desactivo la posibilidad de colorear las celdas del grid cuando se encuentra seleccionada
            Me.flexConsulta.HighLight = HighLightEnum.Never
            Me.flexConsulta.FocusRect = FocusRectEnum.Solid
        End If

        'Dependiendo del tipo de dato voy configurando cada columna
        Select Case pvIntTipoDato
            ' CheckEditable also passed EsTipoDatoEditable above, so it too enabled grid editing
            ' and stored its column index. Only these six value types set
            ' prvBlnHayColumnasEditables.
            Case EnumTipoDato.EnumTipoDatoCadenaEditable, _
                 EnumTipoDato.EnumTipoDatoFechaEditable, _
                 EnumTipoDato.EnumTipoDatoNumericoEditable, _
                 EnumTipoDato.EnumTipoDatoMoneyEditable, _
                 EnumTipoDato.EnumTipoDatoTasaEditable, _
                 EnumTipoDato.EnumTipoDatoCantidadEditable
                'Si es la primer columna editable, guardo el indice de la columna editable
                If Not prvBlnHayColumnasEditables Then
                    prvBlnHayColumnasEditables = True
                End If
            Case EnumTipoDato.EnumTipoDatoCheckEditable
                'Si es la primer columna de tipo Check, guardo el indice de la columna de tipo Check
                If Not prvBlnHayColumnasCheck Then
                    prvBlnHayColumnasCheck = True
                End If
                'Especifico que es de tipo boolean para que muestre el check
                Me.flexConsulta.Cols(pvIntColIndexEst).DataType = GetType(Boolean)
                If Not pubBlnMostrarCaptionCheck Then
                    Me.flexConsulta.Cols(pvIntColIndexEst).Caption = ""
                    ' The fixed width comes from 275 twips. Together with AllowResizing False, it
                    ' keeps check columns without a caption narrow.
                    Me.flexConsulta.Cols(pvIntColIndexEst).Width = ConvertTwipsToXPixels(Me, 275)
                End If
                'Especifico que no se puede redimensionar la columna
                Me.flexConsulta.Cols(pvIntColIndexEst).AllowResizing = False 'Si no reseteo esta propiedad antes de pintarla, el C1 tiene un comportamiento por el cual despliega en pantalla el check como si estuviera en estado semi-checked
                ' AllowEditing is a grid-level setting, not a column setting. One editable check
                ' column switches it on for the whole grid.
                Me.flexConsulta.AllowEditing = True
            Case EnumTipoDato.EnumTipoDatoCheckNoEditable
                'Especifico que es de tipo boolean para que muestre el check
                Me.flexConsulta.Cols(pvIntColIndexEst).DataType = GetType(Boolean)
                'Especifico que no se puede redimensionar la columna
                Me.flexConsulta.Cols(pvIntColIndexEst).AllowResizing = False
            Case EnumTipoDato.EnumTipoDatoBoton
                'Guardo el indice de columna de botones
                If Not prvBlnHayColumnasBoton Then
                    prvBlnHayColumnasBoton = True
                End If
                'Desactivo la posibilidad de colorear las celdas del grid cuando se encuentra seleccionada
                Me.flexConsulta.HighLight = HighLightEnum.Never
                Me.flexConsulta.FocusRect = FocusRectEnum.Solid
                'Especifico que no se puede redimensionar la columna
                Me.flexConsulta.Cols(pvIntColIndexEst).AllowResizing = False
                'Borro la leyanda de la columna
                If Not prvBlnColocaCaptionColumnaBoton Then
                    Me.flexConsulta.Cols(pvIntColIndexEst).Caption = ""
                End If
                'Coloco la imagen del botón
                Me.flexConsulta.Cols(pvIntColIndexEst).Style.BackgroundImage = Me.ImgList.Images.Item(0)
                ' The image above is the first entry of ImgList. ImgList must therefore hold at
                ' least one image before any button column is configured.
                Me.flexConsulta.Cols(pvIntColIndexEst).Style.BackgroundImageLayout = ImageAlignEnum.Stretch
                'Borro el fondo de la columna
                Me.flexConsulta.Cols(pvIntColIndexEst).Style.BackColor = Color.Gray
                Me.flexConsulta.Cols(pvIntColIndexEst).Style.ImageAlign = ImageAlignEnum.Stretch
                Me.flexConsulta.Cols(pvIntColIndexEst).Style.TextAlign = TextAlignEnum.CenterTop
        End Select

    End Sub

    ''' <summary>
    ''' Inicializa los parámetros que serán aplicables a todo el grid editable, tales como la longitud máxima de caracteres
    ''' </summary>
    ''' <param name="pvStrAliasColumna">Specifies the query's alias for the column whose properties are defined by this method.</param>
    ''' <param name="pvLngLongitudMaxima">Specifies the maximum number of characters that the column can hold.</param>
    ''' <param name="pvBlnPermiteEspacios">Specifies whether the column can hold whitespace characters.</param>
    ''' <remarks>
    ''' 1. El control exceptuará la columna de la estructura y comportamiento especificado en el procedimiento InicializarGrid si la columna ha sido inicializada en este método.
    ''' </remarks>
    Public Sub InicializarColumnaCadenaEditable(ByVal pvStrAliasColumna As String, _
                                                Optional ByVal pvLngLongitudMaxima As Long = Long.MaxValue, _
                                                Optional ByVal pvBlnPermiteEspacios As Long = True)

        'Variable para almacenar las propiedades de la columna editable
        Dim typPropColColumna As clsPropColCadenaEditable

        On Error GoTo gbl_Excepcion

        If prvColPropColCadenaEditable Is Nothing Then
            prvColPropColCadenaEditable = New Collection
        End If

        typPropColColumna = New clsPropColCadenaEditable()

        With typPropColColumna
            .pubStrAliasColumna = pvStrAliasColumna
            .pubLngLongitudMaxima = pvLngLongitudMaxima
            ' The parameter is a Long, so the default True arrives as -1 and is converted on
            ' assignment.
            .pubBlnPermiteEspacios = pvBlnPermiteEspacios
        End With

        ' Collection keys must be unique and are compared without regard to case. Initialising the
        ' same alias twice, even as "Precio" and "PRECIO", raises an error, which the handler
        ' passes to the caller. The collection already exists by then, so ExistenColumnasEditables
        ' reports True even after such a failure.
        prvColPropColCadenaEditable.Add(typPropColColumna, pvStrAliasColumna)

        ' Clearing the local variable does not remove the entry, because the collection keeps its
        ' own reference.
        typPropColColumna = Nothing

        Exit Sub
gbl_Excepcion:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Inicializa los parámetros que serán aplicables a todo el grid editable, tales como la fecha mínima y máxima permitida durante la edición
    ''' </summary>
    ''' <param name="pvStrAliasColumna">Specifies the query's alias for the column whose properties are defined by this method.</param>
    ''' <param name="pvDtmFechaMinima">Specifies the minimum Date permitted during editing for the given column.</param>
    ''' <param name="pvDtmFechaMaxima">Specifies the maximum Date permitted during editing for the given column.</param>
    ''' <remarks>
    ''' 1. El control exceptuará la columna de la estructura y comportamiento especificado en el procedimiento InicializarGrid si la columna ha sido inicializada en este método.
    ''' </remarks>
    Public Sub InicializarColumnaFechaEditable(ByVal pvStrAliasColumna As String, _
                                               Optional ByVal pvDtmFechaMinima As DateTime = #12:00:00 AM#, _
                                               Optional ByVal pvDtmFechaMaxima As DateTime = #12:00:00 AM#)

        'Variable para almacenar las propiedades de la columna editable
        Dim typPropColColumna As clsPropColFechaEditable

        On Error GoTo gbl_Excepcion

        If prvColPropColFechaEditable Is Nothing Then
            prvColPropColFechaEditable = New Collection
        End If

        typPropColColumna = New clsPropColFechaEditable()

        With typPropColColumna
            .pubStrAliasColumna = pvStrAliasColumna
            ' Both date bounds default to #12:00:00 AM#, which in Visual Basic is
            ' DateTime.MinValue. Omitted bounds are therefore equal.
            .pubDtmFechaMinima = pvDtmFechaMinima
            .pubDtmFechaMaxima = pvDtmFechaMaxima
        End With

        ' Same rule as the string columns: one entry per alias, keys compared without case, and a
        ' duplicate raises an error.
        prvColPropColFechaEditable.Add(typPropColColumna, pvStrAliasColumna)

        typPropColColumna = Nothing

        Exit Sub
gbl_Excepcion:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Inicializa los parámetros que serán aplicables a todo el grid editable, tales como el valor mínimo y máximo y el número máximo de decimales permitido durante la edición del tipo de dato entero
    ''' </summary>
    ''' <param name="pvStrAliasColumna">Specifies the query's alias for the column whose properties are defined by this method.</param>
    ''' <param name="pvDblValorMinimo">Specifies the minimum Double value permitted during editing for the given column.</param>
    ''' <param name="pvDblValorMaximo">Specifies the maximum Double value permitted during editing for the given column.</param>
    ''' <param name="pvIntNroDecimales">Specifies the maximum number of decimals permitted during editing.</param>
    ''' <param name="pvBlnPermiteCambiarDecimales">Specifies whether the number of decimals displayed may be modified during editing.</param>
    ''' <remarks>
    ''' 1. El control exceptuará la columna de la estructura y comportamiento especificado en el procedimiento InicializarGrid si la columna ha sido inicializada en este método.
    ''' </remarks>
    Public Sub InicializarColumnaNumeroEditable(ByVal pvStrAliasColumna As String, _
                                                Optional ByVal pvDblValorMinimo As Double = -1.79769313486231E+308, _
                                                Optional ByVal pvDblValorMaximo As Double = 1.79769313486231E+308, _
                                                Optional ByVal pvIntNroDecimales As Integer = 0, _
                                                Optional ByVal pvBlnPermiteCambiarDecimales As Boolean = False)

        'Variable para almacenar las propiedades de la columna editable
        Dim typPropColColumna As clsPropColNumeroEditable

        On Error GoTo gbl_Excepcion

        If prvColPropColNumeroEditable Is Nothing Then
            prvColPropColNumeroEditable = New Collection
        End If

        typPropColColumna = New clsPropColNumeroEditable()

        With typPropColColumna
            .pubStrAliasColumna = pvStrAliasColumna
            ' The default bounds are 15-digit roundings of Double.MinValue and Double.MaxValue,
            ' just inside them. Omitting them leaves the range practically open.
            .pubDblValorMinimo = pvDblValorMinimo
            .pubDblValorMaximo = pvDblValorMaximo
            .pubIntNroDecimales = pvIntNroDecimales
            .pubBlnPermiteCambiarDecimales = pvBlnPermiteCambiarDecimales
        End With

        ' Same rule as the string columns: one entry per alias, keys compared without case, and a
        ' duplicate raises an error.
        prvColPropColNumeroEditable.Add(typPropColColumna, pvStrAliasColumna)

        typPropColColumna = Nothing

        Exit Sub
gbl_Excepcion:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Inicializa los parámetros que serán aplicables a todo el grid editable, tales como el valor mínimo y máximo y el número máximo de decimales permitido durante la edición del tipo de dato Decimal
    ''' </summary>
    ''' <param name="pvStrAliasColumna">Specifies the query's alias for the column whose properties are defined by this method.</param>
    ''' <param name="pvDecValorMinimo">Specifies the minimum Decimal value permitted during editing for the given column.</param>
    ''' <param name="pvDecValorMaximo">Specifies the maximum Decimal value permitted during editing for the given column.</param>
    ''' <param name="pvIntNroDecimales">Specifies the maximum number of decimals permitted during editing.</param>
    ''' <param name="pvBlnPermiteCambiarDecimales">Specifies whether the number of decimals displayed may be modified during editing.</param>
    ''' <remarks>
    ''' 1. El control exceptuará la columna de la estructura y comportamiento especificado en el procedimiento InicializarGrid si la columna ha sido inicializada en este método.
    ''' </remarks>
    Public Sub InicializarColumnaDineroEditable(ByVal pvStrAliasColumna As String, _
                                                Optional ByVal pvDecValorMinimo As Decimal = Decimal.MinValue, _
                                                Optional ByVal pvDecValorMaximo As Decimal = Decimal.MaxValue, _
                                                Optional ByVal pvIntNroDecimales As Integer = 0, _
                                                Optional ByVal pvBlnPermiteCambiarDecimales As Boolean = False)

        'Variable para almacenar las propiedades de la columna editable
        Dim typPropColColumna As clsPropColDineroEditable

        On Error GoTo gbl_Excepcion

        If prvColPropColDineroEditable Is Nothing Then
            prvColPropColDineroEditable = New Collection
        End If

        typPropColColumna = New clsPropColDineroEditable()

        With typPropColColumna
            .pubStrAliasColumna = pvStrAliasColumna
            ' The default bounds span the full Decimal range.
            .pubDecValorMinimo = pvDecValorMinimo
            .pubDecValorMaximo = pvDecValorMaximo
            .pubIntNroDecimales = pvIntNroDecimales
            .pubBlnPermiteCambiarDecimales = pvBlnPermiteCambiarDecimales
        End With

        ' Same rule as the string columns: one entry per alias, keys compared without case, and a
        ' duplicate raises an error.
        prvColPropColDineroEditable.Add(typPropColColumna, pvStrAliasColumna)

        typPropColColumna = Nothing

        Exit Sub
gbl_Excepcion:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Inicializa los parámetros que serán aplicables a todo el grid editable, tales como el valor mínimo y máximo y el número máximo de decimales permitido durante la edición
    ''' </summary>
    ''' <param name="pvStrAliasColumna">Specifies the query's alias for the column whose properties are defined by this method.</param>
    ''' <param name="pvDblValorMinimo">Specifies the minimum Double value permitted during editing for the given column.</param>
    ''' <param name="pvDblValorMaximo">Specifies the maximum Double value permitted during editing for the given column.</param>
    ''' <param name="pvIntNroDecimales">Specifies the maximum number of decimals permitted during editing.</param>
    ''' <param name="pvBlnPermiteCambiarDecimales">Specifies whether the number of decimals displayed may be modified during editing.</param>
    ''' <remarks>
    ''' 1. El control exceptuará la columna de la estructura y comportamiento especificado en el procedimiento InicializarGrid si la columna ha sido inicializada en este método.
    ''' </remarks>
    Public Sub InicializarColumnaTasaEditable(ByVal pvStrAliasColumna As String, _
                                              Optional ByVal pvDblValorMinimo As Double = -1.79769313486231E+308, _
                                              Optional ByVal pvDblValorMaximo As Double = 1.79769313486231E+308, _
                                              Optional ByVal pvIntNroDecimales As Integer = 0, _
                                              Optional ByVal pvBlnPermiteCambiarDecimales As Boolean = False)

        'Variable para almacenar las propiedades de la columna editable
        Dim typPropColColumna As clsPropColTasaEditable

        On Error GoTo gbl_Excepcion

        If prvColPropColTasaEditable Is Nothing Then
            prvColPropColTasaEditable = New Collection
        End If

        typPropColColumna = New clsPropColTasaEditable()

        With typPropColColumna
            .pubStrAliasColumna = pvStrAliasColumna
            .pubDblValorMinimo = pvDblValorMinimo
            .pubDblValorMaximo = pvDblValorMaximo
            .pubIntNroDecimales = pvIntNroDecimales
            .pubBlnPermiteCambiarDecimales = pvBlnPermiteCambiarDecimales
        End With

        ' Same rule as the string columns: one entry per alias, keys compared without case, and a
        ' duplicate raises an error.
        prvColPropColTasaEditable.Add(typPropColColumna, pvStrAliasColumna)

        typPropColColumna = Nothing

        Exit Sub
gbl_Excepcion:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Inicializa los parámetros que serán aplicables a todo el grid editable, tales como el valor mínimo y máximo y el número máximo de decimales permitido durante la edición del tipo de dato cantidad
    ''' </summary>
    ''' <param name="pvStrAliasColumna">Specifies the query's alias for the column whose properties are defined by this method.</param>
    ''' <param name="pvDblValorMinimo">Specifies the minimum Double value permitted during editing for the given column.</param>
    ''' <param name="pvDblValorMaximo">Specifies the maximum Double value permitted during editing for the given column.</param>
    ''' <param name="pvIntNroDecimales">Specifies the  number of decimals displayed during editing.</param>
    ''' <param name="pvBlnPermiteCambiarDecimales">Specifies whether the number of decimals displayed may be modified during editing.</param>
    ''' <remarks>
    ''' 1. El control exceptuará la columna de la estructura y comportamiento especificado en el procedimiento InicializarGrid si la columna ha sido inicializada en este método.
    ''' </remarks>
    Public Sub InicializarColumnaCantidadEditable(ByVal pvStrAliasColumna As String, _
                                                  Optional ByVal pvDblValorMinimo As Double = -1.79769313486231E+308, _
                                                  Optional ByVal pvDblValorMaximo As Double = 1.79769313486231E+308, _
                                                  Optional ByVal pvIntNroDecimales As Integer = 0, _
                                                  Optional ByVal pvBlnPermiteCambiarDecimales As Boolean = False)

        'Variable para almacenar las propiedades de la columna editable
        Dim typPropColColumna As clsPropColCantidadEditable

        On Error GoTo gbl_Excepcion

        If prvColPropColCantidadEditable Is Nothing Then
            prvColPropColCantidadEditable = New Collection
        End If

        typPropColColumna = New clsPropColCantidadEditable()

        With typPropColColumna
            .pubStrAliasColumna = pvStrAliasColumna
            .pubDblValorMinimo = pvDblValorMinimo
            .pubDblValorMaximo = pvDblValorMaximo
            .pubIntNroDecimales = pvIntNroDecimales
            .pubBlnPermiteCambiarDecimales = pvBlnPermiteCambiarDecimales
        End With

        ' Same rule as the string columns: one entry per alias, keys compared without case, and a
        ' duplicate raises an error.
        prvColPropColCantidadEditable.Add(typPropColColumna, pvStrAliasColumna)

        typPropColColumna = Nothing

        Exit Sub
gbl_Excepcion:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Reports whether the decimal count of a numeric, rate, quantity or money column may be
    ''' changed during editing.
    ''' </summary>
    Public Function PermiteCambioDecimales(ByVal pvStrAliasColumna As String, ByVal pvShrTipoDatoColumna As Short) As Boolean
        Dim typPropColColumnaNumero As clsPropColNumeroEditable
        Dim typPropColColumnaTasa As clsPropColTasaEditable
        Dim typPropColColumnaCantidad As clsPropColCantidadEditable
        Dim typPropColColumnaDinero As clsPropColDineroEditable

        Select Case pvShrTipoDatoColumna
            Case EnumTipoDato.EnumTipoDatoNumericoEditable
                ' An alias never initialised for this type, or a collection that is still Nothing,
                ' raises an error here. This function has no handler.
                typPropColColumnaNumero = prvColPropColNumeroEditable(pvStrAliasColumna)
                ' True only when changing decimals is allowed and at least one decimal is
                ' configured. For example, the flag True with 2 decimals gives True, and the flag
                ' True with 0 decimals gives False.
                If typPropColColumnaNumero.pubBlnPermiteCambiarDecimales And typPropColColumnaNumero.pubIntNroDecimales > 0 Then
                    Return True
                Else
                    Return False
                End If
            Case EnumTipoDato.EnumTipoDatoTasaEditable
                typPropColColumnaTasa = prvColPropColTasaEditable(pvStrAliasColumna)
                If typPropColColumnaTasa.pubBlnPermiteCambiarDecimales And typPropColColumnaTasa.pubIntNroDecimales > 0 Then
                    Return True
                Else
                    Return False
                End If
            Case EnumTipoDato.EnumTipoDatoCantidadEditable
                typPropColColumnaCantidad = prvColPropColCantidadEditable(pvStrAliasColumna)
                If typPropColColumnaCantidad.pubBlnPermiteCambiarDecimales And typPropColColumnaCantidad.pubIntNroDecimales > 0 Then
                    Return True
                Else
                    Return False
                End If
            Case EnumTipoDato.EnumTipoDatoMoneyEditable
                typPropColColumnaDinero = prvColPropColDineroEditable(pvStrAliasColumna)
                If typPropColColumnaDinero.pubBlnPermiteCambiarDecimales And typPropColColumnaDinero.pubIntNroDecimales > 0 Then
                    Return True
                Else
                    Return False
                End If
        End Select

        ' Types not listed above, such as string, date, check and button, fall through to True.
        Return True
    End Function

    'Función primaria que retorna la colección que contiene las propiedades de la columna
    Public Function ObtenerCollectionColumnaEditable(ByVal pvLngIndiceColumna As Long, _
                                                     Optional ByVal pvStrAliasColumna As String = "") As Collection

        ' The result stays Nothing when no editable type was ever initialised. It also stays
        ' Nothing when the column's type is not one of the six value types, and that includes
        ' check columns.
        ObtenerCollectionColumnaEditable = Nothing

        'Si se seteó alguna vez una propiedad de una columna editable
        If ExistenColumnasEditables() Then
            Dim strAliasColumna As String
            Dim strFiltro As String
            Dim lngAbsolutePosition As Long

            'Obtengo el filtro de la tabla de estructuras
            strFiltro = pubObjEstructuraConsulta.pubRecEstructura.Filter
            'Obtengo la posición de la tabla estructura
            lngAbsolutePosition = pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition

            'Comprueba si me vienen el alias, sino lo obtengo a través del índice de la columna
            If clsGenerales.GblEsBlanco(pvStrAliasColumna) Then
                ' When an alias is given, the index is ignored. ObtenerObjetoColummnaEditable
                ' relies on this by passing 0.
                strAliasColumna = CStr(flexConsulta.Cols(CInt(pvLngIndiceColumna)).UserData)
            Else
                strAliasColumna = pvStrAliasColumna
            End If

            'Utilizo el alias de la columna para buscar a través del recordset de la estructura los valores de la columna (tipo de dato, por ejemplo)
            If pubObjEstructuraConsulta.BuscarEstructura(strAliasColumna) Then

                'Dependiendo del tipo de dato hago una acción en particular
                Select Case CInt(pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_tipodato").Value)

                    'La columna es, en esencia, editable
                    'Configuro la misma de acuerdo al tipo de dato y dejo almacenada en la colección de estructuras el valor mínimo y máximo de dicha columna para poder realizar la edición
                    Case EnumTipoDato.EnumTipoDatoCadenaEditable 'Si el dato cargado en la columna no cumple con el min y max largo de la cadena, poner en rojo las celdas de esta columna y no permitir almacenar los datos
                        ' The whole collection for the type is returned, not this column's own
                        ' entry. If no column of this type was initialised the collection is still
                        ' Nothing, so Nothing is returned even when other types were set up.
                        ObtenerCollectionColumnaEditable = prvColPropColCadenaEditable

                    Case EnumTipoDato.EnumTipoDatoFechaEditable
                        ObtenerCollectionColumnaEditable = prvColPropColFechaEditable
                        'Si la fecha ingresada está por fuera del rango de fechas, poner en rojo las celdas de esta columna y no permitir almacenar los datos

                    Case EnumTipoDato.EnumTipoDatoNumericoEditable
                        ObtenerCollectionColumnaEditable = prvColPropColNumeroEditable
                        'Si el valor ingresado está por fuera del rango de valores (en el caso de enteros) y en caso que el valor supere el número de decimales permitidos (en el caso en que lo hubiera), poner en rojo las celdas de esta columna y no permitir guardar los datos

                    Case EnumTipoDato.EnumTipoDatoMoneyEditable
                        ObtenerCollectionColumnaEditable = prvColPropColDineroEditable
                        'Si el valor ingresado está por fuera del rango de valores (en el caso de money) y en caso que el valor supere el número de decimales permitidos (en el caso en que lo hubiera), poner en rojo las celdas de esta columna y no permitir guardar los datos

                    Case EnumTipoDato.EnumTipoDatoTasaEditable
                        ObtenerCollectionColumnaEditable = prvColPropColTasaEditable
                        'Si el valor ingresado está por fuera del rango de valores (en el caso de tasa) y en caso que el valor supere el número de decimales permitidos (en el caso en que lo hubiera), poner en rojo las celdas de esta columna y no permitir guardar los datos

                    Case EnumTipoDato.EnumTipoDatoCantidadEditable
                        ObtenerCollectionColumnaEditable = prvColPropColCantidadEditable
                        'Si el valor ingresado está por fuera del rango de valores (en el caso de cantidad) y en caso que el valor supere el número de decimales permitidos (en el caso en que los hubiera), poner en rojo las celdas de esta columna y no permitir guardar los datos

                    Case Else
                        ObtenerCollectionColumnaEditable = Nothing

                End Select

            End If

            'Retorno el recordset de la estructura a la posición original
            pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltro
            ' Filter is restored before AbsolutePosition because assigning Filter repositions the
            ' current record. Doing it in the reverse order would lose the saved position. Both
            ' values are saved on entry so that BuscarEstructura leaves no lasting filter or
            ' movement on the shared structure recordset.
            pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition = lngAbsolutePosition

        End If

    End Function

    'Función primaria que sirve para configurar el color de las columnas editables
    Public Sub ConfigurarColorBackgroundColumnas(ByRef prColColumnas As Collection, _
                                                 Optional ByVal pvColor As Color = Nothing)
        Dim intIndex As Integer 'Se declara la variable para recorrer los distintos tipos de datos
        Dim lngIndiceColumna As Long 'Se declara la variable para almacenar al índice de columna

        ' Color is a structure, so Nothing here is Color.Empty. Omitting the argument or passing
        ' Color.Empty paints the columns SystemColors.Window.
        If pvColor = Nothing Then 'No se inicializa a través del parámetro
            pvColor = SystemColors.Window
        End If

        'Le seteo el color de fondo a las columnas editables
        If clsGenerales.GblEsValidaColeccion(prColColumnas) Then 'Se chequea si la coleccion en donde se almacenan las columnas editables es valida
            With prColColumnas
                For intIndex = 1 To .Count
                    ' Each item is a grid column index stored by ConfigurarTipoDeDato. Collection
                    ' indexes start at 1, hence the loop from 1 To Count.
                    lngIndiceColumna = .Item(intIndex)
                    Me.flexConsulta.Cols(lngIndiceColumna).Style.BackColor = pvColor
                Next
            End With

        End If

    End Sub

    'Función que retorna si el dato es del tipo editable
    Private Function EsTipoDatoEditable(ByVal pvIntTipoDato As EnumTipoDato) As Boolean
        'Inicializo el valor de retorno
        EsTipoDatoEditable = False

        Select Case pvIntTipoDato
            Case EnumTipoDato.EnumTipoDatoCadenaEditable, _
                 EnumTipoDato.EnumTipoDatoFechaEditable, _
                 EnumTipoDato.EnumTipoDatoNumericoEditable, _
                 EnumTipoDato.EnumTipoDatoMoneyEditable, _
                 EnumTipoDato.EnumTipoDatoTasaEditable, _
                 EnumTipoDato.EnumTipoDatoCantidadEditable, _
                 EnumTipoDato.EnumTipoDatoCheckEditable
                EsTipoDatoEditable = True
        End Select
    End Function

    'Función primaria que retorna el objeto de estructura de la columna
    Public Function ObtenerObjetoColummnaEditable(ByVal pvStrAliasColumna As String) As Object

        Dim colColumnaEditable As Collection

        colColumnaEditable = ObtenerCollectionColumnaEditable(0, pvStrAliasColumna)

        ' The alias must have been initialised with the InicializarColumna routine that matches
        ' its type in the structure. A collection that is still Nothing fails with a null
        ' reference, and a missing key fails inside Collection.Item.
        ObtenerObjetoColummnaEditable = colColumnaEditable.Item(pvStrAliasColumna)

    End Function

    'Función primaria que retorna si existen columnas editables
    Private Function ExistenColumnasEditables() As Boolean
        'Inicializo la variable de retorno
        ExistenColumnasEditables = True

        'Si se seteó alguna vez una columna editable
        If prvColPropColCadenaEditable Is Nothing And _
           prvColPropColFechaEditable Is Nothing And _
           prvColPropColNumeroEditable Is Nothing And _
           prvColPropColDineroEditable Is Nothing And _
           prvColPropColTasaEditable Is Nothing And _
           prvColPropColCantidadEditable Is Nothing Then 'Retorno si NO existen columnas de datos editables
            ' Each collection is created on the first InicializarColumna call for its type. This
            ' result is therefore True once any type was initialised, even if its collection ended
            ' up empty. It says nothing about the grid's current columns.
            ExistenColumnasEditables = False
        Else

        End If

    End Function

    Private Sub ActualizarGranTotalySubtotales(Optional ByVal pvStrAliasColumna As String = "")

        'Si se obtiene el gran total, marcamos la columna de tipo dato checkeable
        If pubObjEstructuraConsulta.pubInt_Ind_Gran_Total = 1 Then
            ' The grand total is refreshed only when the structure flag is exactly 1. Subtotals
            ' run on every call, and the alias passes through unchanged, including the empty
            ' default.
            GranTotal(pvStrAliasColumna)
        End If
        'Se procede a calcular los subtotales en caso que sea necesario
        SubTotales(pvStrAliasColumna)

    End Sub

End Class
