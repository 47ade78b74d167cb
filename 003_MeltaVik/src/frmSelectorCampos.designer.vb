<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectorCampos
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
        Dim fra As MeltaVik.UnoEEGroupBox
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectorCampos))
        Me.UnoEELabel2 = New MeltaVik.UnoEELabel()
        Me.UnoEELabel1 = New MeltaVik.UnoEELabel()
        Me.txtNotas = New MeltaVik.UnoEETextBox()
        Me.txtTituloView = New MeltaVik.UnoEETextBox()
        Me.fgCampos = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.cmdCerrar = New MeltaVik.UnoEEButton()
        Me.cmdSalvar = New MeltaVik.UnoEEButton()
        Me.cmdSalvarComo = New MeltaVik.UnoEEButton()
        Me.fraSeleccion = New MeltaVik.UnoEEGroupBox()
        Me.fgDetalle = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fgGrupos = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.ActiveBar = New C1.Win.C1Command.C1OutBar()
        Me.C1OutPage1 = New C1.Win.C1Command.C1OutPage()
        Me.C1ToolBar1 = New C1.Win.C1Command.C1ToolBar()
        fra = New MeltaVik.UnoEEGroupBox
        fra.SuspendLayout()
        CType(Me.fgCampos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSeleccion.SuspendLayout()
        CType(Me.fgDetalle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fgGrupos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActiveBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ActiveBar.SuspendLayout()
        Me.C1OutPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fra
        '
        fra.BackColor = System.Drawing.SystemColors.ButtonFace
        fra.Controls.Add(Me.UnoEELabel2)
        fra.Controls.Add(Me.UnoEELabel1)
        fra.Controls.Add(Me.txtNotas)
        fra.Controls.Add(Me.txtTituloView)
        fra.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        fra.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        fra.ForeColor = System.Drawing.SystemColors.WindowText
        fra.HelpContextId = 0
        fra.Location = New System.Drawing.Point(4, 2)
        fra.Name = "fra"
        fra.Size = New System.Drawing.Size(525, 66)
        fra.TabIndex = 5
        fra.TabStop = False
        '
        'UnoEELabel2
        '
        Me.UnoEELabel2.AutoSize = True
        Me.UnoEELabel2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel2.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.UnoEELabel2.HelpContextId = 0
        Me.UnoEELabel2.Location = New System.Drawing.Point(6, 40)
        Me.UnoEELabel2.Name = "UnoEELabel2"
        Me.UnoEELabel2.Size = New System.Drawing.Size(44, 13)
        Me.UnoEELabel2.TabIndex = 8
        Me.UnoEELabel2.Text = "Notas:"
        '
        'UnoEELabel1
        '
        Me.UnoEELabel1.AutoSize = True
        Me.UnoEELabel1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.UnoEELabel1.HelpContextId = 0
        Me.UnoEELabel1.Location = New System.Drawing.Point(6, 16)
        Me.UnoEELabel1.Name = "UnoEELabel1"
        Me.UnoEELabel1.Size = New System.Drawing.Size(43, 13)
        Me.UnoEELabel1.TabIndex = 11
        Me.UnoEELabel1.Text = "Titulo:"
        '
        'txtNotas
        '
        Me.txtNotas.BackColor = System.Drawing.SystemColors.Window
        Me.txtNotas.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNotas.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtNotas.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtNotas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNotas.HelpContextId = 0
        Me.txtNotas.Location = New System.Drawing.Point(64, 38)
        Me.txtNotas.Name = "txtNotas"
        Me.txtNotas.NavegarKeyDown = True
        Me.txtNotas.NavegarKeyUP = True
        Me.txtNotas.Size = New System.Drawing.Size(453, 20)
        Me.txtNotas.TabIndex = 1
        '
        'txtTituloView
        '
        Me.txtTituloView.BackColor = System.Drawing.SystemColors.Window
        Me.txtTituloView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTituloView.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtTituloView.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtTituloView.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTituloView.HelpContextId = 0
        Me.txtTituloView.Location = New System.Drawing.Point(64, 14)
        Me.txtTituloView.Name = "txtTituloView"
        Me.txtTituloView.NavegarKeyDown = True
        Me.txtTituloView.NavegarKeyUP = True
        Me.txtTituloView.Size = New System.Drawing.Size(453, 20)
        Me.txtTituloView.TabIndex = 0
        '
        'fgCampos
        '
        Me.fgCampos.AllowEditing = False
        Me.fgCampos.ColumnInfo = "5,0,0,0,0,95,Columns:0{Caption:""Alias"";Visible:False;}" & vbTab & "1{Caption:""IndAgrupable"";Vis" & _
    "ible:False;}" & vbTab & "2{Caption:""plan_tipo"";Visible:False;}" & vbTab & "3{Caption:""Caption"";Visible:False;" & _
    "}" & vbTab
        Me.fgCampos.ExtendLastCol = True
        Me.fgCampos.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.fgCampos.Location = New System.Drawing.Point(4, 448)
        Me.fgCampos.Name = "fgCampos"
        Me.fgCampos.Rows.Count = 1
        Me.fgCampos.Rows.DefaultSize = 19
        Me.fgCampos.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fgCampos.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.fgCampos.Size = New System.Drawing.Size(95, 45)
        Me.fgCampos.StyleInfo = resources.GetString("fgCampos.StyleInfo")
        Me.fgCampos.TabIndex = 15
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Owner = Me
        '
        'cmdCerrar
        '
        Me.cmdCerrar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdCerrar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCerrar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdCerrar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmdCerrar.HelpContextId = 0
        Me.cmdCerrar.Location = New System.Drawing.Point(430, 447)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(99, 21)
        Me.cmdCerrar.TabIndex = 8
        Me.cmdCerrar.Text = "&Cerrar"
        Me.cmdCerrar.UseVisualStyleBackColor = True
        '
        'cmdSalvar
        '
        Me.cmdSalvar.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdSalvar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdSalvar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdSalvar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmdSalvar.HelpContextId = 0
        Me.cmdSalvar.Location = New System.Drawing.Point(325, 447)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.Size = New System.Drawing.Size(99, 21)
        Me.cmdSalvar.TabIndex = 7
        Me.cmdSalvar.Text = "&Salvar"
        Me.cmdSalvar.UseVisualStyleBackColor = True
        '
        'cmdSalvarComo
        '
        Me.cmdSalvarComo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdSalvarComo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdSalvarComo.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdSalvarComo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmdSalvarComo.HelpContextId = 0
        Me.cmdSalvarComo.Location = New System.Drawing.Point(216, 447)
        Me.cmdSalvarComo.Name = "cmdSalvarComo"
        Me.cmdSalvarComo.Size = New System.Drawing.Size(103, 21)
        Me.cmdSalvarComo.TabIndex = 6
        Me.cmdSalvarComo.Text = "S&alvar como ..."
        Me.cmdSalvarComo.UseVisualStyleBackColor = True
        '
        'fraSeleccion
        '
        Me.fraSeleccion.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.fraSeleccion.Controls.Add(Me.fgDetalle)
        Me.fraSeleccion.Controls.Add(Me.fgGrupos)
        Me.fraSeleccion.Controls.Add(Me.ActiveBar)
        Me.fraSeleccion.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.fraSeleccion.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraSeleccion.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fraSeleccion.HelpContextId = 0
        Me.fraSeleccion.Location = New System.Drawing.Point(4, 70)
        Me.fraSeleccion.Name = "fraSeleccion"
        Me.fraSeleccion.Size = New System.Drawing.Size(525, 372)
        Me.fraSeleccion.TabIndex = 9
        Me.fraSeleccion.TabStop = False
        '
        'fgDetalle
        '
        Me.fgDetalle.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.fgDetalle.AllowEditing = False
        Me.fgDetalle.ColumnInfo = "5,0,0,0,0,95,Columns:0{Caption:""Alias"";Visible:False;}" & vbTab & "1{Caption:""IndAgrupable"";Vis" & _
    "ible:False;}" & vbTab & "2{Caption:""plan_tipo"";Visible:False;}" & vbTab & "3{Caption:""Caption"";Visible:False;}" & _
    vbTab & "4{Caption:""Detalle"";}" & vbTab
        Me.fgDetalle.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
        Me.fgDetalle.ExtendLastCol = True
        Me.fgDetalle.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.fgDetalle.Location = New System.Drawing.Point(264, 132)
        Me.fgDetalle.Name = "fgDetalle"
        Me.fgDetalle.Rows.Count = 1
        Me.fgDetalle.Rows.DefaultSize = 19
        Me.fgDetalle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fgDetalle.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.fgDetalle.Size = New System.Drawing.Size(253, 230)
        Me.fgDetalle.StyleInfo = resources.GetString("fgDetalle.StyleInfo")
        Me.fgDetalle.TabIndex = 5
        '
        'fgGrupos
        '
        Me.fgGrupos.AllowEditing = False
        Me.fgGrupos.ColumnInfo = "5,0,0,0,0,95,Columns:0{Caption:""Alias"";Visible:False;}" & vbTab & "1{Caption:""IndAgrupable"";Vis" & _
    "ible:False;}" & vbTab & "2{Caption:""plan_tipo"";Visible:False;}" & vbTab & "3{Caption:""Caption"";Visible:False;" & _
    "}" & vbTab & "4{Caption:""Grupos"";}" & vbTab
        Me.fgGrupos.ExtendLastCol = True
        Me.fgGrupos.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.fgGrupos.Location = New System.Drawing.Point(264, 14)
        Me.fgGrupos.Name = "fgGrupos"
        Me.fgGrupos.Rows.Count = 1
        Me.fgGrupos.Rows.DefaultSize = 19
        Me.fgGrupos.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fgGrupos.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.fgGrupos.Size = New System.Drawing.Size(253, 113)
        Me.fgGrupos.StyleInfo = resources.GetString("fgGrupos.StyleInfo")
        Me.fgGrupos.TabIndex = 4
        '
        'ActiveBar
        '
        Me.ActiveBar.Controls.Add(Me.C1OutPage1)
        Me.ActiveBar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.ActiveBar.Location = New System.Drawing.Point(9, 14)
        Me.ActiveBar.Name = "ActiveBar"
        Me.ActiveBar.ShowScrollButtons = False
        Me.ActiveBar.Size = New System.Drawing.Size(249, 353)
        Me.ActiveBar.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.ActiveBar.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Blue
        '
        'C1OutPage1
        '
        Me.C1OutPage1.Controls.Add(Me.C1ToolBar1)
        Me.C1OutPage1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.C1OutPage1.Name = "C1OutPage1"
        Me.C1OutPage1.Size = New System.Drawing.Size(249, 317)
        Me.C1OutPage1.Text = "Campos"
        '
        'C1ToolBar1
        '
        Me.C1ToolBar1.AccessibleName = "Tool Bar"
        Me.C1ToolBar1.AutoSize = False
        Me.C1ToolBar1.BackHiColor = System.Drawing.SystemColors.Control
        Me.C1ToolBar1.ButtonLookVert = C1.Win.C1Command.ButtonLookFlags.TextAndImage
        Me.C1ToolBar1.CommandHolder = Me.C1CommandHolder1
        Me.C1ToolBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1ToolBar1.Horizontal = False
        Me.C1ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.C1ToolBar1.Movable = False
        Me.C1ToolBar1.Name = "C1ToolBar1"
        Me.C1ToolBar1.Size = New System.Drawing.Size(249, 317)
        Me.C1ToolBar1.Text = "Page1"
        Me.C1ToolBar1.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        '
        'frmSelectorCampos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(533, 476)
        Me.Controls.Add(Me.fraSeleccion)
        Me.Controls.Add(Me.cmdCerrar)
        Me.Controls.Add(Me.cmdSalvar)
        Me.Controls.Add(Me.fgCampos)
        Me.Controls.Add(Me.cmdSalvarComo)
        Me.Controls.Add(fra)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(60, 300)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectorCampos"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Selector de campos"
        fra.ResumeLayout(False)
        fra.PerformLayout()
        CType(Me.fgCampos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSeleccion.ResumeLayout(False)
        CType(Me.fgDetalle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fgGrupos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActiveBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ActiveBar.ResumeLayout(False)
        Me.C1OutPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UnoEELabel1 As MeltaVik.UnoEELabel
    Friend WithEvents txtNotas As MeltaVik.UnoEETextBox
    Friend WithEvents txtTituloView As MeltaVik.UnoEETextBox
    Friend WithEvents UnoEELabel2 As MeltaVik.UnoEELabel
    Friend WithEvents fraSeleccion As MeltaVik.UnoEEGroupBox
    Friend WithEvents fgDetalle As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fgGrupos As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdSalvar As MeltaVik.UnoEEButton
    Friend WithEvents cmdCerrar As MeltaVik.UnoEEButton
    Friend WithEvents cmdSalvarComo As MeltaVik.UnoEEButton
    Friend WithEvents fgCampos As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ActiveBar As C1.Win.C1Command.C1OutBar
    Friend WithEvents C1OutPage1 As C1.Win.C1Command.C1OutPage
    Friend WithEvents C1ToolBar1 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder

End Class
