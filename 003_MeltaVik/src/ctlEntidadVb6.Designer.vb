<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlEntidadVb6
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
        Me.picMarco = New MeltaVik.UnoEEPanel()
        Me.cmdLista = New MeltaVik.UnoEEButton()
        Me.txtDesc = New MeltaVik.UnoEETextBox()
        Me.txtID = New MeltaVik.UnoEETextBox()
        Me.cmdEntidad = New MeltaVik.UnoEEButton()
        Me.lblDesc = New MeltaVik.UnoEELabel()
        Me.ToolTipCtlEntidad = New MeltaVik.UnoEEToolTip(Me.components)
        Me.Timer = New MeltaVik.UnoEETimer()
        Me.picMarco.SuspendLayout()
        Me.SuspendLayout()
        '
        'picMarco
        '
        Me.picMarco.Controls.Add(Me.cmdLista)
        Me.picMarco.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.picMarco.HelpContextId = 0
        Me.picMarco.Location = New System.Drawing.Point(132, 1)
        Me.picMarco.Name = "picMarco"
        Me.picMarco.Size = New System.Drawing.Size(18, 21)
        Me.picMarco.TabIndex = 2
        Me.picMarco.TabStop = True
        '
        'cmdLista
        '
        Me.cmdLista.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdLista.BackgroundImage = My.Resources.Resources.arrow_down1
        Me.cmdLista.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdLista.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdLista.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLista.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmdLista.HelpContextId = 0
        Me.cmdLista.Location = New System.Drawing.Point(0, 0)
        Me.cmdLista.Name = "cmdLista"
        Me.cmdLista.Size = New System.Drawing.Size(18, 21)
        Me.cmdLista.TabIndex = 1
        Me.cmdLista.UseVisualStyleBackColor = True
        '
        'txtDesc
        '
        Me.txtDesc.BackColor = System.Drawing.SystemColors.Window
        Me.txtDesc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDesc.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.txtDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDesc.HelpContextId = 0
        Me.txtDesc.Location = New System.Drawing.Point(139, 1)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.NavegarKeyDown = True
        Me.txtDesc.NavegarKeyUP = True
        Me.txtDesc.Size = New System.Drawing.Size(264, 21)
        Me.txtDesc.TabIndex = 3
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.SystemColors.Window
        Me.txtID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtID.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.txtID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtID.HelpContextId = 0
        Me.txtID.Location = New System.Drawing.Point(84, 1)
        Me.txtID.Margin = New System.Windows.Forms.Padding(0)
        Me.txtID.Name = "txtID"
        Me.txtID.NavegarKeyDown = True
        Me.txtID.NavegarKeyUP = True
        Me.txtID.Size = New System.Drawing.Size(50, 21)
        Me.txtID.TabIndex = 1
        '
        'cmdEntidad
        '
        Me.cmdEntidad.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEntidad.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdEntidad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEntidad.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmdEntidad.HelpContextId = 0
        Me.cmdEntidad.Location = New System.Drawing.Point(0, 0)
        Me.cmdEntidad.Name = "cmdEntidad"
        Me.cmdEntidad.Size = New System.Drawing.Size(80, 22)
        Me.cmdEntidad.TabIndex = 0
        Me.cmdEntidad.TabStop = False
        Me.cmdEntidad.Text = "..."
        Me.cmdEntidad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEntidad.UseVisualStyleBackColor = True
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.lblDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesc.HelpContextId = 0
        Me.lblDesc.Location = New System.Drawing.Point(3, 4)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(78, 13)
        Me.lblDesc.TabIndex = 4
        Me.lblDesc.Text = "Descripción:"
        '
        'Timer
        '
        Me.Timer.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.Timer.Interval = 1000
        '
        'ctlEntidadVb6
        '
        Me.Controls.Add(Me.picMarco)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.cmdEntidad)
        Me.Controls.Add(Me.lblDesc)
        Me.Name = "ctlEntidadVb6"
        Me.Size = New System.Drawing.Size(405, 22)
        Me.picMarco.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdEntidad As MeltaVik.UnoEEButton
    Friend WithEvents txtID As MeltaVik.UnoEETextBox
    Friend WithEvents txtDesc As MeltaVik.UnoEETextBox
    Friend WithEvents lblDesc As MeltaVik.UnoEELabel
    Friend WithEvents ToolTipCtlEntidad As MeltaVik.UnoEEToolTip
    Friend WithEvents Timer As MeltaVik.UnoEETimer
    Friend WithEvents picMarco As MeltaVik.UnoEEPanel
    Friend WithEvents cmdLista As MeltaVik.UnoEEButton

End Class
