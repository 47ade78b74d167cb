' Handles the form's buttons: Apply runs EscribirPropiedades and keeps the form open, Cancel only
' closes it, and OK runs EscribirPropiedades then closes.
Partial Public Class frmProperties
    Inherits System.Windows.Forms.Form

   Public Sub New()
      InitializeComponent()
   End Sub

   Private Sub cmdApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdApply.Click
      EscribirPropiedades()
   End Sub

   Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
      Close()
   End Sub

   Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
      ' Any error raised in EscribirPropiedades jumps to L0, so OK closes the form whether or not
      ' that call succeeds.
      On Error GoTo L0
      EscribirPropiedades()
      Close()
      Exit Sub
L0:
      Close()
   End Sub

End Class
