<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreparando
    Inherits UnoEEFormVb6

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Me.ToolTip1 = New UnoEEToolTip(Me.components)
        Me.lblMensaje = New UnoEELabelVb6()
        Me.lblMensaje2 = New UnoEELabelVb6()
        Me.picBox = New UnoEEPictureBoxVb6()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblMensaje
        '
        Me.lblMensaje.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.lblMensaje.Appearance.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.lblMensaje.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMensaje.Appearance.Options.UseBackColor = True
        Me.lblMensaje.Appearance.Options.UseFont = True
        Me.lblMensaje.Appearance.Options.UseForeColor = True
        Me.lblMensaje.Appearance.Options.UseTextOptions = True
        Me.lblMensaje.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblMensaje.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblMensaje.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblMensaje.BackStyle = 1
        Me.lblMensaje.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMensaje.DataField = ""
        Me.lblMensaje.DataFormat = Nothing
        Me.lblMensaje.DataMember = ""
        Me.lblMensaje.DataSource = Nothing
        Me.lblMensaje.DataSourceVb6 = Nothing
        Me.lblMensaje.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblMensaje.FlatStyle = 0
        Me.lblMensaje.HelpContextId = 0
        Me.lblMensaje.Image = Nothing
        Me.lblMensaje.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMensaje.Index = 0
        Me.lblMensaje.Location = New System.Drawing.Point(4, 108)
        Me.lblMensaje.Name = "lblMensaje"
        Me.lblMensaje.Size = New System.Drawing.Size(273, 19)
        Me.lblMensaje.TabIndex = 1
        Me.lblMensaje.Tag = ""
        Me.lblMensaje.Text = "Preparando impresión..."
        Me.lblMensaje.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblMensaje.WhatsThisHelpID = 0
        '
        'lblMensaje2
        '
        Me.lblMensaje2.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.lblMensaje2.Appearance.Font = New System.Drawing.Font("Verdana", 10.0!)
        Me.lblMensaje2.Appearance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMensaje2.Appearance.Options.UseBackColor = True
        Me.lblMensaje2.Appearance.Options.UseFont = True
        Me.lblMensaje2.Appearance.Options.UseForeColor = True
        Me.lblMensaje2.Appearance.Options.UseTextOptions = True
        Me.lblMensaje2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.lblMensaje2.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.lblMensaje2.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblMensaje2.BackStyle = 1
        Me.lblMensaje2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMensaje2.DataField = ""
        Me.lblMensaje2.DataFormat = Nothing
        Me.lblMensaje2.DataMember = ""
        Me.lblMensaje2.DataSource = Nothing
        Me.lblMensaje2.DataSourceVb6 = Nothing
        Me.lblMensaje2.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblMensaje2.FlatStyle = 0
        Me.lblMensaje2.HelpContextId = 0
        Me.lblMensaje2.Image = Nothing
        Me.lblMensaje2.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMensaje2.Index = 0
        Me.lblMensaje2.Location = New System.Drawing.Point(4, 127)
        Me.lblMensaje2.Name = "lblMensaje2"
        Me.lblMensaje2.Size = New System.Drawing.Size(273, 16)
        Me.lblMensaje2.TabIndex = 2
        Me.lblMensaje2.Tag = ""
        Me.lblMensaje2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblMensaje2.Visible = False
        Me.lblMensaje2.WhatsThisHelpID = 0
        '
        'picBox
        '
        Me.picBox.DataField = ""
        Me.picBox.DataFormat = ""
        Me.picBox.DataMember = ""
        Me.picBox.DataSource = Nothing
        Me.picBox.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.picBox.HelpContextId = 0
        Me.picBox.Index = 0
        Me.picBox.Location = New System.Drawing.Point(83, 13)
        Me.picBox.Name = "picBox"
        Me.picBox.Size = New System.Drawing.Size(100, 89)
        Me.picBox.TabIndex = 4
        Me.picBox.TabStop = False
        Me.picBox.WhatsThisHelpID = 0
        '
        'frmPreparando
        '
        Me.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.Appearance.Options.UseBackColor = True
        Me.BorderStyle = 3
        Me.ClientSize = New System.Drawing.Size(280, 146)
        Me.Controls.Add(Me.picBox)
        Me.Controls.Add(Me.lblMensaje2)
        Me.Controls.Add(Me.lblMensaje)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPreparando"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents ToolTip1 As UnoEEToolTip
    Public WithEvents lblMensaje As MeltaVik.UnoEELabelVb6
    Public WithEvents lblMensaje2 As MeltaVik.UnoEELabelVb6
    Public WithEvents picBox As MeltaVik.UnoEEPictureBoxVb6
End Class
