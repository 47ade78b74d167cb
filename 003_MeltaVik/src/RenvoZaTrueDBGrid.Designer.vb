<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RenvoZaTrueDBGrid
    Inherits C1.Win.C1TrueDBGrid.C1TrueDBGrid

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

    'Requerido por el Diseñador de componentes
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de componentes requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de componentes.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RenvoZaTrueDBGrid))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 800
        '
        'Timer2
        '
        Me.Timer2.Interval = 200
        '
        'RenvoZaTrueDBGrid
        '
        Me.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CaptionHeight = 17
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.PreviewInfo.ZoomFactor = 75.0R
        Me.PrintInfo.PageSettings = CType(resources.GetObject("RenvoZaTrueDBGrid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.RowHeight = 15
        Me.PropBag = resources.GetString("$this.PropBag")
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer

End Class
