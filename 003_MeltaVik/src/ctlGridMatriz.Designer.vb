<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlGridMatriz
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
        Me.pnlContenedorGeneral = New MeltaVik.UnoeeTableLayoutPanel()
        Me.pnlAreaVisible = New MeltaVik.UnoEEPanel()
        Me.tblPnlItems = New MeltaVik.UnoeeTableLayoutPanel()
        Me.tblPnlScroll = New MeltaVik.UnoeeTableLayoutPanel()
        Me.btnUp = New MeltaVik.UnoEEButton()
        Me.btnDown = New MeltaVik.UnoEEButton()
        Me.pnlContenedorGeneral.SuspendLayout()
        Me.pnlAreaVisible.SuspendLayout()
        Me.tblPnlScroll.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlContenedorGeneral
        '
        Me.pnlContenedorGeneral.ColumnCount = 1
        Me.pnlContenedorGeneral.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlContenedorGeneral.Controls.Add(Me.pnlAreaVisible, 0, 0)
        Me.pnlContenedorGeneral.Controls.Add(Me.tblPnlScroll, 0, 1)
        Me.pnlContenedorGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContenedorGeneral.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.pnlContenedorGeneral.HelpContextId = 0
        Me.pnlContenedorGeneral.Location = New System.Drawing.Point(0, 0)
        Me.pnlContenedorGeneral.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlContenedorGeneral.Name = "pnlContenedorGeneral"
        Me.pnlContenedorGeneral.RowCount = 2
        Me.pnlContenedorGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 93.0!))
        Me.pnlContenedorGeneral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.0!))
        Me.pnlContenedorGeneral.Size = New System.Drawing.Size(310, 373)
        Me.pnlContenedorGeneral.TabIndex = 0
        '
        'pnlAreaVisible
        '
        Me.pnlAreaVisible.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAreaVisible.Controls.Add(Me.tblPnlItems)
        Me.pnlAreaVisible.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.pnlAreaVisible.HelpContextId = 0
        Me.pnlAreaVisible.Location = New System.Drawing.Point(0, 1)
        Me.pnlAreaVisible.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.pnlAreaVisible.Name = "pnlAreaVisible"
        Me.pnlAreaVisible.Size = New System.Drawing.Size(310, 344)
        Me.pnlAreaVisible.TabIndex = 0
        '
        'tblPnlItems
        '
        Me.tblPnlItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblPnlItems.ColumnCount = 3
        Me.tblPnlItems.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tblPnlItems.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tblPnlItems.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tblPnlItems.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.tblPnlItems.HelpContextId = 0
        Me.tblPnlItems.Location = New System.Drawing.Point(0, 3)
        Me.tblPnlItems.Margin = New System.Windows.Forms.Padding(0)
        Me.tblPnlItems.Name = "tblPnlItems"
        Me.tblPnlItems.RowCount = 1
        Me.tblPnlItems.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPnlItems.Size = New System.Drawing.Size(310, 100)
        Me.tblPnlItems.TabIndex = 0
        '
        'tblPnlScroll
        '
        Me.tblPnlScroll.ColumnCount = 3
        Me.tblPnlScroll.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.tblPnlScroll.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPnlScroll.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 55.0!))
        Me.tblPnlScroll.Controls.Add(Me.btnUp, 0, 0)
        Me.tblPnlScroll.Controls.Add(Me.btnDown, 2, 0)
        Me.tblPnlScroll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPnlScroll.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.tblPnlScroll.HelpContextId = 0
        Me.tblPnlScroll.Location = New System.Drawing.Point(0, 346)
        Me.tblPnlScroll.Margin = New System.Windows.Forms.Padding(0)
        Me.tblPnlScroll.Name = "tblPnlScroll"
        Me.tblPnlScroll.RowCount = 1
        Me.tblPnlScroll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tblPnlScroll.Size = New System.Drawing.Size(310, 27)
        Me.tblPnlScroll.TabIndex = 99
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.BackColor = System.Drawing.Color.Transparent
        Me.btnUp.BackgroundImage = My.Resources.Resources.scrollUp
        Me.btnUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnUp.Enabled = False
        Me.btnUp.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.btnUp.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnUp.FlatAppearance.BorderSize = 0
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.HelpContextId = 0
        Me.btnUp.Location = New System.Drawing.Point(0, 0)
        Me.btnUp.Margin = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(55, 28)
        Me.btnUp.TabIndex = 99
        Me.btnUp.TabStop = False
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.BackColor = System.Drawing.Color.Transparent
        Me.btnDown.BackgroundImage = My.Resources.Resources.scrollDown
        Me.btnDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnDown.Enabled = False
        Me.btnDown.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.btnDown.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnDown.FlatAppearance.BorderSize = 0
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDown.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.HelpContextId = 0
        Me.btnDown.Location = New System.Drawing.Point(255, 0)
        Me.btnDown.Margin = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(55, 28)
        Me.btnDown.TabIndex = 99
        Me.btnDown.TabStop = False
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'ctlGridMatriz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlContenedorGeneral)
        Me.Name = "ctlGridMatriz"
        Me.Size = New System.Drawing.Size(310, 373)
        Me.pnlContenedorGeneral.ResumeLayout(False)
        Me.pnlAreaVisible.ResumeLayout(False)
        Me.tblPnlScroll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlContenedorGeneral As UnoeeTableLayoutPanel
    Friend WithEvents pnlAreaVisible As UnoEEPanel
    Friend WithEvents tblPnlItems As UnoeeTableLayoutPanel
    Friend WithEvents tblPnlScroll As UnoeeTableLayoutPanel
    Friend WithEvents btnUp As UnoEEButton
    Friend WithEvents btnDown As UnoEEButton
End Class
