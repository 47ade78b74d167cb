<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UnoEEFormVb6

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'UnoEEFormVb6
        '
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.ClientSize = New System.Drawing.Size(284, 261)
        Me.Name = "UnoEEFormVb6"
        Me.ResumeLayout(False)

    End Sub
End Class
