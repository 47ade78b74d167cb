<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlMapaMesaItem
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
        Me.lblStatus = New MeltaVik.UnoEELabel()
        Me.pnlCheck = New MeltaVik.UnoEEPanel()
        Me.tlpContainer = New MeltaVik.UnoeeTableLayoutPanel()
        Me.imgIcono = New MeltaVik.UnoEEPictureBox()
        Me.lblEtiqueta = New MeltaVik.UnoEELabel()
        Me.pnlNoEnruto = New MeltaVik.UnoEEPanel()
        Me.tlpContainer.SuspendLayout
        CType(Me.imgIcono,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Maroon
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatus.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblStatus.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblStatus.HelpContextId = 0
        Me.lblStatus.Location = New System.Drawing.Point(0, 0)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(202, 10)
        Me.lblStatus.TabIndex = 2
        Me.lblStatus.Visible = false
        '
        'pnlCheck
        '
        Me.pnlCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.pnlCheck.BackColor = System.Drawing.Color.Transparent
        Me.pnlCheck.BackgroundImage = My.Resources.Resources.Checkmesa
        Me.pnlCheck.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlCheck.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.pnlCheck.HelpContextId = 0
        Me.pnlCheck.Location = New System.Drawing.Point(163, 0)
        Me.pnlCheck.Name = "pnlCheck"
        Me.pnlCheck.Size = New System.Drawing.Size(40, 39)
        Me.pnlCheck.TabIndex = 1
        Me.pnlCheck.Visible = false
        '
        'tlpContainer
        '
        Me.tlpContainer.BackColor = System.Drawing.Color.Transparent
        Me.tlpContainer.ColumnCount = 1
        Me.tlpContainer.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.tlpContainer.Controls.Add(Me.imgIcono, 0, 1)
        Me.tlpContainer.Controls.Add(Me.lblStatus, 0, 0)
        Me.tlpContainer.Controls.Add(Me.lblEtiqueta, 0, 2)
        Me.tlpContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpContainer.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.tlpContainer.HelpContextId = 0
        Me.tlpContainer.Location = New System.Drawing.Point(0, 0)
        Me.tlpContainer.Name = "tlpContainer"
        Me.tlpContainer.RowCount = 3
        Me.tlpContainer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10!))
        Me.tlpContainer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 75!))
        Me.tlpContainer.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25!))
        Me.tlpContainer.Size = New System.Drawing.Size(202, 126)
        Me.tlpContainer.TabIndex = 0
        '
        'imgIcono
        '
        Me.imgIcono.BackColor = System.Drawing.Color.Transparent
        Me.imgIcono.Dock = System.Windows.Forms.DockStyle.Fill
        Me.imgIcono.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.imgIcono.HelpContextId = 0
        Me.imgIcono.Location = New System.Drawing.Point(0, 10)
        Me.imgIcono.Margin = New System.Windows.Forms.Padding(0)
        Me.imgIcono.Name = "imgIcono"
        Me.imgIcono.Size = New System.Drawing.Size(202, 87)
        Me.imgIcono.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgIcono.TabIndex = 0
        Me.imgIcono.TabStop = false
        '
        'lblEtiqueta
        '
        Me.lblEtiqueta.AutoSize = true
        Me.lblEtiqueta.BackColor = System.Drawing.Color.Transparent
        Me.lblEtiqueta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblEtiqueta.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblEtiqueta.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblEtiqueta.HelpContextId = 0
        Me.lblEtiqueta.Location = New System.Drawing.Point(0, 97)
        Me.lblEtiqueta.Margin = New System.Windows.Forms.Padding(0)
        Me.lblEtiqueta.Name = "lblEtiqueta"
        Me.lblEtiqueta.Size = New System.Drawing.Size(202, 29)
        Me.lblEtiqueta.TabIndex = 1
        Me.lblEtiqueta.Text = "UnoEELabel1"
        Me.lblEtiqueta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlNoEnruto
        '
        Me.pnlNoEnruto.BackColor = System.Drawing.Color.Transparent
        Me.pnlNoEnruto.BackgroundImage = My.Resources.Resources.imgMesaNoMarch
        Me.pnlNoEnruto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlNoEnruto.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.pnlNoEnruto.HelpContextId = 0
        Me.pnlNoEnruto.Location = New System.Drawing.Point(0, 10)
        Me.pnlNoEnruto.Name = "pnlNoEnruto"
        Me.pnlNoEnruto.Size = New System.Drawing.Size(25, 25)
        Me.pnlNoEnruto.TabIndex = 2
        Me.pnlNoEnruto.Visible = false
        '
        'ctlMapaMesaItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.Controls.Add(Me.pnlNoEnruto)
        Me.Controls.Add(Me.pnlCheck)
        Me.Controls.Add(Me.tlpContainer)
        Me.Name = "ctlMapaMesaItem"
        Me.Size = New System.Drawing.Size(202, 126)
        Me.tlpContainer.ResumeLayout(false)
        Me.tlpContainer.PerformLayout
        CType(Me.imgIcono,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents tlpContainer As MeltaVik.UnoeeTableLayoutPanel
    Friend WithEvents imgIcono As MeltaVik.UnoEEPictureBox
    Friend WithEvents lblEtiqueta As MeltaVik.UnoEELabel
    Friend WithEvents pnlCheck As MeltaVik.UnoEEPanel
    Friend WithEvents lblStatus As MeltaVik.UnoEELabel
    Friend WithEvents pnlNoEnruto As MeltaVik.UnoEEPanel

End Class
