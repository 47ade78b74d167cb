Imports MeltaVik.ModGenerales
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlTasa
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.tdbn = New MeltaVik.UnoEEC1NumericEdit
        Me.ToolTipCtlTasa = New MeltaVik.UnoEEToolTip
        Me.SuspendLayout()
        '
        'tdbn
        '
        Me.tdbn.Name = "tdbn"
        Me.tdbn.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
        Me.tdbn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tdbn.Cursor = System.Windows.Forms.Cursors.Default
        Me.tdbn.DecimalPoint = Global.Microsoft.VisualBasic.ChrW(46)
        Me.tdbn.DisplayFormat.CustomFormat = "##0.00;;Null"
        Me.tdbn.EditFormat.CustomFormat = "##0.00"
        Me.tdbn.Enabled = True
        Me.tdbn.ExitOnLeftRightKey = C1.Win.C1Input.ExitOnLeftRightKey.None
        Me.tdbn.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000008)
        Me.tdbn.Margins.Bottom = 0
        Me.tdbn.Margins.Left = 0
        Me.tdbn.Margins.Right = 0
        Me.tdbn.Margins.Top = 0
        Me.tdbn.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.tdbn.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.tdbn.NegativeForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
        Me.tdbn.ReadOnly = False
        Me.tdbn.ShowContextMenu = True
        Me.tdbn.Size = New System.Drawing.Size(61, 20)
        Me.tdbn.TabIndex = 0
        Me.tdbn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tdbn.Value = 0
        Me.tdbn.VerticalAlign = C1.Win.C1Input.VerticalAlignEnum.Top
        Me.tdbn.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'ctlTasa
        '
        Me.Name = "ctlTasa"
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Size = New System.Drawing.Size(60, 20)
        Me.Controls.Add(Me.tdbn)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tdbn As UnoEEC1NumericEdit
    Friend WithEvents ToolTipCtlTasa As UnoEEToolTip

End Class
