<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctlGridTiquete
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
        Me.pnlContenedor = New UnoEEPanel()
        Me.tplItems = New MeltaVik.UnoeeTableLayoutPanel()
        Me.pnlContenedor.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlContenedor
        '
        Me.pnlContenedor.Controls.Add(Me.tplItems)
        Me.pnlContenedor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContenedor.Location = New System.Drawing.Point(0, 0)
        Me.pnlContenedor.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContenedor.Name = "pnlContenedor"
        Me.pnlContenedor.Size = New System.Drawing.Size(249, 286)
        Me.pnlContenedor.TabIndex = 0
        '
        'tplItems
        '
        Me.tplItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tplItems.BackColor = System.Drawing.Color.DimGray
        Me.tplItems.ColumnCount = 1
        Me.tplItems.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tplItems.Location = New System.Drawing.Point(0, 0)
        Me.tplItems.Margin = New System.Windows.Forms.Padding(5)
        Me.tplItems.Name = "tplItems"
        Me.tplItems.RowCount = 1
        Me.tplItems.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.tplItems.Size = New System.Drawing.Size(249, 39)
        Me.tplItems.TabIndex = 0
        '
        'ctlGridTiquete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Controls.Add(Me.pnlContenedor)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ctlGridTiquete"
        Me.Size = New System.Drawing.Size(249, 286)
        Me.pnlContenedor.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlContenedor As UnoEEPanel
    Friend WithEvents tplItems As UnoeeTableLayoutPanel
End Class
