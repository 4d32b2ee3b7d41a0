Partial Friend Class frmSensorConfig
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Public WithEvents _fraTab_1 As System.Windows.Forms.Panel
	Public WithEvents ImageList1 As System.Windows.Forms.ImageList
	Public WithEvents _optUnit_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optUnit_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optUnit_2 As System.Windows.Forms.RadioButton
	Public WithEvents fraUnit As System.Windows.Forms.GroupBox
	Public WithEvents fraSensorConfig As System.Windows.Forms.GroupBox
	Public WithEvents cmdClose As System.Windows.Forms.Button
#End Region 
End Class
