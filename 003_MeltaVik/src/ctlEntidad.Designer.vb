<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlEntidad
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlEntidad))
        Me.Timer = New System.Windows.Forms.Timer()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip()
        Me.btnBuscar = New MeltaVik.devButton()
        Me.txtID = New MeltaVik.devTextBox()
        Me.cmdEntidad = New MeltaVik.devButton()
        Me.picMarco = New MeltaVik.devTransPanel()
        Me.cmdLista = New MeltaVik.devButton()
        Me.lblDesc = New MeltaVik.devLabel()
        Me.txtDesc = New MeltaVik.devTextBox()
        CType(Me.txtID.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picMarco.SuspendLayout()
        CType(Me.txtDesc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer
        '
        '
        'ToolTip1
        '
        '
        'btnBuscar
        '
        Me.btnBuscar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuscar.Appearance.Font = New System.Drawing.Font("Symbol", 9.75!)
        Me.btnBuscar.Appearance.Options.UseFont = True
        Me.btnBuscar.Appearance.Options.UseTextOptions = True
        Me.btnBuscar.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.btnBuscar.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.btnBuscar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnBuscar.Estilo = Nothing
        Me.btnBuscar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBuscar.HelpContextId = 0
        Me.btnBuscar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBuscar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopLeft
        Me.btnBuscar.Location = New System.Drawing.Point(647, 0)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(31, 21)
        Me.btnBuscar.TabIndex = 5
        Me.btnBuscar.TabStop = False
        Me.btnBuscar.Text = ". . . "
        Me.btnBuscar.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBuscar.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnBuscar.UseVisualStyleBackColor = True
        '
        'txtID
        '
        Me.txtID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtID.Estilo = Nothing
        Me.txtID.HelpContextId = 0
        Me.txtID.Location = New System.Drawing.Point(80, 0)
        Me.txtID.MaxLength = 3
        Me.txtID.Name = "txtID"
        Me.txtID.NavegarKeyDown = False
        Me.txtID.NavegarKeyUP = False
        Me.txtID.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtID.Properties.Appearance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.Properties.Appearance.Options.UseFont = True
        Me.txtID.Properties.Appearance.Options.UseTextOptions = True
        Me.txtID.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.txtID.Properties.MaxLength = 3
        Me.txtID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtID.Size = New System.Drawing.Size(48, 20)
        Me.txtID.TabIndex = 2
        Me.txtID.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'cmdEntidad
        '
        Me.cmdEntidad.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.cmdEntidad.Appearance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEntidad.Appearance.Options.UseBackColor = True
        Me.cmdEntidad.Appearance.Options.UseFont = True
        Me.cmdEntidad.Appearance.Options.UseTextOptions = True
        Me.cmdEntidad.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.cmdEntidad.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.cmdEntidad.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEntidad.Estilo = Nothing
        Me.cmdEntidad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEntidad.HelpContextId = 0
        Me.cmdEntidad.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEntidad.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopLeft
        Me.cmdEntidad.Location = New System.Drawing.Point(0, 0)
        Me.cmdEntidad.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdEntidad.Name = "cmdEntidad"
        Me.cmdEntidad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEntidad.Size = New System.Drawing.Size(75, 21)
        Me.cmdEntidad.TabIndex = 1
        Me.cmdEntidad.TabStop = False
        Me.cmdEntidad.Text = "..."
        Me.cmdEntidad.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEntidad.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.cmdEntidad.UseVisualStyleBackColor = True
        '
        'picMarco
        '
        Me.picMarco.BackColor = System.Drawing.Color.Transparent
        Me.picMarco.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picMarco.Controls.Add(Me.cmdLista)
        Me.picMarco.Cursor = System.Windows.Forms.Cursors.Default
        Me.picMarco.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.picMarco.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picMarco.HelpContextId = 0
        Me.picMarco.Location = New System.Drawing.Point(132, 1)
        Me.picMarco.Name = "picMarco"
        Me.picMarco.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picMarco.Size = New System.Drawing.Size(19, 20)
        Me.picMarco.TabIndex = 9
        Me.picMarco.Visible = False
        '
        'cmdLista
        '
        Me.cmdLista.Appearance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLista.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLista.Appearance.Options.UseFont = True
        Me.cmdLista.Appearance.Options.UseForeColor = True
        Me.cmdLista.Appearance.Options.UseTextOptions = True
        Me.cmdLista.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.cmdLista.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
        Me.cmdLista.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLista.Estilo = Nothing
        Me.cmdLista.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdLista.HelpContextId = 0
        Me.cmdLista.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLista.ImageOptions.Image = CType(resources.GetObject("cmdLista.ImageOptions.Image"), System.Drawing.Image)
        Me.cmdLista.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopLeft
        Me.cmdLista.Location = New System.Drawing.Point(0, -2)
        Me.cmdLista.Name = "cmdLista"
        Me.cmdLista.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLista.Size = New System.Drawing.Size(15, 18)
        Me.cmdLista.TabIndex = 3
        Me.cmdLista.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdLista.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.cmdLista.UseVisualStyleBackColor = False
        Me.cmdLista.Visible = False
        '
        'lblDesc
        '
        Me.lblDesc.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.lblDesc.Appearance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesc.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDesc.Appearance.Options.UseBackColor = True
        Me.lblDesc.Appearance.Options.UseFont = True
        Me.lblDesc.Appearance.Options.UseForeColor = True
        Me.lblDesc.Appearance.Options.UseTextOptions = True
        Me.lblDesc.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.lblDesc.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.lblDesc.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDesc.Estilo = Nothing
        Me.lblDesc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblDesc.HelpContextId = 0
        Me.lblDesc.Image = Nothing
        Me.lblDesc.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDesc.Location = New System.Drawing.Point(0, 26)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(78, 13)
        Me.lblDesc.TabIndex = 6
        Me.lblDesc.Text = "Descripción:"
        Me.lblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.Estilo = Nothing
        Me.txtDesc.HelpContextId = 0
        Me.txtDesc.Location = New System.Drawing.Point(133, 0)
        Me.txtDesc.MaxLength = 50
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.NavegarKeyDown = False
        Me.txtDesc.NavegarKeyUP = False
        Me.txtDesc.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDesc.Properties.Appearance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.Properties.Appearance.Options.UseFont = True
        Me.txtDesc.Properties.Appearance.Options.UseTextOptions = True
        Me.txtDesc.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.txtDesc.Properties.MaxLength = 50
        Me.txtDesc.Size = New System.Drawing.Size(508, 20)
        Me.txtDesc.TabIndex = 4
        Me.txtDesc.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        '
        'ctlEntidad
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.btnBuscar)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.cmdEntidad)
        Me.Controls.Add(Me.picMarco)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.txtDesc)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctlEntidad"
        Me.Size = New System.Drawing.Size(685, 32)
        CType(Me.txtID.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picMarco.ResumeLayout(False)
        CType(Me.txtDesc.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Timer As System.Windows.Forms.Timer
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtID As MeltaVik.devTextBox
    Friend WithEvents cmdEntidad As MeltaVik.devButton
    Friend WithEvents cmdLista As MeltaVik.devButton
    Friend WithEvents picMarco As MeltaVik.devTransPanel
    Friend WithEvents lblDesc As MeltaVik.devLabel
    Friend WithEvents txtDesc As MeltaVik.devTextBox
    Public WithEvents btnBuscar As MeltaVik.devButton
End Class
