<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ctlPrint
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ctlPrint))
        Me.printDocument = New C1.C1Preview.C1PrintDocument()
        Me.PrintPreviewControl = New C1.Win.C1Preview.C1PrintPreviewControl()
        Me.printViewer = New C1.Win.C1Preview.C1PrintPreviewControl()
        CType(Me.printDocument, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintPreviewControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PrintPreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PrintPreviewControl.SuspendLayout()
        CType(Me.printViewer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.printViewer.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.printViewer.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintPreviewControl
        '
        Me.PrintPreviewControl.Location = New System.Drawing.Point(0, 0)
        Me.PrintPreviewControl.Name = "PrintPreviewControl"
        Me.PrintPreviewControl.PreviewPane.IntegrateExternalTools = True
        Me.PrintPreviewControl.PreviewPane.TabIndex = 0
        Me.PrintPreviewControl.Size = New System.Drawing.Size(730, 500)
        Me.PrintPreviewControl.TabIndex = 0
        Me.PrintPreviewControl.Text = "c1PrintPreviewControl1"
        '
        'printViewer
        '
        Me.printViewer.AvailablePreviewActions = CType(58716192, C1.Win.C1Preview.C1PreviewActionFlags)
        Me.printViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.printViewer.Location = New System.Drawing.Point(0, 0)
        Me.printViewer.Name = "printViewer"
        Me.printViewer.NavigationPanelVisible = False
        Me.printViewer.PreviewPane.Document = Me.printDocument
        Me.printViewer.PreviewPane.IntegrateExternalTools = True
        Me.printViewer.PreviewPane.TabIndex = 0
        Me.printViewer.Size = New System.Drawing.Size(645, 433)
        Me.printViewer.StatusBarVisible = False
        Me.printViewer.TabIndex = 0
        Me.printViewer.Text = "printViewer"
        Me.printViewer.ToolBars.File.Open.Image = CType(resources.GetObject("printViewer.ToolBars.File.Open.Image"), System.Drawing.Image)
        Me.printViewer.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.printViewer.ToolBars.File.Open.Name = "btnFileOpen"
        Me.printViewer.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
        Me.printViewer.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
        Me.printViewer.ToolBars.File.Open.ToolTipText = "Open File"
        Me.printViewer.ToolBars.File.Open.Visible = False
        Me.printViewer.ToolBars.File.PageSetup.Image = CType(resources.GetObject("printViewer.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
        Me.printViewer.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.printViewer.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.printViewer.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.printViewer.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
        Me.printViewer.ToolBars.File.PageSetup.ToolTipText = "Page Setup"
        Me.printViewer.ToolBars.File.PageSetup.Visible = False
        Me.printViewer.ToolBars.File.Reflow.Image = CType(resources.GetObject("printViewer.ToolBars.File.Reflow.Image"), System.Drawing.Image)
        Me.printViewer.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.printViewer.ToolBars.File.Reflow.Name = "btnReflow"
        Me.printViewer.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.printViewer.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
        Me.printViewer.ToolBars.File.Reflow.ToolTipText = "Reflow"
        Me.printViewer.ToolBars.File.Reflow.Visible = False
        Me.printViewer.ToolBars.File.Save.Image = CType(resources.GetObject("printViewer.ToolBars.File.Save.Image"), System.Drawing.Image)
        Me.printViewer.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.printViewer.ToolBars.File.Save.Name = "btnFileSave"
        Me.printViewer.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.printViewer.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
        Me.printViewer.ToolBars.File.Save.ToolTipText = "Save File"
        Me.printViewer.ToolBars.File.Save.Visible = False
        Me.printViewer.ToolBars.Navigation.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.printViewer.ToolBars.Navigation.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.printViewer.ToolBars.Navigation.GoFirst, Me.printViewer.ToolBars.Navigation.GoPrev, Me.printViewer.ToolBars.Navigation.LblPage, Me.printViewer.ToolBars.Navigation.PageNo, Me.printViewer.ToolBars.Navigation.LblOfPages, Me.printViewer.ToolBars.Navigation.GoNext, Me.printViewer.ToolBars.Navigation.GoLast, Me.printViewer.ToolBars.Navigation.HistoryPrev, Me.printViewer.ToolBars.Navigation.HistoryNext})
        Me.printViewer.ToolBars.Navigation.ToolStrip.Location = New System.Drawing.Point(197, 0)
        Me.printViewer.ToolBars.Navigation.ToolStrip.Name = "navigationStrip"
        Me.printViewer.ToolBars.Navigation.ToolStrip.Size = New System.Drawing.Size(270, 25)
        Me.printViewer.ToolBars.Navigation.ToolStrip.TabIndex = 2
        Me.printViewer.ToolBars.Navigation.ToolTipPageNo = Nothing
        Me.printViewer.ToolBars.Page.Continuous.Image = CType(resources.GetObject("printViewer.ToolBars.Page.Continuous.Image"), System.Drawing.Image)
        Me.printViewer.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.printViewer.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.printViewer.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.printViewer.ToolBars.Page.Continuous.Tag = "C1PreviewActionEnum.PageContinuous"
        Me.printViewer.ToolBars.Page.Continuous.ToolTipText = "Continuous View"
        Me.printViewer.ToolBars.Page.Continuous.Visible = False
        Me.printViewer.ToolBars.Page.Facing.Image = CType(resources.GetObject("printViewer.ToolBars.Page.Facing.Image"), System.Drawing.Image)
        Me.printViewer.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.printViewer.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.printViewer.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.printViewer.ToolBars.Page.Facing.Tag = "C1PreviewActionEnum.PageFacing"
        Me.printViewer.ToolBars.Page.Facing.ToolTipText = "Pages Facing View"
        Me.printViewer.ToolBars.Page.Facing.Visible = False
        Me.printViewer.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("printViewer.ToolBars.Page.FacingContinuous.Image"), System.Drawing.Image)
        Me.printViewer.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.printViewer.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.printViewer.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.printViewer.ToolBars.Page.FacingContinuous.Tag = "C1PreviewActionEnum.PageFacingContinuous"
        Me.printViewer.ToolBars.Page.FacingContinuous.ToolTipText = "Pages Facing Continuous View"
        Me.printViewer.ToolBars.Page.FacingContinuous.Visible = False
        Me.printViewer.ToolBars.Page.Single.Image = CType(resources.GetObject("printViewer.ToolBars.Page.Single.Image"), System.Drawing.Image)
        Me.printViewer.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.printViewer.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.printViewer.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.printViewer.ToolBars.Page.Single.Tag = "C1PreviewActionEnum.PageSingle"
        Me.printViewer.ToolBars.Page.Single.ToolTipText = "Single Page View"
        Me.printViewer.ToolBars.Page.Single.Visible = False
        Me.printViewer.ToolBars.Search.CloseSearch.Image = CType(resources.GetObject("printViewer.ToolBars.Search.CloseSearch.Image"), System.Drawing.Image)
        Me.printViewer.ToolBars.Search.CloseSearch.Name = "btnCloseSearch"
        Me.printViewer.ToolBars.Search.CloseSearch.Size = New System.Drawing.Size(23, 20)
        Me.printViewer.ToolBars.Search.CloseSearch.Tag = "C1PreviewActionEnum.CloseSearch"
        Me.printViewer.ToolBars.Search.CloseSearch.ToolTipText = "Close"
        Me.printViewer.ToolBars.Search.CloseSearch.Visible = False
        Me.printViewer.ToolBars.Search.MatchCase.Name = "btnMatchCase"
        Me.printViewer.ToolBars.Search.MatchCase.Size = New System.Drawing.Size(73, 22)
        Me.printViewer.ToolBars.Search.MatchCase.Tag = "C1PreviewActionEnum.MatchCase"
        Me.printViewer.ToolBars.Search.MatchCase.Text = "Match Case"
        Me.printViewer.ToolBars.Search.MatchCase.ToolTipText = "Search with case sensitivity"
        Me.printViewer.ToolBars.Search.MatchCase.Visible = False
        Me.printViewer.ToolBars.Search.MatchWholeWord.Name = "btnMatchWholeWord"
        Me.printViewer.ToolBars.Search.MatchWholeWord.Size = New System.Drawing.Size(77, 19)
        Me.printViewer.ToolBars.Search.MatchWholeWord.Tag = "C1PreviewActionEnum.MatchWholeWord"
        Me.printViewer.ToolBars.Search.MatchWholeWord.Text = "Whole Word"
        Me.printViewer.ToolBars.Search.MatchWholeWord.ToolTipText = "Match whole word only"
        Me.printViewer.ToolBars.Search.MatchWholeWord.Visible = False
        Me.printViewer.ToolBars.Search.SearchLabel.Name = "lblSearch"
        Me.printViewer.ToolBars.Search.SearchLabel.Size = New System.Drawing.Size(33, 22)
        Me.printViewer.ToolBars.Search.SearchLabel.Tag = "C1PreviewActionEnum.SearchLabel"
        Me.printViewer.ToolBars.Search.SearchLabel.Text = "Find:"
        Me.printViewer.ToolBars.Search.SearchLabel.Visible = False
        Me.printViewer.ToolBars.Search.SearchNext.Image = CType(resources.GetObject("printViewer.ToolBars.Search.SearchNext.Image"), System.Drawing.Image)
        Me.printViewer.ToolBars.Search.SearchNext.Name = "btnSearchNext"
        Me.printViewer.ToolBars.Search.SearchNext.Size = New System.Drawing.Size(23, 22)
        Me.printViewer.ToolBars.Search.SearchNext.Tag = "C1PreviewActionEnum.SearchNext"
        Me.printViewer.ToolBars.Search.SearchNext.ToolTipText = "Search Next"
        Me.printViewer.ToolBars.Search.SearchNext.Visible = False
        Me.printViewer.ToolBars.Search.SearchPrevious.Image = CType(resources.GetObject("printViewer.ToolBars.Search.SearchPrevious.Image"), System.Drawing.Image)
        Me.printViewer.ToolBars.Search.SearchPrevious.Name = "btnSearchPrevious"
        Me.printViewer.ToolBars.Search.SearchPrevious.Size = New System.Drawing.Size(23, 22)
        Me.printViewer.ToolBars.Search.SearchPrevious.Tag = "C1PreviewActionEnum.SearchPrevious"
        Me.printViewer.ToolBars.Search.SearchPrevious.ToolTipText = "Search Previous"
        Me.printViewer.ToolBars.Search.SearchPrevious.Visible = False
        Me.printViewer.ToolBars.Search.SearchText.Name = "txtSearchText"
        Me.printViewer.ToolBars.Search.SearchText.Size = New System.Drawing.Size(200, 25)
        Me.printViewer.ToolBars.Search.SearchText.Tag = "C1PreviewActionEnum.SearchText"
        Me.printViewer.ToolBars.Search.SearchText.Visible = False
        Me.printViewer.ToolBars.Search.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.printViewer.ToolBars.Search.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.printViewer.ToolBars.Search.SearchLabel, Me.printViewer.ToolBars.Search.SearchText, Me.printViewer.ToolBars.Search.SearchNext, Me.printViewer.ToolBars.Search.SearchPrevious, Me.printViewer.ToolBars.Search.MatchCase, Me.printViewer.ToolBars.Search.MatchWholeWord, Me.printViewer.ToolBars.Search.CloseSearch})
        Me.printViewer.ToolBars.Search.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.printViewer.ToolBars.Search.ToolStrip.Name = "searchStrip"
        Me.printViewer.ToolBars.Search.ToolStrip.Size = New System.Drawing.Size(444, 25)
        Me.printViewer.ToolBars.Search.ToolStrip.TabIndex = 6
        Me.printViewer.ToolBars.Search.ToolStrip.Tag = "C1PreviewSearchToolStrip"
        Me.printViewer.ToolBars.Search.ToolStrip.Visible = False
        Me.printViewer.ToolBars.Text.Find.Image = CType(resources.GetObject("printViewer.ToolBars.Text.Find.Image"), System.Drawing.Image)
        Me.printViewer.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.printViewer.ToolBars.Text.Find.Name = "btnFind"
        Me.printViewer.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 22)
        Me.printViewer.ToolBars.Text.Find.Tag = "C1PreviewActionEnum.Find"
        Me.printViewer.ToolBars.Text.Find.ToolTipText = "Find Text"
        Me.printViewer.ToolBars.Text.Find.Visible = False
        Me.printViewer.ToolBars.Text.Hand.Image = CType(resources.GetObject("printViewer.ToolBars.Text.Hand.Image"), System.Drawing.Image)
        Me.printViewer.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.printViewer.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.printViewer.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.printViewer.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
        Me.printViewer.ToolBars.Text.Hand.ToolTipText = "Hand Tool"
        Me.printViewer.ToolBars.Text.Hand.Visible = False
        Me.printViewer.ToolBars.Text.SelectText.Image = CType(resources.GetObject("printViewer.ToolBars.Text.SelectText.Image"), System.Drawing.Image)
        Me.printViewer.ToolBars.Text.SelectText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.printViewer.ToolBars.Text.SelectText.Name = "btnSelectTextTool"
        Me.printViewer.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 22)
        Me.printViewer.ToolBars.Text.SelectText.Tag = "C1PreviewActionEnum.SelectTextTool"
        Me.printViewer.ToolBars.Text.SelectText.ToolTipText = "Text Select Tool"
        Me.printViewer.ToolBars.Text.SelectText.Visible = False
        '
        'ctlPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.printViewer)
        Me.Name = "ctlPrint"
        Me.Size = New System.Drawing.Size(645, 433)
        CType(Me.printDocument, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintPreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PrintPreviewControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PrintPreviewControl.ResumeLayout(False)
        Me.PrintPreviewControl.PerformLayout()
        CType(Me.printViewer.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.printViewer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.printViewer.ResumeLayout(False)
        Me.printViewer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents printDocument As C1.C1Preview.C1PrintDocument
    Friend WithEvents PrintPreviewControl As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents printViewer As C1.Win.C1Preview.C1PrintPreviewControl
End Class
