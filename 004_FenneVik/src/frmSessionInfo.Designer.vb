Partial Friend Class frmSessionInfo
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

    Private sHWAccess(1) As String
    Private sCanDevices As String = ""

    Public WithEvents _lvwShowCanDevices_ColumnHeader_1 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lvwShowCanDevices_ColumnHeader_2 As System.Windows.Forms.ColumnHeader
    Public WithEvents _lvwShowCanDevices_ColumnHeader_3 As System.Windows.Forms.ColumnHeader
    Public WithEvents lvwShowCanDevices As System.Windows.Forms.ListView
    Public WithEvents fraShowCanDevices As System.Windows.Forms.Panel
    Public WithEvents _fraInfo_6 As System.Windows.Forms.GroupBox
    Public WithEvents _lblShowSW_1 As System.Windows.Forms.Label
    Public WithEvents _lblAccess_1 As System.Windows.Forms.Label
    Public WithEvents _lblShowMaxLevel_1 As System.Windows.Forms.Label
    Public WithEvents _lblMaxLevel_1 As System.Windows.Forms.Label
    Public WithEvents _lblAllowedSWVersion_1 As System.Windows.Forms.Label
    Public WithEvents _lblAllowedHWVersion_1 As System.Windows.Forms.Label
    Public WithEvents _lblSW_1 As System.Windows.Forms.Label
    Public WithEvents _fraAccess_1 As System.Windows.Forms.Panel
    Public WithEvents _lblShowSW_0 As System.Windows.Forms.Label
    Public WithEvents _lblAccess_0 As System.Windows.Forms.Label
    Public WithEvents _lblMaxLevel_0 As System.Windows.Forms.Label
    Public WithEvents _lblShowMaxLevel_0 As System.Windows.Forms.Label
    Public WithEvents _lblAllowedSWVersion_0 As System.Windows.Forms.Label
    Public WithEvents _lblAllowedHWVersion_0 As System.Windows.Forms.Label
    Public WithEvents _lblSW_0 As System.Windows.Forms.Label
    Public WithEvents _fraAccess_0 As System.Windows.Forms.Panel
    Public WithEvents _linInfo_1 As System.Windows.Forms.Label
    Public WithEvents _linInfo_0 As System.Windows.Forms.Label
    Public WithEvents lblShowExpiryDate As System.Windows.Forms.Label
    Public WithEvents lblExpiryDate As System.Windows.Forms.Label
    Public WithEvents lblIdentifier As System.Windows.Forms.Label
    Public WithEvents lblShowIdentifier As System.Windows.Forms.Label
    Public WithEvents _fraInfo_4 As System.Windows.Forms.GroupBox
    Public WithEvents lblConfigFile As System.Windows.Forms.Label
    Public WithEvents lblDateSet As System.Windows.Forms.Label
    Public WithEvents _fraInfo_3 As System.Windows.Forms.GroupBox
    Public WithEvents lblShowSoftVersion As System.Windows.Forms.Label
    Public WithEvents lblShowHardVersion As System.Windows.Forms.Label
    Public WithEvents lblShowGovSystem As System.Windows.Forms.Label
    Public WithEvents lblHardVersion As System.Windows.Forms.Label
    Public WithEvents lblSoftVersion As System.Windows.Forms.Label
    Public WithEvents lblGovSystem As System.Windows.Forms.Label
    Public WithEvents lblUserSoftVersion As System.Windows.Forms.Label
    Public WithEvents lblShowUserSoftVersion As System.Windows.Forms.Label
    Public WithEvents lblBootSoftVersion As System.Windows.Forms.Label
    Public WithEvents lblShowBootSoftVersion As System.Windows.Forms.Label
    Public WithEvents _fraInfo_1 As System.Windows.Forms.GroupBox
    Public WithEvents lblShowState As System.Windows.Forms.Label
    Public WithEvents lblState As System.Windows.Forms.Label
    Public WithEvents lblDate As System.Windows.Forms.Label
    Public WithEvents lblVersion As System.Windows.Forms.Label
    Public WithEvents lblShowVersion As System.Windows.Forms.Label
    Public WithEvents lblShowDate As System.Windows.Forms.Label
    Public WithEvents _fraInfo_0 As System.Windows.Forms.GroupBox
    Public WithEvents cmdPrint As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents fraButtons As System.Windows.Forms.Panel
    Public WithEvents lblPort As System.Windows.Forms.Label
    Public WithEvents lblBaudrate As System.Windows.Forms.Label
    Public WithEvents lblShowPort As System.Windows.Forms.Label
    Public WithEvents lblShowBaudrate As System.Windows.Forms.Label
    Public WithEvents _fraInfo_2 As System.Windows.Forms.GroupBox
    Public WithEvents lblPCNodeNumber As System.Windows.Forms.Label
    Public WithEvents lblNodeNum As System.Windows.Forms.Label
    Public WithEvents _lblBaudrateCan_4 As System.Windows.Forms.Label
    Public WithEvents _lblBaudrateCan_3 As System.Windows.Forms.Label
    Public WithEvents _lblBaudrateCan_2 As System.Windows.Forms.Label
    Public WithEvents _lblBaudrateCan_1 As System.Windows.Forms.Label
    Public WithEvents _lblBaudrateCan_0 As System.Windows.Forms.Label
    Public WithEvents lblSamplePoint As System.Windows.Forms.Label
    Public WithEvents lblSample As System.Windows.Forms.Label
    Public WithEvents lblTimeSeg2 As System.Windows.Forms.Label
    Public WithEvents lblTimeSeg1 As System.Windows.Forms.Label
    Public WithEvents lblSJW As System.Windows.Forms.Label
    Public WithEvents lblPrescaler As System.Windows.Forms.Label
    Public WithEvents lblCanBaud As System.Windows.Forms.Label
    Public WithEvents lblCanBaudCaption As System.Windows.Forms.Label
    Public WithEvents lblSamplingMode As System.Windows.Forms.Label
#End Region 
End Class
