''' <summary>
''' Dialog for editing a display title: the caller fills pubStrCaption (the default) and
''' pubStrCaptionDisplay (the current title) before showing it, then reads pubBlnAceptar and
''' pubStrCaptionDisplay after it closes.
''' </summary>
Public Class frmEditarTitulo
    Public pubStrCaption As String
    Public pubStrCaptionDisplay As String

    Public pubBlnAceptar As Boolean


    Private Sub frmEditarTitulo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtTituloPredeterminado.Text = pubStrCaption
        txtTituloActual.Text = pubStrCaptionDisplay
        ' Sets the selection length to the full text length, so when the selection starts at zero
        ' the whole current title is highlighted.
        txtTituloActual.SelectionLength = Len(txtTituloActual.Text)

    End Sub

    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click

        On Error GoTo L0

        pubBlnAceptar = True
        ' When the entered title fails this check, the default title is used instead.
        If UnoEEGeneral.clsGenerales.GblEsBlanco(txtTituloActual.Text) Then
            pubStrCaptionDisplay = pubStrCaption
        Else
            pubStrCaptionDisplay = txtTituloActual.Text
        End If
        ' Closed, which only hides a modal form, so the caller can still read pubStrCaptionDisplay and pubBlnAceptar.
        Me.Close()
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    Private Sub cmdCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCerrar.Click

        On Error GoTo L0

        ' Cancelling leaves pubStrCaptionDisplay unchanged.
        pubBlnAceptar = False

        Me.Close()
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub
End Class
