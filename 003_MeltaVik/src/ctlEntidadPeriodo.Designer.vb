<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ctlEntidadPeriodo
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdEntidad = New MeltaVik.UnoEEButton()
        Me.mskPeriodo = New MeltaVik.UnoEEMaskedTextBox(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'cmdEntidad
        '
        Me.cmdEntidad.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdEntidad.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.cmdEntidad.FlatAppearance.BorderSize = 0
        Me.cmdEntidad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEntidad.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdEntidad.HelpContextId = 0
        Me.cmdEntidad.Location = New System.Drawing.Point(-2, 0)
        Me.cmdEntidad.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.cmdEntidad.Name = "cmdEntidad"
        Me.cmdEntidad.Size = New System.Drawing.Size(80, 20)
        Me.cmdEntidad.TabIndex = 1
        Me.cmdEntidad.TabStop = False
        Me.cmdEntidad.Text = "..."
        Me.cmdEntidad.UseVisualStyleBackColor = True
        '
        'mskPeriodo
        '
        Me.mskPeriodo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.mskPeriodo.HelpContextId = 0
        Me.mskPeriodo.Location = New System.Drawing.Point(84, 0)
        Me.mskPeriodo.Mask = "####/##"
        Me.mskPeriodo.Name = "mskPeriodo"
        Me.mskPeriodo.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mskPeriodo.Size = New System.Drawing.Size(70, 20)
        Me.mskPeriodo.TabIndex = 1
        Me.mskPeriodo.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'ctlEntidadPeriodo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.mskPeriodo)
        Me.Controls.Add(Me.cmdEntidad)
        Me.Name = "ctlEntidadPeriodo"
        Me.Size = New System.Drawing.Size(154, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdEntidad As UnoEEButton
    Friend WithEvents mskPeriodo As UnoEEMaskedTextBox
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
