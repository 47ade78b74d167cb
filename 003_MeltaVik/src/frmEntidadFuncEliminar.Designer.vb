<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntidadFuncEliminar
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.grdFuncionarios = New MeltaVik.UnoeeDataGridView()
        Me.Column0 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnAceptar = New MeltaVik.UnoEEButtonVb6()
        Me.btnCerrar = New MeltaVik.UnoEEButtonVb6()
        CType(Me.grdFuncionarios, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdFuncionarios
        '
        Me.grdFuncionarios.AllowUserToAddRows = False
        Me.grdFuncionarios.AllowUserToDeleteRows = False
        Me.grdFuncionarios.AllowUserToResizeColumns = False
        Me.grdFuncionarios.AllowUserToResizeRows = False
        Me.grdFuncionarios.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFuncionarios.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column0, Me.Column1, Me.Column2, Me.Column3})
        Me.grdFuncionarios.DataSourceExt = Nothing
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFuncionarios.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdFuncionarios.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.VB6
        Me.grdFuncionarios.HelpContextId = 0
        Me.grdFuncionarios.Location = New System.Drawing.Point(12, 12)
        Me.grdFuncionarios.MultiSelect = False
        Me.grdFuncionarios.Name = "grdFuncionarios"
        Me.grdFuncionarios.PubObjCurr = Nothing
        Me.grdFuncionarios.RowHeadersVisible = False
        Me.grdFuncionarios.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFuncionarios.Size = New System.Drawing.Size(411, 340)
        Me.grdFuncionarios.TabIndex = 4
        '
        'Column0
        '
        Me.Column0.DataPropertyName = "f_ind"
        Me.Column0.FalseValue = "0"
        Me.Column0.HeaderText = ""
        Me.Column0.Name = "Column0"
        Me.Column0.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column0.Width = 20
        '
        'Column1
        '
        Me.Column1.DataPropertyName = "f_rowid_tercero"
        Me.Column1.HeaderText = "f_rowid_tercero"
        Me.Column1.Name = "Column1"
        Me.Column1.Visible = False
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "f_id"
        Me.Column2.HeaderText = "f_id"
        Me.Column2.Name = "Column2"
        Me.Column2.Visible = False
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column3.DataPropertyName = "f_nombre_tercero"
        Me.Column3.HeaderText = "Nombre funcionario"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'btnAceptar
        '
        Me.btnAceptar.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.VB6
        Me.btnAceptar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptar.HelpContextId = CType(0, Long)
        Me.btnAceptar.Index = 0
        Me.btnAceptar.Location = New System.Drawing.Point(251, 358)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(83, 23)
        Me.btnAceptar.TabIndex = 3
        Me.btnAceptar.Text = "&Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = True
        Me.btnAceptar.Value = False
        Me.btnAceptar.WhatsThisHelpID = CType(0, Long)
        '
        'btnCerrar
        '
        Me.btnCerrar.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.VB6
        Me.btnCerrar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrar.HelpContextId = CType(0, Long)
        Me.btnCerrar.Index = 0
        Me.btnCerrar.Location = New System.Drawing.Point(340, 358)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(83, 23)
        Me.btnCerrar.TabIndex = 2
        Me.btnCerrar.Text = "&Cancelar"
        Me.btnCerrar.UseVisualStyleBackColor = True
        Me.btnCerrar.Value = False
        Me.btnCerrar.WhatsThisHelpID = CType(0, Long)
        '
        'frmEntidadFuncEliminar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(432, 388)
        Me.Controls.Add(Me.grdFuncionarios)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.btnCerrar)
        Me.Name = "frmEntidadFuncEliminar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Eliminar Funcionarios"
        CType(Me.grdFuncionarios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnCerrar As MeltaVik.UnoEEButtonVb6
    Friend WithEvents btnAceptar As MeltaVik.UnoEEButtonVb6
    Friend WithEvents grdFuncionarios As MeltaVik.UnoeeDataGridView
    Friend WithEvents Column0 As DataGridViewCheckBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
End Class
