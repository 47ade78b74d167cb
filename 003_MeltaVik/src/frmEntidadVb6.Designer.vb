<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntidadVb6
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntidadVb6))
        Me.TDBGrid = New MeltaVik.UnoeeDataGridView()
        Me.cmdAceptar = New MeltaVik.UnoEEButton()
        Me.cmdCancelar = New MeltaVik.UnoEEButton()
        Me.Timer = New MeltaVik.UnoEETimer()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TDBGrid
        '
        Me.TDBGrid.AllowUserToAddRows = False
        Me.TDBGrid.AllowUserToDeleteRows = False
        Me.TDBGrid.AllowUserToOrderColumns = True
        Me.TDBGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TDBGrid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TDBGrid.CausesValidation = False
        Me.TDBGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.TDBGrid.ColumnHeadersHeight = 22
        Me.TDBGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.TDBGrid.DataSourceExt = Nothing
        Me.TDBGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.TDBGrid.EnableHeadersVisualStyles = False
        Me.TDBGrid.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.TDBGrid.HelpContextId = 0
        Me.TDBGrid.Location = New System.Drawing.Point(8, 8)
        Me.TDBGrid.Margin = New System.Windows.Forms.Padding(0)
        Me.TDBGrid.MultiSelect = False
        Me.TDBGrid.Name = "TDBGrid"
        Me.TDBGrid.PubObjCurr = Nothing
        Me.TDBGrid.ReadOnly = True
        Me.TDBGrid.RowHeadersVisible = False
        Me.TDBGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.TDBGrid.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.TDBGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.TDBGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TDBGrid.ShowCellErrors = False
        Me.TDBGrid.ShowCellToolTips = False
        Me.TDBGrid.ShowEditingIcon = False
        Me.TDBGrid.ShowRowErrors = False
        Me.TDBGrid.Size = New System.Drawing.Size(369, 142)
        Me.TDBGrid.StandardTab = True
        Me.TDBGrid.TabIndex = 0
        '
        'cmdAceptar
        '
        Me.cmdAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAceptar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdAceptar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdAceptar.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdAceptar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmdAceptar.HelpContextId = 0
        Me.cmdAceptar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAceptar.Location = New System.Drawing.Point(238, 155)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(67, 21)
        Me.cmdAceptar.TabIndex = 1
        Me.cmdAceptar.Text = "&Aceptar"
        Me.cmdAceptar.UseVisualStyleBackColor = True
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdCancelar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCancelar.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cmdCancelar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmdCancelar.HelpContextId = 0
        Me.cmdCancelar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancelar.Location = New System.Drawing.Point(311, 155)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(67, 21)
        Me.cmdCancelar.TabIndex = 2
        Me.cmdCancelar.Text = "&Cancelar"
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'Timer
        '
        Me.Timer.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.Timer.Interval = 1000
        '
        'frmEntidadVb6
        '
        Me.AcceptButton = Me.cmdAceptar
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 182)
        Me.Controls.Add(Me.TDBGrid)
        Me.Controls.Add(Me.cmdAceptar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmEntidadVb6"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consulta"
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancelar As MeltaVik.UnoEEButton
    Friend WithEvents cmdAceptar As MeltaVik.UnoEEButton
    Friend WithEvents TDBGrid As MeltaVik.UnoeeDataGridView
    Friend WithEvents Timer As MeltaVik.UnoEETimer

End Class
