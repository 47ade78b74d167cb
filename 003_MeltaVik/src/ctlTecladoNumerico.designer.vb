<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlTecladoNumerico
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
        Me.components = New System.ComponentModel.Container()
        Me.TimerControlRepeticionTecla = New System.Windows.Forms.Timer(Me.components)
        Me.TimerControlEsperaTecla = New System.Windows.Forms.Timer(Me.components)
        Me.UnoeeTableLayoutPanelPrincipal = New MeltaVik.UnoeeTableLayoutPanel()
        Me.UnoEELabel1 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla3x0 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla3x2 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x4 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x0 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla1x4 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x2 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x1 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x4 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x1 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla1x0 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla1x1 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla2x0 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla1x2 = New MeltaVik.UnoEELabel()
        Me.UnoEEButtonTecla0x2 = New MeltaVik.UnoEELabel()
        Me.UnoeeTableLayoutPanelPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'TimerControlRepeticionTecla
        '
        Me.TimerControlRepeticionTecla.Interval = 77
        '
        'TimerControlEsperaTecla
        '
        Me.TimerControlEsperaTecla.Interval = 777
        '
        'UnoeeTableLayoutPanelPrincipal
        '
        Me.UnoeeTableLayoutPanelPrincipal.BackColor = System.Drawing.Color.Black
        Me.UnoeeTableLayoutPanelPrincipal.ColumnCount = 5
        Me.UnoeeTableLayoutPanelPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.UnoeeTableLayoutPanelPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.UnoeeTableLayoutPanelPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.UnoeeTableLayoutPanelPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 12.0!))
        Me.UnoeeTableLayoutPanelPrincipal.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEELabel1, 0, 3)
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEEButtonTecla3x0, 1, 3)
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEEButtonTecla3x2, 2, 3)
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEEButtonTecla2x4, 4, 1)
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEEButtonTecla0x0, 0, 0)
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEEButtonTecla1x4, 4, 3)
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEEButtonTecla2x2, 2, 2)
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEEButtonTecla0x1, 1, 0)
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEEButtonTecla0x4, 4, 0)
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEEButtonTecla2x1, 1, 2)
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEEButtonTecla1x0, 0, 1)
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEEButtonTecla1x1, 1, 1)
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEEButtonTecla2x0, 0, 2)
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEEButtonTecla1x2, 2, 1)
        Me.UnoeeTableLayoutPanelPrincipal.Controls.Add(Me.UnoEEButtonTecla0x2, 2, 0)
        Me.UnoeeTableLayoutPanelPrincipal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoeeTableLayoutPanelPrincipal.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoeeTableLayoutPanelPrincipal.HelpContextId = 0
        Me.UnoeeTableLayoutPanelPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.UnoeeTableLayoutPanelPrincipal.Name = "UnoeeTableLayoutPanelPrincipal"
        Me.UnoeeTableLayoutPanelPrincipal.RowCount = 4
        Me.UnoeeTableLayoutPanelPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.UnoeeTableLayoutPanelPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.UnoeeTableLayoutPanelPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.UnoeeTableLayoutPanelPrincipal.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.UnoeeTableLayoutPanelPrincipal.Size = New System.Drawing.Size(316, 256)
        Me.UnoeeTableLayoutPanelPrincipal.TabIndex = 1
        '
        'UnoEELabel1
        '
        Me.UnoEELabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEELabel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEELabel1.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEELabel1.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel1.HelpContextId = 0
        Me.UnoEELabel1.Location = New System.Drawing.Point(0, 192)
        Me.UnoEELabel1.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEELabel1.Name = "UnoEELabel1"
        Me.UnoEELabel1.Size = New System.Drawing.Size(69, 64)
        Me.UnoEELabel1.TabIndex = 1
        Me.UnoEELabel1.Tag = "56"
        Me.UnoEELabel1.Text = "*"
        Me.UnoEELabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla3x0
        '
        Me.UnoEEButtonTecla3x0.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla3x0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla3x0.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla3x0.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla3x0.HelpContextId = 0
        Me.UnoEEButtonTecla3x0.Location = New System.Drawing.Point(69, 192)
        Me.UnoEEButtonTecla3x0.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla3x0.Name = "UnoEEButtonTecla3x0"
        Me.UnoEEButtonTecla3x0.Size = New System.Drawing.Size(69, 64)
        Me.UnoEEButtonTecla3x0.TabIndex = 0
        Me.UnoEEButtonTecla3x0.Tag = "0"
        Me.UnoEEButtonTecla3x0.Text = "0"
        Me.UnoEEButtonTecla3x0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla3x2
        '
        Me.UnoEEButtonTecla3x2.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla3x2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla3x2.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla3x2.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla3x2.HelpContextId = 0
        Me.UnoEEButtonTecla3x2.Location = New System.Drawing.Point(138, 192)
        Me.UnoEEButtonTecla3x2.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla3x2.Name = "UnoEEButtonTecla3x2"
        Me.UnoEEButtonTecla3x2.Size = New System.Drawing.Size(69, 64)
        Me.UnoEEButtonTecla3x2.TabIndex = 0
        Me.UnoEEButtonTecla3x2.Tag = "70"
        Me.UnoEEButtonTecla3x2.Text = "."
        Me.UnoEEButtonTecla3x2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla2x4
        '
        Me.UnoEEButtonTecla2x4.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x4.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x4.HelpContextId = 0
        Me.UnoEEButtonTecla2x4.Image = My.Resources.Resources.kb002
        Me.UnoEEButtonTecla2x4.Location = New System.Drawing.Point(244, 64)
        Me.UnoEEButtonTecla2x4.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x4.Name = "UnoEEButtonTecla2x4"
        Me.UnoeeTableLayoutPanelPrincipal.SetRowSpan(Me.UnoEEButtonTecla2x4, 2)
        Me.UnoEEButtonTecla2x4.Size = New System.Drawing.Size(72, 128)
        Me.UnoEEButtonTecla2x4.TabIndex = 0
        Me.UnoEEButtonTecla2x4.Tag = "96"
        Me.UnoEEButtonTecla2x4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'UnoEEButtonTecla0x0
        '
        Me.UnoEEButtonTecla0x0.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x0.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x0.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x0.HelpContextId = 0
        Me.UnoEEButtonTecla0x0.Location = New System.Drawing.Point(0, 0)
        Me.UnoEEButtonTecla0x0.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x0.Name = "UnoEEButtonTecla0x0"
        Me.UnoEEButtonTecla0x0.Size = New System.Drawing.Size(69, 64)
        Me.UnoEEButtonTecla0x0.TabIndex = 0
        Me.UnoEEButtonTecla0x0.Tag = "7"
        Me.UnoEEButtonTecla0x0.Text = "7"
        Me.UnoEEButtonTecla0x0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla1x4
        '
        Me.UnoEEButtonTecla1x4.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x4.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x4.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x4.HelpContextId = 0
        Me.UnoEEButtonTecla1x4.Image = My.Resources.Resources.kb001
        Me.UnoEEButtonTecla1x4.Location = New System.Drawing.Point(244, 192)
        Me.UnoEEButtonTecla1x4.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x4.Name = "UnoEEButtonTecla1x4"
        Me.UnoEEButtonTecla1x4.Size = New System.Drawing.Size(72, 64)
        Me.UnoEEButtonTecla1x4.TabIndex = 0
        Me.UnoEEButtonTecla1x4.Tag = "990"
        Me.UnoEEButtonTecla1x4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla2x2
        '
        Me.UnoEEButtonTecla2x2.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x2.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x2.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x2.HelpContextId = 0
        Me.UnoEEButtonTecla2x2.Location = New System.Drawing.Point(138, 128)
        Me.UnoEEButtonTecla2x2.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x2.Name = "UnoEEButtonTecla2x2"
        Me.UnoEEButtonTecla2x2.Size = New System.Drawing.Size(69, 64)
        Me.UnoEEButtonTecla2x2.TabIndex = 0
        Me.UnoEEButtonTecla2x2.Tag = "3"
        Me.UnoEEButtonTecla2x2.Text = "3"
        Me.UnoEEButtonTecla2x2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla0x1
        '
        Me.UnoEEButtonTecla0x1.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x1.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x1.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x1.HelpContextId = 0
        Me.UnoEEButtonTecla0x1.Location = New System.Drawing.Point(69, 0)
        Me.UnoEEButtonTecla0x1.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x1.Name = "UnoEEButtonTecla0x1"
        Me.UnoEEButtonTecla0x1.Size = New System.Drawing.Size(69, 64)
        Me.UnoEEButtonTecla0x1.TabIndex = 0
        Me.UnoEEButtonTecla0x1.Tag = "8"
        Me.UnoEEButtonTecla0x1.Text = "8"
        Me.UnoEEButtonTecla0x1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla0x4
        '
        Me.UnoEEButtonTecla0x4.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x4.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x4.HelpContextId = 0
        Me.UnoEEButtonTecla0x4.Image = My.Resources.Resources.kb003
        Me.UnoEEButtonTecla0x4.Location = New System.Drawing.Point(244, 0)
        Me.UnoEEButtonTecla0x4.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x4.Name = "UnoEEButtonTecla0x4"
        Me.UnoEEButtonTecla0x4.Size = New System.Drawing.Size(72, 64)
        Me.UnoEEButtonTecla0x4.TabIndex = 0
        Me.UnoEEButtonTecla0x4.Tag = "95"
        '
        'UnoEEButtonTecla2x1
        '
        Me.UnoEEButtonTecla2x1.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x1.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x1.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x1.HelpContextId = 0
        Me.UnoEEButtonTecla2x1.Location = New System.Drawing.Point(69, 128)
        Me.UnoEEButtonTecla2x1.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x1.Name = "UnoEEButtonTecla2x1"
        Me.UnoEEButtonTecla2x1.Size = New System.Drawing.Size(69, 64)
        Me.UnoEEButtonTecla2x1.TabIndex = 0
        Me.UnoEEButtonTecla2x1.Tag = "2"
        Me.UnoEEButtonTecla2x1.Text = "2"
        Me.UnoEEButtonTecla2x1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla1x0
        '
        Me.UnoEEButtonTecla1x0.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x0.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x0.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x0.HelpContextId = 0
        Me.UnoEEButtonTecla1x0.Location = New System.Drawing.Point(0, 64)
        Me.UnoEEButtonTecla1x0.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x0.Name = "UnoEEButtonTecla1x0"
        Me.UnoEEButtonTecla1x0.Size = New System.Drawing.Size(69, 64)
        Me.UnoEEButtonTecla1x0.TabIndex = 0
        Me.UnoEEButtonTecla1x0.Tag = "4"
        Me.UnoEEButtonTecla1x0.Text = "4"
        Me.UnoEEButtonTecla1x0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla1x1
        '
        Me.UnoEEButtonTecla1x1.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x1.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x1.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x1.HelpContextId = 0
        Me.UnoEEButtonTecla1x1.Location = New System.Drawing.Point(69, 64)
        Me.UnoEEButtonTecla1x1.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x1.Name = "UnoEEButtonTecla1x1"
        Me.UnoEEButtonTecla1x1.Size = New System.Drawing.Size(69, 64)
        Me.UnoEEButtonTecla1x1.TabIndex = 0
        Me.UnoEEButtonTecla1x1.Tag = "5"
        Me.UnoEEButtonTecla1x1.Text = "5"
        Me.UnoEEButtonTecla1x1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla2x0
        '
        Me.UnoEEButtonTecla2x0.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla2x0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla2x0.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla2x0.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla2x0.HelpContextId = 0
        Me.UnoEEButtonTecla2x0.Location = New System.Drawing.Point(0, 128)
        Me.UnoEEButtonTecla2x0.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla2x0.Name = "UnoEEButtonTecla2x0"
        Me.UnoEEButtonTecla2x0.Size = New System.Drawing.Size(69, 64)
        Me.UnoEEButtonTecla2x0.TabIndex = 0
        Me.UnoEEButtonTecla2x0.Tag = "1"
        Me.UnoEEButtonTecla2x0.Text = "1"
        Me.UnoEEButtonTecla2x0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla1x2
        '
        Me.UnoEEButtonTecla1x2.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla1x2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla1x2.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla1x2.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla1x2.HelpContextId = 0
        Me.UnoEEButtonTecla1x2.Location = New System.Drawing.Point(138, 64)
        Me.UnoEEButtonTecla1x2.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla1x2.Name = "UnoEEButtonTecla1x2"
        Me.UnoEEButtonTecla1x2.Size = New System.Drawing.Size(69, 64)
        Me.UnoEEButtonTecla1x2.TabIndex = 0
        Me.UnoEEButtonTecla1x2.Tag = "6"
        Me.UnoEEButtonTecla1x2.Text = "6"
        Me.UnoEEButtonTecla1x2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UnoEEButtonTecla0x2
        '
        Me.UnoEEButtonTecla0x2.BackColor = System.Drawing.Color.FromArgb(CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer), CType(CType(92, Byte), Integer))
        Me.UnoEEButtonTecla0x2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UnoEEButtonTecla0x2.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Teclado
        Me.UnoEEButtonTecla0x2.Font = New System.Drawing.Font("Verdana", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEButtonTecla0x2.HelpContextId = 0
        Me.UnoEEButtonTecla0x2.Location = New System.Drawing.Point(138, 0)
        Me.UnoEEButtonTecla0x2.Margin = New System.Windows.Forms.Padding(0)
        Me.UnoEEButtonTecla0x2.Name = "UnoEEButtonTecla0x2"
        Me.UnoEEButtonTecla0x2.Size = New System.Drawing.Size(69, 64)
        Me.UnoEEButtonTecla0x2.TabIndex = 0
        Me.UnoEEButtonTecla0x2.Tag = "9"
        Me.UnoEEButtonTecla0x2.Text = "9"
        Me.UnoEEButtonTecla0x2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ctlTecladoNumerico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.DimGray
        Me.Controls.Add(Me.UnoeeTableLayoutPanelPrincipal)
        Me.DoubleBuffered = True
        Me.ForeColor = System.Drawing.Color.White
        Me.Name = "ctlTecladoNumerico"
        Me.Size = New System.Drawing.Size(316, 256)
        Me.UnoeeTableLayoutPanelPrincipal.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UnoEEButtonTecla3x0 As UnoEELabel
    Friend WithEvents UnoEEButtonTecla2x0 As UnoEELabel
    Friend WithEvents UnoEEButtonTecla2x4 As UnoEELabel
    Friend WithEvents UnoEEButtonTecla1x4 As UnoEELabel
    Friend WithEvents UnoEEButtonTecla0x4 As UnoEELabel
    Friend WithEvents UnoEEButtonTecla3x2 As UnoEELabel
    Friend WithEvents UnoEEButtonTecla2x2 As UnoEELabel
    Friend WithEvents UnoEEButtonTecla1x2 As UnoEELabel
    Friend WithEvents UnoEEButtonTecla0x2 As UnoEELabel
    Friend WithEvents UnoEEButtonTecla1x1 As UnoEELabel
    Friend WithEvents UnoEEButtonTecla0x1 As UnoEELabel
    Friend WithEvents UnoEEButtonTecla1x0 As UnoEELabel
    Friend WithEvents UnoEEButtonTecla2x1 As UnoEELabel
    Friend WithEvents UnoEEButtonTecla0x0 As UnoEELabel
    Friend WithEvents TimerControlRepeticionTecla As System.Windows.Forms.Timer
    Friend WithEvents TimerControlEsperaTecla As System.Windows.Forms.Timer
    Friend WithEvents UnoeeTableLayoutPanelPrincipal As UnoeeTableLayoutPanel
    Friend WithEvents UnoEELabel1 As UnoEELabel

End Class
