Imports UnoEEGeneral

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlItemMatriz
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
        Me.tlpContenedor = New MeltaVik.UnoeeTableLayoutPanel()
        Me.lblComplemento = New MeltaVik.UnoEELabel()
        Me.lblTitulo = New MeltaVik.UnoEELabel()
        Me.imgIcono = New MeltaVik.UnoEEPictureBox()
        Me.pnlIconoEstado = New MeltaVik.UnoEEPanel()
        Me.tlpContenedor.SuspendLayout()
        CType(Me.imgIcono, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlpContenedor
        '
        Me.tlpContenedor.BackColor = System.Drawing.Color.Transparent
        Me.tlpContenedor.ColumnCount = 1
        Me.tlpContenedor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpContenedor.Controls.Add(Me.lblComplemento, 0, 2)
        Me.tlpContenedor.Controls.Add(Me.lblTitulo, 0, 1)
        Me.tlpContenedor.Controls.Add(Me.imgIcono, 0, 0)
        Me.tlpContenedor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpContenedor.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.tlpContenedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlpContenedor.ForeColor = System.Drawing.Color.DimGray
        Me.tlpContenedor.HelpContextId = 0
        Me.tlpContenedor.Location = New System.Drawing.Point(0, 0)
        Me.tlpContenedor.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpContenedor.Name = "tlpContenedor"
        Me.tlpContenedor.RowCount = 3
        Me.tlpContenedor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 72.0!))
        Me.tlpContenedor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 28.0!))
        Me.tlpContenedor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 0.0!))
        Me.tlpContenedor.Size = New System.Drawing.Size(150, 150)
        Me.tlpContenedor.TabIndex = 0
        Me.tlpContenedor.TabStop = True
        '
        'lblComplemento
        '
        Me.lblComplemento.AutoSize = True
        Me.lblComplemento.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblComplemento.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblComplemento.Font = New System.Drawing.Font("Open Sans", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComplemento.ForeColor = System.Drawing.Color.Black
        Me.lblComplemento.HelpContextId = 0
        Me.lblComplemento.Location = New System.Drawing.Point(0, 150)
        Me.lblComplemento.Margin = New System.Windows.Forms.Padding(0)
        Me.lblComplemento.Name = "lblComplemento"
        Me.lblComplemento.Size = New System.Drawing.Size(150, 1)
        Me.lblComplemento.TabIndex = 3
        Me.lblComplemento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitulo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblTitulo.Font = New System.Drawing.Font("Open Sans", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.Black
        Me.lblTitulo.HelpContextId = 0
        Me.lblTitulo.Location = New System.Drawing.Point(0, 108)
        Me.lblTitulo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(150, 42)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = "UnoEELabel1"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'imgIcono
        '
        Me.imgIcono.BackColor = System.Drawing.Color.Transparent
        Me.imgIcono.Dock = System.Windows.Forms.DockStyle.Fill
        Me.imgIcono.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.imgIcono.HelpContextId = 0
        Me.imgIcono.Location = New System.Drawing.Point(0, 0)
        Me.imgIcono.Margin = New System.Windows.Forms.Padding(0)
        Me.imgIcono.Name = "imgIcono"
        Me.imgIcono.Size = New System.Drawing.Size(150, 108)
        Me.imgIcono.TabIndex = 2
        Me.imgIcono.TabStop = False
        '
        'pnlIconoEstado
        '
        Me.pnlIconoEstado.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlIconoEstado.BackColor = System.Drawing.Color.Transparent
        Me.pnlIconoEstado.BackgroundImage = My.Resources.Resources.imgFliaOk
        Me.pnlIconoEstado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pnlIconoEstado.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.pnlIconoEstado.HelpContextId = 0
        Me.pnlIconoEstado.Location = New System.Drawing.Point(126, 5)
        Me.pnlIconoEstado.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlIconoEstado.Name = "pnlIconoEstado"
        Me.pnlIconoEstado.Size = New System.Drawing.Size(20, 20)
        Me.pnlIconoEstado.TabIndex = 1
        Me.pnlIconoEstado.Visible = False
        '
        'ctlItemMatriz
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.Controls.Add(Me.tlpContenedor)
        Me.Controls.Add(Me.pnlIconoEstado)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctlItemMatriz"
        Me.tlpContenedor.ResumeLayout(False)
        Me.tlpContenedor.PerformLayout()
        CType(Me.imgIcono, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpContenedor As UnoeeTableLayoutPanel
    Friend WithEvents lblTitulo As UnoEELabel
    Friend WithEvents imgIcono As UnoEEPictureBox
    Friend WithEvents lblComplemento As UnoEELabel
    Friend WithEvents pnlIconoEstado As UnoEEPanel
End Class
