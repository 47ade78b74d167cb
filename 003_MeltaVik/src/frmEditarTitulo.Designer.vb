<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditarTitulo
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
        Me.cmdAceptar = New MeltaVik.UnoEEButton()
        Me.cmdCerrar = New MeltaVik.UnoEEButton()
        Me.fra = New MeltaVik.UnoEEGroupBox()
        Me.lblPredeterminado = New MeltaVik.UnoEELabel()
        Me.lblActual = New MeltaVik.UnoEELabel()
        Me.txtTituloPredeterminado = New MeltaVik.UnoEETextBox()
        Me.txtTituloActual = New MeltaVik.UnoEETextBox()
        Me.fra.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAceptar
        '
        Me.cmdAceptar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdAceptar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdAceptar.HelpContextId = 0
        Me.cmdAceptar.Location = New System.Drawing.Point(343, 74)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(99, 21)
        Me.cmdAceptar.TabIndex = 2
        Me.cmdAceptar.Text = "&Aceptar"
        Me.cmdAceptar.UseVisualStyleBackColor = True
        '
        'cmdCerrar
        '
        Me.cmdCerrar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCerrar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdCerrar.HelpContextId = 0
        Me.cmdCerrar.Location = New System.Drawing.Point(448, 74)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(99, 21)
        Me.cmdCerrar.TabIndex = 3
        Me.cmdCerrar.Text = "&Cancelar"
        Me.cmdCerrar.UseVisualStyleBackColor = True
        '
        'fra
        '
        Me.fra.Controls.Add(Me.lblPredeterminado)
        Me.fra.Controls.Add(Me.lblActual)
        Me.fra.Controls.Add(Me.txtTituloPredeterminado)
        Me.fra.Controls.Add(Me.txtTituloActual)
        Me.fra.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.fra.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.fra.HelpContextId = 0
        Me.fra.Location = New System.Drawing.Point(4, 2)
        Me.fra.Name = "fra"
        Me.fra.Size = New System.Drawing.Size(543, 66)
        Me.fra.TabIndex = 0
        Me.fra.TabStop = False
        '
        'lblPredeterminado
        '
        Me.lblPredeterminado.AutoSize = True
        Me.lblPredeterminado.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblPredeterminado.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblPredeterminado.HelpContextId = 0
        Me.lblPredeterminado.Location = New System.Drawing.Point(6, 16)
        Me.lblPredeterminado.Name = "lblPredeterminado"
        Me.lblPredeterminado.Size = New System.Drawing.Size(138, 13)
        Me.lblPredeterminado.TabIndex = 3
        Me.lblPredeterminado.Text = "Titulo predeterminado:"
        '
        'lblActual
        '
        Me.lblActual.AutoSize = True
        Me.lblActual.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblActual.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.lblActual.HelpContextId = 0
        Me.lblActual.Location = New System.Drawing.Point(6, 40)
        Me.lblActual.Name = "lblActual"
        Me.lblActual.Size = New System.Drawing.Size(81, 13)
        Me.lblActual.TabIndex = 2
        Me.lblActual.Text = "Titulo actual:"
        '
        'txtTituloPredeterminado
        '
        Me.txtTituloPredeterminado.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtTituloPredeterminado.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtTituloPredeterminado.HelpContextId = 0
        Me.txtTituloPredeterminado.Location = New System.Drawing.Point(163, 14)
        Me.txtTituloPredeterminado.Name = "txtTituloPredeterminado"
        Me.txtTituloPredeterminado.NavegarKeyDown = True
        Me.txtTituloPredeterminado.NavegarKeyUP = True
        Me.txtTituloPredeterminado.ReadOnly = True
        Me.txtTituloPredeterminado.Size = New System.Drawing.Size(372, 20)
        Me.txtTituloPredeterminado.TabIndex = 0
        Me.txtTituloPredeterminado.TabStop = False
        '
        'txtTituloActual
        '
        Me.txtTituloActual.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtTituloActual.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtTituloActual.HelpContextId = 0
        Me.txtTituloActual.Location = New System.Drawing.Point(163, 38)
        Me.txtTituloActual.Name = "txtTituloActual"
        Me.txtTituloActual.NavegarKeyDown = True
        Me.txtTituloActual.NavegarKeyUP = True
        Me.txtTituloActual.Size = New System.Drawing.Size(372, 20)
        Me.txtTituloActual.TabIndex = 1
        '
        'frmEditarTitulo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(551, 100)
        Me.Controls.Add(Me.cmdAceptar)
        Me.Controls.Add(Me.cmdCerrar)
        Me.Controls.Add(Me.fra)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditarTitulo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Editar titulo"
        Me.fra.ResumeLayout(False)
        Me.fra.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fra As MeltaVik.UnoEEGroupBox
    Friend WithEvents txtTituloActual As MeltaVik.UnoEETextBox
    Friend WithEvents txtTituloPredeterminado As MeltaVik.UnoEETextBox
    Friend WithEvents lblPredeterminado As MeltaVik.UnoEELabel
    Friend WithEvents lblActual As MeltaVik.UnoEELabel
    Friend WithEvents cmdCerrar As MeltaVik.UnoEEButton
    Friend WithEvents cmdAceptar As MeltaVik.UnoEEButton
End Class
