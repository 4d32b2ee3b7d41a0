Partial Class frmConfigDigOutputs
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents _chkTestSimple_0 As System.Windows.Forms.CheckBox
    Public WithEvents _imgActiv_0 As System.Windows.Forms.PictureBox
    Public WithEvents _imgInactiv_0 As System.Windows.Forms.PictureBox
    Public WithEvents _fraOutValue_0 As System.Windows.Forms.GroupBox
    Public WithEvents _chkTestSelSimple_0 As System.Windows.Forms.CheckBox
    Public WithEvents _fraTestSimpleSel_0 As System.Windows.Forms.GroupBox
    Public WithEvents _lblOutNum_0 As System.Windows.Forms.Label
    Public WithEvents _fraSimple_0 As System.Windows.Forms.GroupBox
    Public WithEvents fraSimpleView As System.Windows.Forms.Panel
    Public WithEvents lblTest As System.Windows.Forms.Label
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents tmrConfigDigOut As System.Windows.Forms.Timer
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents chkTestActiv As System.Windows.Forms.CheckBox
    Public WithEvents _cmbOp_0 As System.Windows.Forms.ComboBox
    Public WithEvents _cmbParam_0 As System.Windows.Forms.ComboBox
    Public WithEvents _chkInvert_0 As System.Windows.Forms.CheckBox
    Public WithEvents _imgActivParam_0 As System.Windows.Forms.PictureBox
    Public WithEvents _imgInactivParam_0 As System.Windows.Forms.PictureBox
    Public WithEvents _cmdMask_0 As System.Windows.Forms.Button
    Public WithEvents _lblNumber_0 As System.Windows.Forms.Label
    Public WithEvents _fraParam_0 As System.Windows.Forms.GroupBox
    Public WithEvents optLogic As System.Windows.Forms.RadioButton
    Public WithEvents optFlash As System.Windows.Forms.RadioButton
    Public WithEvents fraFlashOrLogic As System.Windows.Forms.Panel
    Public WithEvents _chkPrior_0 As System.Windows.Forms.CheckBox
    Public WithEvents lblPrior As System.Windows.Forms.Label
    Public WithEvents _linParam_0 As System.Windows.Forms.Label
    Public WithEvents _linParam_1 As System.Windows.Forms.Label
    Public WithEvents fraParameters As System.Windows.Forms.GroupBox
    Public WithEvents _chkErrorBitName_0 As System.Windows.Forms.CheckBox
    Public WithEvents _linMask_0 As System.Windows.Forms.Label
    Public WithEvents _linMask_1 As System.Windows.Forms.Label
    Public WithEvents _lblErrorBitName_0 As System.Windows.Forms.Label
    Public WithEvents fraBox As System.Windows.Forms.GroupBox
    Public WithEvents fraMask As System.Windows.Forms.Panel
#End Region
End Class
