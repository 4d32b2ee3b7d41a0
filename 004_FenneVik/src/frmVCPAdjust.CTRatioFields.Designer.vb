Partial Class frmVCPAdjust
    Inherits System.Windows.Forms.Form

    Public WithEvents txtCTRatio As System.Windows.Forms.TextBox
    Public WithEvents _lblCTRatioUnit_0 As System.Windows.Forms.Label
    Public WithEvents lblCTScaling As System.Windows.Forms.Label
    Public WithEvents lblCTRef As System.Windows.Forms.Label
    Public WithEvents _lblCTRatioUnit_1 As System.Windows.Forms.Label
    Public WithEvents fraCTPrimSide As System.Windows.Forms.GroupBox
    Public WithEvents _optCTRatio_0 As System.Windows.Forms.RadioButton
    Public WithEvents _optCTRatio_1 As System.Windows.Forms.RadioButton
    Public WithEvents fraCTSecSide As System.Windows.Forms.GroupBox
    Public WithEvents fraCTRatio As System.Windows.Forms.GroupBox
    Public WithEvents _fraTab_1 As System.Windows.Forms.GroupBox
    Public WithEvents tmrVCPAdjust As System.Windows.Forms.Timer
    Public WithEvents cmdClose As System.Windows.Forms.Button
End Class
