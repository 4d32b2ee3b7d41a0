Partial Class frmCrankSpeed
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents fraCursorPos As System.Windows.Forms.GroupBox
	Public WithEvents chkShowOriginal As System.Windows.Forms.CheckBox
	Public WithEvents txtAverageFilter As System.Windows.Forms.TextBox
	Public WithEvents chkAverageFilter As System.Windows.Forms.CheckBox
	Public WithEvents chkToothFilter As System.Windows.Forms.CheckBox
	Public WithEvents txtCyl As System.Windows.Forms.TextBox
	Public WithEvents chkMisfire As System.Windows.Forms.CheckBox
	Public WithEvents chkShowTiming As System.Windows.Forms.CheckBox
	Public WithEvents _txtMin_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtMax_0 As System.Windows.Forms.TextBox
	Public WithEvents txtSpeedRange As System.Windows.Forms.TextBox
	Public WithEvents chkFourier As System.Windows.Forms.CheckBox
	Public WithEvents lblCurrentSpeed As System.Windows.Forms.Label
	Public WithEvents lblMaxVariance As System.Windows.Forms.Label
	Public WithEvents lblMisfireSample As System.Windows.Forms.Label
	Public WithEvents lblCyl As System.Windows.Forms.Label
	Public WithEvents lblScanRate As System.Windows.Forms.Label
	Public WithEvents lblCrank As System.Windows.Forms.Label
	Public WithEvents lblSpeed As System.Windows.Forms.Label
	Public WithEvents fraBorders As System.Windows.Forms.GroupBox
	Public WithEvents cmdStartStop As System.Windows.Forms.Button
	Public WithEvents chkFourierCurve As System.Windows.Forms.CheckBox
	Public WithEvents txtAmplitude As System.Windows.Forms.TextBox
	Public WithEvents txtOrder As System.Windows.Forms.TextBox
	Public WithEvents lblAmplitude As System.Windows.Forms.Label
	Public WithEvents lblOrder As System.Windows.Forms.Label
	Public WithEvents fraFourier As System.Windows.Forms.Panel
	Public WithEvents fraOptions As System.Windows.Forms.Panel
#End Region 
End Class
