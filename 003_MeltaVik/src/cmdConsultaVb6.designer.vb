<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class cmdConsultaVb6
    Inherits MeltaVik.cmdConsulta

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

    'NOTA: el Diseñador de componentes requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de componentes.  
    'No lo modifique con el editor de código.
<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeltaVik.ctlCantidadVb6))
        Me.SuspendLayout()
        ' 
        ' cmdConsultaVb6
        ' 
        Me.Name = "cmdConsultaVb6"
        Me.ResumeLayout(False)
        Me.PerformLayout()
        ' 
        ' command1
        ' 
        command1.BackColor = System.Drawing.SystemColors.ButtonFace
        command1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CByte(0))
        command1.ForeColor = System.Drawing.SystemColors.WindowText
        command1.Size = New System.Drawing.Size(80, 22)
        command1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        command1.UseVisualStyleBackColor = True

    End Sub

End Class
