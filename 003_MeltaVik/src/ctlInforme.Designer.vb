<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctlInforme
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlInforme))
        Me.ttTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTitulo = New MeltaVik.UnoEELabel()
        Me.cboReporte = New MeltaVik.UnoEEComboBox()
        Me.toolInforme = New MeltaVik.UnoEEToolStrip()
        Me.cmdEliminar = New System.Windows.Forms.ToolStripButton()
        Me.cmdSalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdUsuarios = New System.Windows.Forms.ToolStripButton()
        Me.toolInforme.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblTitulo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.HelpContextId = 0
        Me.lblTitulo.Location = New System.Drawing.Point(0, 5)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(51, 13)
        Me.lblTitulo.TabIndex = 7
        Me.lblTitulo.Text = "lblTitulo"
        '
        'cboReporte
        '
        Me.cboReporte.BackColor = System.Drawing.SystemColors.Window
        Me.cboReporte.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cboReporte.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReporte.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboReporte.FormattingEnabled = True
        Me.cboReporte.HelpContextId = 0
        Me.cboReporte.Location = New System.Drawing.Point(56, 0)
        Me.cboReporte.Name = "cboReporte"
        Me.cboReporte.Size = New System.Drawing.Size(321, 21)
        Me.cboReporte.TabIndex = 6
        '
        'toolInforme
        '
        Me.toolInforme.AllowMerge = False
        Me.toolInforme.AutoSize = False
        Me.toolInforme.BackColor = System.Drawing.Color.Transparent
        Me.toolInforme.CanOverflow = False
        Me.toolInforme.Dock = System.Windows.Forms.DockStyle.None
        Me.toolInforme.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.toolInforme.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.toolInforme.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolInforme.HelpContextId = 0
        Me.toolInforme.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmdEliminar, Me.cmdSalvar, Me.ToolStripSeparator1, Me.cmdUsuarios})
        Me.toolInforme.Location = New System.Drawing.Point(384, 0)
        Me.toolInforme.Name = "toolInforme"
        Me.toolInforme.Size = New System.Drawing.Size(76, 21)
        Me.toolInforme.TabIndex = 5
        Me.toolInforme.Text = "UnoEEToolStrip1"
        '
        'cmdEliminar
        '
        Me.cmdEliminar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdEliminar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdEliminar.Image = CType(resources.GetObject("cmdEliminar.Image"), System.Drawing.Image)
        Me.cmdEliminar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.Size = New System.Drawing.Size(23, 18)
        Me.cmdEliminar.Text = "ToolStripButton3"
        '
        'cmdSalvar
        '
        Me.cmdSalvar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdSalvar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdSalvar.Image = CType(resources.GetObject("cmdSalvar.Image"), System.Drawing.Image)
        Me.cmdSalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.Size = New System.Drawing.Size(23, 18)
        Me.cmdSalvar.Text = "ToolStripButton2"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 21)
        '
        'cmdUsuarios
        '
        Me.cmdUsuarios.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cmdUsuarios.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cmdUsuarios.Image = CType(resources.GetObject("cmdUsuarios.Image"), System.Drawing.Image)
        Me.cmdUsuarios.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdUsuarios.Name = "cmdUsuarios"
        Me.cmdUsuarios.Size = New System.Drawing.Size(23, 18)
        Me.cmdUsuarios.Text = "ToolStripButton1"
        '
        'ctlInforme
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.cboReporte)
        Me.Controls.Add(Me.toolInforme)
        Me.DoubleBuffered = True
        Me.MinimumSize = New System.Drawing.Size(380, 25)
        Me.Name = "ctlInforme"
        Me.Size = New System.Drawing.Size(460, 25)
        Me.toolInforme.ResumeLayout(False)
        Me.toolInforme.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ttTooltip As ToolTip
    Friend WithEvents toolInforme As UnoEEToolStrip
    Friend WithEvents cmdUsuarios As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents cmdSalvar As ToolStripButton
    Friend WithEvents cmdEliminar As ToolStripButton
    Friend WithEvents cboReporte As UnoEEComboBox
    Friend WithEvents lblTitulo As UnoEELabel
End Class
