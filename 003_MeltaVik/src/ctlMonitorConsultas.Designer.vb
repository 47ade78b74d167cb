<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlMonitorConsultas
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlMonitorConsultas))
        Me.ctlSplit = New MeltaVik.UnoEEC1SizerVB6()
        Me.tabPrincipalAux = New MeltaVik.ctlTabOneVb6()
        Me.trePrincipal = New MeltaVik.UnoEETreeViewVb6()
        Me.tabPrincipal = New MeltaVik.ctlTabOneVb6()
        Me.pnlMonitor = New MeltaVik.UnoEEPanelVb6()
        Me.tblMonitor = New MeltaVik.UnoEEToolStripVb6(Me.components)
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolFiltroAvanzado = New System.Windows.Forms.ToolStripButton()
        Me.toolTreeview = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolBlanco = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolRefrescar = New System.Windows.Forms.ToolStripButton()
        Me.toolFiltro = New System.Windows.Forms.ToolStripButton()
        Me.toolCerrar = New System.Windows.Forms.ToolStripButton()
        Me.CtlFlexNavegar = New MeltaVik.ctlFlexNavegarVb6()
        CType(Me.ctlSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctlSplit.SuspendLayout()
        Me.pnlMonitor.SuspendLayout()
        Me.tblMonitor.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlSplit
        '
        Me.ctlSplit.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlSplit.BackColor = -2147483633
        Me.ctlSplit.Border.Color = System.Drawing.Color.Transparent
        Me.ctlSplit.Controls.Add(Me.tabPrincipalAux)
        Me.ctlSplit.Controls.Add(Me.trePrincipal)
        Me.ctlSplit.Controls.Add(Me.tabPrincipal)
        Me.ctlSplit.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.ctlSplit.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctlSplit.GridDefinition = "95.2380952380952:False:False;" & vbTab & "23.3269598470363:True:False;74.5697896749522:False:" & _
    "False;"
        Me.ctlSplit.HelpContextId = 0
        Me.ctlSplit.Index = 0
        Me.ctlSplit.Location = New System.Drawing.Point(2, 31)
        Me.ctlSplit.Name = "ctlSplit"
        Me.ctlSplit.Size = New System.Drawing.Size(523, 168)
        Me.ctlSplit.SplitterWidth = 3
        Me.ctlSplit.TabIndex = 15
        Me.ctlSplit.TabStop = False
        Me.ctlSplit.Tag = ""
        Me.ctlSplit.WhatsThisHelpID = 0
        '
        'tabPrincipalAux
        '
        Me.tabPrincipalAux.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabPrincipalAux.HelpContextId = 0
        Me.tabPrincipalAux.Index = 0
        Me.tabPrincipalAux.Location = New System.Drawing.Point(129, 4)
        Me.tabPrincipalAux.Name = "tabPrincipalAux"
        Me.tabPrincipalAux.CurrTab = 0
        Me.tabPrincipalAux.Size = New System.Drawing.Size(390, 160)
        Me.tabPrincipalAux.TabIndex = 4
        Me.tabPrincipalAux.Tag = ""
        Me.tabPrincipalAux.Visible = False
        Me.tabPrincipalAux.WhatsThisHelpID = 0
        '
        'trePrincipal
        '
        Me.trePrincipal.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.trePrincipal.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trePrincipal.HelpContextID = 0
        Me.trePrincipal.HelpContextID = 0
        Me.trePrincipal.Indent = 18
        Me.trePrincipal.Index = 0
        Me.trePrincipal.Location = New System.Drawing.Point(4, 4)
        Me.trePrincipal.Name = "trePrincipal"
        Me.trePrincipal.Size = New System.Drawing.Size(122, 160)
        Me.trePrincipal.TabIndex = 5
        Me.trePrincipal.Tag = ""
        Me.trePrincipal.WhatsThisHelpID = 0
        '
        'tabPrincipal
        '
        Me.tabPrincipal.Font = New System.Drawing.Font("Verdana", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabPrincipal.HelpContextId = 0
        Me.tabPrincipal.Index = 0
        Me.tabPrincipal.Location = New System.Drawing.Point(129, 4)
        Me.tabPrincipal.Name = "tabPrincipal"
        Me.tabPrincipal.CurrTab = 0
        Me.tabPrincipal.Size = New System.Drawing.Size(390, 160)
        Me.tabPrincipal.TabIndex = 6
        Me.tabPrincipal.Tag = ""
        Me.tabPrincipal.WhatsThisHelpID = 0
        '
        'pnlMonitor
        '
        Me.pnlMonitor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMonitor.Controls.Add(Me.tblMonitor)
        Me.pnlMonitor.DataField = ""
        Me.pnlMonitor.DataFormat = ""
        Me.pnlMonitor.DataMember = ""
        Me.pnlMonitor.DataSource = Nothing
        Me.pnlMonitor.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.pnlMonitor.HelpContextId = 0
        Me.pnlMonitor.Index = 0
        Me.pnlMonitor.Location = New System.Drawing.Point(114, 3)
        Me.pnlMonitor.Name = "pnlMonitor"
        Me.pnlMonitor.Size = New System.Drawing.Size(411, 23)
        Me.pnlMonitor.TabIndex = 14
        Me.pnlMonitor.WhatsThisHelpID = 0
        '
        'tblMonitor
        '
        Me.tblMonitor.BackColor = System.Drawing.Color.Transparent
        Me.tblMonitor.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.tblMonitor.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tblMonitor.HelpContextId = 0
        Me.tblMonitor.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.toolFiltroAvanzado, Me.toolTreeview, Me.ToolStripSeparator2, Me.toolBlanco, Me.ToolStripSeparator3, Me.toolRefrescar, Me.toolFiltro, Me.toolCerrar})
        Me.tblMonitor.Location = New System.Drawing.Point(0, 0)
        Me.tblMonitor.Name = "tblMonitor"
        Me.tblMonitor.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tblMonitor.Size = New System.Drawing.Size(411, 25)
        Me.tblMonitor.TabIndex = 11
        Me.tblMonitor.Text = "UnoEEToolStripVb61"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'toolFiltroAvanzado
        '
        Me.toolFiltroAvanzado.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolFiltroAvanzado.Image = CType(resources.GetObject("toolFiltroAvanzado.Image"), System.Drawing.Image)
        Me.toolFiltroAvanzado.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolFiltroAvanzado.Name = "toolFiltroAvanzado"
        Me.toolFiltroAvanzado.Size = New System.Drawing.Size(23, 22)
        Me.toolFiltroAvanzado.Text = "Cambiar/Ver la informacion"
        '
        'toolTreeview
        '
        Me.toolTreeview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolTreeview.Image = CType(resources.GetObject("toolTreeview.Image"), System.Drawing.Image)
        Me.toolTreeview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolTreeview.Name = "toolTreeview"
        Me.toolTreeview.Size = New System.Drawing.Size(23, 22)
        Me.toolTreeview.Text = "Explorador de opciones del monitor."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'toolBlanco
        '
        Me.toolBlanco.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolBlanco.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolBlanco.Name = "toolBlanco"
        Me.toolBlanco.Size = New System.Drawing.Size(23, 22)
        Me.toolBlanco.Text = "ToolStripButton3"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'toolRefrescar
        '
        Me.toolRefrescar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolRefrescar.Image = CType(resources.GetObject("toolRefrescar.Image"), System.Drawing.Image)
        Me.toolRefrescar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolRefrescar.Name = "toolRefrescar"
        Me.toolRefrescar.Size = New System.Drawing.Size(23, 22)
        Me.toolRefrescar.Text = "Refrescar pestaña activa."
        '
        'toolFiltro
        '
        Me.toolFiltro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolFiltro.Image = CType(resources.GetObject("toolFiltro.Image"), System.Drawing.Image)
        Me.toolFiltro.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolFiltro.Name = "toolFiltro"
        Me.toolFiltro.Size = New System.Drawing.Size(23, 22)
        Me.toolFiltro.Text = "Ocultar / Motrar filtro pestaña activa."
        '
        'toolCerrar
        '
        Me.toolCerrar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.toolCerrar.Image = CType(resources.GetObject("toolCerrar.Image"), System.Drawing.Image)
        Me.toolCerrar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolCerrar.Name = "toolCerrar"
        Me.toolCerrar.Size = New System.Drawing.Size(23, 22)
        Me.toolCerrar.Text = "Cerrar la pantalla activa."
        '
        'CtlFlexNavegar
        '
        Me.CtlFlexNavegar.HelpContextId = 0
        Me.CtlFlexNavegar.Index = 0
        Me.CtlFlexNavegar.Location = New System.Drawing.Point(2, 3)
        Me.CtlFlexNavegar.MinimumSize = New System.Drawing.Size(110, 25)
        Me.CtlFlexNavegar.Name = "CtlFlexNavegar"
        Me.CtlFlexNavegar.pubBlnTipoTreeView = False
        Me.CtlFlexNavegar.Size = New System.Drawing.Size(110, 25)
        Me.CtlFlexNavegar.TabIndex = 13
        Me.CtlFlexNavegar.WhatsThisHelpID = 0
        '
        'ctlMonitorConsultas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ctlSplit)
        Me.Controls.Add(Me.pnlMonitor)
        Me.Controls.Add(Me.CtlFlexNavegar)
        Me.Name = "ctlMonitorConsultas"
        Me.Size = New System.Drawing.Size(529, 199)
        CType(Me.ctlSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctlSplit.ResumeLayout(False)
        Me.pnlMonitor.ResumeLayout(False)
        Me.pnlMonitor.PerformLayout()
        Me.tblMonitor.ResumeLayout(False)
        Me.tblMonitor.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMonitor As MeltaVik.UnoEEPanelVb6
    Friend WithEvents tblMonitor As MeltaVik.UnoEEToolStripVb6
    Friend WithEvents CtlFlexNavegar As MeltaVik.ctlFlexNavegarVb6
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolFiltroAvanzado As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolTreeview As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolBlanco As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolRefrescar As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolFiltro As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolCerrar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ctlSplit As MeltaVik.UnoEEC1SizerVB6
    Friend WithEvents tabPrincipalAux As MeltaVik.ctlTabOneVb6
    Friend WithEvents trePrincipal As MeltaVik.UnoEETreeViewVb6
    Friend WithEvents tabPrincipal As MeltaVik.ctlTabOneVb6
End Class
