<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlTextNumerico
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing AndAlso ToolTipCtlTextNumerico IsNot Nothing Then
                ToolTipCtlTextNumerico.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento.
    'Se puede modificar utilizando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtNumerico = New MeltaVik.UnoEETextBox()
        Me.ToolTipCtlTextNumerico = New MeltaVik.UnoEEToolTip()
        Me.SuspendLayout()
        '
        'txtNumerico
        '
        Me.txtNumerico.BackColor = System.Drawing.Color.White
        Me.txtNumerico.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtNumerico.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumerico.ForeColor = System.Drawing.Color.Black
        Me.txtNumerico.HelpContextId = 0
        Me.txtNumerico.Name = "txtNumerico"
        Me.txtNumerico.NavegarKeyDown = True
        Me.txtNumerico.NavegarKeyUP = True
        Me.txtNumerico.Size = New System.Drawing.Size(147, 19)
        Me.txtNumerico.TabIndex = 0
        '
        'ctlTextNumerico
        '
        Me.Controls.Add(Me.txtNumerico)
        Me.Name = "ctlTextNumerico"
        Me.Size = New System.Drawing.Size(150, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolTipCtlTextNumerico As MeltaVik.UnoEEToolTip
    Friend WithEvents txtNumerico As MeltaVik.UnoEETextBox

End Class
