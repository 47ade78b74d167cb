<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFiltro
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFiltro))
        Me.grdOperador = New C1.Win.C1TrueDBGrid.C1TrueDBGrid()
        Me.cmdCerrar = New MeltaVik.UnoEEButton()
        Me.cmdAceptar = New MeltaVik.UnoEEButton()
        Me.fra = New MeltaVik.UnoEEGroupBox()
        Me.optOR = New MeltaVik.UnoEERadioButton()
        Me.optAND = New MeltaVik.UnoEERadioButton()
        CType(Me.grdOperador, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fra.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdOperador
        '
        Me.grdOperador.AllowAddNew = True
        Me.grdOperador.ExtendRightColumn = True
        Me.grdOperador.GroupByCaption = "Drag a column header here to group by that column"
        Me.grdOperador.Images.Add(CType(resources.GetObject("grdOperador.Images"), System.Drawing.Image))
        Me.grdOperador.Location = New System.Drawing.Point(6, 46)
        Me.grdOperador.Name = "grdOperador"
        Me.grdOperador.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.grdOperador.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.grdOperador.PreviewInfo.ZoomFactor = 75.0R
        Me.grdOperador.PrintInfo.PageSettings = CType(resources.GetObject("grdOperador.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.grdOperador.Size = New System.Drawing.Size(458, 168)
        Me.grdOperador.TabIndex = 4
        Me.grdOperador.Text = "C1TrueDBGrid1"
        Me.grdOperador.PropBag = resources.GetString("grdOperador.PropBag")
        '
        'cmdCerrar
        '
        Me.cmdCerrar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCerrar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdCerrar.HelpContextId = 0
        Me.cmdCerrar.Location = New System.Drawing.Point(377, 220)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(87, 21)
        Me.cmdCerrar.TabIndex = 3
        Me.cmdCerrar.Text = "&Cerrar"
        Me.cmdCerrar.UseVisualStyleBackColor = True
        '
        'cmdAceptar
        '
        Me.cmdAceptar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdAceptar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdAceptar.HelpContextId = 0
        Me.cmdAceptar.Location = New System.Drawing.Point(282, 220)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(87, 21)
        Me.cmdAceptar.TabIndex = 2
        Me.cmdAceptar.Text = "&Aceptar"
        Me.cmdAceptar.UseVisualStyleBackColor = True
        '
        'fra
        '
        Me.fra.Controls.Add(Me.optOR)
        Me.fra.Controls.Add(Me.optAND)
        Me.fra.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.fra.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.fra.HelpContextId = 0
        Me.fra.Location = New System.Drawing.Point(6, 0)
        Me.fra.Name = "fra"
        Me.fra.Size = New System.Drawing.Size(458, 40)
        Me.fra.TabIndex = 0
        Me.fra.TabStop = False
        Me.fra.Text = "Conector"
        '
        'optOR
        '
        Me.optOR.AutoSize = True
        Me.optOR.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.optOR.HelpContextId = 0
        Me.optOR.Location = New System.Drawing.Point(72, 17)
        Me.optOR.Name = "optOR"
        Me.optOR.Size = New System.Drawing.Size(42, 17)
        Me.optOR.TabIndex = 1
        Me.optOR.TabStop = True
        Me.optOR.Text = "OR"
        Me.optOR.UseVisualStyleBackColor = True
        '
        'optAND
        '
        Me.optAND.AutoSize = True
        Me.optAND.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.optAND.HelpContextId = 0
        Me.optAND.Location = New System.Drawing.Point(9, 17)
        Me.optAND.Name = "optAND"
        Me.optAND.Size = New System.Drawing.Size(50, 17)
        Me.optAND.TabIndex = 0
        Me.optAND.TabStop = True
        Me.optAND.Text = "AND"
        Me.optAND.UseVisualStyleBackColor = True
        '
        'frmFiltro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 246)
        Me.Controls.Add(Me.grdOperador)
        Me.Controls.Add(Me.cmdCerrar)
        Me.Controls.Add(Me.cmdAceptar)
        Me.Controls.Add(Me.fra)
        Me.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmFiltro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filtro avanzado"
        CType(Me.grdOperador, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fra.ResumeLayout(False)
        Me.fra.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fra As MeltaVik.UnoEEGroupBox
    Friend WithEvents optOR As MeltaVik.UnoEERadioButton
    Friend WithEvents optAND As MeltaVik.UnoEERadioButton
    Friend WithEvents cmdAceptar As MeltaVik.UnoEEButton
    Friend WithEvents cmdCerrar As MeltaVik.UnoEEButton
    Friend WithEvents grdOperador As C1.Win.C1TrueDBGrid.C1TrueDBGrid
End Class
