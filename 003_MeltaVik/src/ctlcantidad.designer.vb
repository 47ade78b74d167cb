<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlCantidad
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.tdbn = New UnoEEC1NumericEdit
        Me.ToolTipCtlCantidad = New MeltaVik.UnoEEToolTip
        CType(Me.tdbn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tdbn
        '
        Me.tdbn.BackColor = System.Drawing.ColorTranslator.FromOle(-2147483643)
        Me.tdbn.ForeColor = System.Drawing.ColorTranslator.FromOle(0)
        Me.tdbn.NegativeForeColor = System.Drawing.ColorTranslator.FromOle(255)
        Me.tdbn.Appearance = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tdbn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tdbn.Cursor = System.Windows.Forms.Cursors.Default
        Me.tdbn.DecimalPoint = Global.Microsoft.VisualBasic.ChrW(46)
        Me.tdbn.ImagePadding = New System.Windows.Forms.Padding(0)
        Me.tdbn.Location = New System.Drawing.Point(0, 0)
        Me.tdbn.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.tdbn.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.tdbn.Name = "tdbn"
        Me.tdbn.Separator = Global.Microsoft.VisualBasic.ChrW(44)
        Me.tdbn.Size = New System.Drawing.Size(97, 19)
        Me.tdbn.TabIndex = 0
        Me.tdbn.Tag = Nothing
        Me.tdbn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.tdbn.Value = 0
        Me.tdbn.VisibleButtons = CType(0, C1.Win.C1Input.DropDownControlButtonFlags)
        '
        'ctlCantidad
        '
        Me.Controls.Add(Me.tdbn)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ctlCantidad"
        Me.Size = New System.Drawing.Size(98, 20)
        CType(Me.tdbn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tdbn As MeltaVik.UnoEEC1NumericEdit
    Friend WithEvents ToolTipCtlCantidad As MeltaVik.UnoEEToolTip

End Class
