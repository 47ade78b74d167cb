Option Strict Off
Option Explicit On

Imports UnoEEGeneral.clsGenerales
Imports UnoEEGeneral.ModFuncionesGenerales
Imports UnoEEDatos
Imports MeltaVik.ctlEntidadItem
Imports MeltaVik.ModEntidad
Imports MeltaVik.ctlEntidad
Imports MeltaVik.UnoEETextBoxVb6
Imports MeltaVik.UnoEEButtonVb6

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlEntidadAF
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

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtDesc = New MeltaVik.UnoEETextBoxVb6()
        Me.txtIdAdicion = New MeltaVik.UnoEETextBoxVb6()
        Me.txtID = New MeltaVik.UnoEETextBoxVb6()
        Me.cmdCambiarEntidad = New MeltaVik.UnoEEButtonVb6()
        Me.cmdEntidad = New MeltaVik.UnoEEButtonVb6()
        Me.lblDesc = New MeltaVik.UnoEELabelVb6()
        Me.toolTipCtlEntidadAF = New MeltaVik.UnoEEToolTip()
        Me.SuspendLayout()
        '
        'txtDesc
        '
        Me.txtDesc.DataField = Nothing
        Me.txtDesc.DataFormat = ""
        Me.txtDesc.DataMember = ""
        Me.txtDesc.DataSource = Nothing
        Me.txtDesc.DataSourceVb6 = Nothing
        Me.txtDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDesc.HelpContextId = 0
        Me.txtDesc.Index = 0
        Me.txtDesc.Location = New System.Drawing.Point(259, 1)
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.NavegarKeyDown = True
        Me.txtDesc.NavegarKeyUP = True
        Me.txtDesc.Size = New System.Drawing.Size(245, 20)
        Me.txtDesc.TabIndex = 4
        Me.txtDesc.WhatsThisHelpID = 0
        '
        'txtIdAdicion
        '
        Me.txtIdAdicion.DataField = Nothing
        Me.txtIdAdicion.DataFormat = ""
        Me.txtIdAdicion.DataMember = ""
        Me.txtIdAdicion.DataSource = Nothing
        Me.txtIdAdicion.DataSourceVb6 = Nothing
        Me.txtIdAdicion.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtIdAdicion.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdAdicion.HelpContextId = 0
        Me.txtIdAdicion.Index = 0
        Me.txtIdAdicion.Location = New System.Drawing.Point(223, 0)
        Me.txtIdAdicion.Multiline = True
        Me.txtIdAdicion.Name = "txtIdAdicion"
        Me.txtIdAdicion.NavegarKeyDown = True
        Me.txtIdAdicion.NavegarKeyUP = True
        Me.txtIdAdicion.Size = New System.Drawing.Size(35, 20)
        Me.txtIdAdicion.TabIndex = 3
        Me.txtIdAdicion.WhatsThisHelpID = 0
        '
        'txtID
        '
        Me.txtID.DataField = Nothing
        Me.txtID.DataFormat = ""
        Me.txtID.DataMember = ""
        Me.txtID.DataSource = Nothing
        Me.txtID.DataSourceVb6 = Nothing
        Me.txtID.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.HelpContextId = 0
        Me.txtID.Index = 0
        Me.txtID.Location = New System.Drawing.Point(99, 0)
        Me.txtID.Multiline = True
        Me.txtID.Name = "txtID"
        Me.txtID.NavegarKeyDown = True
        Me.txtID.NavegarKeyUP = True
        Me.txtID.Size = New System.Drawing.Size(123, 20)
        Me.txtID.TabIndex = 2
        Me.txtID.WhatsThisHelpID = 0
        '
        'cmdCambiarEntidad
        '
        Me.cmdCambiarEntidad.BackgroundImage = My.Resources.Resources.icon_right
        Me.cmdCambiarEntidad.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cmdCambiarEntidad.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCambiarEntidad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCambiarEntidad.HelpContextId = 0
        Me.cmdCambiarEntidad.Index = 0
        Me.cmdCambiarEntidad.Location = New System.Drawing.Point(79, 0)
        Me.cmdCambiarEntidad.Name = "cmdCambiarEntidad"
        Me.cmdCambiarEntidad.Size = New System.Drawing.Size(20, 21)
        Me.cmdCambiarEntidad.TabIndex = 1
        Me.cmdCambiarEntidad.UseVisualStyleBackColor = True
        Me.cmdCambiarEntidad.WhatsThisHelpID = 0
        '
        'cmdEntidad
        '
        Me.cmdEntidad.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdEntidad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEntidad.HelpContextId = 0
        Me.cmdEntidad.Index = 0
        Me.cmdEntidad.Location = New System.Drawing.Point(0, 0)
        Me.cmdEntidad.Name = "cmdEntidad"
        Me.cmdEntidad.Size = New System.Drawing.Size(80, 21)
        Me.cmdEntidad.TabIndex = 0
        Me.cmdEntidad.Text = "..."
        Me.cmdEntidad.UseVisualStyleBackColor = True
        Me.cmdEntidad.WhatsThisHelpID = 0
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.BackColor = -2147483633
        Me.lblDesc.BackStyle = 1
        Me.lblDesc.DataField = Nothing
        Me.lblDesc.DataFormat = ""
        Me.lblDesc.DataMember = ""
        Me.lblDesc.DataSource = Nothing
        Me.lblDesc.DataSourceVb6 = Nothing
        Me.lblDesc.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblDesc.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesc.HelpContextId = 0
        Me.lblDesc.Index = 0
        Me.lblDesc.Location = New System.Drawing.Point(3, 3)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(73, 13)
        Me.lblDesc.TabIndex = 5
        Me.lblDesc.Text = "Descripción"
        Me.lblDesc.WhatsThisHelpID = 0
        '
        'ctlEntidadAF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.txtIdAdicion)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.cmdCambiarEntidad)
        Me.Controls.Add(Me.cmdEntidad)
        Me.Controls.Add(Me.lblDesc)
        Me.MinimumSize = New System.Drawing.Size(0, 21)
        Me.Name = "ctlEntidadAF"
        Me.Size = New System.Drawing.Size(513, 23)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


#Region "Componentes"

    Friend WithEvents cmdEntidad As UnoEEButtonVb6
    Friend WithEvents cmdCambiarEntidad As UnoEEButtonVb6
    Friend WithEvents txtID As UnoEETextBoxVb6
    Friend WithEvents txtIdAdicion As UnoEETextBoxVb6
    Friend WithEvents txtDesc As UnoEETextBoxVb6
    Friend WithEvents lblDesc As UnoEELabelVb6
    Friend WithEvents toolTipCtlEntidadAF As UnoEEToolTip

#End Region
End Class
