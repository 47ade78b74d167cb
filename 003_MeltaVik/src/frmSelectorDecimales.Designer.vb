<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectorDecimales
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectorDecimales))
        Me.fgSelectorDecimal = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdCerrar = New MeltaVik.UnoEEButton()
        Me.cmdAplicar = New MeltaVik.UnoEEButton()
        Me.cmdAceptar = New MeltaVik.UnoEEButton()
        CType(Me.fgSelectorDecimal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fgSelectorDecimal
        '
        Me.fgSelectorDecimal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgSelectorDecimal.ColumnInfo = resources.GetString("fgSelectorDecimal.ColumnInfo")
        Me.fgSelectorDecimal.ExtendLastCol = True
        Me.fgSelectorDecimal.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.fgSelectorDecimal.Location = New System.Drawing.Point(8, 8)
        Me.fgSelectorDecimal.Name = "fgSelectorDecimal"
        Me.fgSelectorDecimal.Rows.Count = 1
        Me.fgSelectorDecimal.Rows.DefaultSize = 19
        Me.fgSelectorDecimal.Size = New System.Drawing.Size(329, 210)
        Me.fgSelectorDecimal.StyleInfo = resources.GetString("fgSelectorDecimal.StyleInfo")
        Me.fgSelectorDecimal.TabIndex = 0
        '
        'cmdCerrar
        '
        Me.cmdCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCerrar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCerrar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdCerrar.HelpContextId = 0
        Me.cmdCerrar.Location = New System.Drawing.Point(269, 224)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(69, 21)
        Me.cmdCerrar.TabIndex = 3
        Me.cmdCerrar.Text = "&Cerrar"
        Me.cmdCerrar.UseVisualStyleBackColor = True
        '
        'cmdAplicar
        '
        Me.cmdAplicar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAplicar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdAplicar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdAplicar.HelpContextId = 0
        Me.cmdAplicar.Location = New System.Drawing.Point(194, 224)
        Me.cmdAplicar.Name = "cmdAplicar"
        Me.cmdAplicar.Size = New System.Drawing.Size(69, 21)
        Me.cmdAplicar.TabIndex = 2
        Me.cmdAplicar.Text = "A&plicar"
        Me.cmdAplicar.UseVisualStyleBackColor = True
        '
        'cmdAceptar
        '
        Me.cmdAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAceptar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdAceptar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdAceptar.HelpContextId = 0
        Me.cmdAceptar.Location = New System.Drawing.Point(118, 224)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(69, 21)
        Me.cmdAceptar.TabIndex = 1
        Me.cmdAceptar.Text = "&Aceptar"
        Me.cmdAceptar.UseVisualStyleBackColor = True
        '
        'frmSelectorDecimales
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(345, 251)
        Me.Controls.Add(Me.cmdCerrar)
        Me.Controls.Add(Me.cmdAplicar)
        Me.Controls.Add(Me.cmdAceptar)
        Me.Controls.Add(Me.fgSelectorDecimal)
        Me.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmSelectorDecimales"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selector de decimales"
        CType(Me.fgSelectorDecimal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fgSelectorDecimal As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdAceptar As UnoEEButton
    Friend WithEvents cmdAplicar As UnoEEButton
    Friend WithEvents cmdCerrar As UnoEEButton
End Class
