Partial Class frmProperties
    Inherits System.Windows.Forms.Form

    'NOTE: Required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdApply = New MeltaVik.UnoEEButton()
        Me.cmdCancel = New MeltaVik.UnoEEButton()
        Me.cmdOk = New MeltaVik.UnoEEButton()
        Me.UnoEETabControl1 = New MeltaVik.UnoEETabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.UnoEEGroupBox3 = New MeltaVik.UnoEEGroupBox()
        Me.txtToolTipTextCommand = New MeltaVik.UnoEETextBox()
        Me.txtWidthCommand = New MeltaVik.UnoEETextBox()
        Me.txtHelpContextIdCommand = New MeltaVik.UnoEETextBox()
        Me.txtCaptionCommand = New MeltaVik.UnoEETextBox()
        Me.UnoEELabel9 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel8 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel7 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel6 = New MeltaVik.UnoEELabel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.UnoEEGroupBox4 = New MeltaVik.UnoEEGroupBox()
        Me.txtToolTipTextCombo = New MeltaVik.UnoEETextBox()
        Me.txtLeftCombo = New MeltaVik.UnoEETextBox()
        Me.txtWidthCombo = New MeltaVik.UnoEETextBox()
        Me.txtHelpContextIdCombo = New MeltaVik.UnoEETextBox()
        Me.UnoEELabel10 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel11 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel12 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel13 = New MeltaVik.UnoEELabel()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.UnoEEGroupBox7 = New MeltaVik.UnoEEGroupBox()
        Me.txtToolTipTextCmdCambiarEnt = New MeltaVik.UnoEETextBox()
        Me.txtLeftCmdCambiarEnt = New MeltaVik.UnoEETextBox()
        Me.txtWidthCmdCambiarEnt = New MeltaVik.UnoEETextBox()
        Me.txtHelpContexIdCmdCambiarEnt = New MeltaVik.UnoEETextBox()
        Me.UnoEELabel23 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel24 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel25 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel26 = New MeltaVik.UnoEELabel()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.UnoEEGroupBox5 = New MeltaVik.UnoEEGroupBox()
        Me.txtMaxLengthtxtId = New MeltaVik.UnoEETextBox()
        Me.UnoEELabel18 = New MeltaVik.UnoEELabel()
        Me.txtToolTipTextTxtID = New MeltaVik.UnoEETextBox()
        Me.txtLeftId = New MeltaVik.UnoEETextBox()
        Me.txtWidthId = New MeltaVik.UnoEETextBox()
        Me.txtHelpContextIdTxtId = New MeltaVik.UnoEETextBox()
        Me.UnoEELabel14 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel15 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel16 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel17 = New MeltaVik.UnoEELabel()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.UnoEEGroupBox9 = New MeltaVik.UnoEEGroupBox()
        Me.txtMaxLengthIdAdicionEntAF = New MeltaVik.UnoEETextBox()
        Me.lblMaxLengthEntAF = New MeltaVik.UnoEELabel()
        Me.txtTootlTipIdAdicionEntAF = New MeltaVik.UnoEETextBox()
        Me.txtLeftIdAdicionEntAF = New MeltaVik.UnoEETextBox()
        Me.txtWidthIdAdicionEntAF = New MeltaVik.UnoEETextBox()
        Me.txtHelpContextIdAdicionEntAF = New MeltaVik.UnoEETextBox()
        Me.lblToolTipEntAF = New MeltaVik.UnoEELabel()
        Me.lblWidthEntAF = New MeltaVik.UnoEELabel()
        Me.UnoEELabel30 = New MeltaVik.UnoEELabel()
        Me.lblLeftEntAF = New MeltaVik.UnoEELabel()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.UnoEEGroupBox8 = New MeltaVik.UnoEEGroupBox()
        Me.txtMaxLengthTxtIdExtEntExt = New MeltaVik.UnoEETextBox()
        Me.lblMaxLengthTxtIdExtEntExt = New MeltaVik.UnoEELabel()
        Me.txtToolTipTextTxtIdExtEntExt = New MeltaVik.UnoEETextBox()
        Me.txtLeftTxtIdExtEntExt = New MeltaVik.UnoEETextBox()
        Me.txtWidthTxtIdExtEntExt = New MeltaVik.UnoEETextBox()
        Me.txtHelpContexIdTxtIdExtEntExt = New MeltaVik.UnoEETextBox()
        Me.lblToolTipTextTxtIdExtEntExt = New MeltaVik.UnoEELabel()
        Me.lblWidthTxtIdExtEntExt = New MeltaVik.UnoEELabel()
        Me.lblHelpContexIdTxtIdExtEntExt = New MeltaVik.UnoEELabel()
        Me.lblLeftTxtIdExtEntExt = New MeltaVik.UnoEELabel()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.UnoEEGroupBox2 = New MeltaVik.UnoEEGroupBox()
        Me.txtToolTipTextGrilla = New MeltaVik.UnoEETextBox()
        Me.txtWidthGrilla = New MeltaVik.UnoEETextBox()
        Me.txtHelpContextIdGrilla = New MeltaVik.UnoEETextBox()
        Me.UnoEELabel5 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel4 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel3 = New MeltaVik.UnoEELabel()
        Me.UnoEEGroupBox1 = New MeltaVik.UnoEEGroupBox()
        Me.chkVisibleLista = New MeltaVik.UnoEECheckBox()
        Me.txtToolTipTextLista = New MeltaVik.UnoEETextBox()
        Me.txtHelpContextIdLista = New MeltaVik.UnoEETextBox()
        Me.UnoEELabel2 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel1 = New MeltaVik.UnoEELabel()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.UnoEEGroupBox6 = New MeltaVik.UnoEEGroupBox()
        Me.chkVisibleDesc = New MeltaVik.UnoEECheckBox()
        Me.txtToolTipTexttxtDesc = New MeltaVik.UnoEETextBox()
        Me.txtLeftDesc = New MeltaVik.UnoEETextBox()
        Me.txtMaxLengthtxtDesc = New MeltaVik.UnoEETextBox()
        Me.txtHelpContextIdTxtDesc = New MeltaVik.UnoEETextBox()
        Me.UnoEELabel19 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel20 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel21 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel22 = New MeltaVik.UnoEELabel()
        Me.UnoEETabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.UnoEEGroupBox3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.UnoEEGroupBox4.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.UnoEEGroupBox7.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.UnoEEGroupBox5.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.UnoEEGroupBox9.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.UnoEEGroupBox8.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.UnoEEGroupBox2.SuspendLayout()
        Me.UnoEEGroupBox1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.UnoEEGroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdApply
        '
        Me.cmdApply.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdApply.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdApply.HelpContextId = 0
        Me.cmdApply.Location = New System.Drawing.Point(424, 241)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(75, 23)
        Me.cmdApply.TabIndex = 3
        Me.cmdApply.Text = "Apply"
        Me.cmdApply.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCancel.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.HelpContextId = 0
        Me.cmdCancel.Location = New System.Drawing.Point(343, 241)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOk
        '
        Me.cmdOk.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdOk.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOk.HelpContextId = 0
        Me.cmdOk.Location = New System.Drawing.Point(262, 241)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'UnoEETabControl1
        '
        Me.UnoEETabControl1.Controls.Add(Me.TabPage1)
        Me.UnoEETabControl1.Controls.Add(Me.TabPage2)
        Me.UnoEETabControl1.Controls.Add(Me.TabPage6)
        Me.UnoEETabControl1.Controls.Add(Me.TabPage3)
        Me.UnoEETabControl1.Controls.Add(Me.TabPage8)
        Me.UnoEETabControl1.Controls.Add(Me.TabPage7)
        Me.UnoEETabControl1.Controls.Add(Me.TabPage4)
        Me.UnoEETabControl1.Controls.Add(Me.TabPage5)
        Me.UnoEETabControl1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEETabControl1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEETabControl1.HelpContextId = 0
        Me.UnoEETabControl1.Location = New System.Drawing.Point(2, 3)
        Me.UnoEETabControl1.Name = "UnoEETabControl1"
        Me.UnoEETabControl1.SelectedIndex = 0
        Me.UnoEETabControl1.Size = New System.Drawing.Size(497, 232)
        Me.UnoEETabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.UnoEEGroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(489, 206)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Command"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'UnoEEGroupBox3
        '
        Me.UnoEEGroupBox3.Controls.Add(Me.txtToolTipTextCommand)
        Me.UnoEEGroupBox3.Controls.Add(Me.txtWidthCommand)
        Me.UnoEEGroupBox3.Controls.Add(Me.txtHelpContextIdCommand)
        Me.UnoEEGroupBox3.Controls.Add(Me.txtCaptionCommand)
        Me.UnoEEGroupBox3.Controls.Add(Me.UnoEELabel9)
        Me.UnoEEGroupBox3.Controls.Add(Me.UnoEELabel8)
        Me.UnoEEGroupBox3.Controls.Add(Me.UnoEELabel7)
        Me.UnoEEGroupBox3.Controls.Add(Me.UnoEELabel6)
        Me.UnoEEGroupBox3.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEEGroupBox3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEGroupBox3.HelpContextId = 0
        Me.UnoEEGroupBox3.Location = New System.Drawing.Point(6, 3)
        Me.UnoEEGroupBox3.Name = "UnoEEGroupBox3"
        Me.UnoEEGroupBox3.Size = New System.Drawing.Size(473, 195)
        Me.UnoEEGroupBox3.TabIndex = 0
        Me.UnoEEGroupBox3.TabStop = False
        '
        'txtToolTipTextCommand
        '
        Me.txtToolTipTextCommand.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtToolTipTextCommand.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToolTipTextCommand.HelpContextId = 0
        Me.txtToolTipTextCommand.Location = New System.Drawing.Point(130, 153)
        Me.txtToolTipTextCommand.Name = "txtToolTipTextCommand"
        Me.txtToolTipTextCommand.NavegarKeyDown = True
        Me.txtToolTipTextCommand.NavegarKeyUP = True
        Me.txtToolTipTextCommand.Size = New System.Drawing.Size(337, 21)
        Me.txtToolTipTextCommand.TabIndex = 7
        '
        'txtWidthCommand
        '
        Me.txtWidthCommand.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtWidthCommand.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidthCommand.HelpContextId = 0
        Me.txtWidthCommand.Location = New System.Drawing.Point(130, 110)
        Me.txtWidthCommand.Name = "txtWidthCommand"
        Me.txtWidthCommand.NavegarKeyDown = True
        Me.txtWidthCommand.NavegarKeyUP = True
        Me.txtWidthCommand.Size = New System.Drawing.Size(80, 21)
        Me.txtWidthCommand.TabIndex = 6
        '
        'txtHelpContextIdCommand
        '
        Me.txtHelpContextIdCommand.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtHelpContextIdCommand.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHelpContextIdCommand.HelpContextId = 0
        Me.txtHelpContextIdCommand.Location = New System.Drawing.Point(130, 68)
        Me.txtHelpContextIdCommand.Name = "txtHelpContextIdCommand"
        Me.txtHelpContextIdCommand.NavegarKeyDown = True
        Me.txtHelpContextIdCommand.NavegarKeyUP = True
        Me.txtHelpContextIdCommand.Size = New System.Drawing.Size(80, 21)
        Me.txtHelpContextIdCommand.TabIndex = 5
        '
        'txtCaptionCommand
        '
        Me.txtCaptionCommand.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtCaptionCommand.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCaptionCommand.HelpContextId = 0
        Me.txtCaptionCommand.Location = New System.Drawing.Point(130, 26)
        Me.txtCaptionCommand.Name = "txtCaptionCommand"
        Me.txtCaptionCommand.NavegarKeyDown = True
        Me.txtCaptionCommand.NavegarKeyUP = True
        Me.txtCaptionCommand.Size = New System.Drawing.Size(337, 21)
        Me.txtCaptionCommand.TabIndex = 4
        '
        'UnoEELabel9
        '
        Me.UnoEELabel9.AutoSize = True
        Me.UnoEELabel9.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel9.HelpContextId = 0
        Me.UnoEELabel9.Location = New System.Drawing.Point(6, 156)
        Me.UnoEELabel9.Name = "UnoEELabel9"
        Me.UnoEELabel9.Size = New System.Drawing.Size(76, 13)
        Me.UnoEELabel9.TabIndex = 3
        Me.UnoEELabel9.Text = "ToolTipText:"
        '
        'UnoEELabel8
        '
        Me.UnoEELabel8.AutoSize = True
        Me.UnoEELabel8.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel8.HelpContextId = 0
        Me.UnoEELabel8.Location = New System.Drawing.Point(6, 113)
        Me.UnoEELabel8.Name = "UnoEELabel8"
        Me.UnoEELabel8.Size = New System.Drawing.Size(44, 13)
        Me.UnoEELabel8.TabIndex = 2
        Me.UnoEELabel8.Text = "Width:"
        '
        'UnoEELabel7
        '
        Me.UnoEELabel7.AutoSize = True
        Me.UnoEELabel7.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel7.HelpContextId = 0
        Me.UnoEELabel7.Location = New System.Drawing.Point(6, 71)
        Me.UnoEELabel7.Name = "UnoEELabel7"
        Me.UnoEELabel7.Size = New System.Drawing.Size(90, 13)
        Me.UnoEELabel7.TabIndex = 1
        Me.UnoEELabel7.Text = "HelpContexId:"
        '
        'UnoEELabel6
        '
        Me.UnoEELabel6.AutoSize = True
        Me.UnoEELabel6.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel6.HelpContextId = 0
        Me.UnoEELabel6.Location = New System.Drawing.Point(6, 29)
        Me.UnoEELabel6.Name = "UnoEELabel6"
        Me.UnoEELabel6.Size = New System.Drawing.Size(56, 13)
        Me.UnoEELabel6.TabIndex = 0
        Me.UnoEELabel6.Text = "Caption:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.UnoEEGroupBox4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(489, 206)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Combo"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'UnoEEGroupBox4
        '
        Me.UnoEEGroupBox4.Controls.Add(Me.txtToolTipTextCombo)
        Me.UnoEEGroupBox4.Controls.Add(Me.txtLeftCombo)
        Me.UnoEEGroupBox4.Controls.Add(Me.txtWidthCombo)
        Me.UnoEEGroupBox4.Controls.Add(Me.txtHelpContextIdCombo)
        Me.UnoEEGroupBox4.Controls.Add(Me.UnoEELabel10)
        Me.UnoEEGroupBox4.Controls.Add(Me.UnoEELabel11)
        Me.UnoEEGroupBox4.Controls.Add(Me.UnoEELabel12)
        Me.UnoEEGroupBox4.Controls.Add(Me.UnoEELabel13)
        Me.UnoEEGroupBox4.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEEGroupBox4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEGroupBox4.HelpContextId = 0
        Me.UnoEEGroupBox4.Location = New System.Drawing.Point(6, 3)
        Me.UnoEEGroupBox4.Name = "UnoEEGroupBox4"
        Me.UnoEEGroupBox4.Size = New System.Drawing.Size(473, 195)
        Me.UnoEEGroupBox4.TabIndex = 1
        Me.UnoEEGroupBox4.TabStop = False
        '
        'txtToolTipTextCombo
        '
        Me.txtToolTipTextCombo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtToolTipTextCombo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToolTipTextCombo.HelpContextId = 0
        Me.txtToolTipTextCombo.Location = New System.Drawing.Point(130, 153)
        Me.txtToolTipTextCombo.Name = "txtToolTipTextCombo"
        Me.txtToolTipTextCombo.NavegarKeyDown = True
        Me.txtToolTipTextCombo.NavegarKeyUP = True
        Me.txtToolTipTextCombo.Size = New System.Drawing.Size(337, 21)
        Me.txtToolTipTextCombo.TabIndex = 7
        '
        'txtLeftCombo
        '
        Me.txtLeftCombo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtLeftCombo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeftCombo.HelpContextId = 0
        Me.txtLeftCombo.Location = New System.Drawing.Point(130, 110)
        Me.txtLeftCombo.Name = "txtLeftCombo"
        Me.txtLeftCombo.NavegarKeyDown = True
        Me.txtLeftCombo.NavegarKeyUP = True
        Me.txtLeftCombo.Size = New System.Drawing.Size(80, 21)
        Me.txtLeftCombo.TabIndex = 6
        '
        'txtWidthCombo
        '
        Me.txtWidthCombo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtWidthCombo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidthCombo.HelpContextId = 0
        Me.txtWidthCombo.Location = New System.Drawing.Point(130, 68)
        Me.txtWidthCombo.Name = "txtWidthCombo"
        Me.txtWidthCombo.NavegarKeyDown = True
        Me.txtWidthCombo.NavegarKeyUP = True
        Me.txtWidthCombo.Size = New System.Drawing.Size(80, 21)
        Me.txtWidthCombo.TabIndex = 5
        '
        'txtHelpContextIdCombo
        '
        Me.txtHelpContextIdCombo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtHelpContextIdCombo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHelpContextIdCombo.HelpContextId = 0
        Me.txtHelpContextIdCombo.Location = New System.Drawing.Point(130, 26)
        Me.txtHelpContextIdCombo.Name = "txtHelpContextIdCombo"
        Me.txtHelpContextIdCombo.NavegarKeyDown = True
        Me.txtHelpContextIdCombo.NavegarKeyUP = True
        Me.txtHelpContextIdCombo.Size = New System.Drawing.Size(80, 21)
        Me.txtHelpContextIdCombo.TabIndex = 4
        '
        'UnoEELabel10
        '
        Me.UnoEELabel10.AutoSize = True
        Me.UnoEELabel10.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel10.HelpContextId = 0
        Me.UnoEELabel10.Location = New System.Drawing.Point(6, 156)
        Me.UnoEELabel10.Name = "UnoEELabel10"
        Me.UnoEELabel10.Size = New System.Drawing.Size(76, 13)
        Me.UnoEELabel10.TabIndex = 3
        Me.UnoEELabel10.Text = "ToolTipText:"
        '
        'UnoEELabel11
        '
        Me.UnoEELabel11.AutoSize = True
        Me.UnoEELabel11.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel11.HelpContextId = 0
        Me.UnoEELabel11.Location = New System.Drawing.Point(6, 76)
        Me.UnoEELabel11.Name = "UnoEELabel11"
        Me.UnoEELabel11.Size = New System.Drawing.Size(44, 13)
        Me.UnoEELabel11.TabIndex = 2
        Me.UnoEELabel11.Text = "Width:"
        '
        'UnoEELabel12
        '
        Me.UnoEELabel12.AutoSize = True
        Me.UnoEELabel12.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel12.HelpContextId = 0
        Me.UnoEELabel12.Location = New System.Drawing.Point(6, 29)
        Me.UnoEELabel12.Name = "UnoEELabel12"
        Me.UnoEELabel12.Size = New System.Drawing.Size(90, 13)
        Me.UnoEELabel12.TabIndex = 1
        Me.UnoEELabel12.Text = "HelpContexId:"
        '
        'UnoEELabel13
        '
        Me.UnoEELabel13.AutoSize = True
        Me.UnoEELabel13.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel13.HelpContextId = 0
        Me.UnoEELabel13.Location = New System.Drawing.Point(6, 113)
        Me.UnoEELabel13.Name = "UnoEELabel13"
        Me.UnoEELabel13.Size = New System.Drawing.Size(33, 13)
        Me.UnoEELabel13.TabIndex = 0
        Me.UnoEELabel13.Text = "Left:"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.UnoEEGroupBox7)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(489, 206)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Cambiar_Entidad"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'UnoEEGroupBox7
        '
        Me.UnoEEGroupBox7.Controls.Add(Me.txtToolTipTextCmdCambiarEnt)
        Me.UnoEEGroupBox7.Controls.Add(Me.txtLeftCmdCambiarEnt)
        Me.UnoEEGroupBox7.Controls.Add(Me.txtWidthCmdCambiarEnt)
        Me.UnoEEGroupBox7.Controls.Add(Me.txtHelpContexIdCmdCambiarEnt)
        Me.UnoEEGroupBox7.Controls.Add(Me.UnoEELabel23)
        Me.UnoEEGroupBox7.Controls.Add(Me.UnoEELabel24)
        Me.UnoEEGroupBox7.Controls.Add(Me.UnoEELabel25)
        Me.UnoEEGroupBox7.Controls.Add(Me.UnoEELabel26)
        Me.UnoEEGroupBox7.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEEGroupBox7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEGroupBox7.HelpContextId = 0
        Me.UnoEEGroupBox7.Location = New System.Drawing.Point(6, 3)
        Me.UnoEEGroupBox7.Name = "UnoEEGroupBox7"
        Me.UnoEEGroupBox7.Size = New System.Drawing.Size(473, 195)
        Me.UnoEEGroupBox7.TabIndex = 2
        Me.UnoEEGroupBox7.TabStop = False
        '
        'txtToolTipTextCmdCambiarEnt
        '
        Me.txtToolTipTextCmdCambiarEnt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtToolTipTextCmdCambiarEnt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToolTipTextCmdCambiarEnt.HelpContextId = 0
        Me.txtToolTipTextCmdCambiarEnt.Location = New System.Drawing.Point(130, 153)
        Me.txtToolTipTextCmdCambiarEnt.Name = "txtToolTipTextCmdCambiarEnt"
        Me.txtToolTipTextCmdCambiarEnt.NavegarKeyDown = True
        Me.txtToolTipTextCmdCambiarEnt.NavegarKeyUP = True
        Me.txtToolTipTextCmdCambiarEnt.Size = New System.Drawing.Size(337, 21)
        Me.txtToolTipTextCmdCambiarEnt.TabIndex = 7
        '
        'txtLeftCmdCambiarEnt
        '
        Me.txtLeftCmdCambiarEnt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtLeftCmdCambiarEnt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeftCmdCambiarEnt.HelpContextId = 0
        Me.txtLeftCmdCambiarEnt.Location = New System.Drawing.Point(130, 110)
        Me.txtLeftCmdCambiarEnt.Name = "txtLeftCmdCambiarEnt"
        Me.txtLeftCmdCambiarEnt.NavegarKeyDown = True
        Me.txtLeftCmdCambiarEnt.NavegarKeyUP = True
        Me.txtLeftCmdCambiarEnt.Size = New System.Drawing.Size(80, 21)
        Me.txtLeftCmdCambiarEnt.TabIndex = 6
        '
        'txtWidthCmdCambiarEnt
        '
        Me.txtWidthCmdCambiarEnt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtWidthCmdCambiarEnt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidthCmdCambiarEnt.HelpContextId = 0
        Me.txtWidthCmdCambiarEnt.Location = New System.Drawing.Point(130, 68)
        Me.txtWidthCmdCambiarEnt.Name = "txtWidthCmdCambiarEnt"
        Me.txtWidthCmdCambiarEnt.NavegarKeyDown = True
        Me.txtWidthCmdCambiarEnt.NavegarKeyUP = True
        Me.txtWidthCmdCambiarEnt.Size = New System.Drawing.Size(80, 21)
        Me.txtWidthCmdCambiarEnt.TabIndex = 5
        '
        'txtHelpContexIdCmdCambiarEnt
        '
        Me.txtHelpContexIdCmdCambiarEnt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtHelpContexIdCmdCambiarEnt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHelpContexIdCmdCambiarEnt.HelpContextId = 0
        Me.txtHelpContexIdCmdCambiarEnt.Location = New System.Drawing.Point(130, 26)
        Me.txtHelpContexIdCmdCambiarEnt.Name = "txtHelpContexIdCmdCambiarEnt"
        Me.txtHelpContexIdCmdCambiarEnt.NavegarKeyDown = True
        Me.txtHelpContexIdCmdCambiarEnt.NavegarKeyUP = True
        Me.txtHelpContexIdCmdCambiarEnt.Size = New System.Drawing.Size(80, 21)
        Me.txtHelpContexIdCmdCambiarEnt.TabIndex = 4
        '
        'UnoEELabel23
        '
        Me.UnoEELabel23.AutoSize = True
        Me.UnoEELabel23.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel23.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel23.HelpContextId = 0
        Me.UnoEELabel23.Location = New System.Drawing.Point(6, 156)
        Me.UnoEELabel23.Name = "UnoEELabel23"
        Me.UnoEELabel23.Size = New System.Drawing.Size(76, 13)
        Me.UnoEELabel23.TabIndex = 3
        Me.UnoEELabel23.Text = "ToolTipText:"
        '
        'UnoEELabel24
        '
        Me.UnoEELabel24.AutoSize = True
        Me.UnoEELabel24.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel24.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel24.HelpContextId = 0
        Me.UnoEELabel24.Location = New System.Drawing.Point(6, 76)
        Me.UnoEELabel24.Name = "UnoEELabel24"
        Me.UnoEELabel24.Size = New System.Drawing.Size(44, 13)
        Me.UnoEELabel24.TabIndex = 2
        Me.UnoEELabel24.Text = "Width:"
        '
        'UnoEELabel25
        '
        Me.UnoEELabel25.AutoSize = True
        Me.UnoEELabel25.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel25.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel25.HelpContextId = 0
        Me.UnoEELabel25.Location = New System.Drawing.Point(6, 29)
        Me.UnoEELabel25.Name = "UnoEELabel25"
        Me.UnoEELabel25.Size = New System.Drawing.Size(90, 13)
        Me.UnoEELabel25.TabIndex = 1
        Me.UnoEELabel25.Text = "HelpContexId:"
        '
        'UnoEELabel26
        '
        Me.UnoEELabel26.AutoSize = True
        Me.UnoEELabel26.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel26.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel26.HelpContextId = 0
        Me.UnoEELabel26.Location = New System.Drawing.Point(6, 113)
        Me.UnoEELabel26.Name = "UnoEELabel26"
        Me.UnoEELabel26.Size = New System.Drawing.Size(33, 13)
        Me.UnoEELabel26.TabIndex = 0
        Me.UnoEELabel26.Text = "Left:"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.UnoEEGroupBox5)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(489, 206)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Id"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'UnoEEGroupBox5
        '
        Me.UnoEEGroupBox5.Controls.Add(Me.txtMaxLengthtxtId)
        Me.UnoEEGroupBox5.Controls.Add(Me.UnoEELabel18)
        Me.UnoEEGroupBox5.Controls.Add(Me.txtToolTipTextTxtID)
        Me.UnoEEGroupBox5.Controls.Add(Me.txtLeftId)
        Me.UnoEEGroupBox5.Controls.Add(Me.txtWidthId)
        Me.UnoEEGroupBox5.Controls.Add(Me.txtHelpContextIdTxtId)
        Me.UnoEEGroupBox5.Controls.Add(Me.UnoEELabel14)
        Me.UnoEEGroupBox5.Controls.Add(Me.UnoEELabel15)
        Me.UnoEEGroupBox5.Controls.Add(Me.UnoEELabel16)
        Me.UnoEEGroupBox5.Controls.Add(Me.UnoEELabel17)
        Me.UnoEEGroupBox5.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEEGroupBox5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEGroupBox5.HelpContextId = 0
        Me.UnoEEGroupBox5.Location = New System.Drawing.Point(6, 3)
        Me.UnoEEGroupBox5.Name = "UnoEEGroupBox5"
        Me.UnoEEGroupBox5.Size = New System.Drawing.Size(473, 195)
        Me.UnoEEGroupBox5.TabIndex = 2
        Me.UnoEEGroupBox5.TabStop = False
        '
        'txtMaxLengthtxtId
        '
        Me.txtMaxLengthtxtId.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtMaxLengthtxtId.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxLengthtxtId.HelpContextId = 0
        Me.txtMaxLengthtxtId.Location = New System.Drawing.Point(130, 55)
        Me.txtMaxLengthtxtId.Name = "txtMaxLengthtxtId"
        Me.txtMaxLengthtxtId.NavegarKeyDown = True
        Me.txtMaxLengthtxtId.NavegarKeyUP = True
        Me.txtMaxLengthtxtId.Size = New System.Drawing.Size(80, 21)
        Me.txtMaxLengthtxtId.TabIndex = 9
        '
        'UnoEELabel18
        '
        Me.UnoEELabel18.AutoSize = True
        Me.UnoEELabel18.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel18.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel18.HelpContextId = 0
        Me.UnoEELabel18.Location = New System.Drawing.Point(6, 58)
        Me.UnoEELabel18.Name = "UnoEELabel18"
        Me.UnoEELabel18.Size = New System.Drawing.Size(73, 13)
        Me.UnoEELabel18.TabIndex = 8
        Me.UnoEELabel18.Text = "MaxLength:"
        '
        'txtToolTipTextTxtID
        '
        Me.txtToolTipTextTxtID.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtToolTipTextTxtID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToolTipTextTxtID.HelpContextId = 0
        Me.txtToolTipTextTxtID.Location = New System.Drawing.Point(130, 159)
        Me.txtToolTipTextTxtID.Name = "txtToolTipTextTxtID"
        Me.txtToolTipTextTxtID.NavegarKeyDown = True
        Me.txtToolTipTextTxtID.NavegarKeyUP = True
        Me.txtToolTipTextTxtID.Size = New System.Drawing.Size(337, 21)
        Me.txtToolTipTextTxtID.TabIndex = 7
        '
        'txtLeftId
        '
        Me.txtLeftId.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtLeftId.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeftId.HelpContextId = 0
        Me.txtLeftId.Location = New System.Drawing.Point(130, 124)
        Me.txtLeftId.Name = "txtLeftId"
        Me.txtLeftId.NavegarKeyDown = True
        Me.txtLeftId.NavegarKeyUP = True
        Me.txtLeftId.Size = New System.Drawing.Size(80, 21)
        Me.txtLeftId.TabIndex = 6
        '
        'txtWidthId
        '
        Me.txtWidthId.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtWidthId.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidthId.HelpContextId = 0
        Me.txtWidthId.Location = New System.Drawing.Point(130, 90)
        Me.txtWidthId.Name = "txtWidthId"
        Me.txtWidthId.NavegarKeyDown = True
        Me.txtWidthId.NavegarKeyUP = True
        Me.txtWidthId.Size = New System.Drawing.Size(80, 21)
        Me.txtWidthId.TabIndex = 5
        '
        'txtHelpContextIdTxtId
        '
        Me.txtHelpContextIdTxtId.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtHelpContextIdTxtId.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHelpContextIdTxtId.HelpContextId = 0
        Me.txtHelpContextIdTxtId.Location = New System.Drawing.Point(130, 21)
        Me.txtHelpContextIdTxtId.Name = "txtHelpContextIdTxtId"
        Me.txtHelpContextIdTxtId.NavegarKeyDown = True
        Me.txtHelpContextIdTxtId.NavegarKeyUP = True
        Me.txtHelpContextIdTxtId.Size = New System.Drawing.Size(80, 21)
        Me.txtHelpContextIdTxtId.TabIndex = 4
        '
        'UnoEELabel14
        '
        Me.UnoEELabel14.AutoSize = True
        Me.UnoEELabel14.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel14.HelpContextId = 0
        Me.UnoEELabel14.Location = New System.Drawing.Point(6, 162)
        Me.UnoEELabel14.Name = "UnoEELabel14"
        Me.UnoEELabel14.Size = New System.Drawing.Size(76, 13)
        Me.UnoEELabel14.TabIndex = 3
        Me.UnoEELabel14.Text = "ToolTipText:"
        '
        'UnoEELabel15
        '
        Me.UnoEELabel15.AutoSize = True
        Me.UnoEELabel15.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel15.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel15.HelpContextId = 0
        Me.UnoEELabel15.Location = New System.Drawing.Point(6, 93)
        Me.UnoEELabel15.Name = "UnoEELabel15"
        Me.UnoEELabel15.Size = New System.Drawing.Size(44, 13)
        Me.UnoEELabel15.TabIndex = 2
        Me.UnoEELabel15.Text = "Width:"
        '
        'UnoEELabel16
        '
        Me.UnoEELabel16.AutoSize = True
        Me.UnoEELabel16.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel16.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel16.HelpContextId = 0
        Me.UnoEELabel16.Location = New System.Drawing.Point(6, 24)
        Me.UnoEELabel16.Name = "UnoEELabel16"
        Me.UnoEELabel16.Size = New System.Drawing.Size(90, 13)
        Me.UnoEELabel16.TabIndex = 1
        Me.UnoEELabel16.Text = "HelpContexId:"
        '
        'UnoEELabel17
        '
        Me.UnoEELabel17.AutoSize = True
        Me.UnoEELabel17.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel17.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel17.HelpContextId = 0
        Me.UnoEELabel17.Location = New System.Drawing.Point(6, 127)
        Me.UnoEELabel17.Name = "UnoEELabel17"
        Me.UnoEELabel17.Size = New System.Drawing.Size(33, 13)
        Me.UnoEELabel17.TabIndex = 0
        Me.UnoEELabel17.Text = "Left:"
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.UnoEEGroupBox9)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(489, 206)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "Id_Adicion"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'UnoEEGroupBox9
        '
        Me.UnoEEGroupBox9.Controls.Add(Me.txtMaxLengthIdAdicionEntAF)
        Me.UnoEEGroupBox9.Controls.Add(Me.lblMaxLengthEntAF)
        Me.UnoEEGroupBox9.Controls.Add(Me.txtTootlTipIdAdicionEntAF)
        Me.UnoEEGroupBox9.Controls.Add(Me.txtLeftIdAdicionEntAF)
        Me.UnoEEGroupBox9.Controls.Add(Me.txtWidthIdAdicionEntAF)
        Me.UnoEEGroupBox9.Controls.Add(Me.txtHelpContextIdAdicionEntAF)
        Me.UnoEEGroupBox9.Controls.Add(Me.lblToolTipEntAF)
        Me.UnoEEGroupBox9.Controls.Add(Me.lblWidthEntAF)
        Me.UnoEEGroupBox9.Controls.Add(Me.UnoEELabel30)
        Me.UnoEEGroupBox9.Controls.Add(Me.lblLeftEntAF)
        Me.UnoEEGroupBox9.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEEGroupBox9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEGroupBox9.HelpContextId = 0
        Me.UnoEEGroupBox9.Location = New System.Drawing.Point(6, 3)
        Me.UnoEEGroupBox9.Name = "UnoEEGroupBox9"
        Me.UnoEEGroupBox9.Size = New System.Drawing.Size(473, 195)
        Me.UnoEEGroupBox9.TabIndex = 3
        Me.UnoEEGroupBox9.TabStop = False
        '
        'txtMaxLengthIdAdicionEntAF
        '
        Me.txtMaxLengthIdAdicionEntAF.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtMaxLengthIdAdicionEntAF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxLengthIdAdicionEntAF.HelpContextId = 0
        Me.txtMaxLengthIdAdicionEntAF.Location = New System.Drawing.Point(130, 55)
        Me.txtMaxLengthIdAdicionEntAF.Name = "txtMaxLengthIdAdicionEntAF"
        Me.txtMaxLengthIdAdicionEntAF.NavegarKeyDown = True
        Me.txtMaxLengthIdAdicionEntAF.NavegarKeyUP = True
        Me.txtMaxLengthIdAdicionEntAF.Size = New System.Drawing.Size(80, 21)
        Me.txtMaxLengthIdAdicionEntAF.TabIndex = 9
        '
        'lblMaxLengthEntAF
        '
        Me.lblMaxLengthEntAF.AutoSize = True
        Me.lblMaxLengthEntAF.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblMaxLengthEntAF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxLengthEntAF.HelpContextId = 0
        Me.lblMaxLengthEntAF.Location = New System.Drawing.Point(6, 58)
        Me.lblMaxLengthEntAF.Name = "lblMaxLengthEntAF"
        Me.lblMaxLengthEntAF.Size = New System.Drawing.Size(73, 13)
        Me.lblMaxLengthEntAF.TabIndex = 8
        Me.lblMaxLengthEntAF.Text = "MaxLength:"
        '
        'txtTootlTipIdAdicionEntAF
        '
        Me.txtTootlTipIdAdicionEntAF.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtTootlTipIdAdicionEntAF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTootlTipIdAdicionEntAF.HelpContextId = 0
        Me.txtTootlTipIdAdicionEntAF.Location = New System.Drawing.Point(130, 159)
        Me.txtTootlTipIdAdicionEntAF.Name = "txtTootlTipIdAdicionEntAF"
        Me.txtTootlTipIdAdicionEntAF.NavegarKeyDown = True
        Me.txtTootlTipIdAdicionEntAF.NavegarKeyUP = True
        Me.txtTootlTipIdAdicionEntAF.Size = New System.Drawing.Size(337, 21)
        Me.txtTootlTipIdAdicionEntAF.TabIndex = 7
        '
        'txtLeftIdAdicionEntAF
        '
        Me.txtLeftIdAdicionEntAF.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtLeftIdAdicionEntAF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeftIdAdicionEntAF.HelpContextId = 0
        Me.txtLeftIdAdicionEntAF.Location = New System.Drawing.Point(130, 124)
        Me.txtLeftIdAdicionEntAF.Name = "txtLeftIdAdicionEntAF"
        Me.txtLeftIdAdicionEntAF.NavegarKeyDown = True
        Me.txtLeftIdAdicionEntAF.NavegarKeyUP = True
        Me.txtLeftIdAdicionEntAF.Size = New System.Drawing.Size(80, 21)
        Me.txtLeftIdAdicionEntAF.TabIndex = 6
        '
        'txtWidthIdAdicionEntAF
        '
        Me.txtWidthIdAdicionEntAF.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtWidthIdAdicionEntAF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidthIdAdicionEntAF.HelpContextId = 0
        Me.txtWidthIdAdicionEntAF.Location = New System.Drawing.Point(130, 90)
        Me.txtWidthIdAdicionEntAF.Name = "txtWidthIdAdicionEntAF"
        Me.txtWidthIdAdicionEntAF.NavegarKeyDown = True
        Me.txtWidthIdAdicionEntAF.NavegarKeyUP = True
        Me.txtWidthIdAdicionEntAF.Size = New System.Drawing.Size(80, 21)
        Me.txtWidthIdAdicionEntAF.TabIndex = 5
        '
        'txtHelpContextIdAdicionEntAF
        '
        Me.txtHelpContextIdAdicionEntAF.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtHelpContextIdAdicionEntAF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHelpContextIdAdicionEntAF.HelpContextId = 0
        Me.txtHelpContextIdAdicionEntAF.Location = New System.Drawing.Point(130, 21)
        Me.txtHelpContextIdAdicionEntAF.Name = "txtHelpContextIdAdicionEntAF"
        Me.txtHelpContextIdAdicionEntAF.NavegarKeyDown = True
        Me.txtHelpContextIdAdicionEntAF.NavegarKeyUP = True
        Me.txtHelpContextIdAdicionEntAF.Size = New System.Drawing.Size(80, 21)
        Me.txtHelpContextIdAdicionEntAF.TabIndex = 4
        '
        'lblToolTipEntAF
        '
        Me.lblToolTipEntAF.AutoSize = True
        Me.lblToolTipEntAF.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblToolTipEntAF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToolTipEntAF.HelpContextId = 0
        Me.lblToolTipEntAF.Location = New System.Drawing.Point(6, 162)
        Me.lblToolTipEntAF.Name = "lblToolTipEntAF"
        Me.lblToolTipEntAF.Size = New System.Drawing.Size(76, 13)
        Me.lblToolTipEntAF.TabIndex = 3
        Me.lblToolTipEntAF.Text = "ToolTipText:"
        '
        'lblWidthEntAF
        '
        Me.lblWidthEntAF.AutoSize = True
        Me.lblWidthEntAF.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblWidthEntAF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidthEntAF.HelpContextId = 0
        Me.lblWidthEntAF.Location = New System.Drawing.Point(6, 93)
        Me.lblWidthEntAF.Name = "lblWidthEntAF"
        Me.lblWidthEntAF.Size = New System.Drawing.Size(44, 13)
        Me.lblWidthEntAF.TabIndex = 2
        Me.lblWidthEntAF.Text = "Width:"
        '
        'UnoEELabel30
        '
        Me.UnoEELabel30.AutoSize = True
        Me.UnoEELabel30.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel30.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel30.HelpContextId = 0
        Me.UnoEELabel30.Location = New System.Drawing.Point(6, 24)
        Me.UnoEELabel30.Name = "UnoEELabel30"
        Me.UnoEELabel30.Size = New System.Drawing.Size(90, 13)
        Me.UnoEELabel30.TabIndex = 1
        Me.UnoEELabel30.Text = "HelpContexId:"
        '
        'lblLeftEntAF
        '
        Me.lblLeftEntAF.AutoSize = True
        Me.lblLeftEntAF.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblLeftEntAF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftEntAF.HelpContextId = 0
        Me.lblLeftEntAF.Location = New System.Drawing.Point(6, 127)
        Me.lblLeftEntAF.Name = "lblLeftEntAF"
        Me.lblLeftEntAF.Size = New System.Drawing.Size(33, 13)
        Me.lblLeftEntAF.TabIndex = 0
        Me.lblLeftEntAF.Text = "Left:"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.UnoEEGroupBox8)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(489, 206)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Id_Detalle_Ext"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'UnoEEGroupBox8
        '
        Me.UnoEEGroupBox8.Controls.Add(Me.txtMaxLengthTxtIdExtEntExt)
        Me.UnoEEGroupBox8.Controls.Add(Me.lblMaxLengthTxtIdExtEntExt)
        Me.UnoEEGroupBox8.Controls.Add(Me.txtToolTipTextTxtIdExtEntExt)
        Me.UnoEEGroupBox8.Controls.Add(Me.txtLeftTxtIdExtEntExt)
        Me.UnoEEGroupBox8.Controls.Add(Me.txtWidthTxtIdExtEntExt)
        Me.UnoEEGroupBox8.Controls.Add(Me.txtHelpContexIdTxtIdExtEntExt)
        Me.UnoEEGroupBox8.Controls.Add(Me.lblToolTipTextTxtIdExtEntExt)
        Me.UnoEEGroupBox8.Controls.Add(Me.lblWidthTxtIdExtEntExt)
        Me.UnoEEGroupBox8.Controls.Add(Me.lblHelpContexIdTxtIdExtEntExt)
        Me.UnoEEGroupBox8.Controls.Add(Me.lblLeftTxtIdExtEntExt)
        Me.UnoEEGroupBox8.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEEGroupBox8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEGroupBox8.HelpContextId = 0
        Me.UnoEEGroupBox8.Location = New System.Drawing.Point(8, 6)
        Me.UnoEEGroupBox8.Name = "UnoEEGroupBox8"
        Me.UnoEEGroupBox8.Size = New System.Drawing.Size(473, 195)
        Me.UnoEEGroupBox8.TabIndex = 3
        Me.UnoEEGroupBox8.TabStop = False
        '
        'txtMaxLengthTxtIdExtEntExt
        '
        Me.txtMaxLengthTxtIdExtEntExt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtMaxLengthTxtIdExtEntExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxLengthTxtIdExtEntExt.HelpContextId = 0
        Me.txtMaxLengthTxtIdExtEntExt.Location = New System.Drawing.Point(130, 55)
        Me.txtMaxLengthTxtIdExtEntExt.Name = "txtMaxLengthTxtIdExtEntExt"
        Me.txtMaxLengthTxtIdExtEntExt.NavegarKeyDown = True
        Me.txtMaxLengthTxtIdExtEntExt.NavegarKeyUP = True
        Me.txtMaxLengthTxtIdExtEntExt.Size = New System.Drawing.Size(80, 21)
        Me.txtMaxLengthTxtIdExtEntExt.TabIndex = 9
        '
        'lblMaxLengthTxtIdExtEntExt
        '
        Me.lblMaxLengthTxtIdExtEntExt.AutoSize = True
        Me.lblMaxLengthTxtIdExtEntExt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblMaxLengthTxtIdExtEntExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxLengthTxtIdExtEntExt.HelpContextId = 0
        Me.lblMaxLengthTxtIdExtEntExt.Location = New System.Drawing.Point(6, 58)
        Me.lblMaxLengthTxtIdExtEntExt.Name = "lblMaxLengthTxtIdExtEntExt"
        Me.lblMaxLengthTxtIdExtEntExt.Size = New System.Drawing.Size(73, 13)
        Me.lblMaxLengthTxtIdExtEntExt.TabIndex = 8
        Me.lblMaxLengthTxtIdExtEntExt.Text = "MaxLength:"
        '
        'txtToolTipTextTxtIdExtEntExt
        '
        Me.txtToolTipTextTxtIdExtEntExt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtToolTipTextTxtIdExtEntExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToolTipTextTxtIdExtEntExt.HelpContextId = 0
        Me.txtToolTipTextTxtIdExtEntExt.Location = New System.Drawing.Point(130, 159)
        Me.txtToolTipTextTxtIdExtEntExt.Name = "txtToolTipTextTxtIdExtEntExt"
        Me.txtToolTipTextTxtIdExtEntExt.NavegarKeyDown = True
        Me.txtToolTipTextTxtIdExtEntExt.NavegarKeyUP = True
        Me.txtToolTipTextTxtIdExtEntExt.Size = New System.Drawing.Size(337, 21)
        Me.txtToolTipTextTxtIdExtEntExt.TabIndex = 7
        '
        'txtLeftTxtIdExtEntExt
        '
        Me.txtLeftTxtIdExtEntExt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtLeftTxtIdExtEntExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeftTxtIdExtEntExt.HelpContextId = 0
        Me.txtLeftTxtIdExtEntExt.Location = New System.Drawing.Point(130, 124)
        Me.txtLeftTxtIdExtEntExt.Name = "txtLeftTxtIdExtEntExt"
        Me.txtLeftTxtIdExtEntExt.NavegarKeyDown = True
        Me.txtLeftTxtIdExtEntExt.NavegarKeyUP = True
        Me.txtLeftTxtIdExtEntExt.Size = New System.Drawing.Size(80, 21)
        Me.txtLeftTxtIdExtEntExt.TabIndex = 6
        '
        'txtWidthTxtIdExtEntExt
        '
        Me.txtWidthTxtIdExtEntExt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtWidthTxtIdExtEntExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidthTxtIdExtEntExt.HelpContextId = 0
        Me.txtWidthTxtIdExtEntExt.Location = New System.Drawing.Point(130, 90)
        Me.txtWidthTxtIdExtEntExt.Name = "txtWidthTxtIdExtEntExt"
        Me.txtWidthTxtIdExtEntExt.NavegarKeyDown = True
        Me.txtWidthTxtIdExtEntExt.NavegarKeyUP = True
        Me.txtWidthTxtIdExtEntExt.Size = New System.Drawing.Size(80, 21)
        Me.txtWidthTxtIdExtEntExt.TabIndex = 5
        '
        'txtHelpContexIdTxtIdExtEntExt
        '
        Me.txtHelpContexIdTxtIdExtEntExt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtHelpContexIdTxtIdExtEntExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHelpContexIdTxtIdExtEntExt.HelpContextId = 0
        Me.txtHelpContexIdTxtIdExtEntExt.Location = New System.Drawing.Point(130, 21)
        Me.txtHelpContexIdTxtIdExtEntExt.Name = "txtHelpContexIdTxtIdExtEntExt"
        Me.txtHelpContexIdTxtIdExtEntExt.NavegarKeyDown = True
        Me.txtHelpContexIdTxtIdExtEntExt.NavegarKeyUP = True
        Me.txtHelpContexIdTxtIdExtEntExt.Size = New System.Drawing.Size(80, 21)
        Me.txtHelpContexIdTxtIdExtEntExt.TabIndex = 4
        '
        'lblToolTipTextTxtIdExtEntExt
        '
        Me.lblToolTipTextTxtIdExtEntExt.AutoSize = True
        Me.lblToolTipTextTxtIdExtEntExt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblToolTipTextTxtIdExtEntExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToolTipTextTxtIdExtEntExt.HelpContextId = 0
        Me.lblToolTipTextTxtIdExtEntExt.Location = New System.Drawing.Point(6, 162)
        Me.lblToolTipTextTxtIdExtEntExt.Name = "lblToolTipTextTxtIdExtEntExt"
        Me.lblToolTipTextTxtIdExtEntExt.Size = New System.Drawing.Size(76, 13)
        Me.lblToolTipTextTxtIdExtEntExt.TabIndex = 3
        Me.lblToolTipTextTxtIdExtEntExt.Text = "ToolTipText:"
        '
        'lblWidthTxtIdExtEntExt
        '
        Me.lblWidthTxtIdExtEntExt.AutoSize = True
        Me.lblWidthTxtIdExtEntExt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblWidthTxtIdExtEntExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidthTxtIdExtEntExt.HelpContextId = 0
        Me.lblWidthTxtIdExtEntExt.Location = New System.Drawing.Point(6, 93)
        Me.lblWidthTxtIdExtEntExt.Name = "lblWidthTxtIdExtEntExt"
        Me.lblWidthTxtIdExtEntExt.Size = New System.Drawing.Size(44, 13)
        Me.lblWidthTxtIdExtEntExt.TabIndex = 2
        Me.lblWidthTxtIdExtEntExt.Text = "Width:"
        '
        'lblHelpContexIdTxtIdExtEntExt
        '
        Me.lblHelpContexIdTxtIdExtEntExt.AutoSize = True
        Me.lblHelpContexIdTxtIdExtEntExt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblHelpContexIdTxtIdExtEntExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelpContexIdTxtIdExtEntExt.HelpContextId = 0
        Me.lblHelpContexIdTxtIdExtEntExt.Location = New System.Drawing.Point(6, 24)
        Me.lblHelpContexIdTxtIdExtEntExt.Name = "lblHelpContexIdTxtIdExtEntExt"
        Me.lblHelpContexIdTxtIdExtEntExt.Size = New System.Drawing.Size(90, 13)
        Me.lblHelpContexIdTxtIdExtEntExt.TabIndex = 1
        Me.lblHelpContexIdTxtIdExtEntExt.Text = "HelpContexId:"
        '
        'lblLeftTxtIdExtEntExt
        '
        Me.lblLeftTxtIdExtEntExt.AutoSize = True
        Me.lblLeftTxtIdExtEntExt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblLeftTxtIdExtEntExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftTxtIdExtEntExt.HelpContextId = 0
        Me.lblLeftTxtIdExtEntExt.Location = New System.Drawing.Point(6, 127)
        Me.lblLeftTxtIdExtEntExt.Name = "lblLeftTxtIdExtEntExt"
        Me.lblLeftTxtIdExtEntExt.Size = New System.Drawing.Size(33, 13)
        Me.lblLeftTxtIdExtEntExt.TabIndex = 0
        Me.lblLeftTxtIdExtEntExt.Text = "Left:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.UnoEEGroupBox2)
        Me.TabPage4.Controls.Add(Me.UnoEEGroupBox1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(489, 206)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Lista"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'UnoEEGroupBox2
        '
        Me.UnoEEGroupBox2.Controls.Add(Me.txtToolTipTextGrilla)
        Me.UnoEEGroupBox2.Controls.Add(Me.txtWidthGrilla)
        Me.UnoEEGroupBox2.Controls.Add(Me.txtHelpContextIdGrilla)
        Me.UnoEEGroupBox2.Controls.Add(Me.UnoEELabel5)
        Me.UnoEEGroupBox2.Controls.Add(Me.UnoEELabel4)
        Me.UnoEEGroupBox2.Controls.Add(Me.UnoEELabel3)
        Me.UnoEEGroupBox2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEEGroupBox2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEGroupBox2.HelpContextId = 0
        Me.UnoEEGroupBox2.Location = New System.Drawing.Point(6, 93)
        Me.UnoEEGroupBox2.Name = "UnoEEGroupBox2"
        Me.UnoEEGroupBox2.Size = New System.Drawing.Size(473, 104)
        Me.UnoEEGroupBox2.TabIndex = 1
        Me.UnoEEGroupBox2.TabStop = False
        Me.UnoEEGroupBox2.Text = "Lista"
        '
        'txtToolTipTextGrilla
        '
        Me.txtToolTipTextGrilla.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtToolTipTextGrilla.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToolTipTextGrilla.HelpContextId = 0
        Me.txtToolTipTextGrilla.Location = New System.Drawing.Point(102, 73)
        Me.txtToolTipTextGrilla.Name = "txtToolTipTextGrilla"
        Me.txtToolTipTextGrilla.NavegarKeyDown = True
        Me.txtToolTipTextGrilla.NavegarKeyUP = True
        Me.txtToolTipTextGrilla.Size = New System.Drawing.Size(361, 21)
        Me.txtToolTipTextGrilla.TabIndex = 5
        '
        'txtWidthGrilla
        '
        Me.txtWidthGrilla.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtWidthGrilla.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidthGrilla.HelpContextId = 0
        Me.txtWidthGrilla.Location = New System.Drawing.Point(102, 45)
        Me.txtWidthGrilla.Name = "txtWidthGrilla"
        Me.txtWidthGrilla.NavegarKeyDown = True
        Me.txtWidthGrilla.NavegarKeyUP = True
        Me.txtWidthGrilla.Size = New System.Drawing.Size(80, 21)
        Me.txtWidthGrilla.TabIndex = 4
        '
        'txtHelpContextIdGrilla
        '
        Me.txtHelpContextIdGrilla.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtHelpContextIdGrilla.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHelpContextIdGrilla.HelpContextId = 0
        Me.txtHelpContextIdGrilla.Location = New System.Drawing.Point(102, 17)
        Me.txtHelpContextIdGrilla.Name = "txtHelpContextIdGrilla"
        Me.txtHelpContextIdGrilla.NavegarKeyDown = True
        Me.txtHelpContextIdGrilla.NavegarKeyUP = True
        Me.txtHelpContextIdGrilla.Size = New System.Drawing.Size(80, 21)
        Me.txtHelpContextIdGrilla.TabIndex = 3
        '
        'UnoEELabel5
        '
        Me.UnoEELabel5.AutoSize = True
        Me.UnoEELabel5.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel5.HelpContextId = 0
        Me.UnoEELabel5.Location = New System.Drawing.Point(6, 76)
        Me.UnoEELabel5.Name = "UnoEELabel5"
        Me.UnoEELabel5.Size = New System.Drawing.Size(76, 13)
        Me.UnoEELabel5.TabIndex = 2
        Me.UnoEELabel5.Text = "ToolTipText:"
        '
        'UnoEELabel4
        '
        Me.UnoEELabel4.AutoSize = True
        Me.UnoEELabel4.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel4.HelpContextId = 0
        Me.UnoEELabel4.Location = New System.Drawing.Point(6, 48)
        Me.UnoEELabel4.Name = "UnoEELabel4"
        Me.UnoEELabel4.Size = New System.Drawing.Size(44, 13)
        Me.UnoEELabel4.TabIndex = 1
        Me.UnoEELabel4.Text = "Width:"
        '
        'UnoEELabel3
        '
        Me.UnoEELabel3.AutoSize = True
        Me.UnoEELabel3.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel3.HelpContextId = 0
        Me.UnoEELabel3.Location = New System.Drawing.Point(6, 20)
        Me.UnoEELabel3.Name = "UnoEELabel3"
        Me.UnoEELabel3.Size = New System.Drawing.Size(94, 13)
        Me.UnoEELabel3.TabIndex = 0
        Me.UnoEELabel3.Text = "HelpContextId:"
        '
        'UnoEEGroupBox1
        '
        Me.UnoEEGroupBox1.Controls.Add(Me.chkVisibleLista)
        Me.UnoEEGroupBox1.Controls.Add(Me.txtToolTipTextLista)
        Me.UnoEEGroupBox1.Controls.Add(Me.txtHelpContextIdLista)
        Me.UnoEEGroupBox1.Controls.Add(Me.UnoEELabel2)
        Me.UnoEEGroupBox1.Controls.Add(Me.UnoEELabel1)
        Me.UnoEEGroupBox1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEEGroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEGroupBox1.HelpContextId = 0
        Me.UnoEEGroupBox1.Location = New System.Drawing.Point(6, 3)
        Me.UnoEEGroupBox1.Name = "UnoEEGroupBox1"
        Me.UnoEEGroupBox1.Size = New System.Drawing.Size(473, 88)
        Me.UnoEEGroupBox1.TabIndex = 0
        Me.UnoEEGroupBox1.TabStop = False
        Me.UnoEEGroupBox1.Text = "Boton lista"
        '
        'chkVisibleLista
        '
        Me.chkVisibleLista.AutoSize = True
        Me.chkVisibleLista.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.chkVisibleLista.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVisibleLista.HelpContextId = 0
        Me.chkVisibleLista.Location = New System.Drawing.Point(253, 22)
        Me.chkVisibleLista.Name = "chkVisibleLista"
        Me.chkVisibleLista.NavegarKeyDown = True
        Me.chkVisibleLista.NavegarKeyUP = True
        Me.chkVisibleLista.Size = New System.Drawing.Size(104, 17)
        Me.chkVisibleLista.TabIndex = 4
        Me.chkVisibleLista.Text = "Visible la lista"
        Me.chkVisibleLista.UseVisualStyleBackColor = True
        '
        'txtToolTipTextLista
        '
        Me.txtToolTipTextLista.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtToolTipTextLista.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToolTipTextLista.HelpContextId = 0
        Me.txtToolTipTextLista.Location = New System.Drawing.Point(102, 49)
        Me.txtToolTipTextLista.Name = "txtToolTipTextLista"
        Me.txtToolTipTextLista.NavegarKeyDown = True
        Me.txtToolTipTextLista.NavegarKeyUP = True
        Me.txtToolTipTextLista.Size = New System.Drawing.Size(361, 21)
        Me.txtToolTipTextLista.TabIndex = 3
        '
        'txtHelpContextIdLista
        '
        Me.txtHelpContextIdLista.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtHelpContextIdLista.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHelpContextIdLista.HelpContextId = 0
        Me.txtHelpContextIdLista.Location = New System.Drawing.Point(102, 20)
        Me.txtHelpContextIdLista.Name = "txtHelpContextIdLista"
        Me.txtHelpContextIdLista.NavegarKeyDown = True
        Me.txtHelpContextIdLista.NavegarKeyUP = True
        Me.txtHelpContextIdLista.Size = New System.Drawing.Size(80, 21)
        Me.txtHelpContextIdLista.TabIndex = 2
        '
        'UnoEELabel2
        '
        Me.UnoEELabel2.AutoSize = True
        Me.UnoEELabel2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel2.HelpContextId = 0
        Me.UnoEELabel2.Location = New System.Drawing.Point(6, 53)
        Me.UnoEELabel2.Name = "UnoEELabel2"
        Me.UnoEELabel2.Size = New System.Drawing.Size(76, 13)
        Me.UnoEELabel2.TabIndex = 1
        Me.UnoEELabel2.Text = "ToolTipText:"
        '
        'UnoEELabel1
        '
        Me.UnoEELabel1.AutoSize = True
        Me.UnoEELabel1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel1.HelpContextId = 0
        Me.UnoEELabel1.Location = New System.Drawing.Point(6, 23)
        Me.UnoEELabel1.Name = "UnoEELabel1"
        Me.UnoEELabel1.Size = New System.Drawing.Size(90, 13)
        Me.UnoEELabel1.TabIndex = 0
        Me.UnoEELabel1.Text = "HelpContexId:"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.UnoEEGroupBox6)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(489, 206)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Descripcíon"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'UnoEEGroupBox6
        '
        Me.UnoEEGroupBox6.Controls.Add(Me.chkVisibleDesc)
        Me.UnoEEGroupBox6.Controls.Add(Me.txtToolTipTexttxtDesc)
        Me.UnoEEGroupBox6.Controls.Add(Me.txtLeftDesc)
        Me.UnoEEGroupBox6.Controls.Add(Me.txtMaxLengthtxtDesc)
        Me.UnoEEGroupBox6.Controls.Add(Me.txtHelpContextIdTxtDesc)
        Me.UnoEEGroupBox6.Controls.Add(Me.UnoEELabel19)
        Me.UnoEEGroupBox6.Controls.Add(Me.UnoEELabel20)
        Me.UnoEEGroupBox6.Controls.Add(Me.UnoEELabel21)
        Me.UnoEEGroupBox6.Controls.Add(Me.UnoEELabel22)
        Me.UnoEEGroupBox6.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEEGroupBox6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEGroupBox6.HelpContextId = 0
        Me.UnoEEGroupBox6.Location = New System.Drawing.Point(6, 3)
        Me.UnoEEGroupBox6.Name = "UnoEEGroupBox6"
        Me.UnoEEGroupBox6.Size = New System.Drawing.Size(473, 195)
        Me.UnoEEGroupBox6.TabIndex = 2
        Me.UnoEEGroupBox6.TabStop = False
        '
        'chkVisibleDesc
        '
        Me.chkVisibleDesc.AutoSize = True
        Me.chkVisibleDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.chkVisibleDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkVisibleDesc.HelpContextId = 0
        Me.chkVisibleDesc.Location = New System.Drawing.Point(249, 28)
        Me.chkVisibleDesc.Name = "chkVisibleDesc"
        Me.chkVisibleDesc.NavegarKeyDown = True
        Me.chkVisibleDesc.NavegarKeyUP = True
        Me.chkVisibleDesc.Size = New System.Drawing.Size(131, 17)
        Me.chkVisibleDesc.TabIndex = 8
        Me.chkVisibleDesc.Text = "Visible descripción"
        Me.chkVisibleDesc.UseVisualStyleBackColor = True
        '
        'txtToolTipTexttxtDesc
        '
        Me.txtToolTipTexttxtDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtToolTipTexttxtDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToolTipTexttxtDesc.HelpContextId = 0
        Me.txtToolTipTexttxtDesc.Location = New System.Drawing.Point(130, 153)
        Me.txtToolTipTexttxtDesc.Name = "txtToolTipTexttxtDesc"
        Me.txtToolTipTexttxtDesc.NavegarKeyDown = True
        Me.txtToolTipTexttxtDesc.NavegarKeyUP = True
        Me.txtToolTipTexttxtDesc.Size = New System.Drawing.Size(337, 21)
        Me.txtToolTipTexttxtDesc.TabIndex = 7
        '
        'txtLeftDesc
        '
        Me.txtLeftDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtLeftDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLeftDesc.HelpContextId = 0
        Me.txtLeftDesc.Location = New System.Drawing.Point(130, 110)
        Me.txtLeftDesc.Name = "txtLeftDesc"
        Me.txtLeftDesc.NavegarKeyDown = True
        Me.txtLeftDesc.NavegarKeyUP = True
        Me.txtLeftDesc.Size = New System.Drawing.Size(80, 21)
        Me.txtLeftDesc.TabIndex = 6
        '
        'txtMaxLengthtxtDesc
        '
        Me.txtMaxLengthtxtDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtMaxLengthtxtDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxLengthtxtDesc.HelpContextId = 0
        Me.txtMaxLengthtxtDesc.Location = New System.Drawing.Point(130, 68)
        Me.txtMaxLengthtxtDesc.Name = "txtMaxLengthtxtDesc"
        Me.txtMaxLengthtxtDesc.NavegarKeyDown = True
        Me.txtMaxLengthtxtDesc.NavegarKeyUP = True
        Me.txtMaxLengthtxtDesc.Size = New System.Drawing.Size(80, 21)
        Me.txtMaxLengthtxtDesc.TabIndex = 5
        '
        'txtHelpContextIdTxtDesc
        '
        Me.txtHelpContextIdTxtDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtHelpContextIdTxtDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHelpContextIdTxtDesc.HelpContextId = 0
        Me.txtHelpContextIdTxtDesc.Location = New System.Drawing.Point(130, 26)
        Me.txtHelpContextIdTxtDesc.Name = "txtHelpContextIdTxtDesc"
        Me.txtHelpContextIdTxtDesc.NavegarKeyDown = True
        Me.txtHelpContextIdTxtDesc.NavegarKeyUP = True
        Me.txtHelpContextIdTxtDesc.Size = New System.Drawing.Size(80, 21)
        Me.txtHelpContextIdTxtDesc.TabIndex = 4
        '
        'UnoEELabel19
        '
        Me.UnoEELabel19.AutoSize = True
        Me.UnoEELabel19.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel19.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel19.HelpContextId = 0
        Me.UnoEELabel19.Location = New System.Drawing.Point(6, 156)
        Me.UnoEELabel19.Name = "UnoEELabel19"
        Me.UnoEELabel19.Size = New System.Drawing.Size(76, 13)
        Me.UnoEELabel19.TabIndex = 3
        Me.UnoEELabel19.Text = "ToolTipText:"
        '
        'UnoEELabel20
        '
        Me.UnoEELabel20.AutoSize = True
        Me.UnoEELabel20.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel20.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel20.HelpContextId = 0
        Me.UnoEELabel20.Location = New System.Drawing.Point(6, 76)
        Me.UnoEELabel20.Name = "UnoEELabel20"
        Me.UnoEELabel20.Size = New System.Drawing.Size(73, 13)
        Me.UnoEELabel20.TabIndex = 2
        Me.UnoEELabel20.Text = "MaxLength:"
        '
        'UnoEELabel21
        '
        Me.UnoEELabel21.AutoSize = True
        Me.UnoEELabel21.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel21.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel21.HelpContextId = 0
        Me.UnoEELabel21.Location = New System.Drawing.Point(6, 29)
        Me.UnoEELabel21.Name = "UnoEELabel21"
        Me.UnoEELabel21.Size = New System.Drawing.Size(90, 13)
        Me.UnoEELabel21.TabIndex = 1
        Me.UnoEELabel21.Text = "HelpContexId:"
        '
        'UnoEELabel22
        '
        Me.UnoEELabel22.AutoSize = True
        Me.UnoEELabel22.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel22.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEELabel22.HelpContextId = 0
        Me.UnoEELabel22.Location = New System.Drawing.Point(6, 113)
        Me.UnoEELabel22.Name = "UnoEELabel22"
        Me.UnoEELabel22.Size = New System.Drawing.Size(33, 13)
        Me.UnoEELabel22.TabIndex = 0
        Me.UnoEELabel22.Text = "Left:"
        '
        'frmProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(501, 269)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.UnoEETabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmProperties"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Property Pages"
        Me.UnoEETabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.UnoEEGroupBox3.ResumeLayout(False)
        Me.UnoEEGroupBox3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.UnoEEGroupBox4.ResumeLayout(False)
        Me.UnoEEGroupBox4.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.UnoEEGroupBox7.ResumeLayout(False)
        Me.UnoEEGroupBox7.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.UnoEEGroupBox5.ResumeLayout(False)
        Me.UnoEEGroupBox5.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.UnoEEGroupBox9.ResumeLayout(False)
        Me.UnoEEGroupBox9.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.UnoEEGroupBox8.ResumeLayout(False)
        Me.UnoEEGroupBox8.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.UnoEEGroupBox2.ResumeLayout(False)
        Me.UnoEEGroupBox2.PerformLayout()
        Me.UnoEEGroupBox1.ResumeLayout(False)
        Me.UnoEEGroupBox1.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.UnoEEGroupBox6.ResumeLayout(False)
        Me.UnoEEGroupBox6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
