Partial Class frmDBViewer
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuShowFilterInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteCurveInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrZoom As System.Windows.Forms.Timer
    Friend WithEvents cmChartRange As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDeleteSection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveSectionRange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackground As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuScaleAllToDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCurveScaleToFit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCurveScaleToDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCurveScaleAllToFit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCurveScaleAllToDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dtPicker As C1.Win.Calendar.C1DateEdit
    Friend WithEvents mnuBinarySeries As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents lblSystem As System.Windows.Forms.Label
    Friend WithEvents mnuColorsDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuColoredParameterNames As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRetainCurveSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents udSelectCurve As NumericUpDownX
    Friend WithEvents mnuPointsOrLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportInterval5s As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportFullResolution As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportInterval100Ms As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportInterval1S As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportInterval10s As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmAnnotation As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDeleteAnnotation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditAnnotation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmChangeName As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuChangeName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAddAnnotation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuStopLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCombinedRangeChange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuScaleBreaks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdBrowse As C1.Win.C1Input.C1SplitButton
    Friend WithEvents mnuCurveScaleToFit2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCurveScaleToDefault2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInverted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDataMinMax As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrDateTimePicker As System.Windows.Forms.Timer
    Friend WithEvents mnuFindDataMin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MinToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
