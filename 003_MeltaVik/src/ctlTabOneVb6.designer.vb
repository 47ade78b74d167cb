<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlTabOneVb6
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
            Me.ctlUnoEETabVb6 = New MeltaVik.UnoEETabControlVb6()
            Me.TabPage1 = New System.Windows.Forms.TabPage()
            Me.ctlUnoEETabVb6.SuspendLayout()
            Me.SuspendLayout()
            '
            'ctlUnoEETabVb6
            '
            Me.ctlUnoEETabVb6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.ctlUnoEETabVb6.Controls.Add(Me.TabPage1)
            Me.ctlUnoEETabVb6.Estilo = clsGeneral.pubEnumEstilo.Ninguno
            Me.ctlUnoEETabVb6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.ctlUnoEETabVb6.HelpContextId = CType(0, Long)
            Me.ctlUnoEETabVb6.Index = 0
            Me.ctlUnoEETabVb6.Location = New System.Drawing.Point(3, 3)
            Me.ctlUnoEETabVb6.Name = "ctlUnoEETabVb6"
            Me.ctlUnoEETabVb6.SelectedIndex = 0
            Me.ctlUnoEETabVb6.Size = New System.Drawing.Size(353, 249)
            Me.ctlUnoEETabVb6.TabIndex = 0
            Me.ctlUnoEETabVb6.WhatsThisHelpID = CType(0, Long)
            '
            'TabPage1
            '
            Me.TabPage1.Location = New System.Drawing.Point(4, 22)
            Me.TabPage1.Name = "TabPage1"
            Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
            Me.TabPage1.Size = New System.Drawing.Size(345, 223)
            Me.TabPage1.TabIndex = 0
            Me.TabPage1.UseVisualStyleBackColor = True
            '
            'ctlTabOneVb6
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.BackColor = System.Drawing.Color.Transparent
            Me.Controls.Add(Me.ctlUnoEETabVb6)
            Me.Name = "ctlTabOneVb6"
            Me.Size = New System.Drawing.Size(359, 255)
            Me.ctlUnoEETabVb6.ResumeLayout(False)
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents ctlUnoEETabVb6 As MeltaVik.UnoEETabControlVb6
        Friend WithEvents TabPage1 As System.Windows.Forms.TabPage

End Class
