<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlEntidadEstandar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlEntidadEstandar))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdDesc = New MeltaVik.UnoEELabel()
        Me.cmdEntidad = New MeltaVik.UnoEEButton()
        Me.lblDesc = New MeltaVik.UnoEELabel()
        Me.txtDesc = New MeltaVik.UnoEETextBox()
        Me.txtID = New MeltaVik.UnoEETextBox()
        Me.cmdID = New MeltaVik.UnoEELabel()
        Me.SuspendLayout()
        '
        'cmdDesc
        '
        Me.cmdDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDesc.HelpContextId = 0
        Me.cmdDesc.Image = CType(resources.GetObject("cmdDesc.Image"), System.Drawing.Image)
        Me.cmdDesc.Location = New System.Drawing.Point(600, 1)
        Me.cmdDesc.Name = "cmdDesc"
        Me.cmdDesc.Size = New System.Drawing.Size(24, 18)
        Me.cmdDesc.TabIndex = 4
        Me.cmdDesc.Visible = False
        '
        'cmdEntidad
        '
        Me.cmdEntidad.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdEntidad.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.cmdEntidad.FlatAppearance.BorderSize = 0
        Me.cmdEntidad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEntidad.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdEntidad.HelpContextId = 0
        Me.cmdEntidad.Location = New System.Drawing.Point(-2, 0)
        Me.cmdEntidad.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.cmdEntidad.Name = "cmdEntidad"
        Me.cmdEntidad.Size = New System.Drawing.Size(93, 20)
        Me.cmdEntidad.TabIndex = 0
        Me.cmdEntidad.TabStop = False
        Me.cmdEntidad.Text = "..."
        Me.cmdEntidad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEntidad.UseVisualStyleBackColor = True
        '
        'lblDesc
        '
        Me.lblDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesc.HelpContextId = 0
        Me.lblDesc.Location = New System.Drawing.Point(0, 26)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(91, 13)
        Me.lblDesc.TabIndex = 3
        Me.lblDesc.Text = "Descripción:"
        '
        'txtDesc
        '
        Me.txtDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtDesc.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtDesc.HelpContextId = 0
        Me.txtDesc.Location = New System.Drawing.Point(157, 0)
        Me.txtDesc.MaxLength = 50
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.NavegarKeyDown = False
        Me.txtDesc.NavegarKeyUP = False
        Me.txtDesc.Size = New System.Drawing.Size(468, 20)
        Me.txtDesc.TabIndex = 3
        '
        'txtID
        '
        Me.txtID.AcceptsReturn = True
        Me.txtID.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtID.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtID.HelpContextId = 0
        Me.txtID.Location = New System.Drawing.Point(96, 0)
        Me.txtID.MaxLength = 3
        Me.txtID.Name = "txtID"
        Me.txtID.NavegarKeyDown = False
        Me.txtID.NavegarKeyUP = False
        Me.txtID.Size = New System.Drawing.Size(55, 20)
        Me.txtID.TabIndex = 1
        '
        'cmdID
        '
        Me.cmdID.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdID.HelpContextId = 0
        Me.cmdID.Image = CType(resources.GetObject("cmdID.Image"), System.Drawing.Image)
        Me.cmdID.Location = New System.Drawing.Point(126, 1)
        Me.cmdID.Name = "cmdID"
        Me.cmdID.Size = New System.Drawing.Size(24, 18)
        Me.cmdID.TabIndex = 5
        Me.cmdID.Visible = False
        '
        'ctlEntidadEstandar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdID)
        Me.Controls.Add(Me.cmdDesc)
        Me.Controls.Add(Me.cmdEntidad)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtID)
        Me.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.Name = "ctlEntidadEstandar"
        Me.Size = New System.Drawing.Size(630, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtID As UnoEETextBox
    Friend WithEvents txtDesc As UnoEETextBox
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblDesc As UnoEELabel
    Friend WithEvents cmdEntidad As UnoEEButton
    Friend WithEvents cmdDesc As UnoEELabel
    Friend WithEvents cmdID As UnoEELabel

End Class
