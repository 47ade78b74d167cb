<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntidadPDV
    Inherits frmHerencia
#Region "Código generado por el Diseñador de Windows Forms "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        prvTmrTiempoBusq = New System.Timers.Timer(2000)
        prvTmrTiempoBusq.SynchronizingObject = Me
        prvTmrTiempoBusq.AutoReset = False
    End Sub
    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmdAceptar As devButton
    Friend WithEvents cmdCancelar As devButton
    Friend WithEvents tblContenedorAux As devTableTransPanel
    Friend WithEvents TDBGrid As ctlGridView
    Friend WithEvents GDVGrid As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tblContenedorAux = New devTableTransPanel()
        Me.cmdAceptar = New devButton()
        Me.cmdCancelar = New devButton()
        Me.TDBGrid = New ctlGridView()
        Me.GDVGrid = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.pnlContenido.SuspendLayout
        Me.tblContenedorAux.SuspendLayout
        CType(Me.TDBGrid,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.GDVGrid,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.RepositoryItemCheckEdit1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'pnlContenido
        '
        Me.pnlContenido.Controls.Add(Me.TDBGrid)
        Me.pnlContenido.Controls.Add(Me.tblContenedorAux)
        Me.pnlContenido.Font = New System.Drawing.Font("Segoe UI", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.pnlContenido.Size = New System.Drawing.Size(458, 383)
        '
        'tblContenedorAux
        '
        Me.tblContenedorAux.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.tblContenedorAux.ColumnCount = 2
        Me.tblContenedorAux.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.tblContenedorAux.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50!))
        Me.tblContenedorAux.Controls.Add(Me.cmdAceptar, 0, 0)
        Me.tblContenedorAux.Controls.Add(Me.cmdCancelar, 1, 0)
        Me.tblContenedorAux.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.tblContenedorAux.HelpContextId = 0
        Me.tblContenedorAux.Location = New System.Drawing.Point(207, 332)
        Me.tblContenedorAux.Margin = New System.Windows.Forms.Padding(0)
        Me.tblContenedorAux.Name = "tblContenedorAux"
        Me.tblContenedorAux.RowCount = 1
        Me.tblContenedorAux.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 42.42424!))
        Me.tblContenedorAux.Size = New System.Drawing.Size(240, 42)
        Me.tblContenedorAux.TabIndex = 3
        '
        'cmdAceptar
        '
        Me.cmdAceptar.Appearance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdAceptar.Appearance.Options.UseFont = true
        Me.cmdAceptar.Appearance.Options.UseTextOptions = true
        Me.cmdAceptar.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.cmdAceptar.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.cmdAceptar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAceptar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdAceptar.Estilo = 3
        Me.cmdAceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdAceptar.HelpContextId = 0
        Me.cmdAceptar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAceptar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.cmdAceptar.Location = New System.Drawing.Point(3, 3)
        Me.cmdAceptar.Name = "cmdAceptar"
        Me.cmdAceptar.Size = New System.Drawing.Size(114, 36)
        Me.cmdAceptar.TabIndex = 1
        Me.cmdAceptar.Text = "&Aceptar"
        Me.cmdAceptar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAceptar.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.cmdAceptar.UseVisualStyleBackColor = false
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Appearance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdCancelar.Appearance.Options.UseFont = true
        Me.cmdCancelar.Appearance.Options.UseTextOptions = true
        Me.cmdCancelar.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.cmdCancelar.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.cmdCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCancelar.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancelar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdCancelar.Estilo = 3
        Me.cmdCancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelar.HelpContextId = 0
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelar.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.cmdCancelar.Location = New System.Drawing.Point(123, 3)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(114, 36)
        Me.cmdCancelar.TabIndex = 2
        Me.cmdCancelar.Text = "&Cancelar"
        Me.cmdCancelar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.cmdCancelar.UseVisualStyleBackColor = false
        '
        'TDBGrid
        '
        Me.TDBGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.TDBGrid.Estilo = clsGeneral.pubEnumEstilo.Ninguno
        Me.TDBGrid.Location = New System.Drawing.Point(9, 10)
        Me.TDBGrid.MainView = Me.GDVGrid
        Me.TDBGrid.Margin = New System.Windows.Forms.Padding(0)
        Me.TDBGrid.Name = "TDBGrid"
        Me.TDBGrid.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1})
        Me.TDBGrid.Size = New System.Drawing.Size(440, 313)
        Me.TDBGrid.TabIndex = 76
        Me.TDBGrid.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GDVGrid})
        '
        'GDVGrid
        '
        Me.GDVGrid.Appearance.GroupPanel.Font = New System.Drawing.Font("Segoe UI", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GDVGrid.Appearance.GroupPanel.Options.UseFont = true
        Me.GDVGrid.Appearance.HeaderPanel.Font = New System.Drawing.Font("Segoe UI", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GDVGrid.Appearance.HeaderPanel.Options.UseFont = true
        Me.GDVGrid.Appearance.Row.Font = New System.Drawing.Font("Segoe UI", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GDVGrid.Appearance.Row.Options.UseFont = true
        Me.GDVGrid.FixedLineWidth = 1
        Me.GDVGrid.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.None
        Me.GDVGrid.GridControl = Me.TDBGrid
        Me.GDVGrid.GroupRowHeight = 0
        Me.GDVGrid.Name = "GDVGrid"
        Me.GDVGrid.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GDVGrid.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.GDVGrid.OptionsBehavior.AllowFixedGroups = DevExpress.Utils.DefaultBoolean.[False]
        Me.GDVGrid.OptionsBehavior.Editable = false
        Me.GDVGrid.OptionsBehavior.ReadOnly = true
        Me.GDVGrid.OptionsCustomization.AllowColumnMoving = false
        Me.GDVGrid.OptionsCustomization.AllowColumnResizing = false
        Me.GDVGrid.OptionsCustomization.AllowFilter = false
        Me.GDVGrid.OptionsCustomization.AllowGroup = false
        Me.GDVGrid.OptionsCustomization.AllowQuickHideColumns = false
        Me.GDVGrid.OptionsHint.ShowCellHints = false
        Me.GDVGrid.OptionsHint.ShowColumnHeaderHints = false
        Me.GDVGrid.OptionsHint.ShowFooterHints = false
        Me.GDVGrid.OptionsLayout.Columns.AddNewColumns = false
        Me.GDVGrid.OptionsLayout.Columns.RemoveOldColumns = false
        Me.GDVGrid.OptionsNavigation.UseTabKey = false
        Me.GDVGrid.OptionsSelection.EnableAppearanceFocusedCell = false
        Me.GDVGrid.OptionsView.ColumnAutoWidth = false
        Me.GDVGrid.OptionsView.ShowGroupPanel = false
        Me.GDVGrid.OptionsView.ShowIndicator = false
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = false
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        Me.RepositoryItemCheckEdit1.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Unchecked
        Me.RepositoryItemCheckEdit1.ValueChecked = CShort(1)
        Me.RepositoryItemCheckEdit1.ValueUnchecked = CShort(0)
        '
        'frmEntidadPDV
        '
        Me.AcceptButton = Me.cmdAceptar
        Me.Appearance.Options.UseFont = true
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.cmdCancelar
        Me.ClientSize = New System.Drawing.Size(458, 383)
        Me.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.KeyPreview = true
        Me.MinimizeBox = false
        Me.Name = "frmEntidadPDV"
        Me.TopMost = true
        Me.pnlContenido.ResumeLayout(false)
        Me.tblContenedorAux.ResumeLayout(false)
        CType(Me.TDBGrid,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.GDVGrid,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.RepositoryItemCheckEdit1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
#End Region
End Class
