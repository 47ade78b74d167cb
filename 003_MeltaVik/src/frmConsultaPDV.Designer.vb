<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsultaPDV
    Inherits MeltaVik.frmHerencia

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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsultaPDV))
        Me.grdConsulta = New MeltaVik.UnoeeDataGridView()
        Me.btnNegative = New MeltaVik.devButton()
        Me.btnPositive = New MeltaVik.devButton()
        Me.pnlContenido.SuspendLayout()
        CType(Me.grdConsulta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlContenido
        '
        Me.pnlContenido.Controls.Add(Me.btnNegative)
        Me.pnlContenido.Controls.Add(Me.btnPositive)
        Me.pnlContenido.Controls.Add(Me.grdConsulta)
        Me.pnlContenido.Size = New System.Drawing.Size(565, 249)
        '
        'grdConsulta
        '
        Me.grdConsulta.AllowUserToAddRows = False
        Me.grdConsulta.AllowUserToDeleteRows = False
        Me.grdConsulta.AllowUserToResizeColumns = False
        Me.grdConsulta.AllowUserToResizeRows = False
        Me.grdConsulta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdConsulta.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.grdConsulta.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdConsulta.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ControlDarkDark
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdConsulta.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdConsulta.ColumnHeadersHeight = 30
        Me.grdConsulta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdConsulta.DataSourceExt = Nothing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.ControlDark
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdConsulta.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdConsulta.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdConsulta.EnableHeadersVisualStyles = False
        Me.grdConsulta.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.grdConsulta.GridColor = System.Drawing.Color.Snow
        Me.grdConsulta.HelpContextId = 0
        Me.grdConsulta.Location = New System.Drawing.Point(8, 8)
        Me.grdConsulta.Margin = New System.Windows.Forms.Padding(0)
        Me.grdConsulta.MultiSelect = False
        Me.grdConsulta.Name = "grdConsulta"
        Me.grdConsulta.PubObjCurr = Nothing
        Me.grdConsulta.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdConsulta.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdConsulta.RowHeadersVisible = False
        Me.grdConsulta.RowHeadersWidth = 10
        Me.grdConsulta.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdConsulta.ShowCellErrors = False
        Me.grdConsulta.ShowCellToolTips = False
        Me.grdConsulta.ShowEditingIcon = False
        Me.grdConsulta.ShowRowErrors = False
        Me.grdConsulta.Size = New System.Drawing.Size(549, 184)
        Me.grdConsulta.StandardTab = True
        Me.grdConsulta.TabIndex = 3
        '
        'btnNegative
        '
        Me.btnNegative.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNegative.BackgroundImage = CType(resources.GetObject("btnNegative.BackgroundImage"), System.Drawing.Image)
        Me.btnNegative.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnNegative.Estilo = 0
        Me.btnNegative.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnNegative.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnNegative.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DimGray
        Me.btnNegative.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnNegative.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNegative.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNegative.ForeColor = System.Drawing.Color.White
        Me.btnNegative.HelpContextId = 0
        Me.btnNegative.Location = New System.Drawing.Point(433, 200)
        Me.btnNegative.Name = "btnNegative"
        Me.btnNegative.Size = New System.Drawing.Size(121, 42)
        Me.btnNegative.TabIndex = 10
        Me.btnNegative.Text = "Cancelar"
        Me.btnNegative.UseVisualStyleBackColor = True
        '
        'btnPositive
        '
        Me.btnPositive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPositive.BackgroundImage = CType(resources.GetObject("btnPositive.BackgroundImage"), System.Drawing.Image)
        Me.btnPositive.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPositive.Estilo = 0
        Me.btnPositive.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnPositive.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnPositive.FlatAppearance.MouseDownBackColor = System.Drawing.Color.DimGray
        Me.btnPositive.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnPositive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPositive.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPositive.ForeColor = System.Drawing.Color.White
        Me.btnPositive.HelpContextId = 0
        Me.btnPositive.Location = New System.Drawing.Point(306, 200)
        Me.btnPositive.Name = "btnPositive"
        Me.btnPositive.Size = New System.Drawing.Size(121, 42)
        Me.btnPositive.TabIndex = 9
        Me.btnPositive.Text = "Aceptar"
        Me.btnPositive.UseVisualStyleBackColor = True
        '
        'frmConsultaPDV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(565, 299)
        Me.CloseBox = True
        Me.KeyPreview = True
        Me.Name = "frmConsultaPDV"
        Me.pnlContenido.ResumeLayout(False)
        CType(Me.grdConsulta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdConsulta As MeltaVik.UnoeeDataGridView
    Friend WithEvents btnNegative As MeltaVik.devButton
    Friend WithEvents btnPositive As MeltaVik.devButton
End Class
