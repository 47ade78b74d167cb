<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlFlexNavegar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlFlexNavegar))
        Me.Tool = New MeltaVik.UnoEEToolStrip()
        Me.btnTool_0 = New System.Windows.Forms.ToolStripButton()
        Me.btnTool_1 = New System.Windows.Forms.ToolStripButton()
        Me.btnTool_2 = New System.Windows.Forms.ToolStripButton()
        Me.btnTool_3 = New System.Windows.Forms.ToolStripButton()
        Me.Tool.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tool
        '
        Me.Tool.BackColor = System.Drawing.SystemColors.Control
        Me.Tool.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.Tool.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.Tool.HelpContextId = 0
        Me.Tool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnTool_0, Me.btnTool_1, Me.btnTool_2, Me.btnTool_3})
        Me.Tool.Location = New System.Drawing.Point(0, 0)
        Me.Tool.Name = "Tool"
        Me.Tool.Padding = New System.Windows.Forms.Padding(1)
        Me.Tool.Size = New System.Drawing.Size(110, 25)
        Me.Tool.TabIndex = 0
        Me.Tool.Text = "UnoEEToolStrip1"
        '
        'btnTool_0
        '
        Me.btnTool_0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTool_0.Image = CType(resources.GetObject("btnTool_0.Image"), System.Drawing.Image)
        Me.btnTool_0.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTool_0.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.btnTool_0.Name = "btnTool_0"
        Me.btnTool_0.Size = New System.Drawing.Size(23, 20)
        '
        'btnTool_1
        '
        Me.btnTool_1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTool_1.Image = CType(resources.GetObject("btnTool_1.Image"), System.Drawing.Image)
        Me.btnTool_1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTool_1.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.btnTool_1.Name = "btnTool_1"
        Me.btnTool_1.Size = New System.Drawing.Size(23, 20)
        '
        'btnTool_2
        '
        Me.btnTool_2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTool_2.Image = CType(resources.GetObject("btnTool_2.Image"), System.Drawing.Image)
        Me.btnTool_2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTool_2.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.btnTool_2.Name = "btnTool_2"
        Me.btnTool_2.Size = New System.Drawing.Size(23, 20)
        '
        'btnTool_3
        '
        Me.btnTool_3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTool_3.Image = CType(resources.GetObject("btnTool_3.Image"), System.Drawing.Image)
        Me.btnTool_3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTool_3.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.btnTool_3.Name = "btnTool_3"
        Me.btnTool_3.Size = New System.Drawing.Size(23, 20)
        '
        'ctlFlexNavegar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Tool)
        Me.Name = "ctlFlexNavegar"
        Me.Size = New System.Drawing.Size(110, 25)
        Me.Tool.ResumeLayout(False)
        Me.Tool.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Tool As MeltaVik.UnoEEToolStrip
    Friend WithEvents btnTool_0 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTool_1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTool_2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnTool_3 As System.Windows.Forms.ToolStripButton

End Class
