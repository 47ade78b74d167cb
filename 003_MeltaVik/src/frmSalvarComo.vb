' Collects a name and passes it to the frmSelectorCampos in PubFrmSelector, which must be set
' before Accept is clicked; the caller reads pubBlnSalvar afterwards to see whether Salvar
' succeeded. Accept stays disabled while the name is blank.
Imports UnoEEGeneral.clsGenerales
Imports System
Imports System.ComponentModel
Imports UnoEEDatos.clsDatos

Public Class frmSalvarComo
    Public PubFrmSelector As frmSelectorCampos
    Public pubBlnSalvar As Boolean

    Private Sub frmSalvarComo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdAceptar.Enabled = False
    End Sub

    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        ' Any error from Salvar, including an unset PubFrmSelector, is shown as a message box and
        ' leaves the form open.
        On Error GoTo L0
        ' Cleared before the save call, so it stays False unless Salvar succeeds.
        pubBlnSalvar = False
        If PubFrmSelector.Salvar(Me.txtNombreConsulta.Text, True, True) Then
            pubBlnSalvar = True
            Me.Close()
            Me.Dispose()
        End If
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

    Private Sub cmdCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerrar.Click
        pubBlnSalvar = False
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub txtNombreConsulta_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombreConsulta.TextChanged
        ' Runs on each edit, so blanking the name disables Accept again.
        cmdAceptar.Enabled = Not UnoEEGeneral.clsGenerales.GblEsBlanco(txtNombreConsulta.Text)
    End Sub
End Class
