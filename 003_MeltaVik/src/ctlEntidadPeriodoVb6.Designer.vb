<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.Designer(GetType(CtlEntidadDesigner))> _
Partial Class ctlEntidadPeriodoVb6
    Inherits System.Windows.Forms.UserControl

    'UserControl invalida a Dispose para limpiar la lista de componentes.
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
    Friend WithEvents cmdEntidad As UnoEEButton
    Friend WithEvents mskPeriodo As MeltaVik.UnoEEMaskedTextBoxVb6
    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mskPeriodo = New MeltaVik.UnoEEMaskedTextBoxVb6()
        Me.cmdEntidad = New MeltaVik.UnoEEButton()
        Me.ToolTip = New MeltaVik.UnoEEToolTip(Me.components)
        Me.SuspendLayout()
        '
        'mskPeriodo
        '
        Me.mskPeriodo.DataField = Nothing
        Me.mskPeriodo.DataFormat = ""
        Me.mskPeriodo.DataMember = ""
        Me.mskPeriodo.DataSource = Nothing
        Me.mskPeriodo.DataSourceVb6 = Nothing
        Me.mskPeriodo.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.mskPeriodo.ForeColor = -2147483640
        Me.mskPeriodo.HelpContextId = CType(0, Long)
        Me.mskPeriodo.Index = 0
        Me.mskPeriodo.Location = New System.Drawing.Point(80, 1)
        Me.mskPeriodo.Mask = "####/##"
        Me.mskPeriodo.Name = "mskPeriodo"
        Me.mskPeriodo.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mskPeriodo.SelLength = 0
        Me.mskPeriodo.SelStart = 0
        Me.mskPeriodo.Size = New System.Drawing.Size(80, 20)
        Me.mskPeriodo.TabIndex = 1
        Me.mskPeriodo.Tag = ""
        Me.mskPeriodo.WhatsThisHelpID = CType(0, Long)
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
        Me.cmdEntidad.Text = "..."
        Me.cmdEntidad.UseVisualStyleBackColor = True
        '
        'ctlEntidadPeriodoVb6
        '
        Me.Controls.Add(Me.mskPeriodo)
        Me.Controls.Add(Me.cmdEntidad)
        Me.Name = "ctlEntidadPeriodoVb6"
        Me.Size = New System.Drawing.Size(161, 22)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As MeltaVik.UnoEEToolTip

End Class
