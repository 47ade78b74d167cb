<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntidadFuncBuscar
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtBuscarFunc = New MeltaVik.UnoEETextBoxVb6()
        Me.lblFuncionario = New MeltaVik.UnoEELabelVb6()
        Me.btnAceptar = New MeltaVik.UnoEEButtonVb6()
        Me.btnCerrar = New MeltaVik.UnoEEButtonVb6()
        Me.grdFuncionarios = New MeltaVik.UnoeeDataGridView()
        Me.Col_f_rowid_tercero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_f_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Col_f_nombre_tercero = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.grdFuncionarios, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtBuscarFunc
        '
        Me.txtBuscarFunc.DataField = Nothing
        Me.txtBuscarFunc.DataFormat = ""
        Me.txtBuscarFunc.DataMember = ""
        Me.txtBuscarFunc.DataSource = Nothing
        Me.txtBuscarFunc.DataSourceVb6 = Nothing
        Me.txtBuscarFunc.Estilo = clsGeneral.pubEnumEstilo.VB6
        Me.txtBuscarFunc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBuscarFunc.HelpContextId = 0
        Me.txtBuscarFunc.Index = 0
        Me.txtBuscarFunc.Location = New System.Drawing.Point(99, 12)
        Me.txtBuscarFunc.Name = "txtBuscarFunc"
        Me.txtBuscarFunc.NavegarKeyDown = True
        Me.txtBuscarFunc.NavegarKeyUP = True
        Me.txtBuscarFunc.SelLength = 0
        Me.txtBuscarFunc.SelStart = 0
        Me.txtBuscarFunc.Size = New System.Drawing.Size(331, 21)
        Me.txtBuscarFunc.TabIndex = 1
        Me.txtBuscarFunc.Tag = ""
        Me.txtBuscarFunc.WhatsThisHelpID = 0
        '
        'lblFuncionario
        '
        Me.lblFuncionario.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.lblFuncionario.Appearance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFuncionario.Appearance.Options.UseBackColor = True
        Me.lblFuncionario.Appearance.Options.UseFont = True
        Me.lblFuncionario.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblFuncionario.BackStyle = MeltaVik.clsGenericControl.pubEnumBackStyle.Transparent
        Me.lblFuncionario.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblFuncionario.DataField = Nothing
        Me.lblFuncionario.DataFormat = ""
        Me.lblFuncionario.DataMember = ""
        Me.lblFuncionario.DataSource = Nothing
        Me.lblFuncionario.DataSourceVb6 = Nothing
        Me.lblFuncionario.Estilo = clsGeneral.pubEnumEstilo.VB6
        Me.lblFuncionario.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.lblFuncionario.HelpContextId = 0
        Me.lblFuncionario.Image = Nothing
        Me.lblFuncionario.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblFuncionario.Index = 0
        Me.lblFuncionario.Location = New System.Drawing.Point(12, 15)
        Me.lblFuncionario.Name = "lblFuncionario"
        Me.lblFuncionario.Size = New System.Drawing.Size(74, 13)
        Me.lblFuncionario.TabIndex = 2
        Me.lblFuncionario.Tag = ""
        Me.lblFuncionario.Text = "Funcionario :"
        Me.lblFuncionario.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFuncionario.WhatsThisHelpID = 0
        '
        'btnAceptar
        '
        Me.btnAceptar.BackColor = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)
        Me.btnAceptar.Estilo = clsGeneral.pubEnumEstilo.VB6
        Me.btnAceptar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAceptar.ForeColor = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.ControlText)
        Me.btnAceptar.HelpContextId = 0
        Me.btnAceptar.Index = 0
        Me.btnAceptar.Location = New System.Drawing.Point(258, 393)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(83, 23)
        Me.btnAceptar.TabIndex = 3
        Me.btnAceptar.Text = "&Aceptar"
        Me.btnAceptar.UseVisualStyleBackColor = False
        Me.btnAceptar.Value = False
        Me.btnAceptar.WhatsThisHelpID = 0
        '
        'btnCerrar
        '
        Me.btnCerrar.Estilo = clsGeneral.pubEnumEstilo.VB6
        Me.btnCerrar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrar.HelpContextId = 0
        Me.btnCerrar.Index = 0
        Me.btnCerrar.Location = New System.Drawing.Point(347, 393)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(83, 23)
        Me.btnCerrar.TabIndex = 4
        Me.btnCerrar.Text = "&Cancelar"
        Me.btnCerrar.UseVisualStyleBackColor = True
        Me.btnCerrar.Value = False
        Me.btnCerrar.WhatsThisHelpID = 0
        '
        'grdFuncionarios
        '
        Me.grdFuncionarios.AllowUserToAddRows = False
        Me.grdFuncionarios.AllowUserToDeleteRows = False
        Me.grdFuncionarios.AllowUserToResizeColumns = False
        Me.grdFuncionarios.AllowUserToResizeRows = False
        Me.grdFuncionarios.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFuncionarios.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col_f_rowid_tercero, Me.Col_f_id, Me.Col_f_nombre_tercero})
        Me.grdFuncionarios.DataSourceExt = Nothing
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFuncionarios.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdFuncionarios.Estilo = clsGeneral.pubEnumEstilo.VB6
        Me.grdFuncionarios.HelpContextId = 0
        Me.grdFuncionarios.Location = New System.Drawing.Point(12, 39)
        Me.grdFuncionarios.MultiSelect = False
        Me.grdFuncionarios.Name = "grdFuncionarios"
        Me.grdFuncionarios.PubObjCurr = Nothing
        Me.grdFuncionarios.ReadOnly = True
        Me.grdFuncionarios.RowHeadersVisible = False
        Me.grdFuncionarios.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFuncionarios.Size = New System.Drawing.Size(418, 348)
        Me.grdFuncionarios.TabIndex = 5
        '
        'Col_f_rowid_tercero
        '
        Me.Col_f_rowid_tercero.DataPropertyName = "f_rowid_tercero"
        Me.Col_f_rowid_tercero.HeaderText = "f_rowid_tercero"
        Me.Col_f_rowid_tercero.Name = "Col_f_rowid_tercero"
        Me.Col_f_rowid_tercero.ReadOnly = True
        Me.Col_f_rowid_tercero.Visible = False
        '
        'Col_f_id
        '
        Me.Col_f_id.DataPropertyName = "f_id"
        Me.Col_f_id.HeaderText = "f_id"
        Me.Col_f_id.Name = "Col_f_id"
        Me.Col_f_id.ReadOnly = True
        Me.Col_f_id.Visible = False
        '
        'Col_f_nombre_tercero
        '
        Me.Col_f_nombre_tercero.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Col_f_nombre_tercero.DataPropertyName = "f_nombre_tercero"
        Me.Col_f_nombre_tercero.HeaderText = "Nombre funcionario"
        Me.Col_f_nombre_tercero.Name = "Col_f_nombre_tercero"
        Me.Col_f_nombre_tercero.ReadOnly = True
        '
        'frmEntidadFuncBuscar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(440, 424)
        Me.Controls.Add(Me.grdFuncionarios)
        Me.Controls.Add(Me.btnCerrar)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.lblFuncionario)
        Me.Controls.Add(Me.txtBuscarFunc)
        Me.Name = "frmEntidadFuncBuscar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Buscar Funcionarios"
        CType(Me.grdFuncionarios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtBuscarFunc As MeltaVik.UnoEETextBoxVb6
    Friend WithEvents lblFuncionario As MeltaVik.UnoEELabelVb6
    Friend WithEvents btnAceptar As MeltaVik.UnoEEButtonVb6
    Friend WithEvents btnCerrar As MeltaVik.UnoEEButtonVb6
    Friend WithEvents grdFuncionarios As MeltaVik.UnoeeDataGridView
    Friend WithEvents Col_f_rowid_tercero As DataGridViewTextBoxColumn
    Friend WithEvents Col_f_id As DataGridViewTextBoxColumn
    Friend WithEvents Col_f_nombre_tercero As DataGridViewTextBoxColumn
End Class
