' Lazily builds a C1PrintPreviewControl inside this user control and declares the delegate and
' enum types the class exposes for its events, checkbox states, export choices and cell property
' codes. CrearC1PrintPreviewControl does nothing when c1PreviewControl already exists. Otherwise
' it creates the control and sets up its preview pane and its file, navigation, page, search, text
' and zoom toolbars. That setup runs inside BeginInit/EndInit and SuspendLayout/ResumeLayout
' brackets, and the control is then added hidden to Controls. Delegates with ByRef parameters let
' a handler hand a cancel flag, a color or strings back to the code that raises the event. The
' enums give fixed integer codes, several with explicit or gapped values, so code that stores or
' compares them as integers depends on those exact numbers.
Partial Public Class ctlFlexConsulta
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Creates and configures the preview control once. Because of the Nothing check, a second call
    ''' changes nothing and never adds a second instance to Controls. It also does not reapply any
    ''' of these settings, so property changes made after the first call survive later calls.
    ''' </summary>
    Private Sub CrearC1PrintPreviewControl()

        ' The field doubles as the "already built" flag. Setting it back to Nothing without
        ' disposing and removing the old control would make the next call add another preview
        ' control beside the first.
        If IsNothing(c1PreviewControl) Then

            ' The new instance is stored in the field before anything else, because every
            ' following statement configures it through Me.c1PreviewControl.
            Me.c1PreviewControl = New C1.Win.C1Preview.C1PrintPreviewControl()
            ' BeginInit is called on the control and then on its PreviewPane, so both defer
            ' initialization work while properties are set. The matching EndInit calls near the
            ' end run in reverse order, pane first, keeping the brackets nested.
            CType(Me.c1PreviewControl, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.c1PreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
            ' Layout is suspended while dozens of properties change, so the control does not
            ' recalculate its layout after each one. ResumeLayout and PerformLayout at the end run
            ' a single pass instead.
            Me.c1PreviewControl.SuspendLayout()
            '
            'c1PreviewControl
            '
            Me.c1PreviewControl.AvailablePreviewActions = CType(1131544370L, C1.Win.C1Preview.C1PreviewActionFlags)
            ' The control uses an 8-point Verdana font.
            Me.c1PreviewControl.Font = New System.Drawing.Font("Verdana", 8.0!)
            ' The control is placed 32 pixels below the top-left corner of this user control with
            ' an initial size of 481 by 109. TabIndex 7 sets its position in the tab order among
            ' this control's children.
            Me.c1PreviewControl.Location = New System.Drawing.Point(0, 32)
            Me.c1PreviewControl.Name = "c1PreviewControl"
            ' With the navigation panel hidden, the preview pane has the full area of the control.
            Me.c1PreviewControl.NavigationPanelVisible = False
            ' HideMargins is set to None so no page margins are suppressed in the pane.
            Me.c1PreviewControl.PreviewPane.HideMargins = C1.Win.C1Preview.HideMarginsFlags.None
            Me.c1PreviewControl.PreviewPane.IntegrateExternalTools = True
            ' Pages start in the Continuous layout. The page toolbar configured further down lets
            ' the user switch to single or facing layouts.
            Me.c1PreviewControl.PreviewPane.PageLayout = C1.Win.C1Preview.PageLayoutEnum.Continuous
            Me.c1PreviewControl.PreviewPane.TabIndex = 0
            Me.c1PreviewControl.Size = New System.Drawing.Size(481, 109)
            Me.c1PreviewControl.TabIndex = 7
            Me.c1PreviewControl.Text = "C1PrintPreviewControl1"
            '
            'btnFileOpen
            '
            Me.c1PreviewControl.ToolBars.File.Open.AutoSize = False
            ' The open-file button gets a fixed 17 by 22 size with AutoSize off. It stays hidden
            ' (see below), but it still takes its slot in the file strip's item list.
            Me.c1PreviewControl.ToolBars.File.Open.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.File.Open.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.File.Open.Name = "btnFileOpen"
            Me.c1PreviewControl.ToolBars.File.Open.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
            Me.c1PreviewControl.ToolBars.File.Open.Size = New System.Drawing.Size(17, 22)
            Me.c1PreviewControl.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
            ' Opening files from the preview is not offered. The button stays hidden but remains
            ' part of the strip.
            Me.c1PreviewControl.ToolBars.File.Open.Visible = False
            '
            'btnPageSetup
            '
            Me.c1PreviewControl.ToolBars.File.PageSetup.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
            ' Page setup stays visible. Its image comes from the same resources object as every
            ' other toolbar image here, looked up by a key built from the toolbar path.
            Me.c1PreviewControl.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.File.PageSetup.Name = "btnPageSetup"
            Me.c1PreviewControl.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
            Me.c1PreviewControl.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
            '
            'btnPrint
            '
            Me.c1PreviewControl.ToolBars.File.Print.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.File.Print.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.File.Print.Name = "btnPrint"
            Me.c1PreviewControl.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
            Me.c1PreviewControl.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
            ' Print is the only file button given its own ToolTipText here. The file toolbar's
            ' tooltip strings are blanked a few lines below.
            Me.c1PreviewControl.ToolBars.File.Print.ToolTipText = "Print"
            '
            'btnReflow
            '
            Me.c1PreviewControl.ToolBars.File.Reflow.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.File.Reflow.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.File.Reflow.Name = "btnReflow"
            Me.c1PreviewControl.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
            Me.c1PreviewControl.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
            ' Reflow is hidden like Open. This leaves btnCerrar, Save, PageSetup and Print as the
            ' visible items of the file strip.
            Me.c1PreviewControl.ToolBars.File.Reflow.Visible = False
            '
            'btnFileSave
            '
            Me.c1PreviewControl.ToolBars.File.Save.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.File.Save.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.File.Save.Name = "btnFileSave"
            Me.c1PreviewControl.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
            ' Each item's Tag holds a string naming a preview action. These strings are plain text
            ' and are not checked against any enum here.
            Me.c1PreviewControl.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
            '
            'fileStrip
            '
            Me.c1PreviewControl.ToolBars.File.ToolStrip.Dock = System.Windows.Forms.DockStyle.None
            ' AddRange sets the file strip's item order, with btnCerrar from this class first so
            ' it sits leftmost, ahead of the preview's own file buttons. btnCerrar therefore has
            ' to be created before this method is called.
            Me.c1PreviewControl.ToolBars.File.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCerrar, Me.c1PreviewControl.ToolBars.File.Open, Me.c1PreviewControl.ToolBars.File.Save, Me.c1PreviewControl.ToolBars.File.PageSetup, Me.c1PreviewControl.ToolBars.File.Print, Me.c1PreviewControl.ToolBars.File.Reflow})
            ' The file strip is not docked (Dock is None above), so it is positioned explicitly at
            ' (3, 0) with a size of 104 by 25.
            Me.c1PreviewControl.ToolBars.File.ToolStrip.Location = New System.Drawing.Point(3, 0)
            Me.c1PreviewControl.ToolBars.File.ToolStrip.Name = "fileStrip"
            Me.c1PreviewControl.ToolBars.File.ToolStrip.Size = New System.Drawing.Size(104, 25)
            Me.c1PreviewControl.ToolBars.File.ToolStrip.TabIndex = 0
            ' The file toolbar's own tooltip strings for open, save, page setup and reflow are set
            ' to empty strings.
            Me.c1PreviewControl.ToolBars.File.ToolTipFileOpen = ""
            Me.c1PreviewControl.ToolBars.File.ToolTipFileSave = ""
            Me.c1PreviewControl.ToolBars.File.ToolTipPageSetup = ""
            Me.c1PreviewControl.ToolBars.File.ToolTipReflow = ""
            '
            'btnGoFirst
            '
            Me.c1PreviewControl.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
            ' The first, last, next and previous page buttons are left visible. GoLast and GoNext
            ' are 20 pixels high, while GoFirst and GoPrev are 22.
            Me.c1PreviewControl.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
            Me.c1PreviewControl.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
            Me.c1PreviewControl.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
            '
            'btnGoLast
            '
            Me.c1PreviewControl.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Navigation.GoLast.Name = "btnGoLast"
            Me.c1PreviewControl.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 20)
            Me.c1PreviewControl.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
            ' GoLast, GoNext and GoPrev get English tooltips directly on the item.
            Me.c1PreviewControl.ToolBars.Navigation.GoLast.ToolTipText = "Go To Last Page"
            '
            'btnGoNext
            '
            Me.c1PreviewControl.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Navigation.GoNext.Name = "btnGoNext"
            Me.c1PreviewControl.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 20)
            Me.c1PreviewControl.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
            Me.c1PreviewControl.ToolBars.Navigation.GoNext.ToolTipText = "Go To Next Page"
            '
            'btnGoPrev
            '
            Me.c1PreviewControl.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
            Me.c1PreviewControl.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
            Me.c1PreviewControl.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
            Me.c1PreviewControl.ToolBars.Navigation.GoPrev.ToolTipText = "Go To Previous Page"
            '
            'btnHistoryNext
            '
            Me.c1PreviewControl.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
            Me.c1PreviewControl.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 22)
            Me.c1PreviewControl.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
            Me.c1PreviewControl.ToolBars.Navigation.HistoryNext.ToolTipText = "Next View"
            ' Both view-history buttons, next here and previous below, are hidden. They are still
            ' given images, sizes and tooltips.
            Me.c1PreviewControl.ToolBars.Navigation.HistoryNext.Visible = False
            '
            'btnHistoryPrev
            '
            Me.c1PreviewControl.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
            Me.c1PreviewControl.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 22)
            Me.c1PreviewControl.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
            Me.c1PreviewControl.ToolBars.Navigation.HistoryPrev.ToolTipText = "Previous View"
            Me.c1PreviewControl.ToolBars.Navigation.HistoryPrev.Visible = False
            Me.c1PreviewControl.ToolBars.Navigation.ToolTipGoToFirstPage = ""
            ' ToolTipPageNo is set to Nothing, while ToolTipGoToFirstPage is set to an empty
            ' string.
            Me.c1PreviewControl.ToolBars.Navigation.ToolTipPageNo = Nothing
            '
            'btnPageContinuous
            '
            Me.c1PreviewControl.ToolBars.Page.Continuous.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Page.Continuous.Image"), System.Drawing.Image)
            ' All four page-layout buttons (Continuous, Facing, FacingContinuous and Single) are
            ' left visible, so the user can change the Continuous layout set on the pane above.
            Me.c1PreviewControl.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Page.Continuous.Name = "btnPageContinuous"
            Me.c1PreviewControl.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 20)
            Me.c1PreviewControl.ToolBars.Page.Continuous.Tag = "C1PreviewActionEnum.PageContinuous"
            '
            'btnPageFacing
            '
            Me.c1PreviewControl.ToolBars.Page.Facing.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Page.Facing.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Page.Facing.Name = "btnPageFacing"
            Me.c1PreviewControl.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 20)
            Me.c1PreviewControl.ToolBars.Page.Facing.Tag = "C1PreviewActionEnum.PageFacing"
            '
            'btnPageFacingContinuous
            '
            Me.c1PreviewControl.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Page.FacingContinuous.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
            Me.c1PreviewControl.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 20)
            Me.c1PreviewControl.ToolBars.Page.FacingContinuous.Tag = "C1PreviewActionEnum.PageFacingContinuous"
            '
            'btnPageSingle
            '
            Me.c1PreviewControl.ToolBars.Page.Single.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Page.Single.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Page.Single.Name = "btnPageSingle"
            Me.c1PreviewControl.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
            Me.c1PreviewControl.ToolBars.Page.Single.Tag = "C1PreviewActionEnum.PageSingle"
            ' The page toolbar's four view tooltips are set to empty strings.
            Me.c1PreviewControl.ToolBars.Page.ToolTipViewContinuous = ""
            Me.c1PreviewControl.ToolBars.Page.ToolTipViewFacing = ""
            Me.c1PreviewControl.ToolBars.Page.ToolTipViewFacingContinuous = ""
            Me.c1PreviewControl.ToolBars.Page.ToolTipViewSinglePage = ""
            '
            'btnCloseSearch
            '
            Me.c1PreviewControl.ToolBars.Search.CloseSearch.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Search.CloseSearch.Image"), System.Drawing.Image)
            ' Every one of the seven search-toolbar items is hidden: close, match case, whole
            ' word, the label, next, previous and the text box. Each one still gets a name, size,
            ' tag and, where present, text or tooltip.
            Me.c1PreviewControl.ToolBars.Search.CloseSearch.Name = "btnCloseSearch"
            Me.c1PreviewControl.ToolBars.Search.CloseSearch.Size = New System.Drawing.Size(23, 22)
            Me.c1PreviewControl.ToolBars.Search.CloseSearch.Tag = "C1PreviewActionEnum.CloseSearch"
            Me.c1PreviewControl.ToolBars.Search.CloseSearch.ToolTipText = "Close"
            Me.c1PreviewControl.ToolBars.Search.CloseSearch.Visible = False
            '
            'btnMatchCase
            '
            Me.c1PreviewControl.ToolBars.Search.MatchCase.Name = "btnMatchCase"
            ' Match Case and Whole Word are text items, 73 and 77 pixels wide, with no image
            ' assigned.
            Me.c1PreviewControl.ToolBars.Search.MatchCase.Size = New System.Drawing.Size(73, 22)
            Me.c1PreviewControl.ToolBars.Search.MatchCase.Tag = "C1PreviewActionEnum.MatchCase"
            Me.c1PreviewControl.ToolBars.Search.MatchCase.Text = "Match Case"
            Me.c1PreviewControl.ToolBars.Search.MatchCase.ToolTipText = "Search with case sensitivity"
            Me.c1PreviewControl.ToolBars.Search.MatchCase.Visible = False
            '
            'btnMatchWholeWord
            '
            Me.c1PreviewControl.ToolBars.Search.MatchWholeWord.Name = "btnMatchWholeWord"
            Me.c1PreviewControl.ToolBars.Search.MatchWholeWord.Size = New System.Drawing.Size(77, 22)
            Me.c1PreviewControl.ToolBars.Search.MatchWholeWord.Tag = "C1PreviewActionEnum.MatchWholeWord"
            Me.c1PreviewControl.ToolBars.Search.MatchWholeWord.Text = "Whole Word"
            Me.c1PreviewControl.ToolBars.Search.MatchWholeWord.ToolTipText = "Match whole word only"
            Me.c1PreviewControl.ToolBars.Search.MatchWholeWord.Visible = False
            '
            'lblSearch
            '
            Me.c1PreviewControl.ToolBars.Search.SearchLabel.Name = "lblSearch"
            Me.c1PreviewControl.ToolBars.Search.SearchLabel.Size = New System.Drawing.Size(33, 22)
            Me.c1PreviewControl.ToolBars.Search.SearchLabel.Tag = "C1PreviewActionEnum.SearchLabel"
            ' The search label text is set even though the label is hidden.
            Me.c1PreviewControl.ToolBars.Search.SearchLabel.Text = "Find:"
            Me.c1PreviewControl.ToolBars.Search.SearchLabel.Visible = False
            '
            'btnSearchNext
            '
            Me.c1PreviewControl.ToolBars.Search.SearchNext.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Search.SearchNext.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Search.SearchNext.Name = "btnSearchNext"
            Me.c1PreviewControl.ToolBars.Search.SearchNext.Size = New System.Drawing.Size(23, 22)
            Me.c1PreviewControl.ToolBars.Search.SearchNext.Tag = "C1PreviewActionEnum.SearchNext"
            Me.c1PreviewControl.ToolBars.Search.SearchNext.ToolTipText = "Search Next"
            Me.c1PreviewControl.ToolBars.Search.SearchNext.Visible = False
            '
            'btnSearchPrevious
            '
            Me.c1PreviewControl.ToolBars.Search.SearchPrevious.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Search.SearchPrevious.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Search.SearchPrevious.Name = "btnSearchPrevious"
            Me.c1PreviewControl.ToolBars.Search.SearchPrevious.Size = New System.Drawing.Size(23, 22)
            Me.c1PreviewControl.ToolBars.Search.SearchPrevious.Tag = "C1PreviewActionEnum.SearchPrevious"
            Me.c1PreviewControl.ToolBars.Search.SearchPrevious.ToolTipText = "Search Previous"
            Me.c1PreviewControl.ToolBars.Search.SearchPrevious.Visible = False
            '
            'txtSearchText
            '
            Me.c1PreviewControl.ToolBars.Search.SearchText.Name = "txtSearchText"
            ' The search text box is 200 by 25, the widest item configured in this method.
            Me.c1PreviewControl.ToolBars.Search.SearchText.Size = New System.Drawing.Size(200, 25)
            Me.c1PreviewControl.ToolBars.Search.SearchText.Tag = "C1PreviewActionEnum.SearchText"
            Me.c1PreviewControl.ToolBars.Search.SearchText.Visible = False
            '
            'btnFind
            '
            Me.c1PreviewControl.ToolBars.Text.Find.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Text.Find.Image"), System.Drawing.Image)
            ' Find on the text toolbar stays visible, unlike the hand tool and the select-text
            ' tool below, which are both hidden.
            Me.c1PreviewControl.ToolBars.Text.Find.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Text.Find.Name = "btnFind"
            Me.c1PreviewControl.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 22)
            Me.c1PreviewControl.ToolBars.Text.Find.Tag = "C1PreviewActionEnum.Find"
            '
            'btnHandTool
            '
            Me.c1PreviewControl.ToolBars.Text.Hand.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Text.Hand.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Text.Hand.Name = "btnHandTool"
            Me.c1PreviewControl.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
            Me.c1PreviewControl.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
            ' The hand tool is hidden.
            Me.c1PreviewControl.ToolBars.Text.Hand.Visible = False
            '
            'btnSelectTextTool
            '
            Me.c1PreviewControl.ToolBars.Text.SelectText.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Text.SelectText.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Text.SelectText.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Text.SelectText.Name = "btnSelectTextTool"
            Me.c1PreviewControl.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 22)
            Me.c1PreviewControl.ToolBars.Text.SelectText.Tag = "C1PreviewActionEnum.SelectTextTool"
            ' Text selection is hidden as well, leaving Find as the only visible text-toolbar item
            ' configured here.
            Me.c1PreviewControl.ToolBars.Text.SelectText.Visible = False
            Me.c1PreviewControl.ToolBars.Text.ToolTipFind = ""
            Me.c1PreviewControl.ToolBars.Text.ToolTipToolHand = ""
            Me.c1PreviewControl.ToolBars.Text.ToolTipToolTextSelect = ""
            ' Three zoom tooltip properties are set to Nothing, and the next three are set to
            ' empty strings.
            Me.c1PreviewControl.ToolBars.Zoom.ToolTipToolZoomIn = Nothing
            Me.c1PreviewControl.ToolBars.Zoom.ToolTipToolZoomOut = Nothing
            Me.c1PreviewControl.ToolBars.Zoom.ToolTipZoomFactor = Nothing
            Me.c1PreviewControl.ToolBars.Zoom.ToolTipZoomIn = ""
            Me.c1PreviewControl.ToolBars.Zoom.ToolTipZoomOut = ""
            Me.c1PreviewControl.ToolBars.Zoom.ToolTipZoomTool = ""
            '
            'btnZoomIn
            '
            Me.c1PreviewControl.ToolBars.Zoom.ZoomIn.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Zoom.ZoomIn.Image"), System.Drawing.Image)
            ' The zoom-in and zoom-out buttons are left visible at the standard 23 by 22 size.
            Me.c1PreviewControl.ToolBars.Zoom.ZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
            Me.c1PreviewControl.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 22)
            Me.c1PreviewControl.ToolBars.Zoom.ZoomIn.Tag = "C1PreviewActionEnum.ZoomIn"
            '
            'itemZoomInTool
            '
            Me.c1PreviewControl.ToolBars.Zoom.ZoomInTool.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Zoom.ZoomInTool.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Zoom.ZoomInTool.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Zoom.ZoomInTool.Name = "itemZoomInTool"
            ' ZoomInTool and ZoomOutTool are 155 pixels wide and carry text, because a few lines
            ' below they become drop-down entries of the ZoomTool button rather than strip
            ' buttons.
            Me.c1PreviewControl.ToolBars.Zoom.ZoomInTool.Size = New System.Drawing.Size(155, 22)
            Me.c1PreviewControl.ToolBars.Zoom.ZoomInTool.Tag = "C1PreviewActionEnum.ZoomInTool"
            Me.c1PreviewControl.ToolBars.Zoom.ZoomInTool.Text = "Zoom In Tool"
            '
            'btnZoomOut
            '
            Me.c1PreviewControl.ToolBars.Zoom.ZoomOut.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Zoom.ZoomOut.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Zoom.ZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
            Me.c1PreviewControl.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 22)
            Me.c1PreviewControl.ToolBars.Zoom.ZoomOut.Tag = "C1PreviewActionEnum.ZoomOut"
            '
            'itemZoomOutTool
            '
            Me.c1PreviewControl.ToolBars.Zoom.ZoomOutTool.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Zoom.ZoomOutTool.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Zoom.ZoomOutTool.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Zoom.ZoomOutTool.Name = "itemZoomOutTool"
            Me.c1PreviewControl.ToolBars.Zoom.ZoomOutTool.Size = New System.Drawing.Size(155, 22)
            Me.c1PreviewControl.ToolBars.Zoom.ZoomOutTool.Tag = "C1PreviewActionEnum.ZoomOutTool"
            Me.c1PreviewControl.ToolBars.Zoom.ZoomOutTool.Text = "Zoom Out Tool"
            '
            'btnZoomTool
            '
            Me.c1PreviewControl.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.c1PreviewControl.ToolBars.Zoom.ZoomInTool, Me.c1PreviewControl.ToolBars.Zoom.ZoomOutTool})
            Me.c1PreviewControl.ToolBars.Zoom.ZoomTool.Image = CType(resources.GetObject("c1PreviewControl.ToolBars.Zoom.ZoomTool.Image"), System.Drawing.Image)
            Me.c1PreviewControl.ToolBars.Zoom.ZoomTool.ImageTransparentColor = System.Drawing.Color.Magenta
            Me.c1PreviewControl.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
            ' ZoomTool is 32 by 22, the same size as the hidden history buttons.
            Me.c1PreviewControl.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(32, 22)
            ' ZoomTool's Tag is set to the same "ZoomInTool" string as the drop-down item above.
            Me.c1PreviewControl.ToolBars.Zoom.ZoomTool.Tag = "C1PreviewActionEnum.ZoomInTool"
            ' The preview control is created hidden. Nothing in this method makes it visible, so
            ' the caller has to set Visible to True when the preview should appear.
            Me.c1PreviewControl.Visible = False
            '
            'ctlFlexConsulta
            '
            Me.Controls.Add(Me.c1PreviewControl)
            ' EndInit is called only after the control has been added to Controls, pane first and
            ' then the control. This closes the BeginInit pair opened at the start in reverse
            ' order.
            CType(Me.c1PreviewControl.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.c1PreviewControl, System.ComponentModel.ISupportInitialize).EndInit()
            ' ResumeLayout(False) re-enables layout without running it immediately. PerformLayout
            ' then forces one layout pass now that every property is set.
            Me.c1PreviewControl.ResumeLayout(False)
            Me.c1PreviewControl.PerformLayout()

        End If


    End Sub

    ''' <summary>
    ''' AfterEdit passes the row id, alias, row and column as Long, plus the cell value as Object so
    ''' that any value type can be passed.
    ''' </summary>
    Public Delegate Sub AfterEditEventHandler(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByVal pvVarValor As Object)
    ''' <summary>
    ''' AfterUserResize is the only delegate here with the standard sender and EventArgs signature.
    ''' </summary>
    Public Delegate Sub AfterUserResizeEventHandler(eventSender As Object, eventArgs As EventArgs)
    ''' <summary>
    ''' Because prBlnCancel is ByRef, a handler can set it to True and the code raising the event
    ''' reads it back afterwards. With several handlers attached, each one sees the value left by
    ''' the previous handler.
    ''' </summary>
    Public Delegate Sub BeforeEditEventHandler(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByRef prBlnCancel As Boolean)
    ''' <summary>
    ''' A handler receives the column name, its data type from clsColumnaCambioColor, and the value
    ''' both as a Decimal and as text. It writes its chosen color into the ByRef prColor, which
    ''' keeps the caller's value if no handler assigns it.
    ''' </summary>
    Public Delegate Sub CambiarColorColumnaEventHandler(ByVal pvStrNombreCol As String, ByVal pvIntTipoDato As clsColumnaCambioColor.PubEnumTipoDatoColumna, ByVal pvDecValueCol As Decimal, ByVal pvStrTextCol As String, ByRef prColor As System.Drawing.Color)
    ''' <summary>
    ''' CellButtonClick identifies the cell with the same four parameters as the edit events but
    ''' returns nothing.
    ''' </summary>
    Public Delegate Sub CellButtonClickEventHandler(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long)
    ''' <summary>
    ''' ClickDerecho, DblClick and SelChange pass only a row number, as Long.
    ''' </summary>
    Public Delegate Sub ClickDerechoEventHandler(ByVal Row As Long)
    Public Delegate Sub ConsultarEventHandler()
    Public Delegate Sub DblClickEventHandler(ByVal Row As Long)
    Public Delegate Sub EliminarEventHandler()
    ''' <summary>
    ''' GridError passes the C1FlexGrid GridErrorEventArgs on unchanged together with the sender.
    ''' </summary>
    Public Delegate Sub GridErrorEventHandler(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.GridErrorEventArgs)
    ''' <summary>
    ''' HeadClick and InicioEdicionCelda share the four cell-identifying parameters and have no
    ''' cancel flag.
    ''' </summary>
    Public Delegate Sub HeadClickEventHandler(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long)
    Public Delegate Sub InicioEdicionCeldaEventHandler(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long)
    ''' <summary>
    ''' KeyDown carries the key code and shift state as plain Integers rather than as KeyEventArgs.
    ''' </summary>
    Public Delegate Sub KeyDownEventHandler(ByVal pvIntCodeKey As Integer, ByVal pvIntShift As Integer)
    ''' <summary>
    ''' This delegate and the other parameterless ones carry no data, so a handler learns only that
    ''' the event happened.
    ''' </summary>
    Public Delegate Sub LeerPlanesCriteriosEventHandler()
    Public Delegate Sub LeerPredeterminadoEventHandler()
    Public Delegate Sub LeerTodosReportesEventHandler()
    ''' <summary>
    ''' The report type goes in as an Integer, and a handler fills the three ByRef strings. If no
    ''' handler assigns them, the raiser keeps whatever values it passed in.
    ''' </summary>
    Public Delegate Sub LeerUltimoUsadoEventHandler(ByVal intTipoReporte As Integer, ByRef strNombre As String, ByRef strUsuario As String, ByRef strUsuarioCreacion As String)
    Public Delegate Sub LeerYLlenarFormaEventHandler()
    Public Delegate Sub ObtuvoFocoEventHandler()
    Public Delegate Sub OrdenadoEventHandler()
    Public Delegate Sub RowColChangeEventHandler()
    Public Delegate Sub SalvarEventHandler()
    Public Delegate Sub SelChangeEventHandler(ByVal Row As Long)
    ''' <summary>
    ''' StartEdit has the same shape as BeforeEdit, including the ByRef cancel flag.
    ''' </summary>
    Public Delegate Sub StartEditEventHandler(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByRef prBlnCancel As Boolean)
    ''' <summary>
    ''' ValidacionCheck uses Integer row and column, unlike the Long used by the other delegates. It
    ''' also passes a PubEnumIndAccionCheck value saying which action is being validated, and a
    ''' ByRef cancel flag.
    ''' </summary>
    Public Delegate Sub ValidacionCheckEventHandler(ByVal pvIntFila As Integer, ByVal pvIntCol As Integer, ByRef prBlnCancel As Boolean, ByVal pvIntIndAccion As PubEnumIndAccionCheck)
    ''' <summary>
    ''' ValidateEdit adds the value being validated after the ByRef cancel flag, so a handler can
    ''' inspect the value and veto it.
    ''' </summary>
    Public Delegate Sub ValidateEditEventHandler(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByRef prBlnCancel As Boolean, ByVal pvVarValor As Object)
    Public Delegate Sub ValoresPredeterminadosEventHandler()

    ''' <summary>
    ''' Value 0 means no checkbox. Values 1 to 3 are checked, unchecked and grayed, and the flexTS
    ''' members repeat those three states as 4 to 6.
    ''' </summary>
    Public Enum CheckEnum As Integer
        flexNoCheckbox = 0
        flexChecked = 1
        flexUnchecked = 2
        flexGrayed = 3
        flexTSChecked = 4
        flexTSUnchecked = 5
        flexTSGrayed = 6
    End Enum

    ''' <summary>
    ''' Marking is 0 and unmarking is 1. This is the value passed as pvIntIndAccion in
    ''' ValidacionCheckEventHandler.
    ''' </summary>
    Public Enum PubEnumIndAccionCheck As Integer
        PubEnumIndAccionValidacionMarcar = 0
        PubEnumIndAccionValidacionDesmarcar = 1
    End Enum

    ''' <summary>
    ''' This private enum selects between two toolbars with codes 0 and 1.
    ''' </summary>
    Private Enum enumToolBar As Integer
        enumToolBarFlexGr = 0
        enumToolBarView = 1
    End Enum

    ''' <summary>
    ''' The export codes start at 1. A variable of this type that is never assigned holds 0, which
    ''' matches none of the four members.
    ''' </summary>
    Private Enum enumExportar As Integer
        enumExportarTxt = 1
        enumExportarCsv = 2
        enumExportarXls = 3
        enumExportarPdf = 4
    End Enum
    ''' <summary>
    ''' Members without an explicit value count on from the previous one, so flexcpText to
    ''' flexcpFont take 0 to 10. Values 11 and 12 and 14 to 17 have no name, so any code that
    ''' converts these members to or from Integer depends on the exact numbers.
    ''' </summary>
    Public Enum EnumCellPropertySettings As Integer
        flexcpText
        flexcpTextStyle
        flexcpAlignment
        flexcpPicture
        flexcpPictureAlignment
        flexcpChecked
        flexcpBackColor
        flexcpForeColor
        flexcpFloodPercent
        flexcpFloodColor
        flexcpFont
        ''' <summary>
        ''' The count jumps from flexcpFont at 10 to 13 here.
        ''' </summary>
        flexcpFontBold = 13
        ''' <summary>
        ''' From 18 the values run consecutively again, ending with flexcpRefresh at 27.
        ''' </summary>
        flexcpValue = 18
        flexcpTextDisplay = 19
        flexcpData = 20
        flexcpCustomFormat = 21
        flexcpLeft = 22
        flexcpTop = 23
        flexcpWidth = 24
        flexcpHeight = 25
        flexcpVariantValue = 26
        flexcpRefresh = 27
    End Enum

End Class
