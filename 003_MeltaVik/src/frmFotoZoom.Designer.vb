<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFotoZoom
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.Horizontal = New System.Windows.Forms.HScrollBar()
        Me.Vertical = New System.Windows.Forms.VScrollBar()
        Me.FraFoto = New UnoEEPanelVb6()
        Me.Image1 = New UnoEEPictureBoxVb6()
        Me.FraFoto.SuspendLayout()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Horizontal
        '
        Me.Horizontal.Location = New System.Drawing.Point(0, 300)
        Me.Horizontal.Name = "Horizontal"
        Me.Horizontal.Size = New System.Drawing.Size(220, 17)
        Me.Horizontal.TabIndex = 1
        '
        'Vertical
        '
        Me.Vertical.Location = New System.Drawing.Point(0, 0)
        Me.Vertical.Name = "Vertical"
        Me.Vertical.Size = New System.Drawing.Size(17, 220)
        Me.Vertical.TabIndex = 2
        '
        'FraFoto
        '
        Me.FraFoto.Controls.Add(Me.Image1)
        Me.FraFoto.DataField = ""
        Me.FraFoto.DataFormat = ""
        Me.FraFoto.DataMember = ""
        Me.FraFoto.DataSource = Nothing
        Me.FraFoto.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.FraFoto.HelpContextId = 0
        Me.FraFoto.Index = CType(0, Short)
        Me.FraFoto.Location = New System.Drawing.Point(49, 17)
        Me.FraFoto.Name = "FraFoto"
        Me.FraFoto.Size = New System.Drawing.Size(459, 268)
        Me.FraFoto.TabIndex = 3
        Me.FraFoto.WhatsThisHelpID = 0
        '
        'Image1
        '
        Me.Image1.DataField = ""
        Me.Image1.DataFormat = ""
        Me.Image1.DataMember = ""
        Me.Image1.DataSource = Nothing
        Me.Image1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.Image1.HelpContextId = 0
        Me.Image1.Index = CType(0, Short)
        Me.Image1.Location = New System.Drawing.Point(0, 0)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(245, 140)
        Me.Image1.TabIndex = 0
        Me.Image1.TabStop = False
        Me.Image1.WhatsThisHelpID = 0
        '
        'frmFotoZoom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(556, 319)
        Me.Controls.Add(Me.Vertical)
        Me.Controls.Add(Me.Horizontal)
        Me.Controls.Add(Me.FraFoto)
        Me.Name = "frmFotoZoom"
        Me.Text = "frmFotoZoom"
        Me.FraFoto.ResumeLayout(False)
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Horizontal As System.Windows.Forms.HScrollBar
    Friend WithEvents Vertical As System.Windows.Forms.VScrollBar
    Friend WithEvents FraFoto As UnoEEPanelVb6
    Friend WithEvents Image1 As UnoEEPictureBoxVb6
End Class
