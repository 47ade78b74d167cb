<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormulasCalculadas
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim fraInfOperacion As UnoEEGroupBox
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFormulasCalculadas))
        Dim fraInfoCampo As UnoEEGroupBox
        Dim UnoEEGroupBox1 As UnoEEGroupBox
        Dim fraHechos As UnoEEGroupBox
        Me.ctlElasticFlex = New C1.Win.C1Sizer.C1Sizer()
        Me.txtAyuda = New UnoEETextBox()
        Me.txtFormula = New UnoEETextBox()
        Me.ActiveBar = New C1.Win.C1Command.C1OutBar()
        Me.ChildBandCampos = New C1.Win.C1Command.C1OutPage()
        Me.C1ToolBar1 = New C1.Win.C1Command.C1ToolBar()
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.ChildBandFunciones = New C1.Win.C1Command.C1OutPage()
        Me.C1ToolBar2 = New C1.Win.C1Command.C1ToolBar()
        Me.ckhIndTotalizarFormula = New C1.Win.C1Input.C1CheckBox()
        Me.cboIndTotalOperacion = New UnoEEComboBox()
        Me.lbl3 = New UnoEELabel()
        Me.lblDecimales = New UnoEELabel()
        Me.ctlDecimales = New C1.Win.C1Input.C1NumericEdit()
        Me.cboTipoDato = New UnoEEComboBox()
        Me.lbl2 = New UnoEELabel()
        Me.lbl1 = New UnoEELabel()
        Me.txtCaption = New UnoEETextBox()
        Me.cboFormulas = New UnoEEComboBox()
        Me.lbl = New UnoEELabel()
        Me.treeView = New System.Windows.Forms.TreeView()
        Me.fgCampos = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdAceptar = New UnoEEButton()
        Me.cmdEliminar = New UnoEEButton()
        Me.cmdCancelar = New UnoEEButton()
        fraInfOperacion = New UnoEEGroupBox()
        fraInfoCampo = New UnoEEGroupBox()
        UnoEEGroupBox1 = New UnoEEGroupBox()
        fraHechos = New UnoEEGroupBox()
        fraInfOperacion.SuspendLayout()
        CType(Me.ctlElasticFlex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctlElasticFlex.SuspendLayout()
        CType(Me.ActiveBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActiveBar.SuspendLayout()
        Me.ChildBandCampos.SuspendLayout()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ChildBandFunciones.SuspendLayout()
        fraInfoCampo.SuspendLayout()
        UnoEEGroupBox1.SuspendLayout()
        CType(Me.ctlDecimales, System.ComponentModel.ISupportInitialize).BeginInit()
        fraHechos.SuspendLayout()
        CType(Me.fgCampos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraInfOperacion
        '
        fraInfOperacion.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        fraInfOperacion.Controls.Add(Me.ctlElasticFlex)
        fraInfOperacion.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        fraInfOperacion.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        fraInfOperacion.HelpContextId = 0
        fraInfOperacion.Location = New System.Drawing.Point(12, 178)
        fraInfOperacion.Name = "fraInfOperacion"
        fraInfOperacion.Size = New System.Drawing.Size(685, 331)
        fraInfOperacion.TabIndex = 9
        fraInfOperacion.TabStop = False
        fraInfOperacion.Text = "Información de la operación"
        '
        'ctlElasticFlex
        '
        Me.ctlElasticFlex.Controls.Add(Me.txtAyuda)
        Me.ctlElasticFlex.Controls.Add(Me.txtFormula)
        Me.ctlElasticFlex.Controls.Add(Me.ActiveBar)
        Me.ctlElasticFlex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlElasticFlex.GridDefinition = "69.4533762057878:False:False;26.6881028938907:False:False;" & Global.Microsoft.VisualBasic.ChrW(9) & "40.6480117820324:False:False;57.5846833578792:False:False;"
        Me.ctlElasticFlex.Location = New System.Drawing.Point(3, 17)
        Me.ctlElasticFlex.Name = "ctlElasticFlex"
        Me.ctlElasticFlex.Size = New System.Drawing.Size(679, 311)
        Me.ctlElasticFlex.TabIndex = 0
        Me.ctlElasticFlex.Text = "C1Sizer1"
        '
        'txtAyuda
        '
        Me.txtAyuda.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAyuda.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtAyuda.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtAyuda.HelpContextId = 0
        Me.txtAyuda.Location = New System.Drawing.Point(284, 224)
        Me.txtAyuda.Multiline = True
        Me.txtAyuda.Name = "txtAyuda"
        Me.txtAyuda.NavegarKeyDown = True
        Me.txtAyuda.NavegarKeyUP = True
        Me.txtAyuda.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAyuda.Size = New System.Drawing.Size(391, 83)
        Me.txtAyuda.TabIndex = 2
        '
        'txtFormula
        '
        Me.txtFormula.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFormula.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtFormula.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtFormula.HelpContextId = 0
        Me.txtFormula.Location = New System.Drawing.Point(284, 4)
        Me.txtFormula.Multiline = True
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.NavegarKeyDown = True
        Me.txtFormula.NavegarKeyUP = True
        Me.txtFormula.Size = New System.Drawing.Size(391, 216)
        Me.txtFormula.TabIndex = 1
        '
        'ActiveBar
        '
        Me.ActiveBar.Controls.Add(Me.ChildBandCampos)
        Me.ActiveBar.Controls.Add(Me.ChildBandFunciones)
        Me.ActiveBar.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ActiveBar.Location = New System.Drawing.Point(4, 4)
        Me.ActiveBar.Name = "ActiveBar"
        Me.ActiveBar.ShowScrollButtons = False
        Me.ActiveBar.Size = New System.Drawing.Size(276, 303)
        Me.ActiveBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2013
        Me.ActiveBar.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2013
        '
        'ChildBandCampos
        '
        Me.ChildBandCampos.Controls.Add(Me.C1ToolBar1)
        Me.ChildBandCampos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ChildBandCampos.Name = "ChildBandCampos"
        Me.ChildBandCampos.Size = New System.Drawing.Size(276, 265)
        Me.ChildBandCampos.Text = "Fuente de datos"
        '
        'C1ToolBar1
        '
        Me.C1ToolBar1.AccessibleName = "Tool Bar"
        Me.C1ToolBar1.AutoSize = False
        Me.C1ToolBar1.ButtonLookVert = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1ToolBar1.CommandHolder = Me.C1CommandHolder1
        Me.C1ToolBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1ToolBar1.Horizontal = False
        Me.C1ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.C1ToolBar1.Movable = False
        Me.C1ToolBar1.Name = "C1ToolBar1"
        Me.C1ToolBar1.Size = New System.Drawing.Size(276, 265)
        Me.C1ToolBar1.Text = "Page1"
        Me.C1ToolBar1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2013
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Owner = Me
        '
        'ChildBandFunciones
        '
        Me.ChildBandFunciones.Controls.Add(Me.C1ToolBar2)
        Me.ChildBandFunciones.Name = "ChildBandFunciones"
        Me.ChildBandFunciones.Size = New System.Drawing.Size(276, 246)
        Me.ChildBandFunciones.Text = "Funciones"
        '
        'C1ToolBar2
        '
        Me.C1ToolBar2.AccessibleName = "Tool Bar"
        Me.C1ToolBar2.AutoSize = False
        Me.C1ToolBar2.ButtonLookVert = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1ToolBar2.CommandHolder = Me.C1CommandHolder1
        Me.C1ToolBar2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1ToolBar2.Horizontal = False
        Me.C1ToolBar2.Location = New System.Drawing.Point(0, 0)
        Me.C1ToolBar2.Movable = False
        Me.C1ToolBar2.Name = "C1ToolBar2"
        Me.C1ToolBar2.Size = New System.Drawing.Size(276, 246)
        Me.C1ToolBar2.Text = "Page1"
        Me.C1ToolBar2.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2013
        '
        'fraInfoCampo
        '
        fraInfoCampo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        fraInfoCampo.Controls.Add(Me.ckhIndTotalizarFormula)
        fraInfoCampo.Controls.Add(UnoEEGroupBox1)
        fraInfoCampo.Controls.Add(Me.lblDecimales)
        fraInfoCampo.Controls.Add(Me.ctlDecimales)
        fraInfoCampo.Controls.Add(Me.cboTipoDato)
        fraInfoCampo.Controls.Add(Me.lbl2)
        fraInfoCampo.Controls.Add(Me.lbl1)
        fraInfoCampo.Controls.Add(Me.txtCaption)
        fraInfoCampo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        fraInfoCampo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        fraInfoCampo.HelpContextId = 0
        fraInfoCampo.Location = New System.Drawing.Point(12, 53)
        fraInfoCampo.Name = "fraInfoCampo"
        fraInfoCampo.Size = New System.Drawing.Size(685, 119)
        fraInfoCampo.TabIndex = 7
        fraInfoCampo.TabStop = False
        fraInfoCampo.Text = "Información del campo"
        '
        'ckhIndTotalizarFormula
        '
        Me.ckhIndTotalizarFormula.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ckhIndTotalizarFormula.Location = New System.Drawing.Point(18, 69)
        Me.ckhIndTotalizarFormula.Name = "ckhIndTotalizarFormula"
        Me.ckhIndTotalizarFormula.Size = New System.Drawing.Size(122, 15)
        Me.ckhIndTotalizarFormula.TabIndex = 16
        Me.ckhIndTotalizarFormula.Text = "Totalizar formula"
        Me.ckhIndTotalizarFormula.Value = Nothing
        '
        'UnoEEGroupBox1
        '
        UnoEEGroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        UnoEEGroupBox1.Controls.Add(Me.cboIndTotalOperacion)
        UnoEEGroupBox1.Controls.Add(Me.lbl3)
        UnoEEGroupBox1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        UnoEEGroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        UnoEEGroupBox1.HelpContextId = 0
        UnoEEGroupBox1.Location = New System.Drawing.Point(6, 69)
        UnoEEGroupBox1.Name = "UnoEEGroupBox1"
        UnoEEGroupBox1.Size = New System.Drawing.Size(672, 44)
        UnoEEGroupBox1.TabIndex = 15
        UnoEEGroupBox1.TabStop = False
        '
        'cboIndTotalOperacion
        '
        Me.cboIndTotalOperacion.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboIndTotalOperacion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndTotalOperacion.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cboIndTotalOperacion.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndTotalOperacion.HelpContextId = 0
        Me.cboIndTotalOperacion.Location = New System.Drawing.Point(79, 16)
        Me.cboIndTotalOperacion.Name = "cboIndTotalOperacion"
        Me.cboIndTotalOperacion.Size = New System.Drawing.Size(587, 21)
        Me.cboIndTotalOperacion.TabIndex = 12
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lbl3.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lbl3.HelpContextId = 0
        Me.lbl3.Location = New System.Drawing.Point(6, 19)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(70, 13)
        Me.lbl3.TabIndex = 11
        Me.lbl3.Text = "Operación:"
        '
        'lblDecimales
        '
        Me.lblDecimales.AutoSize = True
        Me.lblDecimales.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblDecimales.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblDecimales.HelpContextId = 0
        Me.lblDecimales.Location = New System.Drawing.Point(535, 46)
        Me.lblDecimales.Name = "lblDecimales"
        Me.lblDecimales.Size = New System.Drawing.Size(71, 13)
        Me.lblDecimales.TabIndex = 14
        Me.lblDecimales.Text = "Decimales:"
        '
        'ctlDecimales
        '
        Me.ctlDecimales.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlDecimales.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ctlDecimales.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.ctlDecimales.Label = Me.lblDecimales
        Me.ctlDecimales.Location = New System.Drawing.Point(612, 46)
        Me.ctlDecimales.Name = "ctlDecimales"
        Me.ctlDecimales.Size = New System.Drawing.Size(66, 20)
        Me.ctlDecimales.TabIndex = 13
        Me.ctlDecimales.Tag = Nothing
        Me.ctlDecimales.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'cboTipoDato
        '
        Me.cboTipoDato.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoDato.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cboTipoDato.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipoDato.HelpContextId = 0
        Me.cboTipoDato.Location = New System.Drawing.Point(85, 44)
        Me.cboTipoDato.Name = "cboTipoDato"
        Me.cboTipoDato.Size = New System.Drawing.Size(444, 21)
        Me.cboTipoDato.TabIndex = 12
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lbl2.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lbl2.HelpContextId = 0
        Me.lbl2.Location = New System.Drawing.Point(6, 46)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(65, 13)
        Me.lbl2.TabIndex = 8
        Me.lbl2.Text = "Tipo dato:"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lbl1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lbl1.HelpContextId = 0
        Me.lbl1.Location = New System.Drawing.Point(6, 20)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(43, 13)
        Me.lbl1.TabIndex = 11
        Me.lbl1.Text = "Titulo:"
        '
        'txtCaption
        '
        Me.txtCaption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCaption.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtCaption.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtCaption.HelpContextId = 0
        Me.txtCaption.Location = New System.Drawing.Point(85, 17)
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.NavegarKeyDown = True
        Me.txtCaption.NavegarKeyUP = True
        Me.txtCaption.Size = New System.Drawing.Size(593, 20)
        Me.txtCaption.TabIndex = 0
        '
        'fraHechos
        '
        fraHechos.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        fraHechos.Controls.Add(Me.cboFormulas)
        fraHechos.Controls.Add(Me.lbl)
        fraHechos.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        fraHechos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        fraHechos.HelpContextId = 0
        fraHechos.Location = New System.Drawing.Point(11, 3)
        fraHechos.Name = "fraHechos"
        fraHechos.Size = New System.Drawing.Size(686, 44)
        fraHechos.TabIndex = 6
        fraHechos.TabStop = False
        '
        'cboFormulas
        '
        Me.cboFormulas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFormulas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormulas.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cboFormulas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFormulas.HelpContextId = 0
        Me.cboFormulas.Location = New System.Drawing.Point(86, 16)
        Me.cboFormulas.Name = "cboFormulas"
        Me.cboFormulas.Size = New System.Drawing.Size(594, 21)
        Me.cboFormulas.TabIndex = 12
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lbl.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lbl.HelpContextId = 0
        Me.lbl.Location = New System.Drawing.Point(7, 19)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(64, 13)
        Me.lbl.TabIndex = 11
        Me.lbl.Text = "Formulas:"
        '
        'treeView
        '
        Me.treeView.Location = New System.Drawing.Point(151, 514)
        Me.treeView.Name = "treeView"
        Me.treeView.Size = New System.Drawing.Size(101, 23)
        Me.treeView.TabIndex = 14
        '
        'fgCampos
        '
        Me.fgCampos.AllowEditing = False
        Me.fgCampos.ColumnInfo = "2,0,0,0,0,100,Columns:0{Caption:""caption"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Caption:""alias"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgCampos.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fgCampos.ExtendLastCol = True
        Me.fgCampos.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.fgCampos.Location = New System.Drawing.Point(13, 515)
        Me.fgCampos.Name = "fgCampos"
        Me.fgCampos.Rows.Count = 1
        Me.fgCampos.Rows.DefaultSize = 20
        Me.fgCampos.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fgCampos.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.fgCampos.Size = New System.Drawing.Size(105, 20)
        Me.fgCampos.StyleInfo = resources.GetString("fgCampos.StyleInfo")
        Me.fgCampos.TabIndex = 13
        '
        'cmdAceptar
        '
        Me.cmdAceptar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAceptar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdAceptar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdAceptar.HelpContextId = 0
        Me.cmdAceptar.Location = New System.Drawing.Point(422, 514)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(87, 21)
        Me.cmdAceptar.TabIndex = 12
        Me.cmdAceptar.Text = "&Aceptar"
        Me.cmdAceptar.UseVisualStyleBackColor = True
        '
        'cmdEliminar
        '
        Me.cmdEliminar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEliminar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdEliminar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdEliminar.HelpContextId = 0
        Me.cmdEliminar.Location = New System.Drawing.Point(515, 514)
        Me.cmdEliminar.Name = "cmdEliminar"
        Me.cmdEliminar.Size = New System.Drawing.Size(87, 21)
        Me.cmdEliminar.TabIndex = 11
        Me.cmdEliminar.Text = "&Eliminar"
        Me.cmdEliminar.UseVisualStyleBackColor = True
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCancelar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdCancelar.HelpContextId = 0
        Me.cmdCancelar.Location = New System.Drawing.Point(610, 514)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(87, 21)
        Me.cmdCancelar.TabIndex = 10
        Me.cmdCancelar.Text = "&Cerrar"
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'frmFormulasCalculadas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 542)
        Me.Controls.Add(Me.treeView)
        Me.Controls.Add(Me.fgCampos)
        Me.Controls.Add(Me.cmdAceptar)
        Me.Controls.Add(Me.cmdEliminar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(fraInfOperacion)
        Me.Controls.Add(fraInfoCampo)
        Me.Controls.Add(fraHechos)
        Me.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.Name = "frmFormulasCalculadas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Formulas"
        fraInfOperacion.ResumeLayout(False)
        CType(Me.ctlElasticFlex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctlElasticFlex.ResumeLayout(False)
        Me.ctlElasticFlex.PerformLayout()
        CType(Me.ActiveBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActiveBar.ResumeLayout(False)
        Me.ChildBandCampos.ResumeLayout(False)
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ChildBandFunciones.ResumeLayout(False)
        fraInfoCampo.ResumeLayout(False)
        fraInfoCampo.PerformLayout()
        UnoEEGroupBox1.ResumeLayout(False)
        UnoEEGroupBox1.PerformLayout()
        CType(Me.ctlDecimales, System.ComponentModel.ISupportInitialize).EndInit()
        fraHechos.ResumeLayout(False)
        fraHechos.PerformLayout()
        CType(Me.fgCampos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region
    Friend WithEvents lbl As UnoEELabel
    Friend WithEvents lbl2 As UnoEELabel
    Friend WithEvents lbl1 As UnoEELabel
    Friend WithEvents txtCaption As UnoEETextBox
    Friend WithEvents cboFormulas As UnoEEComboBox
    Friend WithEvents ctlDecimales As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents cboTipoDato As UnoEEComboBox
    Friend WithEvents lblDecimales As UnoEELabel
    Friend WithEvents ckhIndTotalizarFormula As C1.Win.C1Input.C1CheckBox
    Friend WithEvents cboIndTotalOperacion As UnoEEComboBox
    Friend WithEvents lbl3 As UnoEELabel
    Friend WithEvents ctlElasticFlex As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents ActiveBar As C1.Win.C1Command.C1OutBar
    Friend WithEvents ChildBandCampos As C1.Win.C1Command.C1OutPage
    Friend WithEvents C1ToolBar1 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents ChildBandFunciones As C1.Win.C1Command.C1OutPage
    Friend WithEvents C1ToolBar2 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents txtFormula As UnoEETextBox
    Friend WithEvents txtAyuda As UnoEETextBox
    Friend WithEvents treeView As System.Windows.Forms.TreeView
    Friend WithEvents fgCampos As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdAceptar As UnoEEButton
    Friend WithEvents cmdEliminar As UnoEEButton
    Friend WithEvents cmdCancelar As UnoEEButton
End Class
