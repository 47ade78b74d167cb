<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlDinero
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
        Me.tdbn = New MeltaVik.UnoEEC1NumericEdit()
        Me.ToolTipCtlDinero = New MeltaVik.UnoEEToolTip()
        CType(Me.tdbn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tdbn
        '
        Me.tdbn.Appearance = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tdbn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tdbn.Cursor = System.Windows.Forms.Cursors.Default
        Me.tdbn.DecimalPoint = Global.Microsoft.VisualBasic.ChrW(46)
        Me.tdbn.DisplayFormat.CustomFormat = "####,###,###,##0.00;;Null"
        Me.tdbn.EditFormat.CustomFormat = "####,###,###,##0.00"
        Me.tdbn.ImagePadding = New System.Windows.Forms.Padding(0, 0, 0, 0)
        Me.tdbn.Location = New System.Drawing.Point(0, 0)
        Me.tdbn.Name = "tdbn"
        Me.tdbn.NegativeForeColor = System.Drawing.Color.Red
        Me.tdbn.Separator = Global.Microsoft.VisualBasic.ChrW(44)
        Me.tdbn.Size = New System.Drawing.Size(189, 19)
        Me.tdbn.TabIndex = 0
        Me.tdbn.Tag = Nothing
        Me.tdbn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tdbn.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.tdbn.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.None
        Me.Controls.Add(Me.tdbn)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctlDinero"
        Me.Size = New System.Drawing.Size(190, 20)
        CType(Me.tdbn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tdbn As MeltaVik.UnoEEC1NumericEdit
    Friend WithEvents ToolTipCtlDinero As MeltaVik.UnoEEToolTip

End Class
