<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrint
#Region "Vom Windows Form-Designer generierter Code "
	Inherits System.Windows.Forms.Form
	
	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	
	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrint))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
		Me.chaCurvePrint = New C1.Win.C1Chart.C1Chart
		Me.oPrnPrevCntl = New C1.Win.C1Preview.C1PrintPreviewControl
		CType(Me.chaCurvePrint, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.oPrnPrevCntl, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.oPrnPrevCntl.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.oPrnPrevCntl.SuspendLayout()
		Me.SuspendLayout()
		'
		'chaCurvePrint
		'
		Me.chaCurvePrint.Location = New System.Drawing.Point(875, 341)
		Me.chaCurvePrint.Name = "chaCurvePrint"
		Me.chaCurvePrint.PropBag = resources.GetString("chaCurvePrint.PropBag")
		Me.chaCurvePrint.Size = New System.Drawing.Size(159, 45)
		Me.chaCurvePrint.TabIndex = 160
		Me.chaCurvePrint.TabStop = False
		Me.chaCurvePrint.UseDoubleBuffer = True
		Me.chaCurvePrint.Visible = False
		'
		'oPrnPrevCntl
		'
		Me.oPrnPrevCntl.Dock = System.Windows.Forms.DockStyle.Fill
		Me.oPrnPrevCntl.Location = New System.Drawing.Point(0, 0)
		Me.oPrnPrevCntl.Name = "oPrnPrevCntl"
		'
		'
		'
		Me.oPrnPrevCntl.PreviewPane.IntegrateExternalTools = True
		Me.oPrnPrevCntl.PreviewPane.ShowRulers = C1.Win.C1Preview.ShowRulersFlags.Horizontal
		Me.oPrnPrevCntl.PreviewPane.TabIndex = 0
		Me.oPrnPrevCntl.Size = New System.Drawing.Size(1134, 546)
		Me.oPrnPrevCntl.TabIndex = 161
		Me.oPrnPrevCntl.Text = "C1PrintPreviewControl1"
		Me.oPrnPrevCntl.ToolBars.File.Open.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.File.Open.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.File.Open.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.File.Open.Name = "btnFileOpen"
		Me.oPrnPrevCntl.ToolBars.File.Open.Size = New System.Drawing.Size(32, 22)
		Me.oPrnPrevCntl.ToolBars.File.Open.Tag = "C1PreviewActionEnum.FileOpen"
		Me.oPrnPrevCntl.ToolBars.File.PageSetup.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.File.PageSetup.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.File.PageSetup.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.File.PageSetup.Name = "btnPageSetup"
		Me.oPrnPrevCntl.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.File.PageSetup.Tag = "C1PreviewActionEnum.PageSetup"
		Me.oPrnPrevCntl.ToolBars.File.Print.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.File.Print.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.File.Print.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.File.Print.Name = "btnPrint"
		Me.oPrnPrevCntl.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.File.Print.Tag = "C1PreviewActionEnum.Print"
		Me.oPrnPrevCntl.ToolBars.File.Reflow.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.File.Reflow.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.File.Reflow.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.File.Reflow.Name = "btnReflow"
		Me.oPrnPrevCntl.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.File.Reflow.Tag = "C1PreviewActionEnum.Reflow"
		Me.oPrnPrevCntl.ToolBars.File.Save.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.File.Save.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.File.Save.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.File.Save.Name = "btnFileSave"
		Me.oPrnPrevCntl.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.File.Save.Tag = "C1PreviewActionEnum.FileSave"
		Me.oPrnPrevCntl.ToolBars.File.ToolTipFileOpen = ""
		Me.oPrnPrevCntl.ToolBars.File.ToolTipFileSave = ""
		Me.oPrnPrevCntl.ToolBars.File.ToolTipPageSetup = ""
		Me.oPrnPrevCntl.ToolBars.File.ToolTipPrint = ""
		Me.oPrnPrevCntl.ToolBars.File.ToolTipReflow = ""
		Me.oPrnPrevCntl.ToolBars.Navigation.GoFirst.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Navigation.GoFirst.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Navigation.GoFirst.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
		Me.oPrnPrevCntl.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.Navigation.GoFirst.Tag = "C1PreviewActionEnum.GoFirst"
		Me.oPrnPrevCntl.ToolBars.Navigation.GoLast.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Navigation.GoLast.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Navigation.GoLast.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Navigation.GoLast.Name = "btnGoLast"
		Me.oPrnPrevCntl.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.Navigation.GoLast.Tag = "C1PreviewActionEnum.GoLast"
		Me.oPrnPrevCntl.ToolBars.Navigation.GoNext.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Navigation.GoNext.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Navigation.GoNext.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Navigation.GoNext.Name = "btnGoNext"
		Me.oPrnPrevCntl.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.Navigation.GoNext.Tag = "C1PreviewActionEnum.GoNext"
		Me.oPrnPrevCntl.ToolBars.Navigation.GoPrev.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Navigation.GoPrev.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Navigation.GoPrev.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
		Me.oPrnPrevCntl.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.Navigation.GoPrev.Tag = "C1PreviewActionEnum.GoPrev"
		Me.oPrnPrevCntl.ToolBars.Navigation.HistoryNext.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Navigation.HistoryNext.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Navigation.HistoryNext.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
		Me.oPrnPrevCntl.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(32, 22)
		Me.oPrnPrevCntl.ToolBars.Navigation.HistoryNext.Tag = "C1PreviewActionEnum.HistoryNext"
		Me.oPrnPrevCntl.ToolBars.Navigation.HistoryPrev.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Navigation.HistoryPrev.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Navigation.HistoryPrev.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
		Me.oPrnPrevCntl.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(32, 22)
		Me.oPrnPrevCntl.ToolBars.Navigation.HistoryPrev.Tag = "C1PreviewActionEnum.HistoryPrev"
		Me.oPrnPrevCntl.ToolBars.Navigation.ToolTipGoToFirstPage = ""
		Me.oPrnPrevCntl.ToolBars.Navigation.ToolTipGoToLastPage = ""
		Me.oPrnPrevCntl.ToolBars.Navigation.ToolTipGoToNextPage = ""
		Me.oPrnPrevCntl.ToolBars.Navigation.ToolTipGoToPrevPage = ""
		Me.oPrnPrevCntl.ToolBars.Navigation.ToolTipHistoryNext = ""
		Me.oPrnPrevCntl.ToolBars.Navigation.ToolTipHistoryPrev = ""
		Me.oPrnPrevCntl.ToolBars.Navigation.ToolTipPageNo = Nothing
		Me.oPrnPrevCntl.ToolBars.Page.Continuous.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Page.Continuous.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Page.Continuous.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Page.Continuous.Name = "btnPageContinuous"
		Me.oPrnPrevCntl.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.Page.Continuous.Tag = "C1PreviewActionEnum.PageContinuous"
		Me.oPrnPrevCntl.ToolBars.Page.Facing.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Page.Facing.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Page.Facing.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Page.Facing.Name = "btnPageFacing"
		Me.oPrnPrevCntl.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.Page.Facing.Tag = "C1PreviewActionEnum.PageFacing"
		Me.oPrnPrevCntl.ToolBars.Page.FacingContinuous.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Page.FacingContinuous.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Page.FacingContinuous.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
		Me.oPrnPrevCntl.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.Page.FacingContinuous.Tag = "C1PreviewActionEnum.PageFacingContinuous"
		Me.oPrnPrevCntl.ToolBars.Page.Single.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Page.Single.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Page.Single.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Page.Single.Name = "btnPageSingle"
		Me.oPrnPrevCntl.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.Page.Single.Tag = "C1PreviewActionEnum.PageSingle"
		Me.oPrnPrevCntl.ToolBars.Page.ToolTipViewContinuous = ""
		Me.oPrnPrevCntl.ToolBars.Page.ToolTipViewFacing = ""
		Me.oPrnPrevCntl.ToolBars.Page.ToolTipViewFacingContinuous = ""
		Me.oPrnPrevCntl.ToolBars.Page.ToolTipViewSinglePage = ""
		Me.oPrnPrevCntl.ToolBars.Text.Hand.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Text.Hand.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Text.Hand.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Text.Hand.Name = "btnHandTool"
		Me.oPrnPrevCntl.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.Text.Hand.Tag = "C1PreviewActionEnum.HandTool"
		Me.oPrnPrevCntl.ToolBars.Text.ToolTipToolHand = ""
		Me.oPrnPrevCntl.ToolBars.Zoom.ToolTipToolZoomIn = Nothing
		Me.oPrnPrevCntl.ToolBars.Zoom.ToolTipToolZoomOut = Nothing
		Me.oPrnPrevCntl.ToolBars.Zoom.ToolTipZoomFactor = Nothing
		Me.oPrnPrevCntl.ToolBars.Zoom.ToolTipZoomIn = ""
		Me.oPrnPrevCntl.ToolBars.Zoom.ToolTipZoomOut = ""
		Me.oPrnPrevCntl.ToolBars.Zoom.ToolTipZoomTool = ""
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomIn.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Zoom.ZoomIn.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomIn.Tag = "C1PreviewActionEnum.ZoomIn"
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomInTool.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Zoom.ZoomInTool.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomInTool.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomInTool.Name = "itemZoomInTool"
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomInTool.Size = New System.Drawing.Size(155, 22)
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomInTool.Tag = "C1PreviewActionEnum.ZoomInTool"
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomInTool.Text = "Zoom In Tool"
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomOut.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Zoom.ZoomOut.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 22)
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomOut.Tag = "C1PreviewActionEnum.ZoomOut"
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomOutTool.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Zoom.ZoomOutTool.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomOutTool.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomOutTool.Name = "itemZoomOutTool"
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomOutTool.Size = New System.Drawing.Size(155, 22)
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomOutTool.Tag = "C1PreviewActionEnum.ZoomOutTool"
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomOutTool.Text = "Zoom Out Tool"
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.oPrnPrevCntl.ToolBars.Zoom.ZoomInTool, Me.oPrnPrevCntl.ToolBars.Zoom.ZoomOutTool})
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomTool.Image = CType(resources.GetObject("oPrnPrevCntl.ToolBars.Zoom.ZoomTool.Image"), System.Drawing.Image)
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomTool.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(32, 22)
		Me.oPrnPrevCntl.ToolBars.Zoom.ZoomTool.Tag = "C1PreviewActionEnum.ZoomInTool"
		'
		'frmPrint
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(1134, 546)
		Me.Controls.Add(Me.oPrnPrevCntl)
		Me.Controls.Add(Me.chaCurvePrint)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.HelpProvider1.SetHelpKeyword(Me, "33000")
		Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(76, 101)
		Me.Name = "frmPrint"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.HelpProvider1.SetShowHelp(Me, True)
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Printing"
		CType(Me.chaCurvePrint, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.oPrnPrevCntl.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.oPrnPrevCntl, System.ComponentModel.ISupportInitialize).EndInit()
		Me.oPrnPrevCntl.ResumeLayout(False)
		Me.oPrnPrevCntl.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
	Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
	Friend WithEvents chaCurvePrint As C1.Win.C1Chart.C1Chart
	Friend WithEvents oPrnPrevCntl As C1.Win.C1Preview.C1PrintPreviewControl
End Class
