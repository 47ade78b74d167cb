<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsulta
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConsulta))
        Me.Command2 = New MeltaVik.UnoEEButton()
        Me.Command1 = New MeltaVik.UnoEEButton()
        Me.Timer1 = New MeltaVik.UnoEETimer()
        Me.grdConsulta1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.grdConsulta1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Command2
        '
        Me.Command2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Command2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Command2.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.Command2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Command2.HelpContextId = 0
        Me.Command2.Location = New System.Drawing.Point(455, 285)
        Me.Command2.Name = "Command2"
        Me.Command2.Size = New System.Drawing.Size(120, 29)
        Me.Command2.TabIndex = 2
        Me.Command2.Text = "&Cancelar"
        Me.Command2.UseVisualStyleBackColor = True
        '
        'Command1
        '
        Me.Command1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Command1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Command1.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.Command1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Command1.HelpContextId = 0
        Me.Command1.Location = New System.Drawing.Point(329, 285)
        Me.Command1.Name = "Command1"
        Me.Command1.Size = New System.Drawing.Size(120, 29)
        Me.Command1.TabIndex = 1
        Me.Command1.Text = "&Aceptar"
        Me.Command1.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        '
        'grdConsulta1
        '
        Me.grdConsulta1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdConsulta1.Location = New System.Drawing.Point(9, 10)
        Me.grdConsulta1.MainView = Me.GridView1
        Me.grdConsulta1.Name = "grdConsulta1"
        Me.grdConsulta1.Size = New System.Drawing.Size(566, 262)
        Me.grdConsulta1.TabIndex = 0
        Me.grdConsulta1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.ActiveFilterEnabled = False
        Me.GridView1.GridControl = Me.grdConsulta1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        '
        'frmConsulta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(583, 329)
        Me.Controls.Add(Me.grdConsulta1)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.Command1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmConsulta"
        Me.Text = "frmConsulta"
        CType(Me.grdConsulta1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Command1 As UnoEEButton
    Friend WithEvents Command2 As UnoEEButton
    Friend WithEvents Timer1 As UnoEETimer
    Friend WithEvents grdConsulta1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
End Class
