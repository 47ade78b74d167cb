<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormatoFilas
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
        Me.colorDlg = New System.Windows.Forms.ColorDialog()
        Me.cmdAceptar = New MeltaVik.UnoEEButton()
        Me.cmdAplicar = New MeltaVik.UnoEEButton()
        Me.cmdCerrar = New MeltaVik.UnoEEButton()
        Me.TabGeneral = New MeltaVik.UnoEETabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.fraEjemplo1 = New MeltaVik.UnoEEGroupBox()
        Me.txtEjemplo1 = New MeltaVik.UnoEETextBox()
        Me.cmdBackColor1 = New MeltaVik.UnoEEButton()
        Me.txtBackColor1 = New MeltaVik.UnoEETextBox()
        Me.UnoEELabel2 = New MeltaVik.UnoEELabel()
        Me.cmdFont1 = New MeltaVik.UnoEEButton()
        Me.txtFont1 = New MeltaVik.UnoEETextBox()
        Me.UnoEELabel1 = New MeltaVik.UnoEELabel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cmdBackColor2 = New MeltaVik.UnoEEButton()
        Me.txtBackColor2 = New MeltaVik.UnoEETextBox()
        Me.UnoEELabel3 = New MeltaVik.UnoEELabel()
        Me.cmdFont2 = New MeltaVik.UnoEEButton()
        Me.txtFont2 = New MeltaVik.UnoEETextBox()
        Me.UnoEELabel4 = New MeltaVik.UnoEELabel()
        Me.fraEjemplo2 = New MeltaVik.UnoEEGroupBox()
        Me.txtEjemplo2 = New MeltaVik.UnoEETextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.cmdBackColor3 = New MeltaVik.UnoEEButton()
        Me.txtBackColor3 = New MeltaVik.UnoEETextBox()
        Me.UnoEELabel5 = New MeltaVik.UnoEELabel()
        Me.cmdFont3 = New MeltaVik.UnoEEButton()
        Me.txtFont3 = New MeltaVik.UnoEETextBox()
        Me.UnoEELabel6 = New MeltaVik.UnoEELabel()
        Me.fraEjemplo3 = New MeltaVik.UnoEEGroupBox()
        Me.txtEjemplo3 = New MeltaVik.UnoEETextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.UnoEEGroupBox4 = New MeltaVik.UnoEEGroupBox()
        Me.cboLinea2 = New MeltaVik.UnoEEComboBox()
        Me.UnoEEGroupBox3 = New MeltaVik.UnoEEGroupBox()
        Me.cboLinea1 = New MeltaVik.UnoEEComboBox()
        Me.fontDlg = New System.Windows.Forms.FontDialog()
        Me.TabGeneral.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.fraEjemplo1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.fraEjemplo2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.fraEjemplo3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.UnoEEGroupBox4.SuspendLayout()
        Me.UnoEEGroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAceptar
        '
        Me.cmdAceptar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdAceptar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdAceptar.HelpContextId = 0
        Me.cmdAceptar.Location = New System.Drawing.Point(157, 171)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(70, 21)
        Me.cmdAceptar.TabIndex = 1
        Me.cmdAceptar.Text = "A&ceptar"
        Me.cmdAceptar.UseVisualStyleBackColor = True
        '
        'cmdAplicar
        '
        Me.cmdAplicar.Enabled = False
        Me.cmdAplicar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdAplicar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdAplicar.HelpContextId = 0
        Me.cmdAplicar.Location = New System.Drawing.Point(234, 171)
        Me.cmdAplicar.Name = "cmdAplicar"
        Me.cmdAplicar.Size = New System.Drawing.Size(70, 21)
        Me.cmdAplicar.TabIndex = 3
        Me.cmdAplicar.Text = "&Aplicar"
        Me.cmdAplicar.UseVisualStyleBackColor = True
        '
        'cmdCerrar
        '
        Me.cmdCerrar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCerrar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdCerrar.HelpContextId = 0
        Me.cmdCerrar.Location = New System.Drawing.Point(311, 171)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(70, 21)
        Me.cmdCerrar.TabIndex = 2
        Me.cmdCerrar.Text = "Cerrar"
        Me.cmdCerrar.UseVisualStyleBackColor = True
        '
        'TabGeneral
        '
        Me.TabGeneral.Controls.Add(Me.TabPage1)
        Me.TabGeneral.Controls.Add(Me.TabPage2)
        Me.TabGeneral.Controls.Add(Me.TabPage3)
        Me.TabGeneral.Controls.Add(Me.TabPage4)
        Me.TabGeneral.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.TabGeneral.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.TabGeneral.HelpContextId = 0
        Me.TabGeneral.Location = New System.Drawing.Point(5, 3)
        Me.TabGeneral.Name = "TabGeneral"
        Me.TabGeneral.SelectedIndex = 0
        Me.TabGeneral.Size = New System.Drawing.Size(377, 166)
        Me.TabGeneral.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.fraEjemplo1)
        Me.TabPage1.Controls.Add(Me.cmdBackColor1)
        Me.TabPage1.Controls.Add(Me.txtBackColor1)
        Me.TabPage1.Controls.Add(Me.UnoEELabel2)
        Me.TabPage1.Controls.Add(Me.cmdFont1)
        Me.TabPage1.Controls.Add(Me.txtFont1)
        Me.TabPage1.Controls.Add(Me.UnoEELabel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(369, 140)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Titulo"
        '
        'fraEjemplo1
        '
        Me.fraEjemplo1.Controls.Add(Me.txtEjemplo1)
        Me.fraEjemplo1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.fraEjemplo1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.fraEjemplo1.HelpContextId = 0
        Me.fraEjemplo1.Location = New System.Drawing.Point(7, 61)
        Me.fraEjemplo1.Name = "fraEjemplo1"
        Me.fraEjemplo1.Size = New System.Drawing.Size(353, 74)
        Me.fraEjemplo1.TabIndex = 6
        Me.fraEjemplo1.TabStop = False
        Me.fraEjemplo1.Text = "Ejemplo"
        '
        'txtEjemplo1
        '
        Me.txtEjemplo1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtEjemplo1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtEjemplo1.HelpContextId = 0
        Me.txtEjemplo1.Location = New System.Drawing.Point(7, 18)
        Me.txtEjemplo1.Multiline = True
        Me.txtEjemplo1.Name = "txtEjemplo1"
        Me.txtEjemplo1.NavegarKeyDown = True
        Me.txtEjemplo1.NavegarKeyUP = True
        Me.txtEjemplo1.Size = New System.Drawing.Size(335, 50)
        Me.txtEjemplo1.TabIndex = 0
        Me.txtEjemplo1.Text = "AaBbYyZz"
        Me.txtEjemplo1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdBackColor1
        '
        Me.cmdBackColor1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdBackColor1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBackColor1.HelpContextId = 0
        Me.cmdBackColor1.Location = New System.Drawing.Point(327, 38)
        Me.cmdBackColor1.Name = "cmdBackColor1"
        Me.cmdBackColor1.Size = New System.Drawing.Size(34, 19)
        Me.cmdBackColor1.TabIndex = 5
        Me.cmdBackColor1.Text = "..."
        Me.cmdBackColor1.UseVisualStyleBackColor = True
        '
        'txtBackColor1
        '
        Me.txtBackColor1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtBackColor1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtBackColor1.HelpContextId = 0
        Me.txtBackColor1.Location = New System.Drawing.Point(129, 37)
        Me.txtBackColor1.Name = "txtBackColor1"
        Me.txtBackColor1.NavegarKeyDown = True
        Me.txtBackColor1.NavegarKeyUP = True
        Me.txtBackColor1.Size = New System.Drawing.Size(189, 20)
        Me.txtBackColor1.TabIndex = 4
        '
        'UnoEELabel2
        '
        Me.UnoEELabel2.AutoSize = True
        Me.UnoEELabel2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel2.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.UnoEELabel2.HelpContextId = 0
        Me.UnoEELabel2.Location = New System.Drawing.Point(3, 40)
        Me.UnoEELabel2.Name = "UnoEELabel2"
        Me.UnoEELabel2.Size = New System.Drawing.Size(97, 13)
        Me.UnoEELabel2.TabIndex = 3
        Me.UnoEELabel2.Text = "Color de fondo:"
        '
        'cmdFont1
        '
        Me.cmdFont1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdFont1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFont1.HelpContextId = 0
        Me.cmdFont1.Location = New System.Drawing.Point(327, 10)
        Me.cmdFont1.Name = "cmdFont1"
        Me.cmdFont1.Size = New System.Drawing.Size(34, 21)
        Me.cmdFont1.TabIndex = 2
        Me.cmdFont1.Text = "..."
        Me.cmdFont1.UseVisualStyleBackColor = True
        '
        'txtFont1
        '
        Me.txtFont1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtFont1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtFont1.HelpContextId = 0
        Me.txtFont1.Location = New System.Drawing.Point(129, 10)
        Me.txtFont1.Name = "txtFont1"
        Me.txtFont1.NavegarKeyDown = True
        Me.txtFont1.NavegarKeyUP = True
        Me.txtFont1.Size = New System.Drawing.Size(189, 20)
        Me.txtFont1.TabIndex = 1
        '
        'UnoEELabel1
        '
        Me.UnoEELabel1.AutoSize = True
        Me.UnoEELabel1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.UnoEELabel1.HelpContextId = 0
        Me.UnoEELabel1.Location = New System.Drawing.Point(3, 13)
        Me.UnoEELabel1.Name = "UnoEELabel1"
        Me.UnoEELabel1.Size = New System.Drawing.Size(36, 13)
        Me.UnoEELabel1.TabIndex = 0
        Me.UnoEELabel1.Text = "Tipo:"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.cmdBackColor2)
        Me.TabPage2.Controls.Add(Me.txtBackColor2)
        Me.TabPage2.Controls.Add(Me.UnoEELabel3)
        Me.TabPage2.Controls.Add(Me.cmdFont2)
        Me.TabPage2.Controls.Add(Me.txtFont2)
        Me.TabPage2.Controls.Add(Me.UnoEELabel4)
        Me.TabPage2.Controls.Add(Me.fraEjemplo2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(369, 140)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Grupo"
        '
        'cmdBackColor2
        '
        Me.cmdBackColor2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdBackColor2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBackColor2.HelpContextId = 0
        Me.cmdBackColor2.Location = New System.Drawing.Point(327, 38)
        Me.cmdBackColor2.Name = "cmdBackColor2"
        Me.cmdBackColor2.Size = New System.Drawing.Size(34, 19)
        Me.cmdBackColor2.TabIndex = 12
        Me.cmdBackColor2.Text = "..."
        Me.cmdBackColor2.UseVisualStyleBackColor = True
        '
        'txtBackColor2
        '
        Me.txtBackColor2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtBackColor2.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtBackColor2.HelpContextId = 0
        Me.txtBackColor2.Location = New System.Drawing.Point(129, 37)
        Me.txtBackColor2.Name = "txtBackColor2"
        Me.txtBackColor2.NavegarKeyDown = True
        Me.txtBackColor2.NavegarKeyUP = True
        Me.txtBackColor2.Size = New System.Drawing.Size(189, 20)
        Me.txtBackColor2.TabIndex = 11
        '
        'UnoEELabel3
        '
        Me.UnoEELabel3.AutoSize = True
        Me.UnoEELabel3.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel3.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.UnoEELabel3.HelpContextId = 0
        Me.UnoEELabel3.Location = New System.Drawing.Point(3, 40)
        Me.UnoEELabel3.Name = "UnoEELabel3"
        Me.UnoEELabel3.Size = New System.Drawing.Size(97, 13)
        Me.UnoEELabel3.TabIndex = 10
        Me.UnoEELabel3.Text = "Color de fondo:"
        '
        'cmdFont2
        '
        Me.cmdFont2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdFont2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFont2.HelpContextId = 0
        Me.cmdFont2.Location = New System.Drawing.Point(327, 10)
        Me.cmdFont2.Name = "cmdFont2"
        Me.cmdFont2.Size = New System.Drawing.Size(34, 21)
        Me.cmdFont2.TabIndex = 9
        Me.cmdFont2.Text = "..."
        Me.cmdFont2.UseVisualStyleBackColor = True
        '
        'txtFont2
        '
        Me.txtFont2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtFont2.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtFont2.HelpContextId = 0
        Me.txtFont2.Location = New System.Drawing.Point(129, 10)
        Me.txtFont2.Name = "txtFont2"
        Me.txtFont2.NavegarKeyDown = True
        Me.txtFont2.NavegarKeyUP = True
        Me.txtFont2.Size = New System.Drawing.Size(189, 20)
        Me.txtFont2.TabIndex = 8
        '
        'UnoEELabel4
        '
        Me.UnoEELabel4.AutoSize = True
        Me.UnoEELabel4.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel4.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.UnoEELabel4.HelpContextId = 0
        Me.UnoEELabel4.Location = New System.Drawing.Point(3, 13)
        Me.UnoEELabel4.Name = "UnoEELabel4"
        Me.UnoEELabel4.Size = New System.Drawing.Size(36, 13)
        Me.UnoEELabel4.TabIndex = 7
        Me.UnoEELabel4.Text = "Tipo:"
        '
        'fraEjemplo2
        '
        Me.fraEjemplo2.Controls.Add(Me.txtEjemplo2)
        Me.fraEjemplo2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.fraEjemplo2.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.fraEjemplo2.HelpContextId = 0
        Me.fraEjemplo2.Location = New System.Drawing.Point(7, 61)
        Me.fraEjemplo2.Name = "fraEjemplo2"
        Me.fraEjemplo2.Size = New System.Drawing.Size(353, 74)
        Me.fraEjemplo2.TabIndex = 13
        Me.fraEjemplo2.TabStop = False
        Me.fraEjemplo2.Text = "Ejemplo"
        '
        'txtEjemplo2
        '
        Me.txtEjemplo2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtEjemplo2.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtEjemplo2.HelpContextId = 0
        Me.txtEjemplo2.Location = New System.Drawing.Point(7, 18)
        Me.txtEjemplo2.Multiline = True
        Me.txtEjemplo2.Name = "txtEjemplo2"
        Me.txtEjemplo2.NavegarKeyDown = True
        Me.txtEjemplo2.NavegarKeyUP = True
        Me.txtEjemplo2.Size = New System.Drawing.Size(335, 50)
        Me.txtEjemplo2.TabIndex = 0
        Me.txtEjemplo2.Text = "AaBbYyZz"
        Me.txtEjemplo2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.cmdBackColor3)
        Me.TabPage3.Controls.Add(Me.txtBackColor3)
        Me.TabPage3.Controls.Add(Me.UnoEELabel5)
        Me.TabPage3.Controls.Add(Me.cmdFont3)
        Me.TabPage3.Controls.Add(Me.txtFont3)
        Me.TabPage3.Controls.Add(Me.UnoEELabel6)
        Me.TabPage3.Controls.Add(Me.fraEjemplo3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(369, 140)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Detalle"
        '
        'cmdBackColor3
        '
        Me.cmdBackColor3.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdBackColor3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBackColor3.HelpContextId = 0
        Me.cmdBackColor3.Location = New System.Drawing.Point(327, 38)
        Me.cmdBackColor3.Name = "cmdBackColor3"
        Me.cmdBackColor3.Size = New System.Drawing.Size(34, 19)
        Me.cmdBackColor3.TabIndex = 12
        Me.cmdBackColor3.Text = "..."
        Me.cmdBackColor3.UseVisualStyleBackColor = True
        '
        'txtBackColor3
        '
        Me.txtBackColor3.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtBackColor3.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtBackColor3.HelpContextId = 0
        Me.txtBackColor3.Location = New System.Drawing.Point(129, 37)
        Me.txtBackColor3.Name = "txtBackColor3"
        Me.txtBackColor3.NavegarKeyDown = True
        Me.txtBackColor3.NavegarKeyUP = True
        Me.txtBackColor3.Size = New System.Drawing.Size(189, 20)
        Me.txtBackColor3.TabIndex = 11
        '
        'UnoEELabel5
        '
        Me.UnoEELabel5.AutoSize = True
        Me.UnoEELabel5.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel5.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.UnoEELabel5.HelpContextId = 0
        Me.UnoEELabel5.Location = New System.Drawing.Point(3, 40)
        Me.UnoEELabel5.Name = "UnoEELabel5"
        Me.UnoEELabel5.Size = New System.Drawing.Size(97, 13)
        Me.UnoEELabel5.TabIndex = 10
        Me.UnoEELabel5.Text = "Color de fondo:"
        '
        'cmdFont3
        '
        Me.cmdFont3.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdFont3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFont3.HelpContextId = 0
        Me.cmdFont3.Location = New System.Drawing.Point(327, 10)
        Me.cmdFont3.Name = "cmdFont3"
        Me.cmdFont3.Size = New System.Drawing.Size(34, 21)
        Me.cmdFont3.TabIndex = 9
        Me.cmdFont3.Text = "..."
        Me.cmdFont3.UseVisualStyleBackColor = True
        '
        'txtFont3
        '
        Me.txtFont3.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtFont3.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtFont3.HelpContextId = 0
        Me.txtFont3.Location = New System.Drawing.Point(129, 10)
        Me.txtFont3.Name = "txtFont3"
        Me.txtFont3.NavegarKeyDown = True
        Me.txtFont3.NavegarKeyUP = True
        Me.txtFont3.Size = New System.Drawing.Size(189, 20)
        Me.txtFont3.TabIndex = 8
        '
        'UnoEELabel6
        '
        Me.UnoEELabel6.AutoSize = True
        Me.UnoEELabel6.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel6.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.UnoEELabel6.HelpContextId = 0
        Me.UnoEELabel6.Location = New System.Drawing.Point(3, 13)
        Me.UnoEELabel6.Name = "UnoEELabel6"
        Me.UnoEELabel6.Size = New System.Drawing.Size(36, 13)
        Me.UnoEELabel6.TabIndex = 7
        Me.UnoEELabel6.Text = "Tipo:"
        '
        'fraEjemplo3
        '
        Me.fraEjemplo3.Controls.Add(Me.txtEjemplo3)
        Me.fraEjemplo3.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.fraEjemplo3.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.fraEjemplo3.HelpContextId = 0
        Me.fraEjemplo3.Location = New System.Drawing.Point(7, 61)
        Me.fraEjemplo3.Name = "fraEjemplo3"
        Me.fraEjemplo3.Size = New System.Drawing.Size(353, 74)
        Me.fraEjemplo3.TabIndex = 13
        Me.fraEjemplo3.TabStop = False
        Me.fraEjemplo3.Text = "Ejemplo"
        '
        'txtEjemplo3
        '
        Me.txtEjemplo3.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtEjemplo3.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtEjemplo3.HelpContextId = 0
        Me.txtEjemplo3.Location = New System.Drawing.Point(7, 18)
        Me.txtEjemplo3.Multiline = True
        Me.txtEjemplo3.Name = "txtEjemplo3"
        Me.txtEjemplo3.NavegarKeyDown = True
        Me.txtEjemplo3.NavegarKeyUP = True
        Me.txtEjemplo3.Size = New System.Drawing.Size(335, 50)
        Me.txtEjemplo3.TabIndex = 0
        Me.txtEjemplo3.Text = "AaBbYyZz"
        Me.txtEjemplo3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.UnoEEGroupBox4)
        Me.TabPage4.Controls.Add(Me.UnoEEGroupBox3)
        Me.TabPage4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(369, 140)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Lineas"
        '
        'UnoEEGroupBox4
        '
        Me.UnoEEGroupBox4.Controls.Add(Me.cboLinea2)
        Me.UnoEEGroupBox4.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEEGroupBox4.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.UnoEEGroupBox4.HelpContextId = 0
        Me.UnoEEGroupBox4.Location = New System.Drawing.Point(7, 74)
        Me.UnoEEGroupBox4.Name = "UnoEEGroupBox4"
        Me.UnoEEGroupBox4.Size = New System.Drawing.Size(351, 60)
        Me.UnoEEGroupBox4.TabIndex = 1
        Me.UnoEEGroupBox4.TabStop = False
        Me.UnoEEGroupBox4.Text = "Linea para los grupos y el detalle"
        '
        'cboLinea2
        '
        Me.cboLinea2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cboLinea2.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cboLinea2.FormattingEnabled = True
        Me.cboLinea2.HelpContextId = 0
        Me.cboLinea2.Location = New System.Drawing.Point(7, 24)
        Me.cboLinea2.Name = "cboLinea2"
        Me.cboLinea2.Size = New System.Drawing.Size(336, 21)
        Me.cboLinea2.TabIndex = 1
        '
        'UnoEEGroupBox3
        '
        Me.UnoEEGroupBox3.Controls.Add(Me.cboLinea1)
        Me.UnoEEGroupBox3.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEEGroupBox3.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.UnoEEGroupBox3.HelpContextId = 0
        Me.UnoEEGroupBox3.Location = New System.Drawing.Point(7, 6)
        Me.UnoEEGroupBox3.Name = "UnoEEGroupBox3"
        Me.UnoEEGroupBox3.Size = New System.Drawing.Size(351, 60)
        Me.UnoEEGroupBox3.TabIndex = 0
        Me.UnoEEGroupBox3.TabStop = False
        Me.UnoEEGroupBox3.Text = "Linea para el titulo"
        '
        'cboLinea1
        '
        Me.cboLinea1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cboLinea1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cboLinea1.FormattingEnabled = True
        Me.cboLinea1.HelpContextId = 0
        Me.cboLinea1.Location = New System.Drawing.Point(7, 24)
        Me.cboLinea1.Name = "cboLinea1"
        Me.cboLinea1.Size = New System.Drawing.Size(336, 21)
        Me.cboLinea1.TabIndex = 0
        '
        'fontDlg
        '
        Me.fontDlg.Color = System.Drawing.SystemColors.ControlText
        '
        'frmFormatoFilas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(385, 196)
        Me.Controls.Add(Me.cmdAceptar)
        Me.Controls.Add(Me.cmdAplicar)
        Me.Controls.Add(Me.cmdCerrar)
        Me.Controls.Add(Me.TabGeneral)
        Me.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmFormatoFilas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Propiedades"
        Me.TabGeneral.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.fraEjemplo1.ResumeLayout(False)
        Me.fraEjemplo1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.fraEjemplo2.ResumeLayout(False)
        Me.fraEjemplo2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.fraEjemplo3.ResumeLayout(False)
        Me.fraEjemplo3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.UnoEEGroupBox4.ResumeLayout(False)
        Me.UnoEEGroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabGeneral As MeltaVik.UnoEETabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents fraEjemplo1 As MeltaVik.UnoEEGroupBox
    Friend WithEvents txtEjemplo1 As MeltaVik.UnoEETextBox
    Friend WithEvents cmdBackColor1 As MeltaVik.UnoEEButton
    Friend WithEvents txtBackColor1 As MeltaVik.UnoEETextBox
    Friend WithEvents UnoEELabel2 As MeltaVik.UnoEELabel
    Friend WithEvents cmdFont1 As MeltaVik.UnoEEButton
    Friend WithEvents txtFont1 As MeltaVik.UnoEETextBox
    Friend WithEvents UnoEELabel1 As MeltaVik.UnoEELabel
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents cmdBackColor2 As MeltaVik.UnoEEButton
    Friend WithEvents txtBackColor2 As MeltaVik.UnoEETextBox
    Friend WithEvents UnoEELabel3 As MeltaVik.UnoEELabel
    Friend WithEvents cmdFont2 As MeltaVik.UnoEEButton
    Friend WithEvents txtFont2 As MeltaVik.UnoEETextBox
    Friend WithEvents UnoEELabel4 As MeltaVik.UnoEELabel
    Friend WithEvents fraEjemplo2 As MeltaVik.UnoEEGroupBox
    Friend WithEvents txtEjemplo2 As MeltaVik.UnoEETextBox
    Friend WithEvents cmdBackColor3 As MeltaVik.UnoEEButton
    Friend WithEvents txtBackColor3 As MeltaVik.UnoEETextBox
    Friend WithEvents UnoEELabel5 As MeltaVik.UnoEELabel
    Friend WithEvents cmdFont3 As MeltaVik.UnoEEButton
    Friend WithEvents txtFont3 As MeltaVik.UnoEETextBox
    Friend WithEvents UnoEELabel6 As MeltaVik.UnoEELabel
    Friend WithEvents fraEjemplo3 As MeltaVik.UnoEEGroupBox
    Friend WithEvents txtEjemplo3 As MeltaVik.UnoEETextBox
    Friend WithEvents cmdCerrar As MeltaVik.UnoEEButton
    Friend WithEvents cmdAplicar As MeltaVik.UnoEEButton
    Friend WithEvents cmdAceptar As MeltaVik.UnoEEButton
    Friend WithEvents UnoEEGroupBox4 As MeltaVik.UnoEEGroupBox
    Friend WithEvents cboLinea2 As MeltaVik.UnoEEComboBox
    Friend WithEvents UnoEEGroupBox3 As MeltaVik.UnoEEGroupBox
    Friend WithEvents cboLinea1 As MeltaVik.UnoEEComboBox
    Friend WithEvents colorDlg As System.Windows.Forms.ColorDialog
    Friend WithEvents fontDlg As System.Windows.Forms.FontDialog
End Class
