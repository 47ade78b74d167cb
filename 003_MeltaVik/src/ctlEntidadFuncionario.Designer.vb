<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlEntidadFuncionario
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
        Me.ElasticOne1 = New MeltaVik.UnoEEC1SizerVB6()
        Me.txtFunc = New MeltaVik.UnoEETextBoxVb6()
        Me.btnMenos = New MeltaVik.UnoEEButtonVb6()
        Me.btnMas = New MeltaVik.UnoEEButtonVb6()
        CType(Me.ElasticOne1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ElasticOne1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ElasticOne1
        '
        Me.ElasticOne1.BackColor = -2147483633L
        Me.ElasticOne1.Controls.Add(Me.txtFunc)
        Me.ElasticOne1.Controls.Add(Me.btnMas)
        Me.ElasticOne1.Controls.Add(Me.btnMenos)
        Me.ElasticOne1.Estilo = clsGeneral.pubEnumEstilo.VB6
        Me.ElasticOne1.GridDefinition = "91.6666666666667:False:False;" & vbTab & "69.1428571428571:False:False;14.8571428571429:False:Tr" & _
    "ue;14.8571428571429:False:True;"
        Me.ElasticOne1.HelpContextId = 0
        Me.ElasticOne1.Index = 0
        Me.ElasticOne1.Location = New System.Drawing.Point(2, 1)
        Me.ElasticOne1.Name = "ElasticOne1"
        Me.ElasticOne1.Padding = New System.Windows.Forms.Padding(1)
        Me.ElasticOne1.Size = New System.Drawing.Size(175, 24)
        Me.ElasticOne1.SplitterWidth = 0
        Me.ElasticOne1.TabIndex = 3
        Me.ElasticOne1.WhatsThisHelpID = 0
        '
        'txtFunc
        '
        Me.txtFunc.DataField = Nothing
        Me.txtFunc.DataFormat = ""
        Me.txtFunc.DataMember = ""
        Me.txtFunc.DataSource = Nothing
        Me.txtFunc.DataSourceVb6 = Nothing
        Me.txtFunc.Enabled = False
        Me.txtFunc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtFunc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFunc.HelpContextId = 0
        Me.txtFunc.Index = 0
        Me.txtFunc.Location = New System.Drawing.Point(1, 1)
        Me.txtFunc.Name = "txtFunc"
        Me.txtFunc.NavegarKeyDown = True
        Me.txtFunc.NavegarKeyUP = True
        Me.txtFunc.Size = New System.Drawing.Size(121, 21)
        Me.txtFunc.TabIndex = 0
        Me.txtFunc.WhatsThisHelpID = 0
        '
        'btnMenos
        '
        Me.btnMenos.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.btnMenos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMenos.HelpContextId = 0
        Me.btnMenos.Index = 0
        Me.btnMenos.Location = New System.Drawing.Point(148, 1)
        Me.btnMenos.MinimumSize = New System.Drawing.Size(26, 22)
        Me.btnMenos.Name = "btnMenos"
        Me.btnMenos.Size = New System.Drawing.Size(26, 22)
        Me.btnMenos.TabIndex = 2
        Me.btnMenos.Text = "-"
        Me.btnMenos.UseVisualStyleBackColor = True
        Me.btnMenos.WhatsThisHelpID = 0
        '
        'btnMas
        '
        Me.btnMas.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.btnMas.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMas.HelpContextId = 0
        Me.btnMas.Index = 0
        Me.btnMas.Location = New System.Drawing.Point(122, 1)
        Me.btnMas.Name = "btnMas"
        Me.btnMas.Size = New System.Drawing.Size(26, 22)
        Me.btnMas.TabIndex = 0
        Me.btnMas.Text = "+"
        Me.btnMas.UseVisualStyleBackColor = True
        Me.btnMas.WhatsThisHelpID = 0
        '
        'ctlEntidadFuncionario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ElasticOne1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.MinimumSize = New System.Drawing.Size(0, 23)
        Me.Name = "ctlEntidadFuncionario"
        Me.Size = New System.Drawing.Size(177, 25)
        CType(Me.ElasticOne1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ElasticOne1.ResumeLayout(False)
        Me.ElasticOne1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnMas As UnoEEButtonVb6
    Friend WithEvents txtFunc As UnoEETextBoxVb6
    Friend WithEvents btnMenos As UnoEEButtonVb6
    Friend WithEvents ElasticOne1 As UnoEEC1SizerVB6
End Class
