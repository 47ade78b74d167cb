<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSpin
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
    Friend WithEvents tdbn As MeltaVik.UnoEEC1NumericEdit

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tdbn = New MeltaVik.UnoEEC1NumericEdit()
        Me.ToolTipCtlSpin = New MeltaVik.UnoEEToolTip()
        CType(Me.tdbn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tdbn
        '
        Me.tdbn.Appearance = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tdbn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tdbn.Cursor = System.Windows.Forms.Cursors.Default
        Me.tdbn.DecimalPoint = Global.Microsoft.VisualBasic.ChrW(46)
        Me.tdbn.DisplayFormat.CustomFormat = "##0;;Null"
        Me.tdbn.DisplayFormat.Inherit = CType(474, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tdbn.EditFormat.CustomFormat = "##0"
        Me.tdbn.EditFormat.Inherit = CType(474, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.tdbn.ImagePadding = New System.Windows.Forms.Padding(0, 0, 0, 0)
        Me.tdbn.Location = New System.Drawing.Point(0, 0)
        Me.tdbn.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.tdbn.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.tdbn.Name = "tdbn"
        Me.tdbn.NegativeForeColor = System.Drawing.Color.Red
        Me.tdbn.Separator = Global.Microsoft.VisualBasic.ChrW(44)
        Me.tdbn.Size = New System.Drawing.Size(77, 19)
        Me.tdbn.TabIndex = 0
        Me.tdbn.Tag = Nothing
        Me.tdbn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tdbn.Value = New Decimal(New Integer() {0, 0, 0, 0})
        Me.tdbn.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        '
        'ctlSpin
        '
        Me.Controls.Add(Me.tdbn)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctlSpin"
        Me.Size = New System.Drawing.Size(76, 20)
        CType(Me.tdbn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTipCtlSpin As MeltaVik.UnoEEToolTip
End Class
