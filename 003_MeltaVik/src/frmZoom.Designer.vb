<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZoom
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZoom))
        Me.fgZoom = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdCerrar = New MeltaVik.UnoEEButton()
        Me.ctlFlexNavegar = New MeltaVik.ctlFlexNavegar()
        CType(Me.fgZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fgZoom
        '
        Me.fgZoom.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fgZoom.AutoResize = True
        Me.fgZoom.ColumnInfo = resources.GetString("fgZoom.ColumnInfo")
        Me.fgZoom.ExtendLastCol = True
        Me.fgZoom.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.fgZoom.Location = New System.Drawing.Point(6, 5)
        Me.fgZoom.Name = "fgZoom"
        Me.fgZoom.Rows.Count = 1
        Me.fgZoom.Rows.DefaultSize = 19
        Me.fgZoom.Size = New System.Drawing.Size(573, 359)
        Me.fgZoom.StyleInfo = resources.GetString("fgZoom.StyleInfo")
        Me.fgZoom.TabIndex = 1
        '
        'cmdCerrar
        '
        Me.cmdCerrar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCerrar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCerrar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdCerrar.HelpContextId = 0
        Me.cmdCerrar.Location = New System.Drawing.Point(495, 370)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(85, 23)
        Me.cmdCerrar.TabIndex = 2
        Me.cmdCerrar.Text = "&Cerrar"
        Me.cmdCerrar.UseVisualStyleBackColor = True
        '
        'ctlFlexNavegar
        '
        Me.ctlFlexNavegar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ctlFlexNavegar.Location = New System.Drawing.Point(6, 370)
        Me.ctlFlexNavegar.Name = "ctlFlexNavegar"
        Me.ctlFlexNavegar.Size = New System.Drawing.Size(133, 23)
        Me.ctlFlexNavegar.TabIndex = 0
        '
        'frmZoom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 397)
        Me.Controls.Add(Me.cmdCerrar)
        Me.Controls.Add(Me.fgZoom)
        Me.Controls.Add(Me.ctlFlexNavegar)
        Me.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmZoom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Zoom"
        CType(Me.fgZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctlFlexNavegar As ctlFlexNavegar
    Friend WithEvents fgZoom As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdCerrar As UnoEEButton
End Class
