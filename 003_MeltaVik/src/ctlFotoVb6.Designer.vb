<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlFotoVb6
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ctlIVFoto = New MeltaVik.ctlImageViewerVb6()
        Me.fraFoto = New MeltaVik.UnoEEGroupBoxVb6()
        Me.fraControles = New MeltaVik.UnoEEPanelVb6()
        Me.cmdLimpiarFoto = New MeltaVik.UnoEEButtonVb6()
        Me.cmdCargar = New MeltaVik.UnoEEButtonVb6()
        Me.cmdBuscar = New MeltaVik.UnoEEButtonVb6()
        Me.txtArchivo = New MeltaVik.UnoEETextBoxVb6()
        Me.lblArchivo = New MeltaVik.UnoEELabelVb6()
        Me.dlg = New MeltaVik.ctlCommonDialogVb6()
        Me.fraFoto.SuspendLayout()
        Me.fraControles.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlIVFoto
        '
        Me.ctlIVFoto.BackColor = System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)
        Me.ctlIVFoto.BackStyle = -2147483633L
        Me.ctlIVFoto.BorderStyle = 0
        Me.ctlIVFoto.FileName = ""
        Me.ctlIVFoto.Location = New System.Drawing.Point(3, 40)
        Me.ctlIVFoto.Name = "ctlIVFoto"
        Me.ctlIVFoto.Picture = Nothing
        Me.ctlIVFoto.Size = New System.Drawing.Size(483, 148)
        Me.ctlIVFoto.TabIndex = 1
        '
        'fraFoto
        '
        Me.fraFoto.Controls.Add(Me.fraControles)
        Me.fraFoto.Controls.Add(Me.txtArchivo)
        Me.fraFoto.Controls.Add(Me.lblArchivo)
        Me.fraFoto.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.fraFoto.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraFoto.HelpContextId = 0
        Me.fraFoto.Index = 0
        Me.fraFoto.Location = New System.Drawing.Point(1, 0)
        Me.fraFoto.Name = "fraFoto"
        Me.fraFoto.Size = New System.Drawing.Size(485, 39)
        Me.fraFoto.TabIndex = 0
        Me.fraFoto.TabStop = False
        Me.fraFoto.WhatsThisHelpID = 0
        '
        'fraControles
        '
        Me.fraControles.Controls.Add(Me.cmdLimpiarFoto)
        Me.fraControles.Controls.Add(Me.cmdCargar)
        Me.fraControles.Controls.Add(Me.cmdBuscar)
        Me.fraControles.DataField = ""
        Me.fraControles.DataFormat = ""
        Me.fraControles.DataMember = ""
        Me.fraControles.DataSource = Nothing
        Me.fraControles.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.fraControles.HelpContextId = 0
        Me.fraControles.Index = 0
        Me.fraControles.Location = New System.Drawing.Point(291, 11)
        Me.fraControles.Name = "fraControles"
        Me.fraControles.Size = New System.Drawing.Size(188, 24)
        Me.fraControles.TabIndex = 6
        Me.fraControles.WhatsThisHelpID = 0
        '
        'cmdLimpiarFoto
        '
        Me.cmdLimpiarFoto.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdLimpiarFoto.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLimpiarFoto.HelpContextId = 0
        Me.cmdLimpiarFoto.Index = 0
        Me.cmdLimpiarFoto.Location = New System.Drawing.Point(113, 0)
        Me.cmdLimpiarFoto.Name = "cmdLimpiarFoto"
        Me.cmdLimpiarFoto.Size = New System.Drawing.Size(75, 23)
        Me.cmdLimpiarFoto.TabIndex = 10
        Me.cmdLimpiarFoto.Text = "&Limpiar"
        Me.cmdLimpiarFoto.UseVisualStyleBackColor = True
        Me.cmdLimpiarFoto.WhatsThisHelpID = 0
        '
        'cmdCargar
        '
        Me.cmdCargar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCargar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCargar.HelpContextId = 0
        Me.cmdCargar.Index = 0
        Me.cmdCargar.Location = New System.Drawing.Point(36, 0)
        Me.cmdCargar.Name = "cmdCargar"
        Me.cmdCargar.Size = New System.Drawing.Size(75, 23)
        Me.cmdCargar.TabIndex = 9
        Me.cmdCargar.Text = "Car&gar"
        Me.cmdCargar.UseVisualStyleBackColor = True
        Me.cmdCargar.WhatsThisHelpID = 0
        '
        'cmdBuscar
        '
        Me.cmdBuscar.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdBuscar.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBuscar.HelpContextId = 0
        Me.cmdBuscar.Index = 0
        Me.cmdBuscar.Location = New System.Drawing.Point(0, 0)
        Me.cmdBuscar.Name = "cmdBuscar"
        Me.cmdBuscar.Size = New System.Drawing.Size(30, 23)
        Me.cmdBuscar.TabIndex = 8
        Me.cmdBuscar.Text = "..."
        Me.cmdBuscar.UseVisualStyleBackColor = True
        Me.cmdBuscar.WhatsThisHelpID = 0
        '
        'txtArchivo
        '
        Me.txtArchivo.DataField = Nothing
        Me.txtArchivo.DataFormat = ""
        Me.txtArchivo.DataMember = ""
        Me.txtArchivo.DataSource = Nothing
        Me.txtArchivo.DataSourceVb6 = Nothing
        Me.txtArchivo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.txtArchivo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArchivo.HelpContextId = 0
        Me.txtArchivo.Index = 0
        Me.txtArchivo.Location = New System.Drawing.Point(66, 12)
        Me.txtArchivo.Multiline = True
        Me.txtArchivo.Name = "txtArchivo"
        Me.txtArchivo.NavegarKeyDown = True
        Me.txtArchivo.NavegarKeyUP = True
        Me.txtArchivo.Size = New System.Drawing.Size(222, 21)
        Me.txtArchivo.TabIndex = 1
        Me.txtArchivo.WhatsThisHelpID = 0
        '
        'lblArchivo
        '
        Me.lblArchivo.AutoSize = True
        Me.lblArchivo.BackColor = -2147483633L
        Me.lblArchivo.BackStyle = 1
        Me.lblArchivo.DataField = Nothing
        Me.lblArchivo.DataFormat = ""
        Me.lblArchivo.DataMember = ""
        Me.lblArchivo.DataSource = Nothing
        Me.lblArchivo.DataSourceVb6 = Nothing
        Me.lblArchivo.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.lblArchivo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArchivo.HelpContextId = 0
        Me.lblArchivo.Index = 0
        Me.lblArchivo.Location = New System.Drawing.Point(5, 15)
        Me.lblArchivo.Name = "lblArchivo"
        Me.lblArchivo.Size = New System.Drawing.Size(55, 13)
        Me.lblArchivo.TabIndex = 0
        Me.lblArchivo.Text = "Archivo:"
        Me.lblArchivo.WhatsThisHelpID = 0
        '
        'dlg
        '
        Me.dlg.BackColor = System.Drawing.Color.Transparent
        Me.dlg.CancelError = False
        Me.dlg.Color = 0
        Me.dlg.Copies = 0
        Me.dlg.DefaultExt = Nothing
        Me.dlg.DialogTitle = Nothing
        Me.dlg.FileName = Nothing
        Me.dlg.Filter = Nothing
        Me.dlg.FilterIndex = 0
        Me.dlg.FontBold = False
        Me.dlg.FontItalic = False
        Me.dlg.FontName = Nothing
        Me.dlg.FontSize = 0!
        Me.dlg.FontStrikeThru = False
        Me.dlg.FontUnderLine = False
        Me.dlg.FromPage = 0
        Me.dlg.HelpCommand = 0
        Me.dlg.HelpContext = 0
        Me.dlg.HelpFile = Nothing
        Me.dlg.HelpKey = Nothing
        Me.dlg.Index = 0
        Me.dlg.InitDir = Nothing
        Me.dlg.Location = New System.Drawing.Point(440, 5)
        Me.dlg.Max = 0
        Me.dlg.MaxFileSize = 0
        Me.dlg.Min = 0
        Me.dlg.Name = "dlg"
        Me.dlg.Orientation = 0
        Me.dlg.PrinterDefault = False
        Me.dlg.Size = New System.Drawing.Size(30, 30)
        Me.dlg.TabIndex = 2
        Me.dlg.ToPage = 0
        '
        'ctlFotoVb6
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ctlIVFoto)
        Me.Controls.Add(Me.fraFoto)
        Me.Controls.Add(Me.dlg)
        Me.Name = "ctlFotoVb6"
        Me.Size = New System.Drawing.Size(489, 191)
        Me.fraFoto.ResumeLayout(False)
        Me.fraFoto.PerformLayout()
        Me.fraControles.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fraFoto As MeltaVik.UnoEEGroupBoxVb6
    Friend WithEvents fraControles As MeltaVik.UnoEEPanelVb6
    Friend WithEvents cmdLimpiarFoto As MeltaVik.UnoEEButtonVb6
    Friend WithEvents cmdCargar As MeltaVik.UnoEEButtonVb6
    Friend WithEvents cmdBuscar As MeltaVik.UnoEEButtonVb6
    Friend WithEvents txtArchivo As MeltaVik.UnoEETextBoxVb6
    Friend WithEvents lblArchivo As MeltaVik.UnoEELabelVb6
    Friend WithEvents ctlIVFoto As MeltaVik.ctlImageViewerVb6
    Friend WithEvents dlg As MeltaVik.ctlCommonDialogVb6

End Class
