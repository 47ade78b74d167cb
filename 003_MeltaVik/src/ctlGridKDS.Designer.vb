<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlGridKDS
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tlpContenedor = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlLineaSup = New MeltaVik.UnoEEPanel()
        Me.pnlHeader = New MeltaVik.UnoEEPanel()
        Me.lblDocto = New MeltaVik.UnoEELabel()
        Me.lblPasos = New MeltaVik.UnoEELabel()
        Me.lblComanda = New MeltaVik.UnoEELabel()
        Me.lblTimer = New MeltaVik.UnoEELabel()
        Me.pnlFooter = New MeltaVik.UnoEEPanel()
        Me.lblLocalizador = New MeltaVik.UnoEELabel()
        Me.lblMesa = New MeltaVik.UnoEELabel()
        Me.lblMesero = New MeltaVik.UnoEELabel()
        Me.grdComanda = New MeltaVik.UnoeeDataGridView()
        Me.f_semaforo = New System.Windows.Forms.DataGridViewImageColumn()
        Me.f_descripcion = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlLineaInf = New MeltaVik.UnoEEPanel()
        Me.tmrTiempo = New System.Windows.Forms.Timer(Me.components)
        Me.tlpContenedor.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        CType(Me.grdComanda, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlpContenedor
        '
        Me.tlpContenedor.BackColor = System.Drawing.Color.White
        Me.tlpContenedor.ColumnCount = 1
        Me.tlpContenedor.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpContenedor.Controls.Add(Me.pnlLineaSup, 0, 1)
        Me.tlpContenedor.Controls.Add(Me.pnlHeader, 0, 0)
        Me.tlpContenedor.Controls.Add(Me.pnlFooter, 0, 4)
        Me.tlpContenedor.Controls.Add(Me.grdComanda, 0, 2)
        Me.tlpContenedor.Controls.Add(Me.pnlLineaInf, 0, 3)
        Me.tlpContenedor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpContenedor.Location = New System.Drawing.Point(0, 0)
        Me.tlpContenedor.Name = "tlpContenedor"
        Me.tlpContenedor.RowCount = 5
        Me.tlpContenedor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tlpContenedor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlpContenedor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpContenedor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.tlpContenedor.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.tlpContenedor.Size = New System.Drawing.Size(338, 438)
        Me.tlpContenedor.TabIndex = 0
        '
        'pnlLineaSup
        '
        Me.pnlLineaSup.BackColor = System.Drawing.Color.Black
        Me.pnlLineaSup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlLineaSup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLineaSup.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.pnlLineaSup.HelpContextId = 0
        Me.pnlLineaSup.Location = New System.Drawing.Point(10, 80)
        Me.pnlLineaSup.Margin = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.pnlLineaSup.Name = "pnlLineaSup"
        Me.pnlLineaSup.Size = New System.Drawing.Size(318, 1)
        Me.pnlLineaSup.TabIndex = 24
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeader.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlHeader.Controls.Add(Me.lblDocto)
        Me.pnlHeader.Controls.Add(Me.lblPasos)
        Me.pnlHeader.Controls.Add(Me.lblComanda)
        Me.pnlHeader.Controls.Add(Me.lblTimer)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHeader.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.pnlHeader.HelpContextId = 0
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(338, 80)
        Me.pnlHeader.TabIndex = 23
        '
        'lblDocto
        '
        Me.lblDocto.AutoSize = True
        Me.lblDocto.BackColor = System.Drawing.Color.White
        Me.lblDocto.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblDocto.Font = New System.Drawing.Font("Segoe UI", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocto.ForeColor = System.Drawing.Color.Black
        Me.lblDocto.HelpContextId = 0
        Me.lblDocto.Location = New System.Drawing.Point(8, 40)
        Me.lblDocto.Name = "lblDocto"
        Me.lblDocto.Size = New System.Drawing.Size(93, 31)
        Me.lblDocto.TabIndex = 2
        Me.lblDocto.Text = "FV 0000"
        '
        'lblPasos
        '
        Me.lblPasos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPasos.AutoSize = True
        Me.lblPasos.BackColor = System.Drawing.Color.White
        Me.lblPasos.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblPasos.Font = New System.Drawing.Font("Segoe UI", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasos.ForeColor = System.Drawing.Color.Black
        Me.lblPasos.HelpContextId = 0
        Me.lblPasos.Location = New System.Drawing.Point(184, 40)
        Me.lblPasos.Name = "lblPasos"
        Me.lblPasos.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblPasos.Size = New System.Drawing.Size(236, 31)
        Me.lblPasos.TabIndex = 1
        Me.lblPasos.Text = "Paso Servicio 1234567"
        Me.lblPasos.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblComanda
        '
        Me.lblComanda.AutoSize = True
        Me.lblComanda.BackColor = System.Drawing.Color.White
        Me.lblComanda.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblComanda.Font = New System.Drawing.Font("Segoe UI", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComanda.ForeColor = System.Drawing.Color.Black
        Me.lblComanda.HelpContextId = 0
        Me.lblComanda.Location = New System.Drawing.Point(8, 7)
        Me.lblComanda.Name = "lblComanda"
        Me.lblComanda.Size = New System.Drawing.Size(91, 31)
        Me.lblComanda.TabIndex = 0
        Me.lblComanda.Text = "Tk 0000"
        '
        'lblTimer
        '
        Me.lblTimer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTimer.AutoSize = True
        Me.lblTimer.BackColor = System.Drawing.Color.White
        Me.lblTimer.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblTimer.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimer.ForeColor = System.Drawing.Color.Black
        Me.lblTimer.HelpContextId = 0
        Me.lblTimer.Location = New System.Drawing.Point(227, 5)
        Me.lblTimer.Name = "lblTimer"
        Me.lblTimer.Size = New System.Drawing.Size(103, 32)
        Me.lblTimer.TabIndex = 0
        Me.lblTimer.Text = "00:00:00"
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlFooter.Controls.Add(Me.lblLocalizador)
        Me.pnlFooter.Controls.Add(Me.lblMesa)
        Me.pnlFooter.Controls.Add(Me.lblMesero)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFooter.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.pnlFooter.HelpContextId = 0
        Me.pnlFooter.Location = New System.Drawing.Point(0, 358)
        Me.pnlFooter.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(338, 80)
        Me.pnlFooter.TabIndex = 22
        '
        'lblLocalizador
        '
        Me.lblLocalizador.AutoSize = True
        Me.lblLocalizador.BackColor = System.Drawing.Color.White
        Me.lblLocalizador.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblLocalizador.Font = New System.Drawing.Font("Segoe UI", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocalizador.ForeColor = System.Drawing.Color.Black
        Me.lblLocalizador.HelpContextId = 0
        Me.lblLocalizador.Location = New System.Drawing.Point(15, 40)
        Me.lblLocalizador.Name = "lblLocalizador"
        Me.lblLocalizador.Size = New System.Drawing.Size(135, 31)
        Me.lblLocalizador.TabIndex = 2
        Me.lblLocalizador.Text = "Localizador:"
        '
        'lblMesa
        '
        Me.lblMesa.AutoSize = True
        Me.lblMesa.BackColor = System.Drawing.Color.White
        Me.lblMesa.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblMesa.Font = New System.Drawing.Font("Segoe UI", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesa.ForeColor = System.Drawing.Color.Black
        Me.lblMesa.HelpContextId = 0
        Me.lblMesa.Location = New System.Drawing.Point(15, 7)
        Me.lblMesa.Name = "lblMesa"
        Me.lblMesa.Size = New System.Drawing.Size(87, 31)
        Me.lblMesa.TabIndex = 0
        Me.lblMesa.Text = "Mesa 0"
        '
        'lblMesero
        '
        Me.lblMesero.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMesero.AutoSize = True
        Me.lblMesero.BackColor = System.Drawing.Color.White
        Me.lblMesero.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblMesero.Font = New System.Drawing.Font("Segoe UI", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMesero.ForeColor = System.Drawing.Color.Black
        Me.lblMesero.HelpContextId = 0
        Me.lblMesero.Location = New System.Drawing.Point(227, 7)
        Me.lblMesero.Name = "lblMesero"
        Me.lblMesero.Size = New System.Drawing.Size(90, 31)
        Me.lblMesero.TabIndex = 0
        Me.lblMesero.Text = "Mesero"
        Me.lblMesero.Visible = False
        '
        'grdComanda
        '
        Me.grdComanda.AllowUserToAddRows = False
        Me.grdComanda.AllowUserToDeleteRows = False
        Me.grdComanda.AllowUserToResizeColumns = False
        Me.grdComanda.AllowUserToResizeRows = False
        Me.grdComanda.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.grdComanda.BackgroundColor = System.Drawing.Color.White
        Me.grdComanda.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdComanda.CausesValidation = False
        Me.grdComanda.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.grdComanda.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(56, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(153, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(56, Byte), Integer), CType(CType(104, Byte), Integer), CType(CType(153, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdComanda.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdComanda.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdComanda.ColumnHeadersVisible = False
        Me.grdComanda.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.f_semaforo, Me.f_descripcion})
        Me.grdComanda.DataSourceExt = Nothing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdComanda.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdComanda.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdComanda.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdComanda.EnableHeadersVisualStyles = False
        Me.grdComanda.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.grdComanda.GridColor = System.Drawing.Color.White
        Me.grdComanda.HelpContextId = 0
        Me.grdComanda.Location = New System.Drawing.Point(0, 81)
        Me.grdComanda.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.grdComanda.MultiSelect = False
        Me.grdComanda.Name = "grdComanda"
        Me.grdComanda.PubObjCurr = Nothing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdComanda.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdComanda.RowHeadersVisible = False
        Me.grdComanda.RowHeadersWidth = 10
        Me.grdComanda.RowTemplate.Height = 35
        Me.grdComanda.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdComanda.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdComanda.ShowCellErrors = False
        Me.grdComanda.ShowCellToolTips = False
        Me.grdComanda.ShowEditingIcon = False
        Me.grdComanda.ShowRowErrors = False
        Me.grdComanda.Size = New System.Drawing.Size(333, 276)
        Me.grdComanda.StandardTab = True
        Me.grdComanda.TabIndex = 21
        '
        'f_semaforo
        '
        Me.f_semaforo.FillWeight = 30.0!
        Me.f_semaforo.HeaderText = "btnnn"
        Me.f_semaforo.Image = My.Resources.Resources.cooking_off
        Me.f_semaforo.MinimumWidth = 30
        Me.f_semaforo.Name = "f_semaforo"
        Me.f_semaforo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.f_semaforo.Width = 30
        '
        'f_descripcion
        '
        Me.f_descripcion.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.f_descripcion.DataPropertyName = "f_descripcion"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 17.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.f_descripcion.DefaultCellStyle = DataGridViewCellStyle4
        Me.f_descripcion.HeaderText = "Desc"
        Me.f_descripcion.Name = "f_descripcion"
        '
        'pnlLineaInf
        '
        Me.pnlLineaInf.BackColor = System.Drawing.Color.Black
        Me.pnlLineaInf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlLineaInf.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLineaInf.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.pnlLineaInf.HelpContextId = 0
        Me.pnlLineaInf.Location = New System.Drawing.Point(10, 357)
        Me.pnlLineaInf.Margin = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.pnlLineaInf.Name = "pnlLineaInf"
        Me.pnlLineaInf.Size = New System.Drawing.Size(318, 1)
        Me.pnlLineaInf.TabIndex = 25
        '
        'tmrTiempo
        '
        Me.tmrTiempo.Interval = 1000
        '
        'ctlGridKDS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.tlpContenedor)
        Me.DoubleBuffered = True
        Me.Name = "ctlGridKDS"
        Me.Size = New System.Drawing.Size(338, 438)
        Me.tlpContenedor.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        CType(Me.grdComanda, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlpContenedor As TableLayoutPanel
    Public WithEvents tmrTiempo As Timer
    Public WithEvents grdComanda As UnoeeDataGridView
    Friend WithEvents pnlHeader As UnoEEPanel
    Friend WithEvents lblTimer As UnoEELabel
    Friend WithEvents lblMesa As UnoEELabel
    Friend WithEvents pnlFooter As UnoEEPanel
    Friend WithEvents lblComanda As UnoEELabel
    Friend WithEvents lblMesero As UnoEELabel
    Friend WithEvents lblPasos As UnoEELabel
    Friend WithEvents pnlLineaSup As UnoEEPanel
    Friend WithEvents pnlLineaInf As UnoEEPanel
    Friend WithEvents lblLocalizador As UnoEELabel
    Friend WithEvents lblDocto As UnoEELabel
    Friend WithEvents f_semaforo As DataGridViewImageColumn
    Friend WithEvents f_descripcion As DataGridViewTextBoxColumn
End Class
