''' <summary>
''' Shows a grid of the rows chosen in pubStrRowidTercero. On load it builds an in-memory recordset,
''' copies the matching rows from pubRecFuncionarios into it and binds it to grdFuncionarios.
''' Callers must set pubRecFuncionarios, pubStrFuncEliminar and pubStrRowidTercero before the form
''' loads, because the Load handler reads them through LeerYLlenarForma.
''' </summary>
Public Class frmEntidadFuncEliminar
    Private prvStrField_nombre_tercero As String
    Private prvStrField_rowid_tercero As String
    Private prvStrField_id As String
    Private prvStrField_ind As String
    Public pubRecFuncionarios As UnoEEDatos.clsRecordset
    Public pubStrFuncEliminar As String
    Public pubRecFunc As UnoEEDatos.clsRecordset
    Public pubStrRowidTercero As String

    Private Sub frmEntidadFuncEliminarVb6_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' These names must match columns of pubRecFuncionarios, because LeerYLlenarForma
            ' copies values between the two recordsets under the same field names.
            prvStrField_nombre_tercero = "f_nombre_tercero"
            prvStrField_rowid_tercero = "f_rowid_tercero"
            prvStrField_id = "f_id"
            prvStrField_ind = "f_ind"


            UnoEEGeneral.clsGenerales.GblIconWaitExt()

            LeerYLlenarForma()

            UnoEEGeneral.clsGenerales.GblIconDefaultExt()

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This restores the default cursor icon whether or not loading failed.
            UnoEEGeneral.clsGenerales.GblIconDefaultExt()
        End Try
    End Sub

    Private Sub frmEntidadFuncEliminarVb6_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        grdFuncionarios.DataSourceExt = Nothing
        pubRecFunc = Nothing
        Me.Close()
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click

    End Sub

    Public Function LeerYLlenarForma()
        Dim intIncr As Integer
        Dim arrTemp() As String

        ' When pubStrFuncEliminar is empty, no recordset is built and the grid gets no data
        ' source.
        If pubStrFuncEliminar <> "" Then
            pubRecFunc = New UnoEEDatos.clsRecordset
            pubRecFunc.Fields.Append(prvStrField_ind, DbType.Int32, 32)
            pubRecFunc.Fields.Append(prvStrField_rowid_tercero, DbType.String, 256)
            pubRecFunc.Fields.Append(prvStrField_id, DbType.String, 256)
            pubRecFunc.Fields.Append(prvStrField_nombre_tercero, DbType.String, 256)
            pubRecFunc.Open()

            ' Empty pieces are skipped; for example, "10;20;" splits into "10", "20" and "", which
            ' adds two rows.
            arrTemp = Split(pubStrRowidTercero, ";")
            For intIncr = 0 To UBound(arrTemp)
                If arrTemp(intIncr) <> "" Then
                    ' The rowid is joined into the filter unquoted, and each new row takes its
                    ' values from the current row of the filtered recordset, with f_ind set to 0.
                    pubRecFuncionarios.Filter = prvStrField_rowid_tercero & "=" & arrTemp(intIncr)
                    pubRecFunc.AddNew()
                    pubRecFunc.Fields(prvStrField_ind).Value = 0
                    pubRecFunc.Fields(prvStrField_rowid_tercero).Value = pubRecFuncionarios.Fields(prvStrField_rowid_tercero).Value
                    pubRecFunc.Fields(prvStrField_id).Value = pubRecFuncionarios.Fields(prvStrField_id).Value
                    pubRecFunc.Fields(prvStrField_nombre_tercero).Value = pubRecFuncionarios.Fields(prvStrField_nombre_tercero).Value
                End If

                ' The filter is reset after every piece, including empty ones, so the next lookup
                ' starts from the whole recordset again.
                pubRecFuncionarios.Filter = CStr(False)
            Next

            ' Update commits the last added row, and MoveFirst places the grid on the first row
            ' once it is bound.
            pubRecFunc.Update()
            pubRecFunc.MoveFirst()
            grdFuncionarios.DataSourceExt = pubRecFunc
        Else

        End If

    End Function

End Class
