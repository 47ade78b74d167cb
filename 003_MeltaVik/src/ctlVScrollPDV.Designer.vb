<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlVScrollPDV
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
        Me.tblPnlScroll = New UnoeeTableLayoutPanel()
        Me.btnDown = New UnoEEButton()
        Me.btnUp = New UnoEEButton()
        Me.tblPnlScroll.SuspendLayout()
        Me.SuspendLayout()
        '
        'tblPnlScroll
        '
        Me.tblPnlScroll.ColumnCount = 1
        Me.tblPnlScroll.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPnlScroll.Controls.Add(Me.btnDown, 0, 2)
        Me.tblPnlScroll.Controls.Add(Me.btnUp, 0, 0)
        Me.tblPnlScroll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblPnlScroll.HelpContextId = 0
        Me.tblPnlScroll.Location = New System.Drawing.Point(0, 0)
        Me.tblPnlScroll.Margin = New System.Windows.Forms.Padding(4, 5, 1, 5)
        Me.tblPnlScroll.Name = "tblPnlScroll"
        Me.tblPnlScroll.RowCount = 3
        Me.tblPnlScroll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tblPnlScroll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tblPnlScroll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.tblPnlScroll.Size = New System.Drawing.Size(46, 183)
        Me.tblPnlScroll.TabIndex = 100
        '
        'btnDown
        '
        Me.btnDown.BackgroundImage = My.Resources.Resources.scrollDPDV
        Me.btnDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDown.Enabled = False
        Me.btnDown.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.btnDown.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDown.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.HelpContextId = 0
        Me.btnDown.Location = New System.Drawing.Point(0, 148)
        Me.btnDown.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(46, 35)
        Me.btnDown.TabIndex = 99
        Me.btnDown.TabStop = False
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        Me.btnUp.BackgroundImage = My.Resources.Resources.scrollUPDV
        Me.btnUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnUp.Enabled = False
        Me.btnUp.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.btnUp.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUp.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.HelpContextId = 0
        Me.btnUp.Location = New System.Drawing.Point(0, 0)
        Me.btnUp.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(46, 35)
        Me.btnUp.TabIndex = 99
        Me.btnUp.TabStop = False
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'ctlVScrollPDV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.tblPnlScroll)
        Me.Name = "ctlVScrollPDV"
        Me.Size = New System.Drawing.Size(46, 183)
        Me.tblPnlScroll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tblPnlScroll As UnoeeTableLayoutPanel
    Friend WithEvents btnDown As UnoEEButton
    Friend WithEvents btnUp As UnoEEButton

End Class
