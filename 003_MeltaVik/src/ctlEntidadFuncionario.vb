' Keeps a multi-selection of staff records as three parallel semicolon-separated strings: display
' names in txtFunc, rowids in prvStrRowidTercero and ids in prvStrIdFuncionarios, whose positions
' must stay aligned. btnMas opens a search dialog over pubRecEntidad, and its accept button or
' grid double-click calls ActualizarDesc to append the record the dialog is positioned on.
' btnMenos opens a removal dialog, and its accept button rebuilds the lists from the rows left
' with f_ind equal to 0. Setting pubStrRowidTercero or pubStrIdFuncionarios clears the lists and
' rebuilds them by looking up each token in pubRecEntidad, so pubRecEntidad must be assigned
' first.
Imports UnoEEDatos.clsEnumGeneral
Imports MeltaVik.clsGeneral
Imports UnoEEGeneral.clsGenerales

Public Class ctlEntidadFuncionario
    ''' <summary>
    ''' Source recordset of selectable staff; both lookups filter it and reset the filter to empty
    ''' afterwards, and both dialogs receive it.
    ''' </summary>
    Public pubRecEntidad As UnoEEDatos.clsRecordset
    Public Property pubStrIndUsuarios As Integer
    Dim prvStrRowidTercero As String
    Dim prvStrIdFuncionarios As String
    Dim prvFrmFuncBuscar As New frmEntidadFuncBuscar
    Dim prvFrmFuncEliminar As New frmEntidadFuncEliminar


    ''' <summary>
    ''' Assigning these WithEvents fields to a dialog's controls moves the Click and DoubleClick
    ''' handlers below onto that dialog and detaches them from the previous one.
    ''' </summary>
    Private WithEvents prvObjBtnFrmBuscar As UnoEEButton
    Private WithEvents prvObjBtnFrmEliminar As UnoEEButton
    Private WithEvents prvObjGridFrmBuscar As UnoeeDataGridView

    ''' <summary>
    ''' Column names used for every field access, set once in the constructor.
    ''' </summary>
    Dim prvStrField_nombre_tercero As String
    Dim prvStrField_rowid_tercero As String
    Dim prvStrField_id As String
    Dim prvStrField_ind As String

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        prvStrField_nombre_tercero = "f_nombre_tercero"
        prvStrField_rowid_tercero = "f_rowid_tercero"
        prvStrField_id = "f_id"
        prvStrField_ind = "f_ind"
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Accept on the search dialog; any failure while appending is shown to the user as a critical
    ''' message.
    ''' </summary>
    Private Sub prvObjBtnFrmBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prvObjBtnFrmBuscar.Click
        Try

            ActualizarDesc()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Double-click on the search grid does the same append, but any exception is swallowed
    ''' silently.
    ''' </summary>
    Private Sub prvObjGridFrmBuscar_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prvObjGridFrmBuscar.DoubleClick
        Try

            ActualizarDesc()
        Catch ex As Exception
            Exit Sub
        Finally

        End Try
    End Sub

    Private Sub prvObjBtnFrmEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prvObjBtnFrmEliminar.Click
        ' If the removal dialog has no usable recordset, the current selection is kept as it is;
        ' the dialog is closed either way.
        If GblEsValidoRecordSet(prvFrmFuncEliminar.pubRecFunc) Then
            txtFunc.Text = ""
            prvStrRowidTercero = ""
            prvStrIdFuncionarios = ""
            ' Rebuilds all three lists from scratch in recordset order, keeping only rows whose
            ' f_ind is 0. A separator goes onto all three strings together whenever the name list
            ' is already non-empty, so positions stay aligned; kept rows A and C give names 'A;C'
            ' and rowids in the same order.
            With prvFrmFuncEliminar.pubRecFunc
                .MoveFirst()
                Do While Not .EOF
                    If .Fields(prvStrField_ind).Value = 0 Then
                        If Me.txtFunc.Text <> "" Then
                            txtFunc.Text = txtFunc.Text & ";"
                            prvStrRowidTercero = prvStrRowidTercero & ";"
                            prvStrIdFuncionarios = prvStrIdFuncionarios & ";"

                        End If
                        txtFunc.Text = txtFunc.Text & CStr(.Fields(prvStrField_nombre_tercero).Value)
                        prvStrRowidTercero = prvStrRowidTercero & CStr(.Fields(prvStrField_rowid_tercero).Value)
                        prvStrIdFuncionarios = prvStrIdFuncionarios & CStr(.Fields(prvStrField_id).Value)
                    End If
                    .MoveNext()
                Loop
            End With
        End If
        ' Drops the dialog's recordset reference before closing it.
        prvFrmFuncEliminar.pubRecFunc = Nothing
        prvFrmFuncEliminar.Close()
    End Sub

    ''' <summary>
    ''' Appends the search dialog's current record unless its rowid is already listed. With rowids
    ''' '12;40', a current rowid of 40 sets vbEncontro and nothing changes, while rowid 7 appends
    ''' ';' and then the values, giving '12;40;7', with the name and id at the same position. The
    ''' search dialog is closed in every case.
    ''' </summary>
    Public Function ActualizarDesc()

        Dim vbEncontro As Boolean


        vbEncontro = False

        If txtFunc.Text <> "" Then
            Dim pvStrArrRowidFuncionario() As String
            Dim k As Integer
            pvStrArrRowidFuncionario = Split(Me.prvStrRowidTercero, ";")
            For k = 0 To UBound(pvStrArrRowidFuncionario)
                ' Compares as strings, so a rowid counts as present only when its text equals a
                ' stored token exactly.
                If pvStrArrRowidFuncionario(k) = CStr(prvFrmFuncBuscar.pubRecFuncionarios.Fields(prvStrField_rowid_tercero).Value) Then
                    vbEncontro = True
                End If

            Next
            If vbEncontro = False Then 'si esta en la grilla no lo debe agregar
                txtFunc.Text = txtFunc.Text & ";"
                prvStrRowidTercero = prvStrRowidTercero & ";"
                prvStrIdFuncionarios = prvStrIdFuncionarios & ";"
            End If

        End If
        If Not vbEncontro Then

            If GblEsValidoRecordSet(prvFrmFuncBuscar.pubRecFuncionarios) Then
                txtFunc.Text = txtFunc.Text & CStr(prvFrmFuncBuscar.pubRecFuncionarios.Fields(prvStrField_nombre_tercero).Value)
                prvStrRowidTercero = prvStrRowidTercero & CStr(prvFrmFuncBuscar.pubRecFuncionarios.Fields(prvStrField_rowid_tercero).Value)
                prvStrIdFuncionarios = prvStrIdFuncionarios & CStr(prvFrmFuncBuscar.pubRecFuncionarios.Fields(prvStrField_id).Value)
            End If

        End If
        prvFrmFuncBuscar.Close()


    End Function

    ''' <summary>
    ''' Looks up each semicolon-separated rowid, appends the matching rowid and id to the lists and
    ''' returns the names joined by ';'. Separators are added only when the returned name string is
    ''' already non-empty, so the caller must clear the lists first. Runtime errors do not stop the
    ''' loop because of On Error Resume Next.
    ''' </summary>
    Private Function traerNombreXTercero(ByVal pvStrRowidTercero As String) As String
        Dim pvStrArrRowidFuncionario() As String
        Dim i As Integer
        traerNombreXTercero = ""
        On Error Resume Next
        pvStrRowidTercero = Trim(pvStrRowidTercero)
        If pvStrRowidTercero <> "" Then

            pvStrArrRowidFuncionario = Split(pvStrRowidTercero, ";")
            For i = 0 To UBound(pvStrArrRowidFuncionario)
                ' The rowid filter value is not quoted, unlike the id lookup below.
                pubRecEntidad.Filter(False) = prvStrField_rowid_tercero & "=" & pvStrArrRowidFuncionario(i)
                ' Appends only when the filtered record really carries the requested rowid.
                If pvStrArrRowidFuncionario(i) = CStr(pubRecEntidad.Fields(prvStrField_rowid_tercero).Value) Then
                    If traerNombreXTercero <> "" Then
                        traerNombreXTercero = traerNombreXTercero & ";"
                        prvStrRowidTercero = prvStrRowidTercero & ";"
                        prvStrIdFuncionarios = prvStrIdFuncionarios & ";"
                    End If
                    prvStrRowidTercero = prvStrRowidTercero & CStr(pubRecEntidad.Fields(prvStrField_rowid_tercero).Value)
                    prvStrIdFuncionarios = prvStrIdFuncionarios & CStr(pubRecEntidad.Fields(prvStrField_id).Value)
                    traerNombreXTercero = traerNombreXTercero & CStr(pubRecEntidad.Fields(prvStrField_nombre_tercero).Value)
                End If

                ' Clearing the filter after each token lets the next lookup and the dialogs start
                ' from the full recordset.
                pubRecEntidad.Filter(False) = ""
            Next i
        End If
        On Error GoTo 0
    End Function

    ''' <summary>
    ''' Same rebuild as traerNombreXTercero but keyed by id; the filter value is wrapped in single
    ''' quotes.
    ''' </summary>
    Private Function traerNombreXFunc(ByVal pvStrIdFunc As String) As String
        Dim pvStrArrRowidFunc() As String
        Dim i As Integer
        traerNombreXFunc = ""
        On Error Resume Next
        pvStrIdFunc = Trim(pvStrIdFunc)
        If pvStrIdFunc <> "" Then

            pvStrArrRowidFunc = Split(pvStrIdFunc, ";")
            For i = 0 To UBound(pvStrArrRowidFunc)
                pubRecEntidad.Filter(False) = prvStrField_id & "=" & "'" & pvStrArrRowidFunc(i) & "'"
                If pvStrArrRowidFunc(i) = CStr(pubRecEntidad.Fields(prvStrField_id).Value) Then
                    If traerNombreXFunc <> "" Then
                        traerNombreXFunc = traerNombreXFunc & ";"
                        prvStrRowidTercero = prvStrRowidTercero & ";"
                        prvStrIdFuncionarios = prvStrIdFuncionarios & ";"
                    End If
                    prvStrRowidTercero = prvStrRowidTercero & CStr(pubRecEntidad.Fields(prvStrField_rowid_tercero).Value)
                    prvStrIdFuncionarios = prvStrIdFuncionarios & CStr(pubRecEntidad.Fields(prvStrField_id).Value)
                    traerNombreXFunc = traerNombreXFunc & CStr(pubRecEntidad.Fields(prvStrField_nombre_tercero).Value)
                End If
                pubRecEntidad.Filter(False) = ""
            Next i
        End If
        On Error GoTo 0
    End Function

    ''' <summary>
    ''' Each click opens a new search dialog over the unfiltered pubRecEntidad and rewires the
    ''' accept button and grid handlers to it; Show does not wait, so the append happens later in
    ''' those handlers.
    ''' </summary>
    Private Sub btnMas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMas.Click
        prvFrmFuncBuscar = New frmEntidadFuncBuscar
        pubRecEntidad.Filter(False) = ""
        prvFrmFuncBuscar.pubRecFuncionarios = pubRecEntidad
        prvObjBtnFrmBuscar = prvFrmFuncBuscar.btnAceptar
        prvObjGridFrmBuscar = prvFrmFuncBuscar.grdFuncionarios
        prvFrmFuncBuscar.Show()
    End Sub

    ''' <summary>
    ''' Removal opens only when something is selected; the dialog gets the current names and rowids.
    ''' </summary>
    Private Sub btnMenos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenos.Click
        If Trim(txtFunc.Text) <> "" Then
            prvFrmFuncEliminar = New frmEntidadFuncEliminar
            pubRecEntidad.Filter(False) = ""
            prvFrmFuncEliminar.pubRecFuncionarios = pubRecEntidad
            prvFrmFuncEliminar.pubStrFuncEliminar = txtFunc.Text
            prvFrmFuncEliminar.pubStrRowidTercero = prvStrRowidTercero
            prvObjBtnFrmEliminar = prvFrmFuncEliminar.btnAceptar
            prvFrmFuncEliminar.Show()
        End If
    End Sub

    Private Sub ctlEntidadFuncionario_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        UserControl_Resize()
    End Sub

    Private Sub UserControl_Resize()
        ElasticOne1.Width = Me.Width
    End Sub

    Private Sub ctlEntidadFuncionario_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        UserControl_Terminate()
    End Sub

    ''' <summary>
    ''' Releases the dialog and button references when the control is disposed.
    ''' </summary>
    Private Sub UserControl_Terminate()
        prvObjBtnFrmBuscar = Nothing
        prvObjBtnFrmEliminar = Nothing
        prvFrmFuncBuscar = Nothing
        prvFrmFuncEliminar = Nothing

    End Sub

    ''' <summary>
    ''' Empties all three parallel lists together so they stay aligned.
    ''' </summary>
    Public Sub Clear()
        txtFunc.Text = ""
        prvStrRowidTercero = ""
        prvStrIdFuncionarios = ""
    End Sub

    ''' <summary>
    ''' Hides the base Enabled so that setting it also sets btnMas and btnMenos directly.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
            btnMas.Enabled = value
            btnMenos.Enabled = value
        End Set
    End Property


    ''' <summary>
    ''' Assigning clears the selection and rebuilds names and ids from pubRecEntidad, so reading it
    ''' back returns only the rowids that were found.
    ''' </summary>
    Public Property pubStrRowidTercero() As String
        Get
            Return prvStrRowidTercero
        End Get
        Set(ByVal Value As String)
            Clear()
            txtFunc.Text = traerNombreXTercero(Value)
        End Set
    End Property

    ''' <summary>
    ''' Assigning rebuilds the selection from ids; ids not found in pubRecEntidad are dropped.
    ''' </summary>
    Public Property pubStrIdFuncionarios() As String
        Get
            Return prvStrIdFuncionarios
        End Get
        Set(ByVal Value As String)
            Clear()
            txtFunc.Text = traerNombreXFunc(Value)
        End Set
    End Property

End Class
