<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlEntidadMoneda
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlEntidadMoneda))
        Me.lblIdMonedaLocal = New MeltaVik.UnoEELabelVb6()
        Me.dtpFechaTipoCambio = New MeltaVik.UnoEEDateTimePickerVb6()
        Me.lblFecha = New MeltaVik.UnoEELabelVb6()
        Me.cboTipoCambio = New MeltaVik.UnoEEComboBoxVb6()
        Me.lblTipo = New MeltaVik.UnoEELabelVb6()
        Me.lblLocal = New MeltaVik.UnoEELabelVb6()
        Me.lblIdMonedaBase = New MeltaVik.UnoEELabelVb6()
        Me.ctlValorLocal = New MeltaVik.ctlCantidadVb6()
        Me.ctlValorBase = New MeltaVik.ctlCantidadVb6()
        Me.lblBase = New MeltaVik.UnoEELabelVb6()
        Me.chkTasas = New UnoEECheckBoxVb6()
        Me.entMoneda = New MeltaVik.ctlEntidadVb6()
        Me.lblLocalOperacion = New MeltaVik.UnoEELabelVb6()
        Me.lblBaseOperacion = New MeltaVik.UnoEELabelVb6()
        Me.ToolTip1 = New MeltaVik.UnoEEToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblIdMonedaLocal
        '
        Me.lblIdMonedaLocal.BackColor = CType(-2147483633, Long)
        Me.lblIdMonedaLocal.BackStyle = 1
        Me.lblIdMonedaLocal.Caption = "COP"
        Me.lblIdMonedaLocal.DataField = Nothing
        Me.lblIdMonedaLocal.DataFormat = ""
        Me.lblIdMonedaLocal.DataMember = ""
        Me.lblIdMonedaLocal.DataSource = Nothing
        Me.lblIdMonedaLocal.DataSourceVb6 = Nothing
        Me.lblIdMonedaLocal.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblIdMonedaLocal.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblIdMonedaLocal.FontSize = CType(8, Short)
        Me.lblIdMonedaLocal.HelpContextId = 0
        Me.lblIdMonedaLocal.Index = 0
        Me.lblIdMonedaLocal.Location = New System.Drawing.Point(505, 4)
        Me.lblIdMonedaLocal.Name = "lblIdMonedaLocal"
        Me.lblIdMonedaLocal.Size = New System.Drawing.Size(32, 13)
        Me.lblIdMonedaLocal.TabIndex = 9
        Me.lblIdMonedaLocal.Tag = ""
        Me.lblIdMonedaLocal.Text = "COP"
        Me.lblIdMonedaLocal.WhatsThisHelpID = CType(0, Long)
        '
        'dtpFechaTipoCambio
        '
        Me.dtpFechaTipoCambio.CustomFormat = ""
        Me.dtpFechaTipoCambio.DataField = Nothing
        Me.dtpFechaTipoCambio.DataFormat = ""
        Me.dtpFechaTipoCambio.DataMember = ""
        Me.dtpFechaTipoCambio.DataSource = Nothing
        Me.dtpFechaTipoCambio.DataSourceVb6 = Nothing
        Me.dtpFechaTipoCambio.Day = 22
        Me.dtpFechaTipoCambio.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.dtpFechaTipoCambio.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFechaTipoCambio.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaTipoCambio.HelpContextId = 0
        Me.dtpFechaTipoCambio.Hour = 15
        Me.dtpFechaTipoCambio.Index = 0
        Me.dtpFechaTipoCambio.Location = New System.Drawing.Point(670, 1)
        Me.dtpFechaTipoCambio.MaxDate = New Date(9998, 12, 31, 0, 0, 0, 0)
        Me.dtpFechaTipoCambio.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.dtpFechaTipoCambio.Minute = 6
        Me.dtpFechaTipoCambio.Month = 11
        Me.dtpFechaTipoCambio.Name = "dtpFechaTipoCambio"
        Me.dtpFechaTipoCambio.Size = New System.Drawing.Size(86, 21)
        Me.dtpFechaTipoCambio.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.dtpFechaTipoCambio, "Fecha de la Tasa Cambio")
        Me.dtpFechaTipoCambio.Value = New Date(2001, 11, 22, 0, 0, 0, 0)
        Me.dtpFechaTipoCambio.WhatsThisHelpID = CType(0, Long)
        Me.dtpFechaTipoCambio.Year = 2001
        '
        'lblFecha
        '
        Me.lblFecha.BackColor = CType(-2147483633, Long)
        Me.lblFecha.BackStyle = 1
        Me.lblFecha.Caption = "Fecha:"
        Me.lblFecha.DataField = Nothing
        Me.lblFecha.DataFormat = ""
        Me.lblFecha.DataMember = ""
        Me.lblFecha.DataSource = Nothing
        Me.lblFecha.DataSourceVb6 = Nothing
        Me.lblFecha.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblFecha.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblFecha.FontSize = CType(8, Short)
        Me.lblFecha.HelpContextId = 0
        Me.lblFecha.Index = 0
        Me.lblFecha.Location = New System.Drawing.Point(625, 4)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(45, 13)
        Me.lblFecha.TabIndex = 13
        Me.lblFecha.Tag = ""
        Me.lblFecha.Text = "Fecha:"
        Me.lblFecha.WhatsThisHelpID = CType(0, Long)
        '
        'cboTipoCambio
        '
        Me.cboTipoCambio.DataField = Nothing
        Me.cboTipoCambio.DataFormat = ""
        Me.cboTipoCambio.DataMember = ""
        Me.cboTipoCambio.DataSourceVb6 = Nothing
        Me.cboTipoCambio.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cboTipoCambio.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.cboTipoCambio.FontSize = 8.25!
        Me.cboTipoCambio.FormattingEnabled = True
        Me.cboTipoCambio.HelpContextId = 0
        Me.cboTipoCambio.Index = 0
        Me.cboTipoCambio.ItemData = Nothing
        Me.cboTipoCambio.ListIndex = -1
        Me.cboTipoCambio.Location = New System.Drawing.Point(575, 1)
        Me.cboTipoCambio.LockedVb6 = False
        Me.cboTipoCambio.Name = "cboTipoCambio"
        Me.cboTipoCambio.Size = New System.Drawing.Size(49, 21)
        Me.cboTipoCambio.TabIndex = 12
        Me.cboTipoCambio.Tag = ""
        Me.cboTipoCambio.Text = "cboTipoCambio"
        Me.ToolTip1.SetToolTip(Me.cboTipoCambio, "Tipos de Cambio")
        Me.cboTipoCambio.WhatsThisHelpID = CType(0, Long)
        '
        'lblTipo
        '
        Me.lblTipo.BackColor = CType(-2147483633, Long)
        Me.lblTipo.BackStyle = 1
        Me.lblTipo.Caption = "Tipo:"
        Me.lblTipo.DataField = Nothing
        Me.lblTipo.DataFormat = ""
        Me.lblTipo.DataMember = ""
        Me.lblTipo.DataSource = Nothing
        Me.lblTipo.DataSourceVb6 = Nothing
        Me.lblTipo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblTipo.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblTipo.FontSize = CType(8, Short)
        Me.lblTipo.HelpContextId = 0
        Me.lblTipo.Index = 0
        Me.lblTipo.Location = New System.Drawing.Point(540, 4)
        Me.lblTipo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(36, 13)
        Me.lblTipo.TabIndex = 10
        Me.lblTipo.Tag = ""
        Me.lblTipo.Text = "Tipo:"
        Me.lblTipo.WhatsThisHelpID = CType(0, Long)
        '
        'lblLocal
        '
        Me.lblLocal.BackColor = CType(-2147483633, Long)
        Me.lblLocal.BackStyle = 1
        Me.lblLocal.Caption = "Local...:"
        Me.lblLocal.DataField = Nothing
        Me.lblLocal.DataFormat = ""
        Me.lblLocal.DataMember = ""
        Me.lblLocal.DataSource = Nothing
        Me.lblLocal.DataSourceVb6 = Nothing
        Me.lblLocal.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblLocal.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblLocal.FontSize = CType(8, Short)
        Me.lblLocal.HelpContextId = 0
        Me.lblLocal.Index = 0
        Me.lblLocal.Location = New System.Drawing.Point(375, 4)
        Me.lblLocal.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLocal.Name = "lblLocal"
        Me.lblLocal.Size = New System.Drawing.Size(53, 13)
        Me.lblLocal.TabIndex = 7
        Me.lblLocal.Tag = ""
        Me.lblLocal.Text = "Local...:"
        Me.lblLocal.WhatsThisHelpID = CType(0, Long)
        '
        'lblIdMonedaBase
        '
        Me.lblIdMonedaBase.BackColor = CType(-2147483633, Long)
        Me.lblIdMonedaBase.BackStyle = 1
        Me.lblIdMonedaBase.Caption = "WWW"
        Me.lblIdMonedaBase.DataField = Nothing
        Me.lblIdMonedaBase.DataFormat = ""
        Me.lblIdMonedaBase.DataMember = ""
        Me.lblIdMonedaBase.DataSource = Nothing
        Me.lblIdMonedaBase.DataSourceVb6 = Nothing
        Me.lblIdMonedaBase.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblIdMonedaBase.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblIdMonedaBase.FontSize = CType(8, Short)
        Me.lblIdMonedaBase.HelpContextId = 0
        Me.lblIdMonedaBase.Index = 0
        Me.lblIdMonedaBase.Location = New System.Drawing.Point(336, 4)
        Me.lblIdMonedaBase.Name = "lblIdMonedaBase"
        Me.lblIdMonedaBase.Size = New System.Drawing.Size(40, 13)
        Me.lblIdMonedaBase.TabIndex = 6
        Me.lblIdMonedaBase.Tag = ""
        Me.lblIdMonedaBase.Text = "WWW"
        Me.lblIdMonedaBase.WhatsThisHelpID = CType(0, Long)
        '
        'ctlValorLocal
        '
        Me.ctlValorLocal.Appearance = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlValorLocal.DecimalPoint = "."
        Me.ctlValorLocal.DisplayFormat = "####0;;;"
        Me.ctlValorLocal.DropDown = CType(resources.GetObject("ctlValorLocal.DropDown"), Object)
        Me.ctlValorLocal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlValorLocal.Format = "####0"
        Me.ctlValorLocal.HelpContextId = 0
        Me.ctlValorLocal.Index = 0
        Me.ctlValorLocal.Key = CType(resources.GetObject("ctlValorLocal.Key"), Object)
        Me.ctlValorLocal.Location = New System.Drawing.Point(436, 1)
        Me.ctlValorLocal.MaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.ctlValorLocal.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctlValorLocal.Name = "ctlValorLocal"
        Me.ctlValorLocal.NegativeColor = CType(255, Long)
        Me.ctlValorLocal.NumeroDecimales = 0
        Me.ctlValorLocal.Separator = ","
        Me.ctlValorLocal.Size = New System.Drawing.Size(70, 20)
        Me.ctlValorLocal.Spin = CType(resources.GetObject("ctlValorLocal.Spin"), Object)
        Me.ctlValorLocal.TabIndex = 4
        Me.ctlValorLocal.Tag = ""
        Me.ctlValorLocal.Texto = "0"
        Me.ctlValorLocal.ToolTipText(Nothing) = ""
        Me.ctlValorLocal.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctlValorLocal.WhatsThisHelpID = CType(0, Long)
        '
        'ctlValorBase
        '
        Me.ctlValorBase.Appearance = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlValorBase.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ctlValorBase.DecimalPoint = "."
        Me.ctlValorBase.DisplayFormat = "####0;;;"
        Me.ctlValorBase.DropDown = CType(resources.GetObject("ctlValorBase.DropDown"), Object)
        Me.ctlValorBase.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlValorBase.Format = "####0"
        Me.ctlValorBase.HelpContextId = 0
        Me.ctlValorBase.Index = 0
        Me.ctlValorBase.Key = CType(resources.GetObject("ctlValorBase.Key"), Object)
        Me.ctlValorBase.Location = New System.Drawing.Point(265, 1)
        Me.ctlValorBase.MaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.ctlValorBase.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctlValorBase.Name = "ctlValorBase"
        Me.ctlValorBase.NegativeColor = CType(255, Long)
        Me.ctlValorBase.NumeroDecimales = 0
        Me.ctlValorBase.Separator = ","
        Me.ctlValorBase.Size = New System.Drawing.Size(70, 20)
        Me.ctlValorBase.Spin = CType(resources.GetObject("ctlValorBase.Spin"), Object)
        Me.ctlValorBase.TabIndex = 3
        Me.ctlValorBase.Tag = ""
        Me.ctlValorBase.Texto = "0"
        Me.ctlValorBase.ToolTipText(Nothing) = ""
        Me.ctlValorBase.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ctlValorBase.WhatsThisHelpID = CType(0, Long)
        '
        'lblBase
        '
        Me.lblBase.BackColor = CType(-2147483633, Long)
        Me.lblBase.BackStyle = 1
        Me.lblBase.Caption = "Base...:"
        Me.lblBase.DataField = Nothing
        Me.lblBase.DataFormat = ""
        Me.lblBase.DataMember = ""
        Me.lblBase.DataSource = Nothing
        Me.lblBase.DataSourceVb6 = Nothing
        Me.lblBase.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblBase.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblBase.FontSize = CType(8, Short)
        Me.lblBase.HelpContextId = 0
        Me.lblBase.Index = 0
        Me.lblBase.Location = New System.Drawing.Point(205, 4)
        Me.lblBase.Name = "lblBase"
        Me.lblBase.Size = New System.Drawing.Size(52, 13)
        Me.lblBase.TabIndex = 2
        Me.lblBase.Tag = ""
        Me.lblBase.Text = "Base...:"
        Me.lblBase.WhatsThisHelpID = CType(0, Long)
        '
        'chkTasas
        '
        Me.chkTasas.Container = Me
        Me.chkTasas.DataField = Nothing
        Me.chkTasas.DataFormat = ""
        Me.chkTasas.DataMember = ""
        Me.chkTasas.DataSource = Nothing
        Me.chkTasas.DataSourceVb6 = Nothing
        Me.chkTasas.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.chkTasas.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTasas.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.chkTasas.FontSize = CType(8, Short)
        Me.chkTasas.HelpContextId = 0
        Me.chkTasas.Index = 0
        Me.chkTasas.Location = New System.Drawing.Point(153, 2)
        Me.chkTasas.Margin = New System.Windows.Forms.Padding(0)
        Me.chkTasas.Name = "chkTasas"
        Me.chkTasas.NavegarKeyDown = True
        Me.chkTasas.NavegarKeyUP = True
        Me.chkTasas.Size = New System.Drawing.Size(55, 18)
        Me.chkTasas.TabIndex = 1
        Me.chkTasas.Text = "Tasas:"
        Me.chkTasas.UseVisualStyleBackColor = True
        Me.chkTasas.Value = 0
        Me.chkTasas.WhatsThisHelpID = CType(0, Long)
        '
        'entMoneda
        '
        Me.entMoneda.Alinear = MeltaVik.ctlEntidadVb6.EnumAlinearGrilla.EnumAlinearAlCodigo
        Me.entMoneda.CaptionCommand = "Moneda ..."
        Me.entMoneda.Desc = ""
        Me.entMoneda.DispararEntidadSeleccionada = True
        Me.entMoneda.DispararLimpioEntidad = True
        Me.entMoneda.DosNIveles = False
        Me.entMoneda.ForzarExista = True
        Me.entMoneda.HeightGrilla = 0
        Me.entMoneda.HelpContextId = 0
        Me.entMoneda.HelpContextIdCommand = 0
        Me.entMoneda.HelpContextIdGrilla = 0
        Me.entMoneda.HelpContextIdLista = 0
        Me.entMoneda.HelpContextIdTxtDesc = 0
        Me.entMoneda.HelpContextIdTxtId = 0
        Me.entMoneda.ID = ""
        Me.entMoneda.Index = 0
        Me.entMoneda.KeyInterval = 0
        Me.entMoneda.LeftDesc = 139
        Me.entMoneda.LeftGrilla = 0
        Me.entMoneda.LeftId = 84
        Me.entMoneda.LeftLista = 0
        Me.entMoneda.Location = New System.Drawing.Point(0, 0)
        Me.entMoneda.MaxLengthtxtDesc = 50
        Me.entMoneda.MaxLengthtxtId = 3
        Me.entMoneda.Name = "entMoneda"
        Me.entMoneda.NumParametroDesc = 2
        Me.entMoneda.NumParametroId = 1
        Me.entMoneda.NumParametroRowid = 0
        Me.entMoneda.OrdenInicial = MeltaVik.ctlEntidadVb6.EnumOrdenInicial.EnumOrdenDefault
        Me.entMoneda.pubIntOtraCia = "0"
        Me.entMoneda.PubStrPropAuxiliar = Nothing
        Me.entMoneda.Rowid = 0
        Me.entMoneda.Size = New System.Drawing.Size(152, 21)
        Me.entMoneda.TabIndex = 0
        Me.entMoneda.Tag = ""
        Me.entMoneda.TipoDeEntidad = CType(0, Short)
        Me.entMoneda.Titulo = "Consulta"
        Me.entMoneda.TituloLbl = "Descripción:"
        Me.entMoneda.ToolTipTextCommand = "Trae todas las monedas"
        Me.entMoneda.ToolTipTextGrilla = "Lista de monedas"
        Me.entMoneda.ToolTipTextLista = "Trae una lista de las monedas"
        Me.entMoneda.ToolTipTexttxtDesc = ""
        Me.entMoneda.ToolTipTextTxtID = "Código de la moneda"
        Me.entMoneda.TopGrilla = 0
        Me.entMoneda.VisibleDesc = False
        Me.entMoneda.VisibleLista = True
        Me.entMoneda.WhatsThisHelpID = CType(0, Long)
        Me.entMoneda.WidthCommand = 80
        Me.entMoneda.WidthGrilla = 0
        Me.entMoneda.WidthLista = 0
        Me.entMoneda.WidthtxtId = 50
        '
        'lblLocalOperacion
        '
        Me.lblLocalOperacion.BackColor = CType(-2147483633, Long)
        Me.lblLocalOperacion.BackStyle = 1
        Me.lblLocalOperacion.Caption = "*"
        Me.lblLocalOperacion.DataField = Nothing
        Me.lblLocalOperacion.DataFormat = ""
        Me.lblLocalOperacion.DataMember = ""
        Me.lblLocalOperacion.DataSource = Nothing
        Me.lblLocalOperacion.DataSourceVb6 = Nothing
        Me.lblLocalOperacion.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblLocalOperacion.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblLocalOperacion.FontSize = CType(8, Short)
        Me.lblLocalOperacion.HelpContextId = 0
        Me.lblLocalOperacion.Index = 0
        Me.lblLocalOperacion.Location = New System.Drawing.Point(424, 4)
        Me.lblLocalOperacion.Name = "lblLocalOperacion"
        Me.lblLocalOperacion.Size = New System.Drawing.Size(14, 13)
        Me.lblLocalOperacion.TabIndex = 8
        Me.lblLocalOperacion.Tag = ""
        Me.lblLocalOperacion.Text = "*"
        Me.lblLocalOperacion.WhatsThisHelpID = CType(0, Long)
        '
        'lblBaseOperacion
        '
        Me.lblBaseOperacion.AutoSize = True
        Me.lblBaseOperacion.BackColor = CType(-2147483633, Long)
        Me.lblBaseOperacion.BackStyle = 1
        Me.lblBaseOperacion.Caption = "*"
        Me.lblBaseOperacion.DataField = Nothing
        Me.lblBaseOperacion.DataFormat = ""
        Me.lblBaseOperacion.DataMember = ""
        Me.lblBaseOperacion.DataSource = Nothing
        Me.lblBaseOperacion.DataSourceVb6 = Nothing
        Me.lblBaseOperacion.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblBaseOperacion.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblBaseOperacion.FontSize = CType(8, Short)
        Me.lblBaseOperacion.HelpContextId = 0
        Me.lblBaseOperacion.Index = 0
        Me.lblBaseOperacion.Location = New System.Drawing.Point(253, 4)
        Me.lblBaseOperacion.Name = "lblBaseOperacion"
        Me.lblBaseOperacion.Size = New System.Drawing.Size(14, 13)
        Me.lblBaseOperacion.TabIndex = 5
        Me.lblBaseOperacion.Tag = ""
        Me.lblBaseOperacion.Text = "*"
        Me.lblBaseOperacion.WhatsThisHelpID = CType(0, Long)
        '
        'ctlEntidadMoneda
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblIdMonedaLocal)
        Me.Controls.Add(Me.dtpFechaTipoCambio)
        Me.Controls.Add(Me.lblFecha)
        Me.Controls.Add(Me.cboTipoCambio)
        Me.Controls.Add(Me.lblTipo)
        Me.Controls.Add(Me.lblLocal)
        Me.Controls.Add(Me.lblIdMonedaBase)
        Me.Controls.Add(Me.ctlValorLocal)
        Me.Controls.Add(Me.ctlValorBase)
        Me.Controls.Add(Me.lblBase)
        Me.Controls.Add(Me.chkTasas)
        Me.Controls.Add(Me.entMoneda)
        Me.Controls.Add(Me.lblLocalOperacion)
        Me.Controls.Add(Me.lblBaseOperacion)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctlEntidadMoneda"
        Me.Size = New System.Drawing.Size(757, 22)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents entMoneda As ctlEntidadVb6
    Friend WithEvents chkTasas As UnoEECheckBoxVb6
    Friend WithEvents lblBase As MeltaVik.UnoEELabelVb6
    Friend WithEvents ctlValorBase As ctlCantidadVb6
    Friend WithEvents ctlValorLocal As ctlCantidadVb6
    Friend WithEvents lblBaseOperacion As UnoEELabelVb6
    Friend WithEvents lblIdMonedaBase As UnoEELabelVb6
    Friend WithEvents lblLocal As UnoEELabelVb6
    Friend WithEvents lblLocalOperacion As UnoEELabelVb6
    Friend WithEvents lblIdMonedaLocal As UnoEELabelVb6
    Friend WithEvents lblTipo As UnoEELabelVb6
    Friend WithEvents ToolTip1 As UnoEEToolTip
    Friend WithEvents cboTipoCambio As UnoEEComboBoxVb6
    Friend WithEvents lblFecha As UnoEELabelVb6
    Friend WithEvents dtpFechaTipoCambio As UnoEEDateTimePickerVb6

End Class
