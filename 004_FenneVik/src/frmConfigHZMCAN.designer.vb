Partial Class frmConfigHZMCAN
	Inherits HwParameters.BasicForm
	Public WithEvents _lblSegment_4 As System.Windows.Forms.Label
	Public WithEvents _lblSegmentUnit_3 As System.Windows.Forms.Label
	Public WithEvents _lblSegment_3 As System.Windows.Forms.Label
	Public WithEvents _lblSegmentUnit_2 As System.Windows.Forms.Label
	Public WithEvents _lblSegment_2 As System.Windows.Forms.Label
	Public WithEvents _lblSegmentUnit_1 As System.Windows.Forms.Label
	Public WithEvents _lblSegment_1 As System.Windows.Forms.Label
	Public WithEvents fraSegmente As System.Windows.Forms.GroupBox
	Public WithEvents fraCanBaudrate As System.Windows.Forms.Panel
	Public WithEvents fraCanCtrl As System.Windows.Forms.Panel
	Public WithEvents lblTimeOutDelayUnit As System.Windows.Forms.Label
	Public WithEvents lblTimeOutDelay As System.Windows.Forms.Label
	Public WithEvents lblNodeNo As System.Windows.Forms.Label
	Public WithEvents fraConfigGeneral As System.Windows.Forms.GroupBox
	Public WithEvents fraHZMCANConfig_1 As System.Windows.Forms.GroupBox
	Public WithEvents fraCANErrors As System.Windows.Forms.GroupBox
	Public WithEvents fraBedeutung As System.Windows.Forms.GroupBox
	Public WithEvents fraNetworkScan As System.Windows.Forms.GroupBox
End Class
