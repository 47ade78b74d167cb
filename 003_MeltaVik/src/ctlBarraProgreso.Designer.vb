<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlBarraProgreso
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlProgreso = New MeltaVik.UnoEEPanel()
        Me.SuspendLayout()
        '
        'pnlProgreso
        '
        Me.pnlProgreso.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlProgreso.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlProgreso.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.pnlProgreso.HelpContextId = 0
        Me.pnlProgreso.Location = New System.Drawing.Point(0, 0)
        Me.pnlProgreso.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlProgreso.Name = "pnlProgreso"
        Me.pnlProgreso.Size = New System.Drawing.Size(76, 40)
        Me.pnlProgreso.TabIndex = 0
        '
        'ctlBarraProgreso
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.pnlProgreso)
        Me.Name = "ctlBarraProgreso"
        Me.Size = New System.Drawing.Size(439, 40)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlProgreso As UnoEEPanel
End Class
