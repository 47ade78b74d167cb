<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlItemTiquete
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
        Me.tplContenedor = New MeltaVik.UnoeeTableLayoutPanel()
        Me.lblDescripcion = New MeltaVik.UnoEELabel()
        Me.lblinfoExtra = New MeltaVik.UnoEELabel()
        Me.lblPrecio = New MeltaVik.UnoEELabel()
        Me.tplContenedor.SuspendLayout()
        Me.SuspendLayout()
        '
        'tplContenedor
        '
        Me.tplContenedor.ColumnCount = 2
        Me.tplContenedor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.tplContenedor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.tplContenedor.Controls.Add(Me.lblDescripcion, 0, 0)
        Me.tplContenedor.Controls.Add(Me.lblinfoExtra, 0, 1)
        Me.tplContenedor.Controls.Add(Me.lblPrecio, 1, 1)
        Me.tplContenedor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tplContenedor.Location = New System.Drawing.Point(0, 0)
        Me.tplContenedor.Name = "tplContenedor"
        Me.tplContenedor.RowCount = 2
        Me.tplContenedor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.tplContenedor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.tplContenedor.Size = New System.Drawing.Size(234, 66)
        Me.tplContenedor.TabIndex = 0
        '
        'lblDescripcion
        '
        Me.lblDescripcion.AutoSize = True
        Me.lblDescripcion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDescripcion.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescripcion.Location = New System.Drawing.Point(0, 0)
        Me.lblDescripcion.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(140, 33)
        Me.lblDescripcion.TabIndex = 1
        Me.lblDescripcion.Text = "UnoEELabel1"
        Me.lblDescripcion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblinfoExtra
        '
        Me.lblinfoExtra.AutoSize = True
        Me.lblinfoExtra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblinfoExtra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblinfoExtra.Location = New System.Drawing.Point(0, 33)
        Me.lblinfoExtra.Margin = New System.Windows.Forms.Padding(0)
        Me.lblinfoExtra.Name = "lblinfoExtra"
        Me.lblinfoExtra.Size = New System.Drawing.Size(140, 33)
        Me.lblinfoExtra.TabIndex = 2
        Me.lblinfoExtra.Text = "UnoEELabel2"
        Me.lblinfoExtra.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPrecio
        '
        Me.lblPrecio.AutoSize = True
        Me.lblPrecio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPrecio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrecio.Location = New System.Drawing.Point(140, 33)
        Me.lblPrecio.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPrecio.Name = "lblPrecio"
        Me.lblPrecio.Size = New System.Drawing.Size(94, 33)
        Me.lblPrecio.TabIndex = 3
        Me.lblPrecio.Text = "UnoEELabel3"
        Me.lblPrecio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ctlItemTiquete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.Controls.Add(Me.tplContenedor)
        Me.Name = "ctlItemTiquete"
        Me.Size = New System.Drawing.Size(234, 66)
        Me.tplContenedor.ResumeLayout(False)
        Me.tplContenedor.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tplContenedor As UnoeeTableLayoutPanel
    Friend WithEvents lblDescripcion As UnoEELabel
    Friend WithEvents lblinfoExtra As UnoEELabel
    Friend WithEvents lblPrecio As UnoEELabel
End Class
