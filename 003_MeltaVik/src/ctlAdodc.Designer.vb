<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlAdodc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlAdodc))
        Me.C1Sizer1 = New C1.Win.C1Sizer.C1Sizer()
        Me.btnPrimero = New UnoEEButton()
        Me.txtCaption = New UnoEETextBox()
        Me.btnAnterior = New UnoEEButton()
        Me.btnSiguiente = New UnoEEButton()
        Me.btnUltimo = New UnoEEButton()
        Me.ToolTipCtlAdodc = New UnoEEToolTip()
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1Sizer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'C1Sizer1
        '
        Me.C1Sizer1.Controls.Add(Me.btnPrimero)
        Me.C1Sizer1.Controls.Add(Me.txtCaption)
        Me.C1Sizer1.Controls.Add(Me.btnAnterior)
        Me.C1Sizer1.Controls.Add(Me.btnSiguiente)
        Me.C1Sizer1.Controls.Add(Me.btnUltimo)
        Me.C1Sizer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Sizer1.GridDefinition = "100:False:False;" & Global.Microsoft.VisualBasic.ChrW(9) & "16.2162162162162:False:True;16.2162162162162:False:True" &
            ";35.1351351351351:False:False;16.2162162162162:False:True;16.2162162162162:False:" &
            "True;"
        Me.C1Sizer1.Location = New System.Drawing.Point(0, 0)
        Me.C1Sizer1.Margin = New System.Windows.Forms.Padding(0)
        Me.C1Sizer1.MinimumSize = New System.Drawing.Size(73, 23)
        Me.C1Sizer1.Name = "C1Sizer1"
        Me.C1Sizer1.Padding = New System.Windows.Forms.Padding(0)
        Me.C1Sizer1.Size = New System.Drawing.Size(111, 23)
        Me.C1Sizer1.SplitterWidth = 0
        Me.C1Sizer1.TabIndex = 5
        Me.C1Sizer1.Text = "C1Sizer1"
        '
        'btnPrimero
        '
        Me.btnPrimero.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrimero.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.btnPrimero.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrimero.HelpContextId = 0
        Me.btnPrimero.Image = CType(resources.GetObject("btnPrimero.Image"), System.Drawing.Image)
        Me.btnPrimero.Location = New System.Drawing.Point(0, 0)
        Me.btnPrimero.MaximumSize = New System.Drawing.Size(18, 0)
        Me.btnPrimero.MinimumSize = New System.Drawing.Size(16, 23)
        Me.btnPrimero.Name = "btnPrimero"
        Me.btnPrimero.Size = New System.Drawing.Size(18, 23)
        Me.btnPrimero.TabIndex = 0
        Me.btnPrimero.UseVisualStyleBackColor = True
        '
        'txtCaption
        '
        Me.txtCaption.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCaption.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtCaption.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCaption.HelpContextId = 0
        Me.txtCaption.Location = New System.Drawing.Point(36, 0)
        Me.txtCaption.Multiline = True
        Me.txtCaption.Name = "txtCaption"
        Me.txtCaption.NavegarKeyDown = True
        Me.txtCaption.NavegarKeyUP = True
        Me.txtCaption.Size = New System.Drawing.Size(39, 23)
        Me.txtCaption.TabIndex = 4
        '
        'btnAnterior
        '
        Me.btnAnterior.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAnterior.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.btnAnterior.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAnterior.HelpContextId = 0
        Me.btnAnterior.Image = CType(resources.GetObject("btnAnterior.Image"), System.Drawing.Image)
        Me.btnAnterior.Location = New System.Drawing.Point(18, 0)
        Me.btnAnterior.MaximumSize = New System.Drawing.Size(18, 0)
        Me.btnAnterior.MinimumSize = New System.Drawing.Size(18, 23)
        Me.btnAnterior.Name = "btnAnterior"
        Me.btnAnterior.Size = New System.Drawing.Size(18, 23)
        Me.btnAnterior.TabIndex = 1
        Me.btnAnterior.UseVisualStyleBackColor = True
        '
        'btnSiguiente
        '
        Me.btnSiguiente.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.btnSiguiente.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.btnSiguiente.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSiguiente.HelpContextId = 0
        Me.btnSiguiente.Image = CType(resources.GetObject("btnSiguiente.Image"), System.Drawing.Image)
        Me.btnSiguiente.Location = New System.Drawing.Point(75, 0)
        Me.btnSiguiente.MaximumSize = New System.Drawing.Size(18, 0)
        Me.btnSiguiente.MinimumSize = New System.Drawing.Size(18, 23)
        Me.btnSiguiente.Name = "btnSiguiente"
        Me.btnSiguiente.Size = New System.Drawing.Size(18, 23)
        Me.btnSiguiente.TabIndex = 2
        Me.btnSiguiente.UseVisualStyleBackColor = True
        '
        'btnUltimo
        '
        Me.btnUltimo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.btnUltimo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.btnUltimo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUltimo.HelpContextId = 0
        Me.btnUltimo.Image = CType(resources.GetObject("btnUltimo.Image"), System.Drawing.Image)
        Me.btnUltimo.Location = New System.Drawing.Point(93, 0)
        Me.btnUltimo.MaximumSize = New System.Drawing.Size(18, 0)
        Me.btnUltimo.MinimumSize = New System.Drawing.Size(18, 23)
        Me.btnUltimo.Name = "btnUltimo"
        Me.btnUltimo.Size = New System.Drawing.Size(18, 23)
        Me.btnUltimo.TabIndex = 3
        Me.btnUltimo.UseVisualStyleBackColor = True
        '
        'ctlAdodc
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.C1Sizer1)
        Me.MinimumSize = New System.Drawing.Size(73, 23)
        Me.Name = "ctlAdodc"
        Me.Size = New System.Drawing.Size(111, 23)
        CType(Me.C1Sizer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1Sizer1.ResumeLayout(False)
        Me.C1Sizer1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnPrimero As UnoEEButton
    Friend WithEvents btnAnterior As UnoEEButton
    Friend WithEvents btnSiguiente As UnoEEButton
    Friend WithEvents btnUltimo As UnoEEButton
    Friend WithEvents txtCaption As UnoEETextBox
    Friend WithEvents C1Sizer1 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents ToolTipCtlAdodc As UnoEEToolTip
End Class
