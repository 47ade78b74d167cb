<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlDineroMask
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
        Me.tdbn2 = New MeltaVik.UnoEEC1NumericEdit()
        Me.ToolTipCtlDineroMask = New MeltaVik.UnoEEToolTip()
        Me.tdbn = New MeltaVik.UnoEETextBox()
        CType(Me.tdbn2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tdbn2
        '
        Me.tdbn2.Appearance = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tdbn2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tdbn2.Cursor = System.Windows.Forms.Cursors.Default
        Me.tdbn2.DecimalPoint = Global.Microsoft.VisualBasic.ChrW(46)
        Me.tdbn2.DisplayFormat.CustomFormat = "####,###,###,##0.00;;Null"
        Me.tdbn2.DisplayFormat.Inherit = CType(474, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tdbn2.EditFormat.CustomFormat = "####,###,###,##0.00"
        Me.tdbn2.EditFormat.Inherit = CType(474, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tdbn2.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tdbn2.Location = New System.Drawing.Point(0, 0)
        Me.tdbn2.Name = "tdbn2"
        Me.tdbn2.NegativeForeColor = System.Drawing.Color.Red
        Me.tdbn2.Separator = Global.Microsoft.VisualBasic.ChrW(44)
        Me.tdbn2.Size = New System.Drawing.Size(189, 19)
        Me.tdbn2.TabIndex = 0
        Me.tdbn2.Tag = Nothing
        Me.tdbn2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tdbn2.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'tdbn
        '
        Me.tdbn.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tdbn.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.tdbn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tdbn.HelpContextId = 0
        Me.tdbn.Location = New System.Drawing.Point(2, 2)
        Me.tdbn.Name = "tdbn"
        Me.tdbn.NavegarKeyDown = True
        Me.tdbn.NavegarKeyUP = True
        Me.tdbn.Size = New System.Drawing.Size(189, 14)
        Me.tdbn.TabIndex = 1
        Me.tdbn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ctlDineroMask
        '
        Me.Controls.Add(Me.tdbn)
        Me.Controls.Add(Me.tdbn2)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctlDineroMask"
        Me.Size = New System.Drawing.Size(195, 22)
        CType(Me.tdbn2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tdbn2 As UnoEEC1NumericEdit
    Friend WithEvents ToolTipCtlDineroMask As UnoEEToolTip
    Friend WithEvents tdbn As UnoEETextBox

End Class
