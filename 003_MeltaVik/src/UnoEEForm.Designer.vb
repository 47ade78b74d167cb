<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class UnoEEForm
    Inherits DevExpress.XtraEditors.XtraForm

    'UPGRADE_WARNING: El método Dispose tiene un nuevo comportamiento. Haga clic aquí para obtener más información: 1DBAC65F-EEEC-47BD-8CF2-852080AF0E87
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'UnoEEForm
        '
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.ClientSize = New System.Drawing.Size(284, 261)
        Me.Name = "UnoEEForm"
        Me.ResumeLayout(False)

    End Sub

End Class
