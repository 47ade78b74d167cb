<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlEntidadExt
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
        Me.cmdEntidad = New MeltaVik.UnoEEButtonVb6()
        Me.cmdCambiarEntidad = New MeltaVik.UnoEEButtonVb6()
        Me.txtID = New MeltaVik.UnoEETextBoxVb6()
        Me.txtIdDetalleExt = New MeltaVik.UnoEETextBoxVb6()
        Me.lblDesc = New MeltaVik.UnoEELabelVb6()
        Me.txtDesc = New MeltaVik.UnoEETextBoxVb6()
        Me.toolTipEntidadExt = New MeltaVik.UnoEEToolTip()
        Me.SuspendLayout()
        '
        'cmdEntidad
        '
        Me.cmdEntidad.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdEntidad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEntidad.HelpContextId = CType(0, Long)
        Me.cmdEntidad.Index = 0
        Me.cmdEntidad.Location = New System.Drawing.Point(0, 0)
        Me.cmdEntidad.Name = "cmdEntidad"
        Me.cmdEntidad.Size = New System.Drawing.Size(85, 21)
        Me.cmdEntidad.TabIndex = 0
        Me.cmdEntidad.Text = "..."
        Me.cmdEntidad.UseVisualStyleBackColor = True
        Me.cmdEntidad.WhatsThisHelpID = CType(0, Long)
        '
        'cmdCambiarEntidad
        '
        Me.cmdCambiarEntidad.BackgroundImage = My.Resources.Resources.icon_right
        Me.cmdCambiarEntidad.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.cmdCambiarEntidad.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCambiarEntidad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambiarEntidad.HelpContextId = CType(0, Long)
        Me.cmdCambiarEntidad.Index = 0
        Me.cmdCambiarEntidad.Location = New System.Drawing.Point(85, 0)
        Me.cmdCambiarEntidad.Name = "cmdCambiarEntidad"
        Me.cmdCambiarEntidad.Size = New System.Drawing.Size(21, 21)
        Me.cmdCambiarEntidad.TabIndex = 1
        Me.cmdCambiarEntidad.UseVisualStyleBackColor = True
        Me.cmdCambiarEntidad.Visible = False
        Me.cmdCambiarEntidad.WhatsThisHelpID = CType(0, Long)
        '
        'txtID
        '
        Me.txtID.DataField = Nothing
        Me.txtID.DataFormat = ""
        Me.txtID.DataMember = ""
        Me.txtID.DataSource = Nothing
        Me.txtID.DataSourceVb6 = Nothing
        Me.txtID.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.HelpContextId = CType(0, Long)
        Me.txtID.Index = 0
        Me.txtID.Location = New System.Drawing.Point(107, 0)
        Me.txtID.Name = "txtID"
        Me.txtID.NavegarKeyDown = True
        Me.txtID.NavegarKeyUP = True
        Me.txtID.Size = New System.Drawing.Size(43, 21)
        Me.txtID.TabIndex = 2
        Me.txtID.WhatsThisHelpID = CType(0, Long)
        '
        'txtIdDetalleExt
        '
        Me.txtIdDetalleExt.DataField = Nothing
        Me.txtIdDetalleExt.DataFormat = ""
        Me.txtIdDetalleExt.DataMember = ""
        Me.txtIdDetalleExt.DataSource = Nothing
        Me.txtIdDetalleExt.DataSourceVb6 = Nothing
        Me.txtIdDetalleExt.Enabled = False
        Me.txtIdDetalleExt.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtIdDetalleExt.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdDetalleExt.HelpContextId = CType(0, Long)
        Me.txtIdDetalleExt.Index = 0
        Me.txtIdDetalleExt.Location = New System.Drawing.Point(152, 0)
        Me.txtIdDetalleExt.Name = "txtIdDetalleExt"
        Me.txtIdDetalleExt.NavegarKeyDown = True
        Me.txtIdDetalleExt.NavegarKeyUP = True
        Me.txtIdDetalleExt.Size = New System.Drawing.Size(244, 21)
        Me.txtIdDetalleExt.TabIndex = 3
        Me.txtIdDetalleExt.WhatsThisHelpID = CType(0, Long)
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.BackColor = CType(-2147483633, Long)
        Me.lblDesc.BackStyle = 1
        Me.lblDesc.DataField = Nothing
        Me.lblDesc.DataFormat = ""
        Me.lblDesc.DataMember = ""
        Me.lblDesc.DataSource = Nothing
        Me.lblDesc.DataSourceVb6 = Nothing
        Me.lblDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesc.HelpContextId = CType(0, Long)
        Me.lblDesc.Index = 0
        Me.lblDesc.Location = New System.Drawing.Point(3, 4)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(73, 13)
        Me.lblDesc.TabIndex = 5
        Me.lblDesc.Text = "Descripción"
        Me.lblDesc.WhatsThisHelpID = CType(0, Long)
        '
        'txtDesc
        '
        Me.txtDesc.DataField = Nothing
        Me.txtDesc.DataFormat = ""
        Me.txtDesc.DataMember = ""
        Me.txtDesc.DataSource = Nothing
        Me.txtDesc.DataSourceVb6 = Nothing
        Me.txtDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.HelpContextId = CType(0, Long)
        Me.txtDesc.Index = 0
        Me.txtDesc.Location = New System.Drawing.Point(398, 0)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.NavegarKeyDown = True
        Me.txtDesc.NavegarKeyUP = True
        Me.txtDesc.Size = New System.Drawing.Size(225, 21)
        Me.txtDesc.TabIndex = 4
        Me.txtDesc.WhatsThisHelpID = CType(0, Long)
        '
        'ctlEntidadExt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtIdDetalleExt)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.cmdCambiarEntidad)
        Me.Controls.Add(Me.cmdEntidad)
        Me.Controls.Add(Me.lblDesc)
        Me.Name = "ctlEntidadExt"
        Me.Size = New System.Drawing.Size(625, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdEntidad As MeltaVik.UnoEEButtonVb6
    Friend WithEvents cmdCambiarEntidad As MeltaVik.UnoEEButtonVb6
    Friend WithEvents txtID As MeltaVik.UnoEETextBoxVb6
    Friend WithEvents txtIdDetalleExt As MeltaVik.UnoEETextBoxVb6
    Friend WithEvents lblDesc As MeltaVik.UnoEELabelVb6
    Friend WithEvents txtDesc As MeltaVik.UnoEETextBoxVb6
    Friend WithEvents toolTipEntidadExt As MeltaVik.UnoEEToolTip

End Class
