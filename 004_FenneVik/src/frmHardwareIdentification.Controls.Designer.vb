Option Strict Off
Option Explicit On
Imports System.Math
Partial Friend Class frmHardwareIdentification
	Inherits System.Windows.Forms.Form
    Dim bFormIsLoaded As Boolean = False ' true if Form_Load called
    Dim strLastValue As String = "" ' last value of text box array
    ''' <summary>
    ''' VB array bounds are upper limits, so this holds three flags, indices 0 to 2.
    ''' </summary>
    Dim bHWIdentDC10(2) As Boolean ' DC10 HW identifier flags
    ''' <summary>
    ''' Two flags, indices 0 and 1; a loop using the DC10 bound of 2 would run past the end.
    ''' </summary>
    Dim bHWIdentSMC(1) As Boolean ' SMC HW identifier flags
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' The base form must exist before InitializeComponent adds the controls to it.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is False when called from the finalizer; managed components must only be
		' released on an explicit Dispose.
		If Disposing Then
			' The component list stays Nothing when the designer added no components, so it is
			' checked before use.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Runs on both paths so the base form always releases its own resources, even when the
		' component list is skipped.
		MyBase.Dispose(Disposing)
	End Sub
	''' <summary>
	''' Controls are declared WithEvents so that Handles clauses can attach to them; dropping
	''' WithEvents breaks any such handler.
	''' </summary>
	Public WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents lblStatusBar As System.Windows.Forms.StatusStrip
	Public WithEvents txtLMBIdentNumber As System.Windows.Forms.TextBox
	Public WithEvents txtDisplayLevel As System.Windows.Forms.TextBox
	Public WithEvents lblDisplayLevel As System.Windows.Forms.Label
	Public WithEvents txtBarcode As System.Windows.Forms.TextBox
	Public WithEvents _txtBoard_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtBoard_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtBoard_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtPPS_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtSerialDate_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtPPS_0 As System.Windows.Forms.TextBox
	Public WithEvents _txtPPS_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtPPS_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtPPS_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtSerialDate_0 As System.Windows.Forms.TextBox
	Public WithEvents txtSerialNumber As System.Windows.Forms.TextBox
	Public WithEvents _optStage_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optStage_1 As System.Windows.Forms.RadioButton
	Public WithEvents lblStage As System.Windows.Forms.Label
	Public WithEvents lblLMBIdentNumber As System.Windows.Forms.Label
	Public WithEvents lblBarcode As System.Windows.Forms.Label
	Public WithEvents _lblMinus_5 As System.Windows.Forms.Label
	Public WithEvents _lblMinus_7 As System.Windows.Forms.Label
	Public WithEvents _lblMinus_4 As System.Windows.Forms.Label
	Public WithEvents _lblMinus_3 As System.Windows.Forms.Label
	Public WithEvents _lblMinus_0 As System.Windows.Forms.Label
	Public WithEvents lblBoardNumber As System.Windows.Forms.Label
	Public WithEvents lblPPSNumber As System.Windows.Forms.Label
	Public WithEvents lblSerialDate As System.Windows.Forms.Label
	Public WithEvents lblSerialNumber As System.Windows.Forms.Label
    Public WithEvents ssSerie As System.Windows.Forms.GroupBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOk As System.Windows.Forms.Button
    Public WithEvents fraButtons As System.Windows.Forms.Panel
	Public WithEvents _optAmplifier_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optAmplifier_0 As System.Windows.Forms.RadioButton
    Public WithEvents fraAmplifier As System.Windows.Forms.Panel
	Public WithEvents _optFeedback_1 As System.Windows.Forms.RadioButton
	Public WithEvents chkFeedbackElysion As System.Windows.Forms.CheckBox
    Public WithEvents chkFeedback As System.Windows.Forms.CheckBox
	Public WithEvents _optFeedback_0 As System.Windows.Forms.RadioButton
	Public WithEvents chkActuatorAvailable As System.Windows.Forms.CheckBox
	Public WithEvents _lblLEDsOnBoard_1 As System.Windows.Forms.Label
	Public WithEvents _lblCANBus_1 As System.Windows.Forms.Label
	Public WithEvents _lblFeedbackDigOrAnl_1 As System.Windows.Forms.Label
	Public WithEvents _lblLEDsOnBoard_0 As System.Windows.Forms.Label
	Public WithEvents _lblCANBus_0 As System.Windows.Forms.Label
	Public WithEvents _lblFeedbackDigOrAnl_0 As System.Windows.Forms.Label
	Public WithEvents _lblCANBusSMC_0 As System.Windows.Forms.Label
	Public WithEvents _lblCANBusSMC_1 As System.Windows.Forms.Label
	Public WithEvents _lblLEDsOnBoardSmc_0 As System.Windows.Forms.Label
	Public WithEvents _lblLEDsOnBoardSmc_1 As System.Windows.Forms.Label
	Public WithEvents _txtMacAddress_0 As System.Windows.Forms.TextBox
	Public WithEvents _lblMacAddress_1 As System.Windows.Forms.Label
	Public WithEvents _lblMacAddress_0 As System.Windows.Forms.Label
	Public WithEvents _txtMacAddress_1 As System.Windows.Forms.TextBox
#End Region
End Class
