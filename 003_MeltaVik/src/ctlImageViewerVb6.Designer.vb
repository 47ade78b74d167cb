<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlImageViewerVb6
    Inherits System.Windows.Forms.UserControl
#Region "Código generado por el Diseñador de Windows Forms "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not components Is Nothing Then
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
        Me.Image1 = New MeltaVik.UnoEEPictureBoxVb6()
        Me.ToolTipImageViewer = New MeltaVik.UnoEEToolTip()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Image1
        '
        Me.Image1.DataField = ""
        Me.Image1.DataFormat = ""
        Me.Image1.DataMember = ""
        Me.Image1.DataSource = Nothing
        Me.Image1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.Image1.HelpContextId = 0
        Me.Image1.Index = 0
        Me.Image1.Location = New System.Drawing.Point(0, 0)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(307, 251)
        Me.Image1.TabIndex = 0
        Me.Image1.TabStop = False
        Me.ToolTipImageViewer.SetToolTip(Me.Image1, "Doble click para ampliar la imagen")
        Me.Image1.WhatsThisHelpID = 0
        '
        'ctlImageViewerVb6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Image1)
        Me.Name = "ctlImageViewerVb6"
        Me.Size = New System.Drawing.Size(307, 251)
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Image1 As MeltaVik.UnoEEPictureBoxVb6
    Friend WithEvents ToolTipImageViewer As MeltaVik.UnoEEToolTip
#End Region
End Class
