Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Designer(GetType(CtlEntidadDesigner))>
Partial Class ctlEntidadComboVb6
    Inherits ctlEntidadCombo


    'Control overrides dispose to clean up the component list.
    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Control Designer
    Private components As IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ComponentResourceManager As New System.ComponentModel.ComponentResourceManager(GetType(ctlCantidadVb6))
        Me.SuspendLayout()
        '
        'ctlEntidadComboVb6
        '
        Me.Name = "ctlEntidadComboVb6"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
