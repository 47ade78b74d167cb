Partial Class ctlTecladoAlfabetico
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tlpAlfaPrincipal = New MeltaVik.UnoeeTableLayoutPanel()
        Me.tlpFila1Alfa = New MeltaVik.UnoeeTableLayoutPanel()
        Me.UnoEEButtonTecla0x10 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x2 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x1 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x9 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x3 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x4 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x5 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x6 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x7 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x8 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x11 = New MeltaVik.UnoEELabel()
        Me.tlpFila3Alfa = New MeltaVik.UnoeeTableLayoutPanel()
        Me.UnoEEButtonTecla1x11 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x7 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla1x10 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x8 = New MeltaVik.UnoEELabel()
        Me.UnoEECheckBoxTecla3x1 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x0 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x6 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x1 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x2 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x3 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x4 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x5 = New MeltaVik.UnoEELabel()
        Me.tlpFila4Alfa = New MeltaVik.UnoeeTableLayoutPanel()
        Me.UnoEEButtonTecla2x9 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla3x0 = New MeltaVik.UnoEELabel()
        Me.UnoEECheckBoxTecla3x3 = New MeltaVik.UnoEELabel()
        Me.UnoEECheckBoxTecla0x0 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla3x5 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x10 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x11 = New MeltaVik.UnoEELabel()
        Me.btnCierreAlfa = New MeltaVik.UnoEELabel()
        Me.tlpFila2Alfa = New MeltaVik.UnoeeTableLayoutPanel()
        Me.UnoEEButtonTecla1x0 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla1x9 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla1x1 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla1x8 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla1x2 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla1x3 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla1x4 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla1x5 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla1x6 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla1x7 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x12 = New MeltaVik.UnoEELabel()
        Me.tlpOculto = New MeltaVik.UnoeeTableLayoutPanel()
        Me.tlpNumerico = New MeltaVik.UnoeeTableLayoutPanel()
        Me.UnoEELabel26 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla3x2 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x0 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel29 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel30 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel32 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel33 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel34 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel35 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel36 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel37 = New MeltaVik.UnoEELabel()
        Me.tlpSimbolos = New MeltaVik.UnoeeTableLayoutPanel()
        Me.UnoEELabel1 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel25 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel2 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel24 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel22 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel21 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel16 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel15 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel14 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel13 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel12 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel11 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel10 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel9 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel8 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel7 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel6 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel5 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel4 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel3 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel23 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel20 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel19 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel18 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel17 = New MeltaVik.UnoEELabel()
        Me.tlpOperaciones = New MeltaVik.UnoeeTableLayoutPanel()
        Me.lblCierreSim = New MeltaVik.UnoEELabel()
        Me.UnoEELabel31 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel27 = New MeltaVik.UnoEELabel()
        Me.tlpAlfaPrincipal.SuspendLayout()
        Me.tlpFila1Alfa.SuspendLayout()
        Me.tlpFila3Alfa.SuspendLayout()
        Me.tlpFila4Alfa.SuspendLayout()
        Me.tlpFila2Alfa.SuspendLayout()
        Me.tlpOculto.SuspendLayout()
        Me.tlpNumerico.SuspendLayout()
        Me.tlpSimbolos.SuspendLayout()
        Me.tlpOperaciones.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlpAlfaPrincipal
        '
        Me.tlpAlfaPrincipal.BackColor = System.Drawing.Color.Transparent
        Me.tlpAlfaPrincipal.ColumnCount = 1
        Me.tlpAlfaPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpAlfaPrincipal.Controls.Add(Me.tlpFila1Alfa, 0, 0)
        Me.tlpAlfaPrincipal.Controls.Add(Me.tlpFila3Alfa, 0, 2)
        Me.tlpAlfaPrincipal.Controls.Add(Me.tlpFila4Alfa, 0, 3)
        Me.tlpAlfaPrincipal.Controls.Add(Me.tlpFila2Alfa, 0, 1)
        Me.tlpAlfaPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpAlfaPrincipal.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.tlpAlfaPrincipal.HelpContextId = 0
        Me.tlpAlfaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tlpAlfaPrincipal.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpAlfaPrincipal.Name = "tlpAlfaPrincipal"
        Me.tlpAlfaPrincipal.RowCount = 4
        Me.tlpAlfaPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpAlfaPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpAlfaPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpAlfaPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpAlfaPrincipal.Size = New System.Drawing.Size(699, 194)
        Me.tlpAlfaPrincipal.TabIndex = 2
        '
        'tlpFila1Alfa
        '
        Me.tlpFila1Alfa.BackColor = System.Drawing.Color.Transparent
        Me.tlpFila1Alfa.ColumnCount = 11
        Me.tlpFila1Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila1Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila1Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila1Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila1Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila1Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila1Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila1Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila1Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila1Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila1Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 17.0!))
        Me.tlpFila1Alfa.Controls.Add(Me.UnoEEButtonTecla0x10, 9, 0)
        Me.tlpFila1Alfa.Controls.Add(Me.UnoEEButtonTecla0x2, 1, 0)
        Me.tlpFila1Alfa.Controls.Add(Me.UnoEEButtonTecla0x1, 0, 0)
        Me.tlpFila1Alfa.Controls.Add(Me.UnoEEButtonTecla0x9, 8, 0)
        Me.tlpFila1Alfa.Controls.Add(Me.UnoEEButtonTecla0x3, 2, 0)
        Me.tlpFila1Alfa.Controls.Add(Me.UnoEEButtonTecla0x4, 3, 0)
        Me.tlpFila1Alfa.Controls.Add(Me.UnoEEButtonTecla0x5, 4, 0)
        Me.tlpFila1Alfa.Controls.Add(Me.UnoEEButtonTecla0x6, 5, 0)
        Me.tlpFila1Alfa.Controls.Add(Me.UnoEEButtonTecla0x7, 6, 0)
        Me.tlpFila1Alfa.Controls.Add(Me.UnoEEButtonTecla0x8, 7, 0)
        Me.tlpFila1Alfa.Controls.Add(Me.UnoEEButtonTecla0x11, 10, 0)
        Me.tlpFila1Alfa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFila1Alfa.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.tlpFila1Alfa.HelpContextId = 0
        Me.tlpFila1Alfa.Location = New System.Drawing.Point(0, 0)
        Me.tlpFila1Alfa.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpFila1Alfa.Name = "tlpFila1Alfa"
        Me.tlpFila1Alfa.RowCount = 1
        Me.tlpFila1Alfa.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFila1Alfa.Size = New System.Drawing.Size(699, 48)
        Me.tlpFila1Alfa.TabIndex = 3
        '
        'UnoEEButtonTecla0x10
        '
        Me.UnoEEButtonTecla0x10.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x10.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x10.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x10.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla0x10.HelpContextId = 0
        Me.UnoEEButtonTecla0x10.Location = New System.Drawing.Point(522, 0)
        Me.UnoEEButtonTecla0x10.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x10.Name = "UnoEEButtonTecla0x10"
        Me.UnoEEButtonTecla0x10.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla0x10.TabIndex = 0
        Me.UnoEEButtonTecla0x10.Tag = "30"
        Me.UnoEEButtonTecla0x10.Text = "p"
        Me.UnoEEButtonTecla0x10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla0x2
        '
        Me.UnoEEButtonTecla0x2.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x2.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x2.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x2.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla0x2.HelpContextId = 0
        Me.UnoEEButtonTecla0x2.Location = New System.Drawing.Point(58, 0)
        Me.UnoEEButtonTecla0x2.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x2.Name = "UnoEEButtonTecla0x2"
        Me.UnoEEButtonTecla0x2.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla0x2.TabIndex = 0
        Me.UnoEEButtonTecla0x2.Tag = "22"
        Me.UnoEEButtonTecla0x2.Text = "w"
        Me.UnoEEButtonTecla0x2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla0x1
        '
        Me.UnoEEButtonTecla0x1.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x1.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x1.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x1.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla0x1.HelpContextId = 0
        Me.UnoEEButtonTecla0x1.Location = New System.Drawing.Point(0, 0)
        Me.UnoEEButtonTecla0x1.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x1.Name = "UnoEEButtonTecla0x1"
        Me.UnoEEButtonTecla0x1.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla0x1.TabIndex = 0
        Me.UnoEEButtonTecla0x1.Tag = "21"
        Me.UnoEEButtonTecla0x1.Text = "q"
        Me.UnoEEButtonTecla0x1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla0x9
        '
        Me.UnoEEButtonTecla0x9.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x9.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UnoEEButtonTecla0x9.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x9.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla0x9.HelpContextId = 0
        Me.UnoEEButtonTecla0x9.Location = New System.Drawing.Point(464, 0)
        Me.UnoEEButtonTecla0x9.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x9.Name = "UnoEEButtonTecla0x9"
        Me.UnoEEButtonTecla0x9.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla0x9.TabIndex = 0
        Me.UnoEEButtonTecla0x9.Tag = "29"
        Me.UnoEEButtonTecla0x9.Text = "o"
        Me.UnoEEButtonTecla0x9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla0x3
        '
        Me.UnoEEButtonTecla0x3.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x3.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x3.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x3.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla0x3.HelpContextId = 0
        Me.UnoEEButtonTecla0x3.Location = New System.Drawing.Point(116, 0)
        Me.UnoEEButtonTecla0x3.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x3.Name = "UnoEEButtonTecla0x3"
        Me.UnoEEButtonTecla0x3.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla0x3.TabIndex = 0
        Me.UnoEEButtonTecla0x3.Tag = "23"
        Me.UnoEEButtonTecla0x3.Text = "e"
        Me.UnoEEButtonTecla0x3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla0x4
        '
        Me.UnoEEButtonTecla0x4.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x4.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x4.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x4.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla0x4.HelpContextId = 0
        Me.UnoEEButtonTecla0x4.Location = New System.Drawing.Point(174, 0)
        Me.UnoEEButtonTecla0x4.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x4.Name = "UnoEEButtonTecla0x4"
        Me.UnoEEButtonTecla0x4.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla0x4.TabIndex = 0
        Me.UnoEEButtonTecla0x4.Tag = "24"
        Me.UnoEEButtonTecla0x4.Text = "r"
        Me.UnoEEButtonTecla0x4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla0x5
        '
        Me.UnoEEButtonTecla0x5.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x5.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x5.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x5.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla0x5.HelpContextId = 0
        Me.UnoEEButtonTecla0x5.Location = New System.Drawing.Point(232, 0)
        Me.UnoEEButtonTecla0x5.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x5.Name = "UnoEEButtonTecla0x5"
        Me.UnoEEButtonTecla0x5.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla0x5.TabIndex = 0
        Me.UnoEEButtonTecla0x5.Tag = "25"
        Me.UnoEEButtonTecla0x5.Text = "t"
        Me.UnoEEButtonTecla0x5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla0x6
        '
        Me.UnoEEButtonTecla0x6.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x6.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x6.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x6.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla0x6.HelpContextId = 0
        Me.UnoEEButtonTecla0x6.Location = New System.Drawing.Point(290, 0)
        Me.UnoEEButtonTecla0x6.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x6.Name = "UnoEEButtonTecla0x6"
        Me.UnoEEButtonTecla0x6.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla0x6.TabIndex = 0
        Me.UnoEEButtonTecla0x6.Tag = "26"
        Me.UnoEEButtonTecla0x6.Text = "y"
        Me.UnoEEButtonTecla0x6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla0x7
        '
        Me.UnoEEButtonTecla0x7.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x7.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x7.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x7.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla0x7.HelpContextId = 0
        Me.UnoEEButtonTecla0x7.Location = New System.Drawing.Point(348, 0)
        Me.UnoEEButtonTecla0x7.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x7.Name = "UnoEEButtonTecla0x7"
        Me.UnoEEButtonTecla0x7.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla0x7.TabIndex = 0
        Me.UnoEEButtonTecla0x7.Tag = "27"
        Me.UnoEEButtonTecla0x7.Text = "u"
        Me.UnoEEButtonTecla0x7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla0x8
        '
        Me.UnoEEButtonTecla0x8.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x8.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x8.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x8.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla0x8.HelpContextId = 0
        Me.UnoEEButtonTecla0x8.Location = New System.Drawing.Point(406, 0)
        Me.UnoEEButtonTecla0x8.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x8.Name = "UnoEEButtonTecla0x8"
        Me.UnoEEButtonTecla0x8.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla0x8.TabIndex = 0
        Me.UnoEEButtonTecla0x8.Tag = "28"
        Me.UnoEEButtonTecla0x8.Text = "i"
        Me.UnoEEButtonTecla0x8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla0x11
        '
        Me.UnoEEButtonTecla0x11.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x11.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x11.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x11.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla0x11.HelpContextId = 0
        Me.UnoEEButtonTecla0x11.Image = My.Resources.Resources.kb003
        Me.UnoEEButtonTecla0x11.Location = New System.Drawing.Point(580, 0)
        Me.UnoEEButtonTecla0x11.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x11.Name = "UnoEEButtonTecla0x11"
        Me.UnoEEButtonTecla0x11.Size = New System.Drawing.Size(119, 48)
        Me.UnoEEButtonTecla0x11.TabIndex = 0
        Me.UnoEEButtonTecla0x11.Tag = "95"
        Me.UnoEEButtonTecla0x11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlpFila3Alfa
        '
        Me.tlpFila3Alfa.BackColor = System.Drawing.Color.Transparent
        Me.tlpFila3Alfa.ColumnCount = 12
        Me.tlpFila3Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.699999!))
        Me.tlpFila3Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila3Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila3Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila3Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila3Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila3Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila3Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila3Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila3Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila3Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila3Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila3Alfa.Controls.Add(Me.UnoEEButtonTecla1x11, 11, 0)
        Me.tlpFila3Alfa.Controls.Add(Me.UnoEEButtonTecla2x7, 8, 0)
        Me.tlpFila3Alfa.Controls.Add(Me.UnoEEButtonTecla1x10, 10, 0)
        Me.tlpFila3Alfa.Controls.Add(Me.UnoEEButtonTecla2x8, 9, 0)
        Me.tlpFila3Alfa.Controls.Add(Me.UnoEECheckBoxTecla3x1, 0, 0)
        Me.tlpFila3Alfa.Controls.Add(Me.UnoEEButtonTecla2x0, 1, 0)
        Me.tlpFila3Alfa.Controls.Add(Me.UnoEEButtonTecla2x6, 7, 0)
        Me.tlpFila3Alfa.Controls.Add(Me.UnoEEButtonTecla2x1, 2, 0)
        Me.tlpFila3Alfa.Controls.Add(Me.UnoEEButtonTecla2x2, 3, 0)
        Me.tlpFila3Alfa.Controls.Add(Me.UnoEEButtonTecla2x3, 4, 0)
        Me.tlpFila3Alfa.Controls.Add(Me.UnoEEButtonTecla2x4, 5, 0)
        Me.tlpFila3Alfa.Controls.Add(Me.UnoEEButtonTecla2x5, 6, 0)
        Me.tlpFila3Alfa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFila3Alfa.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.tlpFila3Alfa.HelpContextId = 0
        Me.tlpFila3Alfa.Location = New System.Drawing.Point(0, 96)
        Me.tlpFila3Alfa.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpFila3Alfa.Name = "tlpFila3Alfa"
        Me.tlpFila3Alfa.RowCount = 1
        Me.tlpFila3Alfa.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFila3Alfa.Size = New System.Drawing.Size(699, 48)
        Me.tlpFila3Alfa.TabIndex = 6
        '
        'UnoEEButtonTecla1x11
        '
        Me.UnoEEButtonTecla1x11.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x11.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x11.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x11.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla1x11.HelpContextId = 0
        Me.UnoEEButtonTecla1x11.Location = New System.Drawing.Point(640, 0)
        Me.UnoEEButtonTecla1x11.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x11.Name = "UnoEEButtonTecla1x11"
        Me.UnoEEButtonTecla1x11.Size = New System.Drawing.Size(59, 48)
        Me.UnoEEButtonTecla1x11.TabIndex = 0
        Me.UnoEEButtonTecla1x11.Tag = "72"
        Me.UnoEEButtonTecla1x11.Text = """"
        Me.UnoEEButtonTecla1x11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla2x7
        '
        Me.UnoEEButtonTecla2x7.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x7.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x7.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x7.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla2x7.HelpContextId = 0
        Me.UnoEEButtonTecla2x7.Location = New System.Drawing.Point(466, 0)
        Me.UnoEEButtonTecla2x7.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x7.Name = "UnoEEButtonTecla2x7"
        Me.UnoEEButtonTecla2x7.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla2x7.TabIndex = 0
        Me.UnoEEButtonTecla2x7.Tag = "71"
        Me.UnoEEButtonTecla2x7.Text = ","
        Me.UnoEEButtonTecla2x7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla1x10
        '
        Me.UnoEEButtonTecla1x10.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x10.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x10.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla1x10.HelpContextId = 0
        Me.UnoEEButtonTecla1x10.Image = My.Resources.Resources.kb008
        Me.UnoEEButtonTecla1x10.Location = New System.Drawing.Point(582, 0)
        Me.UnoEEButtonTecla1x10.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x10.Name = "UnoEEButtonTecla1x10"
        Me.UnoEEButtonTecla1x10.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla1x10.TabIndex = 0
        Me.UnoEEButtonTecla1x10.Tag = "91"
        '
        'UnoEEButtonTecla2x8
        '
        Me.UnoEEButtonTecla2x8.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x8.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x8.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x8.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla2x8.HelpContextId = 0
        Me.UnoEEButtonTecla2x8.Location = New System.Drawing.Point(524, 0)
        Me.UnoEEButtonTecla2x8.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x8.Name = "UnoEEButtonTecla2x8"
        Me.UnoEEButtonTecla2x8.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla2x8.TabIndex = 0
        Me.UnoEEButtonTecla2x8.Tag = "70"
        Me.UnoEEButtonTecla2x8.Text = "."
        Me.UnoEEButtonTecla2x8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEECheckBoxTecla3x1
        '
        Me.UnoEECheckBoxTecla3x1.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEECheckBoxTecla3x1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEECheckBoxTecla3x1.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEECheckBoxTecla3x1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UnoEECheckBoxTecla3x1.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEECheckBoxTecla3x1.ForeColor = System.Drawing.Color.White
        Me.UnoEECheckBoxTecla3x1.HelpContextId = 0
        Me.UnoEECheckBoxTecla3x1.Image = My.Resources.Resources.kb004
        Me.UnoEECheckBoxTecla3x1.Location = New System.Drawing.Point(0, 0)
        Me.UnoEECheckBoxTecla3x1.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEECheckBoxTecla3x1.Name = "UnoEECheckBoxTecla3x1"
        Me.UnoEECheckBoxTecla3x1.Size = New System.Drawing.Size(60, 48)
        Me.UnoEECheckBoxTecla3x1.TabIndex = 0
        Me.UnoEECheckBoxTecla3x1.Tag = "98"
        Me.UnoEECheckBoxTecla3x1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla2x0
        '
        Me.UnoEEButtonTecla2x0.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x0.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x0.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x0.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla2x0.HelpContextId = 0
        Me.UnoEEButtonTecla2x0.Location = New System.Drawing.Point(60, 0)
        Me.UnoEEButtonTecla2x0.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x0.Name = "UnoEEButtonTecla2x0"
        Me.UnoEEButtonTecla2x0.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla2x0.TabIndex = 0
        Me.UnoEEButtonTecla2x0.Tag = "41"
        Me.UnoEEButtonTecla2x0.Text = "z"
        Me.UnoEEButtonTecla2x0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla2x6
        '
        Me.UnoEEButtonTecla2x6.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x6.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x6.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x6.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla2x6.HelpContextId = 0
        Me.UnoEEButtonTecla2x6.Location = New System.Drawing.Point(408, 0)
        Me.UnoEEButtonTecla2x6.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x6.Name = "UnoEEButtonTecla2x6"
        Me.UnoEEButtonTecla2x6.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla2x6.TabIndex = 0
        Me.UnoEEButtonTecla2x6.Tag = "47"
        Me.UnoEEButtonTecla2x6.Text = "m"
        Me.UnoEEButtonTecla2x6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla2x1
        '
        Me.UnoEEButtonTecla2x1.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x1.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x1.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x1.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla2x1.HelpContextId = 0
        Me.UnoEEButtonTecla2x1.Location = New System.Drawing.Point(118, 0)
        Me.UnoEEButtonTecla2x1.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x1.Name = "UnoEEButtonTecla2x1"
        Me.UnoEEButtonTecla2x1.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla2x1.TabIndex = 0
        Me.UnoEEButtonTecla2x1.Tag = "42"
        Me.UnoEEButtonTecla2x1.Text = "x"
        Me.UnoEEButtonTecla2x1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla2x2
        '
        Me.UnoEEButtonTecla2x2.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x2.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x2.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x2.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla2x2.HelpContextId = 0
        Me.UnoEEButtonTecla2x2.Location = New System.Drawing.Point(176, 0)
        Me.UnoEEButtonTecla2x2.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x2.Name = "UnoEEButtonTecla2x2"
        Me.UnoEEButtonTecla2x2.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla2x2.TabIndex = 0
        Me.UnoEEButtonTecla2x2.Tag = "43"
        Me.UnoEEButtonTecla2x2.Text = "c"
        Me.UnoEEButtonTecla2x2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla2x3
        '
        Me.UnoEEButtonTecla2x3.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x3.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x3.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x3.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla2x3.HelpContextId = 0
        Me.UnoEEButtonTecla2x3.Location = New System.Drawing.Point(234, 0)
        Me.UnoEEButtonTecla2x3.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x3.Name = "UnoEEButtonTecla2x3"
        Me.UnoEEButtonTecla2x3.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla2x3.TabIndex = 0
        Me.UnoEEButtonTecla2x3.Tag = "44"
        Me.UnoEEButtonTecla2x3.Text = "v"
        Me.UnoEEButtonTecla2x3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla2x4
        '
        Me.UnoEEButtonTecla2x4.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x4.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x4.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x4.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla2x4.HelpContextId = 0
        Me.UnoEEButtonTecla2x4.Location = New System.Drawing.Point(292, 0)
        Me.UnoEEButtonTecla2x4.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x4.Name = "UnoEEButtonTecla2x4"
        Me.UnoEEButtonTecla2x4.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla2x4.TabIndex = 0
        Me.UnoEEButtonTecla2x4.Tag = "45"
        Me.UnoEEButtonTecla2x4.Text = "b"
        Me.UnoEEButtonTecla2x4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla2x5
        '
        Me.UnoEEButtonTecla2x5.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x5.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x5.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x5.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla2x5.HelpContextId = 0
        Me.UnoEEButtonTecla2x5.Location = New System.Drawing.Point(350, 0)
        Me.UnoEEButtonTecla2x5.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x5.Name = "UnoEEButtonTecla2x5"
        Me.UnoEEButtonTecla2x5.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla2x5.TabIndex = 0
        Me.UnoEEButtonTecla2x5.Tag = "46"
        Me.UnoEEButtonTecla2x5.Text = "n"
        Me.UnoEEButtonTecla2x5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpFila4Alfa
        '
        Me.tlpFila4Alfa.BackColor = System.Drawing.Color.Transparent
        Me.tlpFila4Alfa.ColumnCount = 8
        Me.tlpFila4Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.684634!))
        Me.tlpFila4Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.302114!))
        Me.tlpFila4Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.302114!))
        Me.tlpFila4Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 41.50399!))
        Me.tlpFila4Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.302114!))
        Me.tlpFila4Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.302114!))
        Me.tlpFila4Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.302114!))
        Me.tlpFila4Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.300798!))
        Me.tlpFila4Alfa.Controls.Add(Me.UnoEEButtonTecla2x9, 4, 0)
        Me.tlpFila4Alfa.Controls.Add(Me.UnoEEButtonTecla3x0, 1, 0)
        Me.tlpFila4Alfa.Controls.Add(Me.UnoEECheckBoxTecla3x3, 2, 0)
        Me.tlpFila4Alfa.Controls.Add(Me.UnoEECheckBoxTecla0x0, 0, 0)
        Me.tlpFila4Alfa.Controls.Add(Me.UnoEEButtonTecla3x5, 3, 0)
        Me.tlpFila4Alfa.Controls.Add(Me.UnoEEButtonTecla2x10, 6, 0)
        Me.tlpFila4Alfa.Controls.Add(Me.UnoEEButtonTecla2x11, 5, 0)
        Me.tlpFila4Alfa.Controls.Add(Me.btnCierreAlfa, 7, 0)
        Me.tlpFila4Alfa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFila4Alfa.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.tlpFila4Alfa.HelpContextId = 0
        Me.tlpFila4Alfa.Location = New System.Drawing.Point(0, 144)
        Me.tlpFila4Alfa.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpFila4Alfa.Name = "tlpFila4Alfa"
        Me.tlpFila4Alfa.RowCount = 1
        Me.tlpFila4Alfa.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFila4Alfa.Size = New System.Drawing.Size(699, 50)
        Me.tlpFila4Alfa.TabIndex = 4
        '
        'UnoEEButtonTecla2x9
        '
        Me.UnoEEButtonTecla2x9.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x9.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x9.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla2x9.HelpContextId = 0
        Me.UnoEEButtonTecla2x9.Image = My.Resources.Resources.kb007
        Me.UnoEEButtonTecla2x9.Location = New System.Drawing.Point(466, 0)
        Me.UnoEEButtonTecla2x9.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x9.Name = "UnoEEButtonTecla2x9"
        Me.UnoEEButtonTecla2x9.Size = New System.Drawing.Size(58, 50)
        Me.UnoEEButtonTecla2x9.TabIndex = 0
        Me.UnoEEButtonTecla2x9.Tag = "94"
        '
        'UnoEEButtonTecla3x0
        '
        Me.UnoEEButtonTecla3x0.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla3x0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla3x0.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla3x0.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla3x0.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla3x0.HelpContextId = 0
        Me.UnoEEButtonTecla3x0.Location = New System.Drawing.Point(60, 0)
        Me.UnoEEButtonTecla3x0.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla3x0.Name = "UnoEEButtonTecla3x0"
        Me.UnoEEButtonTecla3x0.Size = New System.Drawing.Size(58, 50)
        Me.UnoEEButtonTecla3x0.TabIndex = 1
        Me.UnoEEButtonTecla3x0.Tag = "97"
        Me.UnoEEButtonTecla3x0.Text = "Tab"
        Me.UnoEEButtonTecla3x0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEECheckBoxTecla3x3
        '
        Me.UnoEECheckBoxTecla3x3.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEECheckBoxTecla3x3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEECheckBoxTecla3x3.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEECheckBoxTecla3x3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UnoEECheckBoxTecla3x3.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEECheckBoxTecla3x3.ForeColor = System.Drawing.Color.White
        Me.UnoEECheckBoxTecla3x3.HelpContextId = 0
        Me.UnoEECheckBoxTecla3x3.Location = New System.Drawing.Point(118, 0)
        Me.UnoEECheckBoxTecla3x3.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEECheckBoxTecla3x3.Name = "UnoEECheckBoxTecla3x3"
        Me.UnoEECheckBoxTecla3x3.Size = New System.Drawing.Size(58, 50)
        Me.UnoEECheckBoxTecla3x3.TabIndex = 0
        Me.UnoEECheckBoxTecla3x3.Tag = "99"
        Me.UnoEECheckBoxTecla3x3.Text = "Aa"
        Me.UnoEECheckBoxTecla3x3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEECheckBoxTecla0x0
        '
        Me.UnoEECheckBoxTecla0x0.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEECheckBoxTecla0x0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEECheckBoxTecla0x0.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEECheckBoxTecla0x0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UnoEECheckBoxTecla0x0.Font = New System.Drawing.Font("Open Sans", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEECheckBoxTecla0x0.ForeColor = System.Drawing.Color.White
        Me.UnoEECheckBoxTecla0x0.HelpContextId = 0
        Me.UnoEECheckBoxTecla0x0.Location = New System.Drawing.Point(0, 0)
        Me.UnoEECheckBoxTecla0x0.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEECheckBoxTecla0x0.Name = "UnoEECheckBoxTecla0x0"
        Me.UnoEECheckBoxTecla0x0.Size = New System.Drawing.Size(60, 50)
        Me.UnoEECheckBoxTecla0x0.TabIndex = 0
        Me.UnoEECheckBoxTecla0x0.Tag = "101"
        Me.UnoEECheckBoxTecla0x0.Text = "&&123"
        Me.UnoEECheckBoxTecla0x0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla3x5
        '
        Me.UnoEEButtonTecla3x5.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla3x5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla3x5.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla3x5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UnoEEButtonTecla3x5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla3x5.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla3x5.HelpContextId = 0
        Me.UnoEEButtonTecla3x5.Location = New System.Drawing.Point(176, 0)
        Me.UnoEEButtonTecla3x5.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla3x5.Name = "UnoEEButtonTecla3x5"
        Me.UnoEEButtonTecla3x5.Size = New System.Drawing.Size(290, 50)
        Me.UnoEEButtonTecla3x5.TabIndex = 0
        Me.UnoEEButtonTecla3x5.Tag = "100"
        Me.UnoEEButtonTecla3x5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla2x10
        '
        Me.UnoEEButtonTecla2x10.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x10.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x10.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla2x10.HelpContextId = 0
        Me.UnoEEButtonTecla2x10.Image = My.Resources.Resources.kb005
        Me.UnoEEButtonTecla2x10.Location = New System.Drawing.Point(582, 0)
        Me.UnoEEButtonTecla2x10.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x10.Name = "UnoEEButtonTecla2x10"
        Me.UnoEEButtonTecla2x10.Size = New System.Drawing.Size(58, 50)
        Me.UnoEEButtonTecla2x10.TabIndex = 0
        Me.UnoEEButtonTecla2x10.Tag = "93"
        '
        'UnoEEButtonTecla2x11
        '
        Me.UnoEEButtonTecla2x11.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x11.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x11.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla2x11.HelpContextId = 0
        Me.UnoEEButtonTecla2x11.Image = My.Resources.Resources.kb006
        Me.UnoEEButtonTecla2x11.Location = New System.Drawing.Point(524, 0)
        Me.UnoEEButtonTecla2x11.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x11.Name = "UnoEEButtonTecla2x11"
        Me.UnoEEButtonTecla2x11.Size = New System.Drawing.Size(58, 50)
        Me.UnoEEButtonTecla2x11.TabIndex = 0
        Me.UnoEEButtonTecla2x11.Tag = "92"
        '
        'btnCierreAlfa
        '
        Me.btnCierreAlfa.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.btnCierreAlfa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCierreAlfa.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.btnCierreAlfa.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCierreAlfa.ForeColor = System.Drawing.Color.White
        Me.btnCierreAlfa.HelpContextId = 0
        Me.btnCierreAlfa.Image = My.Resources.Resources.kb010
        Me.btnCierreAlfa.Location = New System.Drawing.Point(640, 0)
        Me.btnCierreAlfa.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCierreAlfa.Name = "btnCierreAlfa"
        Me.btnCierreAlfa.Size = New System.Drawing.Size(59, 50)
        Me.btnCierreAlfa.TabIndex = 2
        Me.btnCierreAlfa.Tag = "991"
        '
        'tlpFila2Alfa
        '
        Me.tlpFila2Alfa.BackColor = System.Drawing.Color.Transparent
        Me.tlpFila2Alfa.ColumnCount = 12
        Me.tlpFila2Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 2.0!))
        Me.tlpFila2Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila2Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila2Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila2Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila2Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila2Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila2Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila2Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila2Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila2Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.299999!))
        Me.tlpFila2Alfa.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.tlpFila2Alfa.Controls.Add(Me.UnoEEButtonTecla1x0, 1, 0)
        Me.tlpFila2Alfa.Controls.Add(Me.UnoEEButtonTecla1x9, 10, 0)
        Me.tlpFila2Alfa.Controls.Add(Me.UnoEEButtonTecla1x1, 2, 0)
        Me.tlpFila2Alfa.Controls.Add(Me.UnoEEButtonTecla1x8, 9, 0)
        Me.tlpFila2Alfa.Controls.Add(Me.UnoEEButtonTecla1x2, 3, 0)
        Me.tlpFila2Alfa.Controls.Add(Me.UnoEEButtonTecla1x3, 4, 0)
        Me.tlpFila2Alfa.Controls.Add(Me.UnoEEButtonTecla1x4, 5, 0)
        Me.tlpFila2Alfa.Controls.Add(Me.UnoEEButtonTecla1x5, 6, 0)
        Me.tlpFila2Alfa.Controls.Add(Me.UnoEEButtonTecla1x6, 7, 0)
        Me.tlpFila2Alfa.Controls.Add(Me.UnoEEButtonTecla1x7, 8, 0)
        Me.tlpFila2Alfa.Controls.Add(Me.UnoEEButtonTecla2x12, 11, 0)
        Me.tlpFila2Alfa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpFila2Alfa.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.tlpFila2Alfa.HelpContextId = 0
        Me.tlpFila2Alfa.Location = New System.Drawing.Point(0, 48)
        Me.tlpFila2Alfa.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpFila2Alfa.Name = "tlpFila2Alfa"
        Me.tlpFila2Alfa.RowCount = 1
        Me.tlpFila2Alfa.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpFila2Alfa.Size = New System.Drawing.Size(699, 48)
        Me.tlpFila2Alfa.TabIndex = 5
        '
        'UnoEEButtonTecla1x0
        '
        Me.UnoEEButtonTecla1x0.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x0.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x0.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x0.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla1x0.HelpContextId = 0
        Me.UnoEEButtonTecla1x0.Location = New System.Drawing.Point(13, 0)
        Me.UnoEEButtonTecla1x0.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x0.Name = "UnoEEButtonTecla1x0"
        Me.UnoEEButtonTecla1x0.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla1x0.TabIndex = 0
        Me.UnoEEButtonTecla1x0.Tag = "31"
        Me.UnoEEButtonTecla1x0.Text = "a"
        Me.UnoEEButtonTecla1x0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla1x9
        '
        Me.UnoEEButtonTecla1x9.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x9.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x9.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x9.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla1x9.HelpContextId = 0
        Me.UnoEEButtonTecla1x9.Location = New System.Drawing.Point(535, 0)
        Me.UnoEEButtonTecla1x9.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x9.Name = "UnoEEButtonTecla1x9"
        Me.UnoEEButtonTecla1x9.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla1x9.TabIndex = 0
        Me.UnoEEButtonTecla1x9.Tag = "40"
        Me.UnoEEButtonTecla1x9.Text = "ñ"
        Me.UnoEEButtonTecla1x9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla1x1
        '
        Me.UnoEEButtonTecla1x1.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x1.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x1.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x1.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla1x1.HelpContextId = 0
        Me.UnoEEButtonTecla1x1.Location = New System.Drawing.Point(71, 0)
        Me.UnoEEButtonTecla1x1.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x1.Name = "UnoEEButtonTecla1x1"
        Me.UnoEEButtonTecla1x1.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla1x1.TabIndex = 0
        Me.UnoEEButtonTecla1x1.Tag = "32"
        Me.UnoEEButtonTecla1x1.Text = "s"
        Me.UnoEEButtonTecla1x1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla1x8
        '
        Me.UnoEEButtonTecla1x8.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x8.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x8.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x8.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla1x8.HelpContextId = 0
        Me.UnoEEButtonTecla1x8.Location = New System.Drawing.Point(477, 0)
        Me.UnoEEButtonTecla1x8.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x8.Name = "UnoEEButtonTecla1x8"
        Me.UnoEEButtonTecla1x8.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla1x8.TabIndex = 0
        Me.UnoEEButtonTecla1x8.Tag = "39"
        Me.UnoEEButtonTecla1x8.Text = "l"
        Me.UnoEEButtonTecla1x8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla1x2
        '
        Me.UnoEEButtonTecla1x2.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x2.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x2.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x2.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla1x2.HelpContextId = 0
        Me.UnoEEButtonTecla1x2.Location = New System.Drawing.Point(129, 0)
        Me.UnoEEButtonTecla1x2.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x2.Name = "UnoEEButtonTecla1x2"
        Me.UnoEEButtonTecla1x2.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla1x2.TabIndex = 0
        Me.UnoEEButtonTecla1x2.Tag = "33"
        Me.UnoEEButtonTecla1x2.Text = "d"
        Me.UnoEEButtonTecla1x2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla1x3
        '
        Me.UnoEEButtonTecla1x3.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x3.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x3.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x3.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla1x3.HelpContextId = 0
        Me.UnoEEButtonTecla1x3.Location = New System.Drawing.Point(187, 0)
        Me.UnoEEButtonTecla1x3.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x3.Name = "UnoEEButtonTecla1x3"
        Me.UnoEEButtonTecla1x3.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla1x3.TabIndex = 0
        Me.UnoEEButtonTecla1x3.Tag = "34"
        Me.UnoEEButtonTecla1x3.Text = "f"
        Me.UnoEEButtonTecla1x3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla1x4
        '
        Me.UnoEEButtonTecla1x4.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x4.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x4.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x4.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla1x4.HelpContextId = 0
        Me.UnoEEButtonTecla1x4.Location = New System.Drawing.Point(245, 0)
        Me.UnoEEButtonTecla1x4.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x4.Name = "UnoEEButtonTecla1x4"
        Me.UnoEEButtonTecla1x4.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla1x4.TabIndex = 0
        Me.UnoEEButtonTecla1x4.Tag = "35"
        Me.UnoEEButtonTecla1x4.Text = "g"
        Me.UnoEEButtonTecla1x4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla1x5
        '
        Me.UnoEEButtonTecla1x5.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x5.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x5.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x5.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla1x5.HelpContextId = 0
        Me.UnoEEButtonTecla1x5.Location = New System.Drawing.Point(303, 0)
        Me.UnoEEButtonTecla1x5.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x5.Name = "UnoEEButtonTecla1x5"
        Me.UnoEEButtonTecla1x5.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla1x5.TabIndex = 0
        Me.UnoEEButtonTecla1x5.Tag = "36"
        Me.UnoEEButtonTecla1x5.Text = "h"
        Me.UnoEEButtonTecla1x5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla1x6
        '
        Me.UnoEEButtonTecla1x6.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x6.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x6.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x6.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla1x6.HelpContextId = 0
        Me.UnoEEButtonTecla1x6.Location = New System.Drawing.Point(361, 0)
        Me.UnoEEButtonTecla1x6.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x6.Name = "UnoEEButtonTecla1x6"
        Me.UnoEEButtonTecla1x6.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla1x6.TabIndex = 0
        Me.UnoEEButtonTecla1x6.Tag = "37"
        Me.UnoEEButtonTecla1x6.Text = "j"
        Me.UnoEEButtonTecla1x6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla1x7
        '
        Me.UnoEEButtonTecla1x7.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x7.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x7.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x7.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla1x7.HelpContextId = 0
        Me.UnoEEButtonTecla1x7.Location = New System.Drawing.Point(419, 0)
        Me.UnoEEButtonTecla1x7.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x7.Name = "UnoEEButtonTecla1x7"
        Me.UnoEEButtonTecla1x7.Size = New System.Drawing.Size(58, 48)
        Me.UnoEEButtonTecla1x7.TabIndex = 0
        Me.UnoEEButtonTecla1x7.Tag = "38"
        Me.UnoEEButtonTecla1x7.Text = "k"
        Me.UnoEEButtonTecla1x7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla2x12
        '
        Me.UnoEEButtonTecla2x12.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x12.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x12.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x12.ForeColor = System.Drawing.Color.White
        Me.UnoEEButtonTecla2x12.HelpContextId = 0
        Me.UnoEEButtonTecla2x12.Location = New System.Drawing.Point(593, 0)
        Me.UnoEEButtonTecla2x12.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x12.Name = "UnoEEButtonTecla2x12"
        Me.UnoEEButtonTecla2x12.Size = New System.Drawing.Size(106, 48)
        Me.UnoEEButtonTecla2x12.TabIndex = 0
        Me.UnoEEButtonTecla2x12.Tag = "96"
        Me.UnoEEButtonTecla2x12.Text = "Intro"
        Me.UnoEEButtonTecla2x12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpOculto
        '
        Me.tlpOculto.BackColor = System.Drawing.Color.Transparent
        Me.tlpOculto.ColumnCount = 5
        Me.tlpOculto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 58.22604!))
        Me.tlpOculto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3.576538!))
        Me.tlpOculto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 26.0372!))
        Me.tlpOculto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3.433476!))
        Me.tlpOculto.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.480052!))
        Me.tlpOculto.Controls.Add(Me.tlpNumerico, 2, 0)
        Me.tlpOculto.Controls.Add(Me.tlpSimbolos, 0, 0)
        Me.tlpOculto.Controls.Add(Me.tlpOperaciones, 4, 0)
        Me.tlpOculto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOculto.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.tlpOculto.HelpContextId = 0
        Me.tlpOculto.Location = New System.Drawing.Point(0, 0)
        Me.tlpOculto.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpOculto.Name = "tlpOculto"
        Me.tlpOculto.RowCount = 1
        Me.tlpOculto.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOculto.Size = New System.Drawing.Size(699, 194)
        Me.tlpOculto.TabIndex = 8
        Me.tlpOculto.Visible = False
        '
        'tlpNumerico
        '
        Me.tlpNumerico.ColumnCount = 3
        Me.tlpNumerico.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpNumerico.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpNumerico.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlpNumerico.Controls.Add(Me.UnoEELabel26, 0, 3)
        Me.tlpNumerico.Controls.Add(Me.UnoEEButtonTecla3x2, 2, 3)
        Me.tlpNumerico.Controls.Add(Me.UnoEEButtonTecla0x0, 0, 0)
        Me.tlpNumerico.Controls.Add(Me.UnoEELabel29, 2, 2)
        Me.tlpNumerico.Controls.Add(Me.UnoEELabel30, 1, 0)
        Me.tlpNumerico.Controls.Add(Me.UnoEELabel32, 1, 2)
        Me.tlpNumerico.Controls.Add(Me.UnoEELabel33, 0, 1)
        Me.tlpNumerico.Controls.Add(Me.UnoEELabel34, 1, 1)
        Me.tlpNumerico.Controls.Add(Me.UnoEELabel35, 0, 2)
        Me.tlpNumerico.Controls.Add(Me.UnoEELabel36, 2, 1)
        Me.tlpNumerico.Controls.Add(Me.UnoEELabel37, 2, 0)
        Me.tlpNumerico.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpNumerico.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.tlpNumerico.ForeColor = System.Drawing.Color.White
        Me.tlpNumerico.HelpContextId = 0
        Me.tlpNumerico.Location = New System.Drawing.Point(433, 0)
        Me.tlpNumerico.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpNumerico.Name = "tlpNumerico"
        Me.tlpNumerico.RowCount = 4
        Me.tlpNumerico.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpNumerico.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpNumerico.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpNumerico.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpNumerico.Size = New System.Drawing.Size(182, 194)
        Me.tlpNumerico.TabIndex = 7
        '
        'UnoEELabel26
        '
        Me.UnoEELabel26.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.tlpNumerico.SetColumnSpan(Me.UnoEELabel26, 2)
        Me.UnoEELabel26.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel26.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel26.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel26.HelpContextId = 0
        Me.UnoEELabel26.Location = New System.Drawing.Point(0, 144)
        Me.UnoEELabel26.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel26.Name = "UnoEELabel26"
        Me.UnoEELabel26.Size = New System.Drawing.Size(120, 50)
        Me.UnoEELabel26.TabIndex = 0
        Me.UnoEELabel26.Tag = "0"
        Me.UnoEELabel26.Text = "0"
        Me.UnoEELabel26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla3x2
        '
        Me.UnoEEButtonTecla3x2.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla3x2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla3x2.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla3x2.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla3x2.HelpContextId = 0
        Me.UnoEEButtonTecla3x2.Location = New System.Drawing.Point(120, 144)
        Me.UnoEEButtonTecla3x2.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla3x2.Name = "UnoEEButtonTecla3x2"
        Me.UnoEEButtonTecla3x2.Size = New System.Drawing.Size(62, 50)
        Me.UnoEEButtonTecla3x2.TabIndex = 0
        Me.UnoEEButtonTecla3x2.Tag = "70"
        Me.UnoEEButtonTecla3x2.Text = "."
        Me.UnoEEButtonTecla3x2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla0x0
        '
        Me.UnoEEButtonTecla0x0.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x0.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x0.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x0.HelpContextId = 0
        Me.UnoEEButtonTecla0x0.Location = New System.Drawing.Point(0, 0)
        Me.UnoEEButtonTecla0x0.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x0.Name = "UnoEEButtonTecla0x0"
        Me.UnoEEButtonTecla0x0.Size = New System.Drawing.Size(60, 48)
        Me.UnoEEButtonTecla0x0.TabIndex = 0
        Me.UnoEEButtonTecla0x0.Tag = "7"
        Me.UnoEEButtonTecla0x0.Text = "7"
        Me.UnoEEButtonTecla0x0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel29
        '
        Me.UnoEELabel29.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel29.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel29.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel29.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel29.HelpContextId = 0
        Me.UnoEELabel29.Location = New System.Drawing.Point(120, 96)
        Me.UnoEELabel29.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel29.Name = "UnoEELabel29"
        Me.UnoEELabel29.Size = New System.Drawing.Size(62, 48)
        Me.UnoEELabel29.TabIndex = 0
        Me.UnoEELabel29.Tag = "3"
        Me.UnoEELabel29.Text = "3"
        Me.UnoEELabel29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel30
        '
        Me.UnoEELabel30.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel30.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel30.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel30.HelpContextId = 0
        Me.UnoEELabel30.Location = New System.Drawing.Point(60, 0)
        Me.UnoEELabel30.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel30.Name = "UnoEELabel30"
        Me.UnoEELabel30.Size = New System.Drawing.Size(60, 48)
        Me.UnoEELabel30.TabIndex = 0
        Me.UnoEELabel30.Tag = "8"
        Me.UnoEELabel30.Text = "8"
        Me.UnoEELabel30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel32
        '
        Me.UnoEELabel32.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel32.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel32.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel32.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel32.HelpContextId = 0
        Me.UnoEELabel32.Location = New System.Drawing.Point(60, 96)
        Me.UnoEELabel32.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel32.Name = "UnoEELabel32"
        Me.UnoEELabel32.Size = New System.Drawing.Size(60, 48)
        Me.UnoEELabel32.TabIndex = 0
        Me.UnoEELabel32.Tag = "2"
        Me.UnoEELabel32.Text = "2"
        Me.UnoEELabel32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel33
        '
        Me.UnoEELabel33.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel33.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel33.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel33.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel33.HelpContextId = 0
        Me.UnoEELabel33.Location = New System.Drawing.Point(0, 48)
        Me.UnoEELabel33.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel33.Name = "UnoEELabel33"
        Me.UnoEELabel33.Size = New System.Drawing.Size(60, 48)
        Me.UnoEELabel33.TabIndex = 0
        Me.UnoEELabel33.Tag = "4"
        Me.UnoEELabel33.Text = "4"
        Me.UnoEELabel33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel34
        '
        Me.UnoEELabel34.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel34.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel34.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel34.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel34.HelpContextId = 0
        Me.UnoEELabel34.Location = New System.Drawing.Point(60, 48)
        Me.UnoEELabel34.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel34.Name = "UnoEELabel34"
        Me.UnoEELabel34.Size = New System.Drawing.Size(60, 48)
        Me.UnoEELabel34.TabIndex = 0
        Me.UnoEELabel34.Tag = "5"
        Me.UnoEELabel34.Text = "5"
        Me.UnoEELabel34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel35
        '
        Me.UnoEELabel35.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel35.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel35.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel35.HelpContextId = 0
        Me.UnoEELabel35.Location = New System.Drawing.Point(0, 96)
        Me.UnoEELabel35.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel35.Name = "UnoEELabel35"
        Me.UnoEELabel35.Size = New System.Drawing.Size(60, 48)
        Me.UnoEELabel35.TabIndex = 0
        Me.UnoEELabel35.Tag = "1"
        Me.UnoEELabel35.Text = "1"
        Me.UnoEELabel35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel36
        '
        Me.UnoEELabel36.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel36.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel36.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel36.HelpContextId = 0
        Me.UnoEELabel36.Location = New System.Drawing.Point(120, 48)
        Me.UnoEELabel36.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel36.Name = "UnoEELabel36"
        Me.UnoEELabel36.Size = New System.Drawing.Size(62, 48)
        Me.UnoEELabel36.TabIndex = 0
        Me.UnoEELabel36.Tag = "6"
        Me.UnoEELabel36.Text = "6"
        Me.UnoEELabel36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel37
        '
        Me.UnoEELabel37.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel37.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel37.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel37.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel37.HelpContextId = 0
        Me.UnoEELabel37.Location = New System.Drawing.Point(120, 0)
        Me.UnoEELabel37.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel37.Name = "UnoEELabel37"
        Me.UnoEELabel37.Size = New System.Drawing.Size(62, 48)
        Me.UnoEELabel37.TabIndex = 0
        Me.UnoEELabel37.Tag = "9"
        Me.UnoEELabel37.Text = "9"
        Me.UnoEELabel37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpSimbolos
        '
        Me.tlpSimbolos.BackColor = System.Drawing.Color.Transparent
        Me.tlpSimbolos.ColumnCount = 7
        Me.tlpSimbolos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpSimbolos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpSimbolos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpSimbolos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpSimbolos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpSimbolos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpSimbolos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.tlpSimbolos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSimbolos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSimbolos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSimbolos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSimbolos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSimbolos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel1, 0, 0)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel25, 0, 3)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel2, 6, 3)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel24, 2, 3)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel22, 6, 2)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel21, 1, 2)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel16, 0, 2)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel15, 6, 1)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel14, 5, 1)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel13, 4, 1)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel12, 3, 1)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel11, 2, 1)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel10, 1, 1)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel9, 0, 1)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel8, 6, 0)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel7, 5, 0)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel6, 4, 0)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel5, 3, 0)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel4, 2, 0)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel3, 1, 0)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel23, 1, 3)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel20, 5, 2)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel19, 4, 2)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel18, 3, 2)
        Me.tlpSimbolos.Controls.Add(Me.UnoEELabel17, 2, 2)
        Me.tlpSimbolos.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpSimbolos.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.tlpSimbolos.HelpContextId = 0
        Me.tlpSimbolos.Location = New System.Drawing.Point(0, 0)
        Me.tlpSimbolos.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpSimbolos.Name = "tlpSimbolos"
        Me.tlpSimbolos.RowCount = 4
        Me.tlpSimbolos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpSimbolos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpSimbolos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpSimbolos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpSimbolos.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpSimbolos.Size = New System.Drawing.Size(408, 194)
        Me.tlpSimbolos.TabIndex = 1
        '
        'UnoEELabel1
        '
        Me.UnoEELabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel1.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel1.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel1.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel1.HelpContextId = 0
        Me.UnoEELabel1.Location = New System.Drawing.Point(0, 0)
        Me.UnoEELabel1.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel1.Name = "UnoEELabel1"
        Me.UnoEELabel1.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel1.TabIndex = 9
        Me.UnoEELabel1.Tag = "97"
        Me.UnoEELabel1.Text = "Tab"
        Me.UnoEELabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel25
        '
        Me.UnoEELabel25.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel25.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UnoEELabel25.Font = New System.Drawing.Font("Open Sans", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel25.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel25.HelpContextId = 0
        Me.UnoEELabel25.Location = New System.Drawing.Point(0, 144)
        Me.UnoEELabel25.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel25.Name = "UnoEELabel25"
        Me.UnoEELabel25.Size = New System.Drawing.Size(58, 50)
        Me.UnoEELabel25.TabIndex = 30
        Me.UnoEELabel25.Tag = "101"
        Me.UnoEELabel25.Text = "ABC"
        Me.UnoEELabel25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel2
        '
        Me.UnoEELabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel2.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel2.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel2.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel2.HelpContextId = 0
        Me.UnoEELabel2.Location = New System.Drawing.Point(348, 144)
        Me.UnoEELabel2.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel2.Name = "UnoEELabel2"
        Me.UnoEELabel2.Size = New System.Drawing.Size(60, 50)
        Me.UnoEELabel2.TabIndex = 8
        Me.UnoEELabel2.Tag = "74"
        Me.UnoEELabel2.Text = ">"
        Me.UnoEELabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel24
        '
        Me.UnoEELabel24.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.tlpSimbolos.SetColumnSpan(Me.UnoEELabel24, 4)
        Me.UnoEELabel24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel24.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel24.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel24.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel24.HelpContextId = 0
        Me.UnoEELabel24.Location = New System.Drawing.Point(116, 144)
        Me.UnoEELabel24.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel24.Name = "UnoEELabel24"
        Me.UnoEELabel24.Size = New System.Drawing.Size(232, 50)
        Me.UnoEELabel24.TabIndex = 9
        Me.UnoEELabel24.Tag = "100"
        Me.UnoEELabel24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel22
        '
        Me.UnoEELabel22.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel22.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel22.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel22.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel22.HelpContextId = 0
        Me.UnoEELabel22.Location = New System.Drawing.Point(348, 96)
        Me.UnoEELabel22.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel22.Name = "UnoEELabel22"
        Me.UnoEELabel22.Size = New System.Drawing.Size(60, 48)
        Me.UnoEELabel22.TabIndex = 28
        Me.UnoEELabel22.Tag = "73"
        Me.UnoEELabel22.Text = "/"
        Me.UnoEELabel22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel21
        '
        Me.UnoEELabel21.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel21.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel21.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel21.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel21.HelpContextId = 0
        Me.UnoEELabel21.Location = New System.Drawing.Point(58, 96)
        Me.UnoEELabel21.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel21.Name = "UnoEELabel21"
        Me.UnoEELabel21.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel21.TabIndex = 27
        Me.UnoEELabel21.Tag = "65"
        Me.UnoEELabel21.Text = "]"
        Me.UnoEELabel21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel16
        '
        Me.UnoEELabel16.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel16.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel16.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel16.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel16.HelpContextId = 0
        Me.UnoEELabel16.Location = New System.Drawing.Point(0, 96)
        Me.UnoEELabel16.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel16.Name = "UnoEELabel16"
        Me.UnoEELabel16.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel16.TabIndex = 22
        Me.UnoEELabel16.Tag = "64"
        Me.UnoEELabel16.Text = "["
        Me.UnoEELabel16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel15
        '
        Me.UnoEELabel15.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel15.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel15.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel15.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel15.HelpContextId = 0
        Me.UnoEELabel15.Location = New System.Drawing.Point(348, 48)
        Me.UnoEELabel15.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel15.Name = "UnoEELabel15"
        Me.UnoEELabel15.Size = New System.Drawing.Size(60, 48)
        Me.UnoEELabel15.TabIndex = 21
        Me.UnoEELabel15.Tag = "63"
        Me.UnoEELabel15.Text = "+"
        Me.UnoEELabel15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel14
        '
        Me.UnoEELabel14.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel14.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel14.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel14.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel14.HelpContextId = 0
        Me.UnoEELabel14.Location = New System.Drawing.Point(290, 48)
        Me.UnoEELabel14.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel14.Name = "UnoEELabel14"
        Me.UnoEELabel14.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel14.TabIndex = 20
        Me.UnoEELabel14.Tag = "62"
        Me.UnoEELabel14.Text = "?"
        Me.UnoEELabel14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel13
        '
        Me.UnoEELabel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel13.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel13.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel13.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel13.HelpContextId = 0
        Me.UnoEELabel13.Location = New System.Drawing.Point(232, 48)
        Me.UnoEELabel13.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel13.Name = "UnoEELabel13"
        Me.UnoEELabel13.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel13.TabIndex = 19
        Me.UnoEELabel13.Tag = "61"
        Me.UnoEELabel13.Text = "="
        Me.UnoEELabel13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel12
        '
        Me.UnoEELabel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel12.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel12.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel12.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel12.HelpContextId = 0
        Me.UnoEELabel12.Location = New System.Drawing.Point(174, 48)
        Me.UnoEELabel12.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel12.Name = "UnoEELabel12"
        Me.UnoEELabel12.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel12.TabIndex = 18
        Me.UnoEELabel12.Tag = "60"
        Me.UnoEELabel12.Text = "_"
        Me.UnoEELabel12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel11
        '
        Me.UnoEELabel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel11.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel11.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel11.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel11.HelpContextId = 0
        Me.UnoEELabel11.Location = New System.Drawing.Point(116, 48)
        Me.UnoEELabel11.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel11.Name = "UnoEELabel11"
        Me.UnoEELabel11.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel11.TabIndex = 17
        Me.UnoEELabel11.Tag = "59"
        Me.UnoEELabel11.Text = "-"
        Me.UnoEELabel11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel10
        '
        Me.UnoEELabel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel10.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel10.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel10.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel10.HelpContextId = 0
        Me.UnoEELabel10.Location = New System.Drawing.Point(58, 48)
        Me.UnoEELabel10.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel10.Name = "UnoEELabel10"
        Me.UnoEELabel10.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel10.TabIndex = 16
        Me.UnoEELabel10.Tag = "58"
        Me.UnoEELabel10.Text = ")"
        Me.UnoEELabel10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel9
        '
        Me.UnoEELabel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel9.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel9.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel9.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel9.HelpContextId = 0
        Me.UnoEELabel9.Location = New System.Drawing.Point(0, 48)
        Me.UnoEELabel9.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel9.Name = "UnoEELabel9"
        Me.UnoEELabel9.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel9.TabIndex = 15
        Me.UnoEELabel9.Tag = "57"
        Me.UnoEELabel9.Text = "("
        Me.UnoEELabel9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel8
        '
        Me.UnoEELabel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel8.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel8.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel8.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel8.HelpContextId = 0
        Me.UnoEELabel8.Location = New System.Drawing.Point(348, 0)
        Me.UnoEELabel8.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel8.Name = "UnoEELabel8"
        Me.UnoEELabel8.Size = New System.Drawing.Size(60, 48)
        Me.UnoEELabel8.TabIndex = 14
        Me.UnoEELabel8.Tag = "56"
        Me.UnoEELabel8.Text = "*"
        Me.UnoEELabel8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel7
        '
        Me.UnoEELabel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel7.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel7.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel7.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel7.HelpContextId = 0
        Me.UnoEELabel7.Location = New System.Drawing.Point(290, 0)
        Me.UnoEELabel7.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel7.Name = "UnoEELabel7"
        Me.UnoEELabel7.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel7.TabIndex = 13
        Me.UnoEELabel7.Tag = "55"
        Me.UnoEELabel7.Text = "%"
        Me.UnoEELabel7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel6
        '
        Me.UnoEELabel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel6.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel6.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel6.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel6.HelpContextId = 0
        Me.UnoEELabel6.Location = New System.Drawing.Point(232, 0)
        Me.UnoEELabel6.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel6.Name = "UnoEELabel6"
        Me.UnoEELabel6.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel6.TabIndex = 12
        Me.UnoEELabel6.Tag = "54"
        Me.UnoEELabel6.Text = "$"
        Me.UnoEELabel6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel5
        '
        Me.UnoEELabel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel5.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel5.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel5.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel5.HelpContextId = 0
        Me.UnoEELabel5.Location = New System.Drawing.Point(174, 0)
        Me.UnoEELabel5.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel5.Name = "UnoEELabel5"
        Me.UnoEELabel5.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel5.TabIndex = 11
        Me.UnoEELabel5.Tag = "53"
        Me.UnoEELabel5.Text = "#"
        Me.UnoEELabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel4
        '
        Me.UnoEELabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel4.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel4.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel4.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel4.HelpContextId = 0
        Me.UnoEELabel4.Location = New System.Drawing.Point(116, 0)
        Me.UnoEELabel4.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel4.Name = "UnoEELabel4"
        Me.UnoEELabel4.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel4.TabIndex = 10
        Me.UnoEELabel4.Tag = "52"
        Me.UnoEELabel4.Text = "@"
        Me.UnoEELabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel3
        '
        Me.UnoEELabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel3.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel3.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel3.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel3.HelpContextId = 0
        Me.UnoEELabel3.Location = New System.Drawing.Point(58, 0)
        Me.UnoEELabel3.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel3.Name = "UnoEELabel3"
        Me.UnoEELabel3.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel3.TabIndex = 9
        Me.UnoEELabel3.Tag = "51"
        Me.UnoEELabel3.Text = "!"
        Me.UnoEELabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel23
        '
        Me.UnoEELabel23.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel23.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel23.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel23.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel23.HelpContextId = 0
        Me.UnoEELabel23.Location = New System.Drawing.Point(58, 144)
        Me.UnoEELabel23.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel23.Name = "UnoEELabel23"
        Me.UnoEELabel23.Size = New System.Drawing.Size(58, 50)
        Me.UnoEELabel23.TabIndex = 29
        Me.UnoEELabel23.Tag = "75"
        Me.UnoEELabel23.Text = "<"
        Me.UnoEELabel23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel20
        '
        Me.UnoEELabel20.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel20.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel20.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel20.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel20.HelpContextId = 0
        Me.UnoEELabel20.Location = New System.Drawing.Point(290, 96)
        Me.UnoEELabel20.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel20.Name = "UnoEELabel20"
        Me.UnoEELabel20.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel20.TabIndex = 26
        Me.UnoEELabel20.Tag = "69"
        Me.UnoEELabel20.Text = "'"
        Me.UnoEELabel20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel19
        '
        Me.UnoEELabel19.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel19.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel19.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel19.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel19.HelpContextId = 0
        Me.UnoEELabel19.Location = New System.Drawing.Point(232, 96)
        Me.UnoEELabel19.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel19.Name = "UnoEELabel19"
        Me.UnoEELabel19.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel19.TabIndex = 25
        Me.UnoEELabel19.Tag = "68"
        Me.UnoEELabel19.Text = ":"
        Me.UnoEELabel19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel18
        '
        Me.UnoEELabel18.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel18.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel18.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel18.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel18.HelpContextId = 0
        Me.UnoEELabel18.Location = New System.Drawing.Point(174, 96)
        Me.UnoEELabel18.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel18.Name = "UnoEELabel18"
        Me.UnoEELabel18.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel18.TabIndex = 24
        Me.UnoEELabel18.Tag = "67"
        Me.UnoEELabel18.Text = ";"
        Me.UnoEELabel18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEELabel17
        '
        Me.UnoEELabel17.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel17.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel17.Font = New System.Drawing.Font("Open Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel17.ForeColor = System.Drawing.Color.White
        Me.UnoEELabel17.HelpContextId = 0
        Me.UnoEELabel17.Location = New System.Drawing.Point(116, 96)
        Me.UnoEELabel17.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel17.Name = "UnoEELabel17"
        Me.UnoEELabel17.Size = New System.Drawing.Size(58, 48)
        Me.UnoEELabel17.TabIndex = 23
        Me.UnoEELabel17.Tag = "66"
        Me.UnoEELabel17.Text = "\"
        Me.UnoEELabel17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tlpOperaciones
        '
        Me.tlpOperaciones.ColumnCount = 1
        Me.tlpOperaciones.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpOperaciones.Controls.Add(Me.lblCierreSim, 0, 3)
        Me.tlpOperaciones.Controls.Add(Me.UnoEELabel31, 0, 0)
        Me.tlpOperaciones.Controls.Add(Me.UnoEELabel27, 0, 1)
        Me.tlpOperaciones.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpOperaciones.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.tlpOperaciones.HelpContextId = 0
        Me.tlpOperaciones.Location = New System.Drawing.Point(639, 0)
        Me.tlpOperaciones.Margin = New System.Windows.Forms.Padding(0)
        Me.tlpOperaciones.Name = "tlpOperaciones"
        Me.tlpOperaciones.RowCount = 4
        Me.tlpOperaciones.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpOperaciones.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpOperaciones.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpOperaciones.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpOperaciones.Size = New System.Drawing.Size(60, 194)
        Me.tlpOperaciones.TabIndex = 8
        '
        'lblCierreSim
        '
        Me.lblCierreSim.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.lblCierreSim.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCierreSim.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.lblCierreSim.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCierreSim.ForeColor = System.Drawing.Color.White
        Me.lblCierreSim.HelpContextId = 0
        Me.lblCierreSim.Image = My.Resources.Resources.kb010
        Me.lblCierreSim.Location = New System.Drawing.Point(0, 144)
        Me.lblCierreSim.Margin = New System.Windows.Forms.Padding(0)
        Me.lblCierreSim.Name = "lblCierreSim"
        Me.lblCierreSim.Size = New System.Drawing.Size(60, 50)
        Me.lblCierreSim.TabIndex = 3
        Me.lblCierreSim.Tag = "991"
        '
        'UnoEELabel31
        '
        Me.UnoEELabel31.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel31.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel31.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel31.HelpContextId = 0
        Me.UnoEELabel31.Image = My.Resources.Resources.kb003
        Me.UnoEELabel31.Location = New System.Drawing.Point(0, 0)
        Me.UnoEELabel31.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel31.Name = "UnoEELabel31"
        Me.UnoEELabel31.Size = New System.Drawing.Size(60, 48)
        Me.UnoEELabel31.TabIndex = 0
        Me.UnoEELabel31.Tag = "95"
        '
        'UnoEELabel27
        '
        Me.UnoEELabel27.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel27.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel27.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel27.HelpContextId = 0
        Me.UnoEELabel27.Image = My.Resources.Resources.kb002
        Me.UnoEELabel27.Location = New System.Drawing.Point(0, 48)
        Me.UnoEELabel27.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel27.Name = "UnoEELabel27"
        Me.tlpOperaciones.SetRowSpan(Me.UnoEELabel27, 2)
        Me.UnoEELabel27.Size = New System.Drawing.Size(60, 96)
        Me.UnoEELabel27.TabIndex = 0
        Me.UnoEELabel27.Tag = "96"
        Me.UnoEELabel27.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ctlTecladoAlfabetico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.tlpAlfaPrincipal)
        Me.Controls.Add(Me.tlpOculto)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "ctlTecladoAlfabetico"
        Me.Size = New System.Drawing.Size(699, 194)
        Me.tlpAlfaPrincipal.ResumeLayout(False)
        Me.tlpFila1Alfa.ResumeLayout(False)
        Me.tlpFila3Alfa.ResumeLayout(False)
        Me.tlpFila4Alfa.ResumeLayout(False)
        Me.tlpFila2Alfa.ResumeLayout(False)
        Me.tlpOculto.ResumeLayout(False)
        Me.tlpNumerico.ResumeLayout(False)
        Me.tlpSimbolos.ResumeLayout(False)
        Me.tlpOperaciones.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
