Partial Class ctlFlexConsulta
    Inherits System.Windows.Forms.UserControl

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlFlexConsulta))
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.btnCerrar = New System.Windows.Forms.ToolStripButton()
        Me.PicOcultarBotones = New System.Windows.Forms.PictureBox()
        Me.PicMostrarBotones = New System.Windows.Forms.PictureBox()
        Me.tool = New MeltaVik.UnoEEToolStrip()
        Me.bOcultarTreeView = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.bExportar = New System.Windows.Forms.ToolStripButton()
        Me.bSelectorCampo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.bDesagrupar = New System.Windows.Forms.ToolStripButton()
        Me.bSpill = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.bPropiedades = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.bFiltro = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripSeparator()
        Me.bImprimir = New System.Windows.Forms.ToolStripSplitButton()
        Me.bAjustarPagina = New System.Windows.Forms.ToolStripMenuItem()
        Me.bVistaPrevia = New System.Windows.Forms.ToolStripButton()
        Me.bZoom = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.bSelectorDecimales = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripSeparator()
        Me.bGranTotal = New System.Windows.Forms.ToolStripButton()
        Me.bPosicionTotal = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.bFormula = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctlInforme = New MeltaVik.ctlInforme()
        Me.ctlFlexGridInternoConsulta = New MeltaVik.ctlFlexGridInterno()
        CType(Me.PicOcultarBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicMostrarBotones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tool.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCerrar
        '
        Me.btnCerrar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCerrar.Image = CType(resources.GetObject("btnCerrar.Image"), System.Drawing.Image)
        Me.btnCerrar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCerrar.Name = "btnCerrar"
        Me.btnCerrar.Size = New System.Drawing.Size(23, 22)
        Me.btnCerrar.Text = "Cerrar"
        Me.btnCerrar.ToolTipText = "Cerrar"
        '
        'PicOcultarBotones
        '
        Me.PicOcultarBotones.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicOcultarBotones.Image = CType(resources.GetObject("PicOcultarBotones.Image"), System.Drawing.Image)
        Me.PicOcultarBotones.Location = New System.Drawing.Point(737, 42)
        Me.PicOcultarBotones.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.PicOcultarBotones.Name = "PicOcultarBotones"
        Me.PicOcultarBotones.Size = New System.Drawing.Size(16, 16)
        Me.PicOcultarBotones.TabIndex = 8
        Me.PicOcultarBotones.TabStop = False
        '
        'PicMostrarBotones
        '
        Me.PicMostrarBotones.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicMostrarBotones.Image = CType(resources.GetObject("PicMostrarBotones.Image"), System.Drawing.Image)
        Me.PicMostrarBotones.Location = New System.Drawing.Point(737, 42)
        Me.PicMostrarBotones.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.PicMostrarBotones.Name = "PicMostrarBotones"
        Me.PicMostrarBotones.Size = New System.Drawing.Size(16, 16)
        Me.PicMostrarBotones.TabIndex = 9
        Me.PicMostrarBotones.TabStop = False
        '
        'tool
        '
        Me.tool.AllowMerge = False
        Me.tool.AutoSize = False
        Me.tool.BackColor = System.Drawing.SystemColors.Control
        Me.tool.CanOverflow = False
        Me.tool.Dock = System.Windows.Forms.DockStyle.None
        Me.tool.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.tool.HelpContextId = 0
        Me.tool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bOcultarTreeView, Me.ToolStripSeparator1, Me.bExportar, Me.bSelectorCampo, Me.ToolStripSeparator2, Me.bDesagrupar, Me.bSpill, Me.ToolStripSeparator3, Me.bPropiedades, Me.ToolStripSeparator6, Me.bFiltro, Me.ToolStripButton8, Me.bImprimir, Me.bVistaPrevia, Me.bZoom, Me.ToolStripSeparator4, Me.bSelectorDecimales, Me.ToolStripButton13, Me.bGranTotal, Me.bPosicionTotal, Me.ToolStripSeparator5, Me.bFormula, Me.ToolStripSeparator7})
        Me.tool.Location = New System.Drawing.Point(0, 0)
        Me.tool.MaximumSize = New System.Drawing.Size(395, 25)
        Me.tool.MinimumSize = New System.Drawing.Size(25, 25)
        Me.tool.Name = "tool"
        Me.tool.Padding = New System.Windows.Forms.Padding(0)
        Me.tool.Size = New System.Drawing.Size(395, 25)
        Me.tool.TabIndex = 4
        Me.tool.Text = "UnoEEToolStrip1"
        '
        'bOcultarTreeView
        '
        Me.bOcultarTreeView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bOcultarTreeView.Enabled = False
        Me.bOcultarTreeView.Image = CType(resources.GetObject("bOcultarTreeView.Image"), System.Drawing.Image)
        Me.bOcultarTreeView.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bOcultarTreeView.Name = "bOcultarTreeView"
        Me.bOcultarTreeView.Size = New System.Drawing.Size(23, 22)
        Me.bOcultarTreeView.Text = "Oculta la columna de los grupos"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'bExportar
        '
        Me.bExportar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bExportar.Enabled = False
        Me.bExportar.Image = CType(resources.GetObject("bExportar.Image"), System.Drawing.Image)
        Me.bExportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bExportar.Margin = New System.Windows.Forms.Padding(0)
        Me.bExportar.Name = "bExportar"
        Me.bExportar.Size = New System.Drawing.Size(23, 25)
        Me.bExportar.Text = "Exportar"
        '
        'bSelectorCampo
        '
        Me.bSelectorCampo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bSelectorCampo.Enabled = False
        Me.bSelectorCampo.Image = CType(resources.GetObject("bSelectorCampo.Image"), System.Drawing.Image)
        Me.bSelectorCampo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bSelectorCampo.Margin = New System.Windows.Forms.Padding(0)
        Me.bSelectorCampo.Name = "bSelectorCampo"
        Me.bSelectorCampo.Size = New System.Drawing.Size(23, 25)
        Me.bSelectorCampo.Text = "SelectorCampo"
        Me.bSelectorCampo.ToolTipText = "Selector de campos"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'bDesagrupar
        '
        Me.bDesagrupar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bDesagrupar.Enabled = False
        Me.bDesagrupar.Image = CType(resources.GetObject("bDesagrupar.Image"), System.Drawing.Image)
        Me.bDesagrupar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bDesagrupar.Name = "bDesagrupar"
        Me.bDesagrupar.Size = New System.Drawing.Size(23, 22)
        Me.bDesagrupar.Text = "Desagrupar"
        '
        'bSpill
        '
        Me.bSpill.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bSpill.Enabled = False
        Me.bSpill.Image = CType(resources.GetObject("bSpill.Image"), System.Drawing.Image)
        Me.bSpill.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bSpill.Name = "bSpill"
        Me.bSpill.Size = New System.Drawing.Size(23, 22)
        Me.bSpill.Text = "Desbordar"
        Me.bSpill.ToolTipText = "Desbordar"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'bPropiedades
        '
        Me.bPropiedades.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bPropiedades.Enabled = False
        Me.bPropiedades.Image = CType(resources.GetObject("bPropiedades.Image"), System.Drawing.Image)
        Me.bPropiedades.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bPropiedades.Name = "bPropiedades"
        Me.bPropiedades.Size = New System.Drawing.Size(23, 22)
        Me.bPropiedades.Text = "Propiedades"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'bFiltro
        '
        Me.bFiltro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bFiltro.Enabled = False
        Me.bFiltro.Image = CType(resources.GetObject("bFiltro.Image"), System.Drawing.Image)
        Me.bFiltro.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bFiltro.Name = "bFiltro"
        Me.bFiltro.Size = New System.Drawing.Size(23, 22)
        Me.bFiltro.Text = "Filtrar"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(6, 25)
        '
        'bImprimir
        '
        Me.bImprimir.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bImprimir.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bAjustarPagina})
        Me.bImprimir.Enabled = False
        Me.bImprimir.Image = CType(resources.GetObject("bImprimir.Image"), System.Drawing.Image)
        Me.bImprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bImprimir.Name = "bImprimir"
        Me.bImprimir.Size = New System.Drawing.Size(32, 22)
        Me.bImprimir.Text = "Imprimir"
        Me.bImprimir.ToolTipText = "Imprimir"
        '
        'bAjustarPagina
        '
        Me.bAjustarPagina.Name = "bAjustarPagina"
        Me.bAjustarPagina.Size = New System.Drawing.Size(150, 22)
        Me.bAjustarPagina.Text = "Ajustar pagina"
        '
        'bVistaPrevia
        '
        Me.bVistaPrevia.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bVistaPrevia.Enabled = False
        Me.bVistaPrevia.Image = CType(resources.GetObject("bVistaPrevia.Image"), System.Drawing.Image)
        Me.bVistaPrevia.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bVistaPrevia.Name = "bVistaPrevia"
        Me.bVistaPrevia.Size = New System.Drawing.Size(23, 22)
        Me.bVistaPrevia.Text = "Vista previa"
        Me.bVistaPrevia.ToolTipText = "Vista previa"
        '
        'bZoom
        '
        Me.bZoom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bZoom.Enabled = False
        Me.bZoom.Image = CType(resources.GetObject("bZoom.Image"), System.Drawing.Image)
        Me.bZoom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bZoom.Name = "bZoom"
        Me.bZoom.Size = New System.Drawing.Size(23, 22)
        Me.bZoom.Text = "Zoom"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'bSelectorDecimales
        '
        Me.bSelectorDecimales.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bSelectorDecimales.Enabled = False
        Me.bSelectorDecimales.Image = CType(resources.GetObject("bSelectorDecimales.Image"), System.Drawing.Image)
        Me.bSelectorDecimales.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bSelectorDecimales.Name = "bSelectorDecimales"
        Me.bSelectorDecimales.Size = New System.Drawing.Size(23, 22)
        Me.bSelectorDecimales.Text = "Selector de decimales"
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Size = New System.Drawing.Size(6, 25)
        '
        'bGranTotal
        '
        Me.bGranTotal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bGranTotal.Enabled = False
        Me.bGranTotal.Image = CType(resources.GetObject("bGranTotal.Image"), System.Drawing.Image)
        Me.bGranTotal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bGranTotal.Name = "bGranTotal"
        Me.bGranTotal.Size = New System.Drawing.Size(23, 22)
        Me.bGranTotal.Text = "Gran total"
        '
        'bPosicionTotal
        '
        Me.bPosicionTotal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bPosicionTotal.Enabled = False
        Me.bPosicionTotal.Image = CType(resources.GetObject("bPosicionTotal.Image"), System.Drawing.Image)
        Me.bPosicionTotal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bPosicionTotal.Name = "bPosicionTotal"
        Me.bPosicionTotal.Size = New System.Drawing.Size(23, 22)
        Me.bPosicionTotal.Text = "Posicion de los totales"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'bFormula
        '
        Me.bFormula.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.bFormula.Enabled = False
        Me.bFormula.Image = CType(resources.GetObject("bFormula.Image"), System.Drawing.Image)
        Me.bFormula.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bFormula.Name = "bFormula"
        Me.bFormula.Size = New System.Drawing.Size(23, 22)
        Me.bFormula.Text = "Formulas"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'ctlInforme
        '
        Me.ctlInforme.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlInforme.BackColor = System.Drawing.SystemColors.Control
        Me.ctlInforme.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ctlInforme.EnabledEliminar = False
        Me.ctlInforme.EnabledSalvar = False
        Me.ctlInforme.EnabledUsuario = True
        Me.ctlInforme.HelpContexIdCboReporte = 0
        Me.ctlInforme.HelpContexIdCmdEliminar = 0
        Me.ctlInforme.HelpContexIdCmdSalvar = 0
        Me.ctlInforme.HelpContexIdTodosUsuario = 0
        Me.ctlInforme.HelpContexIdUsuario = 0
        Me.ctlInforme.Location = New System.Drawing.Point(393, 0)
        Me.ctlInforme.Margin = New System.Windows.Forms.Padding(0)
        Me.ctlInforme.MinimumSize = New System.Drawing.Size(10, 25)
        Me.ctlInforme.Name = "ctlInforme"
        Me.ctlInforme.NombreReporte = "<Predeterminado>"
        Me.ctlInforme.Parametro = ""
        Me.ctlInforme.Parametros = ""
        Me.ctlInforme.pubBlnEditarCombo = True
        Me.ctlInforme.PubBlnForzarSalvar = False
        Me.ctlInforme.pubBlnLeerUsuario = False
        Me.ctlInforme.PubBlnSalvarValido = True
        Me.ctlInforme.PubBlnTipoGenerador = False
        Me.ctlInforme.PubBlnValidarNombreConsulta = False
        Me.ctlInforme.Size = New System.Drawing.Size(370, 25)
        Me.ctlInforme.TabIndex = 1
        Me.ctlInforme.TipoReporte = 0
        Me.ctlInforme.TituloLbl = "lblTitulo"
        Me.ctlInforme.TodosInformes = False
        Me.ctlInforme.ToolTipTextCboReporte = ""
        Me.ctlInforme.ToolTipTextCmdEliminar = "Eliminar el reporte actual"
        Me.ctlInforme.ToolTipTextCmdSalvar = "Guardar el reporte actual"
        Me.ctlInforme.ToolTipTextTodosUsuario = "Ver todos los reportes disponibles"
        Me.ctlInforme.ToolTipTextUsuario = "Ver sólo mis reportes"
        Me.ctlInforme.Usuario = Nothing
        Me.ctlInforme.UsuarioCreacion = Nothing
        Me.ctlInforme.WidthCombo = CType(239, Long)
        '
        'ctlFlexGridInternoConsulta
        '
        Me.ctlFlexGridInternoConsulta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ctlFlexGridInternoConsulta.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ctlFlexGridInternoConsulta.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.ctlFlexGridInternoConsulta.Location = New System.Drawing.Point(0, 32)
        Me.ctlFlexGridInternoConsulta.Name = "ctlFlexGridInternoConsulta"
        Me.ctlFlexGridInternoConsulta.pubBlnAjustarAnchoColsPred = False
        Me.ctlFlexGridInternoConsulta.pubBlnColocaCaptionColumnaBoton = False
        Me.ctlFlexGridInternoConsulta.PubBlnTipoGenerador = False
        Me.ctlFlexGridInternoConsulta.pubStrAliasColumnaRowid = Nothing
        Me.ctlFlexGridInternoConsulta.Size = New System.Drawing.Size(763, 294)
        Me.ctlFlexGridInternoConsulta.TabIndex = 3
        '
        'ctlFlexConsulta
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Controls.Add(Me.tool)
        Me.Controls.Add(Me.ctlInforme)
        Me.Controls.Add(Me.PicMostrarBotones)
        Me.Controls.Add(Me.PicOcultarBotones)
        Me.Controls.Add(Me.ctlFlexGridInternoConsulta)
        Me.Location = New System.Drawing.Point(5, 0)
        Me.Name = "ctlFlexConsulta"
        Me.Size = New System.Drawing.Size(763, 326)
        CType(Me.PicOcultarBotones, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicMostrarBotones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tool.ResumeLayout(False)
        Me.tool.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctlInforme As ctlInforme
    Friend WithEvents ctlFlexGridInternoConsulta As ctlFlexGridInterno
    Friend WithEvents tool As MeltaVik.UnoEEToolStrip
    Friend WithEvents bOcultarTreeView As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bExportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents bSelectorCampo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bDesagrupar As System.Windows.Forms.ToolStripButton
    Friend WithEvents bSpill As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
End Class
