<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlTiqueteSplit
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlTiqueteSplit))
        Me.tlpanelContPrincipal = New UnoeeTableLayoutPanel()
        Me.lblPropinaDocto = New UnoEELabel()
        Me.tlpCabecera = New UnoeeTableLayoutPanel()
        Me.btnCerrar = New UnoEEButton()
        Me.btnAcceptar = New UnoEEButton()
        Me.tlpTiqueteCentral = New UnoeeTableLayoutPanel()
        Me.grdTiquete = New UnoeeDataGridView()
        Me.f_sel = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.f_item_resumen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f_valor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnoeeCtmScrollBar1 = New UnoeeCtmScrollBar()
        Me.pnlContenedorGenFooter = New UnoEEPanel()
        Me.btnAcceptMover = New UnoEEButton()
        Me.chkUnirItem = New UnoEECheckBox()
        Me.chkSplitItem = New UnoEECheckBox()
        Me.lblTotalDocto = New UnoEELabel()
        Me.tlpanelContPrincipal.SuspendLayout()
        Me.tlpCabecera.SuspendLayout()
        Me.tlpTiqueteCentral.SuspendLayout()
        CType(Me.grdTiquete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlContenedorGenFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpanelContPrincipal
        '
        Me.tlpanelContPrincipal.BackColor = System.Drawing.Color.White
        Me.tlpanelContPrincipal.ColumnCount = 1
        Me.tlpanelContPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpanelContPrincipal.Controls.Add(Me.lblPropinaDocto, 0, 2)
        Me.tlpanelContPrincipal.Controls.Add(Me.tlpCabecera, 0, 0)
        Me.tlpanelContPrincipal.Controls.Add(Me.tlpTiqueteCentral, 0, 1)
        Me.tlpanelContPrincipal.Controls.Add(Me.pnlContenedorGenFooter, 0, 4)
        Me.tlpanelContPrincipal.Controls.Add(Me.lblTotalDocto, 0, 3)
        Me.tlpanelContPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpanelContPrincipal.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.tlpanelContPrincipal.HelpContextId = 0
        Me.tlpanelContPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tlpanelContPrincipal.Name = "tlpanelContPrincipal"
        Me.tlpanelContPrincipal.RowCount = 5
        Me.tlpanelContPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpanelContPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpanelContPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpanelContPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tlpanelContPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 52.0!))
        Me.tlpanelContPrincipal.Size = New System.Drawing.Size(342, 421)
        Me.tlpanelContPrincipal.TabIndex = 0
        '
        'lblPropinaDocto
        '
        Me.lblPropinaDocto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPropinaDocto.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblPropinaDocto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPropinaDocto.ForeColor = System.Drawing.Color.Black
        Me.lblPropinaDocto.HelpContextId = 0
        Me.lblPropinaDocto.Location = New System.Drawing.Point(3, 309)
        Me.lblPropinaDocto.Name = "lblPropinaDocto"
        Me.lblPropinaDocto.Padding = New System.Windows.Forms.Padding(0, 0, 30, 0)
        Me.lblPropinaDocto.Size = New System.Drawing.Size(336, 30)
        Me.lblPropinaDocto.TabIndex = 29
        Me.lblPropinaDocto.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'tlpCabecera
        '
        Me.tlpCabecera.BackColor = System.Drawing.Color.White
        Me.tlpCabecera.ColumnCount = 2
        Me.tlpCabecera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 85.05042!))
        Me.tlpCabecera.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.94958!))
        Me.tlpCabecera.Controls.Add(Me.btnCerrar, 1, 0)
        Me.tlpCabecera.Controls.Add(Me.btnAcceptar, 0, 0)
        Me.tlpCabecera.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpCabecera.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.tlpCabecera.HelpContextId = 0
        Me.tlpCabecera.Location = New System.Drawing.Point(3, 3)
        Me.tlpCabecera.Name = "tlpCabecera"
        Me.tlpCabecera.RowCount = 1
        Me.tlpCabecera.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCabecera.Size = New System.Drawing.Size(336, 39)
        Me.tlpCabecera.TabIndex = 26
        '
        'btnCerrar
        '
        Me.btnCerrar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCerrar.BackColor = System.Drawing.Color.Transparent
        Me.btnCerrar.BackgroundImage = My.Resources.Resources.imgDelete
        Me.btnCerrar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCerrar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.btnCerrar.FlatAppearance.BorderSize = 0
        Me.btnCerrar.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnCerrar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightGray
        Me.btnCerrar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gainsboro
        Me.btnCerrar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCerrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCerrar.ForeColor = System.Drawing.Color.Black
        Me.btnCerrar.HelpContextId = 0
        Me.btnCerrar.Location = New System.Drawing.Point(288, 3)
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(45, 33)
        Me.btnCerrar.TabIndex = 31
        Me.btnCerrar.UseVisualStyleBackColor = False
        '
        'btnAcceptar
        '
        Me.btnAcceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.btnAcceptar.BackColor = System.Drawing.Color.Silver
        Me.btnAcceptar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnAcceptar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.btnAcceptar.FlatAppearance.BorderSize = 0
        Me.btnAcceptar.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnAcceptar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.btnAcceptar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnAcceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAcceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAcceptar.ForeColor = System.Drawing.Color.Black
        Me.btnAcceptar.HelpContextId = 0
        Me.btnAcceptar.Image = My.Resources.Resources.imgAccept
        Me.btnAcceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAcceptar.Location = New System.Drawing.Point(34, 2)
        Me.btnAcceptar.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAcceptar.Name = "btnAcceptar"
        Me.btnAcceptar.Size = New System.Drawing.Size(217, 35)
        Me.btnAcceptar.TabIndex = 32
        Me.btnAcceptar.Text = "   Usar Tiquete"
        Me.btnAcceptar.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAcceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAcceptar.UseVisualStyleBackColor = False
        '
        'tlpTiqueteCentral
        '
        Me.tlpTiqueteCentral.ColumnCount = 2
        Me.tlpTiqueteCentral.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTiqueteCentral.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tlpTiqueteCentral.Controls.Add(Me.grdTiquete, 0, 0)
        Me.tlpTiqueteCentral.Controls.Add(Me.UnoeeCtmScrollBar1, 1, 0)
        Me.tlpTiqueteCentral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpTiqueteCentral.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.tlpTiqueteCentral.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tlpTiqueteCentral.HelpContextId = 0
        Me.tlpTiqueteCentral.Location = New System.Drawing.Point(0, 45)
        Me.tlpTiqueteCentral.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpTiqueteCentral.Name = "tlpTiqueteCentral"
        Me.tlpTiqueteCentral.RowCount = 1
        Me.tlpTiqueteCentral.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpTiqueteCentral.Size = New System.Drawing.Size(342, 264)
        Me.tlpTiqueteCentral.TabIndex = 24
        '
        'grdTiquete
        '
        Me.grdTiquete.AllowUserToAddRows = False
        Me.grdTiquete.AllowUserToDeleteRows = False
        Me.grdTiquete.AllowUserToResizeColumns = False
        Me.grdTiquete.AllowUserToResizeRows = False
        Me.grdTiquete.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdTiquete.BackgroundColor = System.Drawing.Color.White
        Me.grdTiquete.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdTiquete.CausesValidation = False
        Me.grdTiquete.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.grdTiquete.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(56, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(153, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(56, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(153, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTiquete.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdTiquete.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTiquete.ColumnHeadersVisible = False
        Me.grdTiquete.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.f_sel, Me.f_item_resumen, Me.f_valor})
        Me.grdTiquete.DataSourceExt = Nothing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(231, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdTiquete.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdTiquete.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTiquete.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdTiquete.EnableHeadersVisualStyles = False
        Me.grdTiquete.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.grdTiquete.GridColor = System.Drawing.Color.White
        Me.grdTiquete.HelpContextId = 0
        Me.grdTiquete.Location = New System.Drawing.Point(0, 0)
        Me.grdTiquete.Margin = New System.Windows.Forms.Padding(0)
        Me.grdTiquete.MultiSelect = False
        Me.grdTiquete.Name = "grdTiquete"
        Me.grdTiquete.PubObjCurr = Nothing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTiquete.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdTiquete.RowHeadersVisible = False
        Me.grdTiquete.RowHeadersWidth = 10
        Me.grdTiquete.RowTemplate.Height = 35
        Me.grdTiquete.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdTiquete.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTiquete.ShowCellErrors = False
        Me.grdTiquete.ShowCellToolTips = False
        Me.grdTiquete.ShowEditingIcon = False
        Me.grdTiquete.ShowRowErrors = False
        Me.grdTiquete.Size = New System.Drawing.Size(307, 264)
        Me.grdTiquete.StandardTab = True
        Me.grdTiquete.TabIndex = 20
        '
        'f_sel
        '
        Me.f_sel.DataPropertyName = "f_seleccionado"
        Me.f_sel.FalseValue = "0"
        Me.f_sel.FillWeight = 20.0!
        Me.f_sel.HeaderText = "f_sel"
        Me.f_sel.MinimumWidth = 20
        Me.f_sel.Name = "f_sel"
        Me.f_sel.TrueValue = "1"
        Me.f_sel.Width = 20
        '
        'f_item_resumen
        '
        Me.f_item_resumen.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.f_item_resumen.DataPropertyName = "f_item_resumen"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.f_item_resumen.DefaultCellStyle = DataGridViewCellStyle4
        Me.f_item_resumen.HeaderText = "Desc"
        Me.f_item_resumen.Name = "f_item_resumen"
        '
        'f_valor
        '
        Me.f_valor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.f_valor.DataPropertyName = "f_valor"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomRight
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.f_valor.DefaultCellStyle = DataGridViewCellStyle5
        Me.f_valor.HeaderText = "Valor"
        Me.f_valor.Name = "f_valor"
        Me.f_valor.Visible = False
        '
        'UnoeeCtmScrollBar1
        '
        Me.UnoeeCtmScrollBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UnoeeCtmScrollBar1.ChannelColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.UnoeeCtmScrollBar1.DownArrowImage = CType(resources.GetObject("UnoeeCtmScrollBar1.DownArrowImage"), System.Drawing.Image)
        Me.UnoeeCtmScrollBar1.LargeChange = 1
        Me.UnoeeCtmScrollBar1.Location = New System.Drawing.Point(307, 0)
        Me.UnoeeCtmScrollBar1.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoeeCtmScrollBar1.Maximum = 1
        Me.UnoeeCtmScrollBar1.Minimum = 0
        Me.UnoeeCtmScrollBar1.MinimumSize = New System.Drawing.Size(35, 116)
        Me.UnoeeCtmScrollBar1.Name = "UnoeeCtmScrollBar1"
        Me.UnoeeCtmScrollBar1.Size = New System.Drawing.Size(35, 264)
        Me.UnoeeCtmScrollBar1.SmallChange = 1
        Me.UnoeeCtmScrollBar1.TabIndex = 21
        Me.UnoeeCtmScrollBar1.ThumbBottomImage = CType(resources.GetObject("UnoeeCtmScrollBar1.ThumbBottomImage"), System.Drawing.Image)
        Me.UnoeeCtmScrollBar1.ThumbBottomSpanImage = CType(resources.GetObject("UnoeeCtmScrollBar1.ThumbBottomSpanImage"), System.Drawing.Image)
        Me.UnoeeCtmScrollBar1.ThumbMiddleImage = CType(resources.GetObject("UnoeeCtmScrollBar1.ThumbMiddleImage"), System.Drawing.Image)
        Me.UnoeeCtmScrollBar1.ThumbTopImage = CType(resources.GetObject("UnoeeCtmScrollBar1.ThumbTopImage"), System.Drawing.Image)
        Me.UnoeeCtmScrollBar1.ThumbTopSpanImage = CType(resources.GetObject("UnoeeCtmScrollBar1.ThumbTopSpanImage"), System.Drawing.Image)
        Me.UnoeeCtmScrollBar1.UpArrowImage = CType(resources.GetObject("UnoeeCtmScrollBar1.UpArrowImage"), System.Drawing.Image)
        Me.UnoeeCtmScrollBar1.Value = 0
        '
        'pnlContenedorGenFooter
        '
        Me.pnlContenedorGenFooter.Controls.Add(Me.btnAcceptMover)
        Me.pnlContenedorGenFooter.Controls.Add(Me.chkUnirItem)
        Me.pnlContenedorGenFooter.Controls.Add(Me.chkSplitItem)
        Me.pnlContenedorGenFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlContenedorGenFooter.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.pnlContenedorGenFooter.HelpContextId = 0
        Me.pnlContenedorGenFooter.Location = New System.Drawing.Point(0, 369)
        Me.pnlContenedorGenFooter.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContenedorGenFooter.Name = "pnlContenedorGenFooter"
        Me.pnlContenedorGenFooter.Size = New System.Drawing.Size(342, 52)
        Me.pnlContenedorGenFooter.TabIndex = 27
        '
        'btnAcceptMover
        '
        Me.btnAcceptMover.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAcceptMover.BackColor = System.Drawing.Color.Silver
        Me.btnAcceptMover.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnAcceptMover.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.btnAcceptMover.FlatAppearance.BorderSize = 0
        Me.btnAcceptMover.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent
        Me.btnAcceptMover.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver
        Me.btnAcceptMover.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightGray
        Me.btnAcceptMover.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAcceptMover.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAcceptMover.ForeColor = System.Drawing.Color.Black
        Me.btnAcceptMover.HelpContextId = 0
        Me.btnAcceptMover.Image = My.Resources.Resources.imgMove
        Me.btnAcceptMover.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAcceptMover.Location = New System.Drawing.Point(37, 7)
        Me.btnAcceptMover.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAcceptMover.Name = "btnAcceptMover"
        Me.btnAcceptMover.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.btnAcceptMover.Size = New System.Drawing.Size(270, 38)
        Me.btnAcceptMover.TabIndex = 33
        Me.btnAcceptMover.Text = "  Mover aqui"
        Me.btnAcceptMover.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAcceptMover.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAcceptMover.UseVisualStyleBackColor = False
        '
        'chkUnirItem
        '
        Me.chkUnirItem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkUnirItem.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkUnirItem.BackColor = System.Drawing.Color.Silver
        Me.chkUnirItem.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.chkUnirItem.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.chkUnirItem.FlatAppearance.BorderSize = 0
        Me.chkUnirItem.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkUnirItem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkUnirItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUnirItem.ForeColor = System.Drawing.Color.Black
        Me.chkUnirItem.HelpContextId = 0
        Me.chkUnirItem.Image = My.Resources.Resources.unCheckboxRecog
        Me.chkUnirItem.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkUnirItem.Location = New System.Drawing.Point(37, 7)
        Me.chkUnirItem.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.chkUnirItem.Name = "chkUnirItem"
        Me.chkUnirItem.NavegarKeyDown = False
        Me.chkUnirItem.NavegarKeyUP = False
        Me.chkUnirItem.Size = New System.Drawing.Size(270, 36)
        Me.chkUnirItem.TabIndex = 67
        Me.chkUnirItem.Text = "  Unir item"
        Me.chkUnirItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkUnirItem.UseVisualStyleBackColor = False
        '
        'chkSplitItem
        '
        Me.chkSplitItem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSplitItem.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkSplitItem.BackColor = System.Drawing.Color.Silver
        Me.chkSplitItem.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.chkSplitItem.FlatAppearance.BorderColor = System.Drawing.Color.DimGray
        Me.chkSplitItem.FlatAppearance.BorderSize = 0
        Me.chkSplitItem.FlatAppearance.CheckedBackColor = System.Drawing.Color.Silver
        Me.chkSplitItem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkSplitItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSplitItem.ForeColor = System.Drawing.Color.Black
        Me.chkSplitItem.HelpContextId = 0
        Me.chkSplitItem.Image = My.Resources.Resources.checkRecogida
        Me.chkSplitItem.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkSplitItem.Location = New System.Drawing.Point(37, 7)
        Me.chkSplitItem.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.chkSplitItem.Name = "chkSplitItem"
        Me.chkSplitItem.NavegarKeyDown = False
        Me.chkSplitItem.NavegarKeyUP = False
        Me.chkSplitItem.Size = New System.Drawing.Size(270, 38)
        Me.chkSplitItem.TabIndex = 67
        Me.chkSplitItem.Text = "  Partir aqui"
        Me.chkSplitItem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkSplitItem.UseVisualStyleBackColor = False
        '
        'lblTotalDocto
        '
        Me.lblTotalDocto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalDocto.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblTotalDocto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalDocto.ForeColor = System.Drawing.Color.Black
        Me.lblTotalDocto.HelpContextId = 0
        Me.lblTotalDocto.Location = New System.Drawing.Point(3, 339)
        Me.lblTotalDocto.Name = "lblTotalDocto"
        Me.lblTotalDocto.Padding = New System.Windows.Forms.Padding(0, 0, 30, 0)
        Me.lblTotalDocto.Size = New System.Drawing.Size(336, 30)
        Me.lblTotalDocto.TabIndex = 28
        '
        'ctlTiqueteSplit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tlpanelContPrincipal)
        Me.Name = "ctlTiqueteSplit"
        Me.Size = New System.Drawing.Size(342, 421)
        Me.tlpanelContPrincipal.ResumeLayout(False)
        Me.tlpCabecera.ResumeLayout(False)
        Me.tlpTiqueteCentral.ResumeLayout(False)
        CType(Me.grdTiquete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlContenedorGenFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpanelContPrincipal As UnoeeTableLayoutPanel
    Friend WithEvents tlpTiqueteCentral As UnoeeTableLayoutPanel
    Friend WithEvents grdTiquete As UnoeeDataGridView
    Friend WithEvents UnoeeCtmScrollBar1 As UnoeeCtmScrollBar
    Friend WithEvents tlpCabecera As UnoeeTableLayoutPanel
    Friend WithEvents chkSplitItem As UnoEECheckBox
    Friend WithEvents btnCerrar As UnoEEButton
    Friend WithEvents btnAcceptar As UnoEEButton
    Friend WithEvents pnlContenedorGenFooter As UnoEEPanel
    Friend WithEvents btnAcceptMover As UnoEEButton
    Friend WithEvents lblTotalDocto As UnoEELabel
    Friend WithEvents chkUnirItem As UnoEECheckBox
    Friend WithEvents f_sel As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents f_item_resumen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents f_valor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblPropinaDocto As UnoEELabel
End Class
