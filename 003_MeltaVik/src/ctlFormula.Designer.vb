<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlFormula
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlFormula))
        Me.txtFormula = New MeltaVik.UnoEETextBoxVb6()
        Me.Frame1 = New MeltaVik.UnoEEGroupBoxVb6()
        Me.lstOpera = New MeltaVik.UnoEEListBoxVb6()
        Me.Frame2 = New MeltaVik.UnoEEGroupBoxVb6()
        Me.optModo_1 = New MeltaVik.UnoEERadioButtonVb6()
        Me.optModo_0 = New MeltaVik.UnoEERadioButtonVb6()
        Me.cboSumatoria1 = New MeltaVik.UnoEEComboBoxVb6()
        Me.cboSumatoria2 = New MeltaVik.UnoEEComboBoxVb6()
        Me.cmdEliminar = New MeltaVik.UnoEEButtonVb6()
        Me.cmdAplicar = New MeltaVik.UnoEEButtonVb6()
        Me.ctlConstante = New MeltaVik.ctlCantidadVb6()
        Me.cmdLimpiar = New MeltaVik.UnoEEButtonVb6()
        Me.cmdValidar = New MeltaVik.UnoEEButtonVb6()
        Me.cmdVerCodigo = New MeltaVik.UnoEEButtonVb6()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFormula
        '
        Me.txtFormula.BackColor = CType(-2147483643, Long)
        Me.txtFormula.DataField = ""
        Me.txtFormula.DataFormat = ""
        Me.txtFormula.DataMember = ""
        Me.txtFormula.DataSource = Nothing
        Me.txtFormula.DataSourceVb6 = Nothing
        Me.txtFormula.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtFormula.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFormula.ForeColor = CType(-2147483640, Long)
        Me.txtFormula.HelpContextId = 0
        Me.txtFormula.HideSelection = False
        Me.txtFormula.Index = 0
        Me.txtFormula.Location = New System.Drawing.Point(0, 0)
        Me.txtFormula.MaxLength = 1000
        CType(Me.txtFormula, System.Windows.Forms.TextBox).Multiline = True
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.NavegarKeyDown = True
        Me.txtFormula.NavegarKeyUP = True
        Me.txtFormula.ReadOnly = True
        Me.txtFormula.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFormula.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFormula.Size = New System.Drawing.Size(337, 281)
        Me.txtFormula.TabIndex = 18
        Me.txtFormula.Tag = ""
        Me.txtFormula.WhatsThisHelpID = 0
        '
        'Frame1
        '
        Me.Frame1.BackColor = CType(-2147483633, Long)
        Me.Frame1.Controls.Add(Me.lstOpera)
        Me.Frame1.Controls.Add(Me.Frame2)
        Me.Frame1.Controls.Add(Me.cboSumatoria1)
        Me.Frame1.Controls.Add(Me.cboSumatoria2)
        Me.Frame1.Controls.Add(Me.cmdEliminar)
        Me.Frame1.Controls.Add(Me.cmdAplicar)
        Me.Frame1.Controls.Add(Me.ctlConstante)
        Me.Frame1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.Frame1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = CType(-2147483630, Long)
        Me.Frame1.HelpContextId = 0
        Me.Frame1.Index = 0
        Me.Frame1.Location = New System.Drawing.Point(344, 0)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(321, 249)
        Me.Frame1.TabIndex = 17
        Me.Frame1.TabStop = False
        Me.Frame1.Tag = ""
        Me.Frame1.Text = "Operando"
        Me.Frame1.WhatsThisHelpID = 0
        '
        'lstOpera
        '
        Me.lstOpera.BackColor = CType(-2147483643, Long)
        Me.lstOpera.DataField = ""
        Me.lstOpera.DataFormat = ""
        Me.lstOpera.DataMember = ""
        Me.lstOpera.DataSourceVb6 = Nothing
        Me.lstOpera.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lstOpera.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOpera.ForeColor = CType(-2147483640, Long)
        Me.lstOpera.HelpContextId = 0
        Me.lstOpera.Index = 0
        Me.lstOpera.ItemData = Nothing
        Me.lstOpera.ListIndex = -1
        Me.lstOpera.Location = New System.Drawing.Point(9, 16)
        Me.lstOpera.Name = "lstOpera"
        CType(Me.lstOpera, System.Windows.Forms.ListBox).RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstOpera.Size = New System.Drawing.Size(305, 134)
        Me.lstOpera.TabIndex = 11
        Me.lstOpera.Tag = ""
        Me.lstOpera.WhatsThisHelpID = 0
        '
        'Frame2
        '
        Me.Frame2.BackColor = CType(-2147483633, Long)
        Me.Frame2.Controls.Add(Me.optModo_1)
        Me.Frame2.Controls.Add(Me.optModo_0)
        Me.Frame2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.Frame2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = CType(-2147483630, Long)
        Me.Frame2.HelpContextId = 0
        Me.Frame2.Index = 0
        Me.Frame2.Location = New System.Drawing.Point(9, 152)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(97, 57)
        Me.Frame2.TabIndex = 8
        Me.Frame2.TabStop = False
        Me.Frame2.Tag = ""
        Me.Frame2.Text = "Modo"
        Me.Frame2.WhatsThisHelpID = 0
        '
        'optModo_1
        '
        Me.optModo_1.BackColor = CType(-2147483633, Long)
        Me.optModo_1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.optModo_1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optModo_1.ForeColor = CType(-2147483630, Long)
        Me.optModo_1.HelpContextId = 0
        Me.optModo_1.Index = 1
        Me.optModo_1.Location = New System.Drawing.Point(14, 32)
        Me.optModo_1.Name = "optModo_1"
        Me.optModo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optModo_1.Size = New System.Drawing.Size(85, 17)
        Me.optModo_1.TabIndex = 10
        Me.optModo_1.Tag = ""
        CType(Me.optModo_1, System.Windows.Forms.ButtonBase).Text = "Modificar"
        Me.optModo_1.UseVisualStyleBackColor = False
        Me.optModo_1.WhatsThisHelpID = 0
        '
        'optModo_0
        '
        Me.optModo_0.BackColor = CType(-2147483633, Long)
        Me.optModo_0.Checked = True
        Me.optModo_0.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.optModo_0.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optModo_0.ForeColor = CType(-2147483630, Long)
        Me.optModo_0.HelpContextId = 0
        Me.optModo_0.Index = 0
        Me.optModo_0.Location = New System.Drawing.Point(14, 14)
        Me.optModo_0.Name = "optModo_0"
        Me.optModo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optModo_0.Size = New System.Drawing.Size(85, 17)
        Me.optModo_0.TabIndex = 9
        Me.optModo_0.TabStop = True
        Me.optModo_0.Tag = ""
        CType(Me.optModo_0, System.Windows.Forms.ButtonBase).Text = "Adicionar"
        Me.optModo_0.UseVisualStyleBackColor = False
        Me.optModo_0.WhatsThisHelpID = 0
        '
        'cboSumatoria1
        '
        Me.cboSumatoria1.BackColor = CType(-2147483643, Long)
        Me.cboSumatoria1.DataField = ""
        Me.cboSumatoria1.DataFormat = ""
        Me.cboSumatoria1.DataMember = ""
        Me.cboSumatoria1.DataSourceVb6 = Nothing
        Me.cboSumatoria1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSumatoria1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cboSumatoria1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSumatoria1.ForeColor = CType(-2147483640, Long)
        Me.cboSumatoria1.HelpContextId = 0
        Me.cboSumatoria1.Index = 0
        Me.cboSumatoria1.ItemData = Nothing
        Me.cboSumatoria1.ListIndex = -1
        Me.cboSumatoria1.Location = New System.Drawing.Point(112, 160)
        Me.cboSumatoria1.LockedVb6 = False
        Me.cboSumatoria1.Name = "cboSumatoria1"
        Me.cboSumatoria1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSumatoria1.Size = New System.Drawing.Size(201, 21)
        Me.cboSumatoria1.TabIndex = 7
        Me.cboSumatoria1.Tag = ""
        Me.cboSumatoria1.WhatsThisHelpID = 0
        '
        'cboSumatoria2
        '
        Me.cboSumatoria2.BackColor = CType(-2147483643, Long)
        Me.cboSumatoria2.DataField = ""
        Me.cboSumatoria2.DataFormat = ""
        Me.cboSumatoria2.DataMember = ""
        Me.cboSumatoria2.DataSourceVb6 = Nothing
        Me.cboSumatoria2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSumatoria2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cboSumatoria2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSumatoria2.ForeColor = CType(-2147483640, Long)
        Me.cboSumatoria2.HelpContextId = 0
        Me.cboSumatoria2.Index = 0
        Me.cboSumatoria2.ItemData = Nothing
        Me.cboSumatoria2.ListIndex = -1
        Me.cboSumatoria2.Location = New System.Drawing.Point(112, 188)
        Me.cboSumatoria2.LockedVb6 = False
        Me.cboSumatoria2.Name = "cboSumatoria2"
        Me.cboSumatoria2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSumatoria2.Size = New System.Drawing.Size(201, 21)
        Me.cboSumatoria2.TabIndex = 6
        Me.cboSumatoria2.Tag = ""
        Me.cboSumatoria2.WhatsThisHelpID = 0
        '
        'cmdEliminar
        '
        Me.cmdEliminar.BackColor = CType(-2147483633, Long)
        Me.cmdEliminar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdEliminar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEliminar.HelpContextId = 0
        Me.cmdEliminar.Index = 0
        Me.cmdEliminar.Location = New System.Drawing.Point(9, 220)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEliminar.Size = New System.Drawing.Size(81, 22)
        Me.cmdEliminar.TabIndex = 5
        Me.cmdEliminar.Tag = ""
        CType(Me.cmdEliminar, System.Windows.Forms.ButtonBase).Text = "&Eliminar"
        Me.cmdEliminar.UseVisualStyleBackColor = False
        Me.cmdEliminar.WhatsThisHelpID = 0
        '
        'cmdAplicar
        '
        Me.cmdAplicar.BackColor = CType(-2147483633, Long)
        Me.cmdAplicar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdAplicar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAplicar.HelpContextId = 0
        Me.cmdAplicar.Index = 0
        Me.cmdAplicar.Location = New System.Drawing.Point(232, 220)
        Me.cmdAplicar.Name = "cmdAplicar"
        Me.cmdAplicar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAplicar.Size = New System.Drawing.Size(81, 22)
        Me.cmdAplicar.TabIndex = 4
        Me.cmdAplicar.Tag = ""
        CType(Me.cmdAplicar, System.Windows.Forms.ButtonBase).Text = "Aplica&r"
        Me.cmdAplicar.UseVisualStyleBackColor = False
        Me.cmdAplicar.WhatsThisHelpID = 0
        '
        'ctlConstante
        '
        Me.ctlConstante.Appearance = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlConstante.DecimalPoint = "."
        Me.ctlConstante.DisplayFormat = "##########0.####;;;"
        Me.ctlConstante.DropDown = resources.GetObject("ctlConstante.DropDown")
        Me.ctlConstante.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlConstante.Format = "##########0.####"
        Me.ctlConstante.HelpContextId = 0
        Me.ctlConstante.Index = 0
        Me.ctlConstante.Key = resources.GetObject("ctlConstante.Key")
        Me.ctlConstante.Location = New System.Drawing.Point(168, 160)
        Me.ctlConstante.MaxValue = New Decimal(New Integer() {-1530494977, 232830, 0, 262144})
        Me.ctlConstante.MinValue = New Decimal(New Integer() {-1530494977, 232830, 0, -2147221504})
        Me.ctlConstante.Name = "ctlConstante"
        Me.ctlConstante.NegativeColor = CType(255, Long)
        Me.ctlConstante.NumeroDecimales = 0
        Me.ctlConstante.Separator = ","
        Me.ctlConstante.Size = New System.Drawing.Size(145, 21)
        Me.ctlConstante.Spin = resources.GetObject("ctlConstante.Spin")
        Me.ctlConstante.TabIndex = 12
        Me.ctlConstante.Tag = ""
        Me.ctlConstante.Texto = "0"
        Me.ctlConstante.ToolTipText(Nothing) = ""
        Me.ctlConstante.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctlConstante.WhatsThisHelpID = 0
        '
        'cmdLimpiar
        '
        Me.cmdLimpiar.BackColor = CType(-2147483633, Long)
        Me.cmdLimpiar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdLimpiar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimpiar.HelpContextId = 0
        Me.cmdLimpiar.Index = 0
        Me.cmdLimpiar.Location = New System.Drawing.Point(344, 256)
        Me.cmdLimpiar.Name = "cmdLimpiar"
        Me.cmdLimpiar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLimpiar.Size = New System.Drawing.Size(81, 22)
        Me.cmdLimpiar.TabIndex = 16
        Me.cmdLimpiar.Tag = ""
        CType(Me.cmdLimpiar, System.Windows.Forms.ButtonBase).Text = "Li&mpiar"
        Me.cmdLimpiar.UseVisualStyleBackColor = False
        Me.cmdLimpiar.WhatsThisHelpID = 0
        '
        'cmdValidar
        '
        Me.cmdValidar.BackColor = CType(-2147483633, Long)
        Me.cmdValidar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdValidar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdValidar.HelpContextId = 0
        Me.cmdValidar.Index = 0
        Me.cmdValidar.Location = New System.Drawing.Point(496, 256)
        Me.cmdValidar.Name = "cmdValidar"
        Me.cmdValidar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdValidar.Size = New System.Drawing.Size(81, 22)
        Me.cmdValidar.TabIndex = 15
        Me.cmdValidar.Tag = ""
        CType(Me.cmdValidar, System.Windows.Forms.ButtonBase).Text = "&Válidar"
        Me.cmdValidar.UseVisualStyleBackColor = False
        Me.cmdValidar.WhatsThisHelpID = 0
        '
        'cmdVerCodigo
        '
        Me.cmdVerCodigo.BackColor = CType(-2147483633, Long)
        Me.cmdVerCodigo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdVerCodigo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVerCodigo.HelpContextId = 0
        Me.cmdVerCodigo.Index = 0
        Me.cmdVerCodigo.Location = New System.Drawing.Point(584, 256)
        Me.cmdVerCodigo.Name = "cmdVerCodigo"
        Me.cmdVerCodigo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdVerCodigo.Size = New System.Drawing.Size(81, 22)
        Me.cmdVerCodigo.TabIndex = 14
        Me.cmdVerCodigo.Tag = ""
        CType(Me.cmdVerCodigo, System.Windows.Forms.ButtonBase).Text = "Ver c&ódigo"
        Me.cmdVerCodigo.UseVisualStyleBackColor = False
        Me.cmdVerCodigo.WhatsThisHelpID = 0
        '
        'ctlFormula
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtFormula)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdLimpiar)
        Me.Controls.Add(Me.cmdValidar)
        Me.Controls.Add(Me.cmdVerCodigo)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctlFormula"
        Me.Size = New System.Drawing.Size(675, 293)
        Me.Frame1.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtFormula As MeltaVik.UnoEETextBoxVb6
    Friend WithEvents Frame1 As MeltaVik.UnoEEGroupBoxVb6
    Friend WithEvents lstOpera As MeltaVik.UnoEEListBoxVb6
    Friend WithEvents Frame2 As MeltaVik.UnoEEGroupBoxVb6
    Friend WithEvents optModo_1 As MeltaVik.UnoEERadioButtonVb6
    Friend WithEvents optModo_0 As MeltaVik.UnoEERadioButtonVb6
    Friend WithEvents cboSumatoria1 As MeltaVik.UnoEEComboBoxVb6
    Friend WithEvents cboSumatoria2 As MeltaVik.UnoEEComboBoxVb6
    Friend WithEvents cmdEliminar As MeltaVik.UnoEEButtonVb6
    Friend WithEvents cmdAplicar As MeltaVik.UnoEEButtonVb6
    Friend WithEvents ctlConstante As MeltaVik.ctlCantidadVb6
    Friend WithEvents cmdLimpiar As MeltaVik.UnoEEButtonVb6
    Friend WithEvents cmdValidar As MeltaVik.UnoEEButtonVb6
    Friend WithEvents cmdVerCodigo As MeltaVik.UnoEEButtonVb6

End Class
