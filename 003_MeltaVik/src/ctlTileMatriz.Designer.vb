<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlTileMatriz
    Inherits System.Windows.Forms.UserControl

    'UserControl1 reemplaza a Dispose para limpiar la lista de componentes.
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
        Dim TileViewItemElement1 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement2 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Dim TileViewItemElement3 As DevExpress.XtraGrid.Views.Tile.TileViewItemElement = New DevExpress.XtraGrid.Views.Tile.TileViewItemElement()
        Me.grdMatrizItems = New DevExpress.XtraGrid.GridControl()
        Me.TileView1 = New DevExpress.XtraGrid.Views.Tile.TileView()
        CType(Me.grdMatrizItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TileView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdMatrizItems
        '
        Me.grdMatrizItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMatrizItems.Location = New System.Drawing.Point(0, 0)
        Me.grdMatrizItems.MainView = Me.TileView1
        Me.grdMatrizItems.Name = "grdMatrizItems"
        Me.grdMatrizItems.Size = New System.Drawing.Size(824, 450)
        Me.grdMatrizItems.TabIndex = 1
        Me.grdMatrizItems.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.TileView1})
        '
        'TileView1
        '
        Me.TileView1.ActiveFilterEnabled = False
        Me.TileView1.Appearance.ItemNormal.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TileView1.Appearance.ItemNormal.Options.UseBackColor = True
        Me.TileView1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.TileView1.FocusBorderColor = System.Drawing.Color.DimGray
        Me.TileView1.GridControl = Me.grdMatrizItems
        Me.TileView1.Name = "TileView1"
        Me.TileView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.TileView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[False]
        Me.TileView1.OptionsBehavior.Editable = False
        Me.TileView1.OptionsLayout.Columns.AddNewColumns = False
        Me.TileView1.OptionsLayout.Columns.RemoveOldColumns = False
        Me.TileView1.OptionsTiles.ColumnCount = 4
        Me.TileView1.OptionsTiles.HorizontalContentAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TileView1.OptionsTiles.IndentBetweenItems = 5
        Me.TileView1.OptionsTiles.ItemSize = New System.Drawing.Size(100, 100)
        Me.TileView1.OptionsTiles.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TileView1.OptionsTiles.RowCount = 0
        Me.TileView1.OptionsTiles.ScrollMode = DevExpress.XtraEditors.TileControlScrollMode.None
        Me.TileView1.OptionsTiles.ShowGroupText = False
        Me.TileView1.OptionsTiles.VerticalContentAlignment = DevExpress.Utils.VertAlignment.Top
        Me.TileView1.OptionsView.AnimationType = DevExpress.XtraGrid.Views.Base.GridAnimationType.AnimateAllContent
        TileViewItemElement1.Column = Nothing
        TileViewItemElement1.Text = "element1"
        TileViewItemElement1.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.MiddleCenter
        TileViewItemElement2.Column = Nothing
        TileViewItemElement2.Text = "element2"
        TileViewItemElement2.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.TopLeft
        TileViewItemElement3.Column = Nothing
        TileViewItemElement3.ImageBorder = DevExpress.XtraEditors.TileItemElementImageBorderMode.SingleBorder
        TileViewItemElement3.StretchHorizontal = True
        TileViewItemElement3.Text = "element3"
        TileViewItemElement3.TextAlignment = DevExpress.XtraEditors.TileItemContentAlignment.BottomCenter
        Me.TileView1.TileTemplate.Add(TileViewItemElement1)
        Me.TileView1.TileTemplate.Add(TileViewItemElement2)
        Me.TileView1.TileTemplate.Add(TileViewItemElement3)
        '
        'ctlTileMatriz
        '
        Me.Controls.Add(Me.grdMatrizItems)
        Me.Name = "ctlTileMatriz"
        Me.Size = New System.Drawing.Size(824, 450)
        CType(Me.grdMatrizItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TileView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tlContenedor As DevExpress.XtraEditors.TileControl
    Friend WithEvents grdMatrizItems As DevExpress.XtraGrid.GridControl
    Friend WithEvents TileView1 As DevExpress.XtraGrid.Views.Tile.TileView

End Class
