Imports UnoEEGeneral.clsGenerales
Imports System
Imports System.ComponentModel
Imports UnoEEDatos.clsDatos

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalvarComo
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.cmdAceptar = New UnoEEButton()
        Me.cmdCerrar = New UnoEEButton()
        Me.UnoEEGroupBox1 = New UnoEEGroupBox()
        Me.txtNombreConsulta = New UnoEETextBox()
        Me.UnoEELabel1 = New UnoEELabel()
        Me.UnoEEGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAceptar
        '
        Me.cmdAceptar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdAceptar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdAceptar.HelpContextId = 0
        Me.cmdAceptar.Location = New System.Drawing.Point(281, 44)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(87, 21)
        Me.cmdAceptar.TabIndex = 2
        Me.cmdAceptar.Text = "&Aceptar"
        Me.cmdAceptar.UseVisualStyleBackColor = True
        '
        'cmdCerrar
        '
        Me.cmdCerrar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCerrar.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.cmdCerrar.HelpContextId = 0
        Me.cmdCerrar.Location = New System.Drawing.Point(376, 44)
        Me.cmdCerrar.Name = "cmdCerrar"
        Me.cmdCerrar.Size = New System.Drawing.Size(87, 21)
        Me.cmdCerrar.TabIndex = 1
        Me.cmdCerrar.Text = "&Cerrar"
        Me.cmdCerrar.UseVisualStyleBackColor = True
        '
        'UnoEEGroupBox1
        '
        Me.UnoEEGroupBox1.Controls.Add(Me.txtNombreConsulta)
        Me.UnoEEGroupBox1.Controls.Add(Me.UnoEELabel1)
        Me.UnoEEGroupBox1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEEGroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnoEEGroupBox1.HelpContextId = 0
        Me.UnoEEGroupBox1.Location = New System.Drawing.Point(5, 0)
        Me.UnoEEGroupBox1.Name = "UnoEEGroupBox1"
        Me.UnoEEGroupBox1.Size = New System.Drawing.Size(458, 39)
        Me.UnoEEGroupBox1.TabIndex = 0
        Me.UnoEEGroupBox1.TabStop = False
        '
        'txtNombreConsulta
        '
        Me.txtNombreConsulta.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNombreConsulta.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtNombreConsulta.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.txtNombreConsulta.HelpContextId = 0
        Me.txtNombreConsulta.Location = New System.Drawing.Point(133, 12)
        Me.txtNombreConsulta.Name = "txtNombreConsulta"
        Me.txtNombreConsulta.NavegarKeyDown = True
        Me.txtNombreConsulta.NavegarKeyUP = True
        Me.txtNombreConsulta.Size = New System.Drawing.Size(318, 20)
        Me.txtNombreConsulta.TabIndex = 1
        '
        'UnoEELabel1
        '
        Me.UnoEELabel1.AutoSize = True
        Me.UnoEELabel1.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.UnoEELabel1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.UnoEELabel1.HelpContextId = 0
        Me.UnoEELabel1.Location = New System.Drawing.Point(9, 16)
        Me.UnoEELabel1.Name = "UnoEELabel1"
        Me.UnoEELabel1.Size = New System.Drawing.Size(108, 13)
        Me.UnoEELabel1.TabIndex = 0
        Me.UnoEELabel1.Text = "Nombre consulta:"
        '
        'frmSalvarComo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 71)
        Me.Controls.Add(Me.cmdAceptar)
        Me.Controls.Add(Me.cmdCerrar)
        Me.Controls.Add(Me.UnoEEGroupBox1)
        Me.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSalvarComo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Salvar como ..."
        Me.UnoEEGroupBox1.ResumeLayout(False)
        Me.UnoEEGroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UnoEEGroupBox1 As UnoEEGroupBox
    Friend WithEvents txtNombreConsulta As UnoEETextBox
    Friend WithEvents UnoEELabel1 As UnoEELabel
    Friend WithEvents cmdCerrar As UnoEEButton
    Friend WithEvents cmdAceptar As UnoEEButton
End Class
