<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctlTunel
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.cmdTunel = New MeltaVik.UnoEEButton()
        Me.SuspendLayout()
        '
        'cmdTunel
        '
        Me.cmdTunel.BackgroundImage = My.Resources.Resources.Tunel16
        Me.cmdTunel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdTunel.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdTunel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTunel.HelpContextId = 0
        Me.cmdTunel.Location = New System.Drawing.Point(0, 0)
        Me.cmdTunel.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdTunel.Name = "cmdTunel"
        Me.cmdTunel.Size = New System.Drawing.Size(24, 23)
        Me.cmdTunel.TabIndex = 0
        Me.cmdTunel.UseVisualStyleBackColor = True
        '
        'ctlTunel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdTunel)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ctlTunel"
        Me.Size = New System.Drawing.Size(23, 23)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdTunel As UnoEEButton
End Class
