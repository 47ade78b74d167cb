<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctlEntidadItem
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdCambiarEntidad = New MeltaVik.UnoEEButton()
        Me.txtDesc = New MeltaVik.UnoEETextBox()
        Me.txtID = New MeltaVik.UnoEETextBox()
        Me.lblDesc = New MeltaVik.UnoEELabel()
        Me.ToolTipCtlEntidad = New MeltaVik.UnoEEToolTip(Me.components)
        Me.cmdEntidad = New MeltaVik.UnoEEButton()
        Me.SuspendLayout()
        '
        'cmdCambiarEntidad
        '
        Me.cmdCambiarEntidad.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdCambiarEntidad.BackgroundImage = My.Resources.Resources.icon_right
        Me.cmdCambiarEntidad.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdCambiarEntidad.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCambiarEntidad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambiarEntidad.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmdCambiarEntidad.HelpContextId = 0
        Me.cmdCambiarEntidad.Location = New System.Drawing.Point(79, 0)
        Me.cmdCambiarEntidad.Name = "cmdCambiarEntidad"
        Me.cmdCambiarEntidad.Size = New System.Drawing.Size(18, 22)
        Me.cmdCambiarEntidad.TabIndex = 1
        Me.cmdCambiarEntidad.UseVisualStyleBackColor = True
        '
        'txtDesc
        '
        Me.txtDesc.BackColor = System.Drawing.SystemColors.Window
        Me.txtDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDesc.HelpContextId = 0
        Me.txtDesc.Location = New System.Drawing.Point(240, 1)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.NavegarKeyDown = True
        Me.txtDesc.NavegarKeyUP = True
        Me.txtDesc.Size = New System.Drawing.Size(158, 21)
        Me.txtDesc.TabIndex = 3
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.SystemColors.Window
        Me.txtID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtID.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtID.HelpContextId = 0
        Me.txtID.Location = New System.Drawing.Point(98, 1)
        Me.txtID.Name = "txtID"
        Me.txtID.NavegarKeyDown = True
        Me.txtID.NavegarKeyUP = True
        Me.txtID.Size = New System.Drawing.Size(140, 21)
        Me.txtID.TabIndex = 2
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesc.HelpContextId = 0
        Me.lblDesc.Location = New System.Drawing.Point(3, 4)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(11, 13)
        Me.lblDesc.TabIndex = 4
        Me.lblDesc.Text = " "
        '
        'cmdEntidad
        '
        Me.cmdEntidad.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEntidad.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdEntidad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEntidad.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmdEntidad.HelpContextId = 0
        Me.cmdEntidad.Location = New System.Drawing.Point(0, 0)
        Me.cmdEntidad.Name = "cmdEntidad"
        Me.cmdEntidad.Size = New System.Drawing.Size(80, 22)
        Me.cmdEntidad.TabIndex = 0
        Me.cmdEntidad.Text = "..."
        Me.cmdEntidad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEntidad.UseVisualStyleBackColor = True
        '
        'ctlEntidadItem
        '
        Me.Controls.Add(Me.cmdCambiarEntidad)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.cmdEntidad)
        Me.Controls.Add(Me.lblDesc)
        Me.Name = "ctlEntidadItem"
        Me.Size = New System.Drawing.Size(401, 22)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtID As MeltaVik.UnoEETextBox
    Friend WithEvents txtDesc As MeltaVik.UnoEETextBox
    Friend WithEvents lblDesc As MeltaVik.UnoEELabel
    Friend WithEvents cmdCambiarEntidad As MeltaVik.UnoEEButton
    Friend WithEvents ToolTipCtlEntidad As MeltaVik.UnoEEToolTip
    Friend WithEvents cmdEntidad As MeltaVik.UnoEEButton

End Class
