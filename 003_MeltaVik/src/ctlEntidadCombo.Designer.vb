<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlEntidadCombo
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
        Me.cboCombo = New MeltaVik.UnoEEComboBox
        Me.picMarco = New MeltaVik.UnoEEPanel
        Me.cmdLista = New MeltaVik.UnoEEButton
        Me.txtDesc = New MeltaVik.UnoEETextBox
        Me.txtID = New MeltaVik.UnoEETextBox
        Me.cmdEntidad = New MeltaVik.UnoEEButton
        Me.lblDesc = New MeltaVik.UnoEELabel
        Me.Timer = New MeltaVik.UnoEETimer
        Me.ToolTip = New MeltaVik.UnoEEToolTip
        Me.picMarco.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboCombo
        '
        Me.cboCombo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cboCombo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCombo.FormattingEnabled = True
        Me.cboCombo.HelpContextId = 0
        Me.cboCombo.Location = New System.Drawing.Point(82, 1)
        Me.cboCombo.Name = "cboCombo"
        Me.cboCombo.Size = New System.Drawing.Size(50, 21)
        Me.cboCombo.TabIndex = 12
        '
        'picMarco
        '
        Me.picMarco.Controls.Add(Me.cmdLista)
        Me.picMarco.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.picMarco.HelpContextId = 0
        Me.picMarco.Location = New System.Drawing.Point(182, 1)
        Me.picMarco.Name = "picMarco"
        Me.picMarco.Size = New System.Drawing.Size(18, 22)
        Me.picMarco.TabIndex = 11
        '
        'cmdLista
        '
        Me.cmdLista.BackgroundImage = My.Resources.Resources.arrow_down1
        Me.cmdLista.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdLista.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdLista.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLista.HelpContextId = 0
        Me.cmdLista.Location = New System.Drawing.Point(0, -1)
        Me.cmdLista.Name = "cmdLista"
        Me.cmdLista.Size = New System.Drawing.Size(18, 23)
        Me.cmdLista.TabIndex = 8
        Me.cmdLista.UseVisualStyleBackColor = True
        '
        'txtDesc
        '
        Me.txtDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.HelpContextId = 0
        Me.txtDesc.Location = New System.Drawing.Point(189, 1)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.NavegarKeyDown = True
        Me.txtDesc.NavegarKeyUP = True
        Me.txtDesc.Size = New System.Drawing.Size(264, 21)
        Me.txtDesc.TabIndex = 10
        '
        'txtID
        '
        Me.txtID.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.HelpContextId = 0
        Me.txtID.Location = New System.Drawing.Point(134, 1)
        Me.txtID.Name = "txtID"
        Me.txtID.NavegarKeyDown = True
        Me.txtID.NavegarKeyUP = True
        Me.txtID.Size = New System.Drawing.Size(50, 21)
        Me.txtID.TabIndex = 9
        '
        'cmdEntidad
        '
        Me.cmdEntidad.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdEntidad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEntidad.HelpContextId = 0
        Me.cmdEntidad.Location = New System.Drawing.Point(0, 0)
        Me.cmdEntidad.Name = "cmdEntidad"
        Me.cmdEntidad.Size = New System.Drawing.Size(80, 23)
        Me.cmdEntidad.TabIndex = 1
        Me.cmdEntidad.Text = "..."
        Me.cmdEntidad.UseVisualStyleBackColor = True
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesc.HelpContextId = 0
        Me.lblDesc.Location = New System.Drawing.Point(4, 5)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(78, 13)
        Me.lblDesc.TabIndex = 4
        Me.lblDesc.Text = "Descripción:"
        '
        'ctlEntidadCombo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cboCombo)
        Me.Controls.Add(Me.picMarco)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.cmdEntidad)
        Me.Controls.Add(Me.lblDesc)
        Me.Name = "ctlEntidadCombo"
        Me.Size = New System.Drawing.Size(454, 24)
        Me.picMarco.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdEntidad As MeltaVik.UnoEEButton
    Friend WithEvents picMarco As MeltaVik.UnoEEPanel
    Friend WithEvents cmdLista As MeltaVik.UnoEEButton
    Friend WithEvents txtDesc As MeltaVik.UnoEETextBox
    Friend WithEvents txtID As MeltaVik.UnoEETextBox
    Friend WithEvents Timer As MeltaVik.UnoEETimer
    Friend WithEvents ToolTip As MeltaVik.UnoEEToolTip
    Friend WithEvents lblDesc As MeltaVik.UnoEELabel
    Friend WithEvents cboCombo As MeltaVik.UnoEEComboBox

End Class
