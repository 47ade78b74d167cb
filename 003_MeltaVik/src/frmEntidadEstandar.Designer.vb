<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntidadEstandar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntidadEstandar))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TDBGrid = New MeltaVik.UnoeeDataGridView()
        Me.cmdAceptar = New MeltaVik.UnoEEButton()
        Me.cmdCancelar = New MeltaVik.UnoEEButton()
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TDBGrid
        '
        Me.TDBGrid.AllowUserToAddRows = False
        Me.TDBGrid.AllowUserToDeleteRows = False
        Me.TDBGrid.AllowUserToOrderColumns = True
        Me.TDBGrid.AllowUserToResizeRows = False
        resources.ApplyResources(Me.TDBGrid, "TDBGrid")
        Me.TDBGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.TDBGrid.CausesValidation = False
        Me.TDBGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.TDBGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.TDBGrid.DataSourceExt = Nothing
        Me.TDBGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.TDBGrid.EnableHeadersVisualStyles = False
        Me.TDBGrid.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.TDBGrid.HelpContextId = 0
        Me.TDBGrid.MultiSelect = False
        Me.TDBGrid.Name = "TDBGrid"
        Me.TDBGrid.PubObjCurr = Nothing
        Me.TDBGrid.ReadOnly = True
        Me.TDBGrid.RowHeadersVisible = False
        Me.TDBGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.TDBGrid.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.TDBGrid.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Verdana", 8.0!)
        Me.TDBGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TDBGrid.ShowCellErrors = False
        Me.TDBGrid.ShowCellToolTips = False
        Me.TDBGrid.ShowEditingIcon = False
        Me.TDBGrid.ShowRowErrors = False
        '
        'cmdAceptar
        '
        resources.ApplyResources(Me.cmdAceptar, "cmdAceptar")
        Me.cmdAceptar.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdAceptar.HelpContextId = 0
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.UseVisualStyleBackColor = True
        '
        'cmdCancelar
        '
        resources.ApplyResources(Me.cmdCancelar, "cmdCancelar")
        Me.cmdCancelar.Estilo = MeltaVik.clsGeneral.pubEnumEstilo.Ninguno
        Me.cmdCancelar.HelpContextId = 0
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'frmEntidadEstandar
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TDBGrid)
        Me.Controls.Add(Me.cmdAceptar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmEntidadEstandar"
        CType(Me.TDBGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancelar As MeltaVik.UnoEEButton
    Friend WithEvents cmdAceptar As MeltaVik.UnoEEButton
    Friend WithEvents TDBGrid As MeltaVik.UnoeeDataGridView
End Class
