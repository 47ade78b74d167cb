Imports System.ComponentModel
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class cmdConsulta
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.command1 = New System.Windows.Forms.Button()
        Me.ToolTipCmdConsulta = New MeltaVik.UnoEEToolTip(Me.components)
        Me.SuspendLayout()
        '
        'command1
        '
        Me.command1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.command1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.command1.Location = New System.Drawing.Point(0, 0)
        Me.command1.Name = "command1"
        Me.command1.Size = New System.Drawing.Size(24, 22)
        Me.command1.TabIndex = 0
        Me.command1.Text = "..."
        Me.command1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.command1.UseVisualStyleBackColor = False
        '
        'cmdConsulta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.command1)
        Me.Name = "cmdConsulta"
        Me.Size = New System.Drawing.Size(24, 22)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents command1 As Button
    Friend WithEvents ToolTipCmdConsulta As UnoEEToolTip
End Class
