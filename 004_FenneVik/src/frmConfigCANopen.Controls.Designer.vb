Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SQLite
Imports C1.Win.C1FlexGrid

Partial Friend Class frmConfigCANopen
    Inherits HwParameters.BasicForm

    Private sMySystemName As String = ""
    Private wOldTabTPDOIndex As Integer = 0
    ''' <summary>
    ''' Upper bound 52, so this holds 53 values at indices 0 through 52; a loop up to 52 inclusive
    ''' stays in range.
    ''' </summary>
    Private lCanOpenConfigParam(52) As Integer
    ''' <summary>
    ''' Untyped list: items come back as Object and need a cast, or late binding under Option Strict
    ''' Off.
    ''' </summary>
    Private buttonList As New System.Collections.ArrayList
    Private bFormIsLoaded As Boolean = False
    Private lCanOpActiveNodeNo As Integer = 23767
    Private lCanOpAssignOrParam As Integer = 25751

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' Base construction must finish before InitializeComponent builds the controls; until then
        ' every WithEvents field below is Nothing.
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed parts are released only on an explicit Dispose; from the finalizer they may
        ' already be collected, so only the base cleanup runs.
        If Disposing Then
            ' components stays Nothing when the designer created no components that need disposal.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base form always releases its own resources.
        MyBase.Dispose(Disposing)
    End Sub

#Region "Buttons for enable / disable controlling"
    ''' <summary>
    ''' Assigning a WithEvents field moves its Handles clauses to the new control, so replacing a
    ''' control keeps its event handlers. Switch masks run 0 to 3, four boxes, each with a name
    ''' label and a unit label.
    ''' </summary>
    Public WithEvents _txtSwitchMask_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtSwitchMask_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtSwitchMask_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtSwitchMask_3 As System.Windows.Forms.TextBox
    Public WithEvents _lblSwitchMaskUnit_3 As System.Windows.Forms.Label
    Public WithEvents _lblSwitchMaskUnit_2 As System.Windows.Forms.Label
    Public WithEvents _lblSwitchMaskUnit_1 As System.Windows.Forms.Label
    Public WithEvents _lblSwitchMaskUnit_0 As System.Windows.Forms.Label
    Public WithEvents _lblSwitchMask_0 As System.Windows.Forms.Label
    Public WithEvents _lblSwitchMask_1 As System.Windows.Forms.Label
    Public WithEvents _lblSwitchMask_2 As System.Windows.Forms.Label
    Public WithEvents _lblSwitchMask_3 As System.Windows.Forms.Label
    Public WithEvents fraSwitchMask As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Sensor masks run 0 to 2, one fewer than the switch masks.
    ''' </summary>
    Public WithEvents _txtSensorMask_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtSensorMask_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtSensorMask_2 As System.Windows.Forms.TextBox
    Public WithEvents _lblSensorMaskUnit_1 As System.Windows.Forms.Label
    Public WithEvents _lblSensorMaskUnit_0 As System.Windows.Forms.Label
    Public WithEvents _lblSensorMask_0 As System.Windows.Forms.Label
    Public WithEvents _lblSensorMask_1 As System.Windows.Forms.Label
    Public WithEvents _lblSensorMask_2 As System.Windows.Forms.Label
    Public WithEvents _lblSensorMaskUnit_2 As System.Windows.Forms.Label
    Public WithEvents fraSensorMask As System.Windows.Forms.GroupBox
    Public WithEvents fraReceive As System.Windows.Forms.GroupBox
    Public WithEvents cmdSensor As System.Windows.Forms.Button
    Public WithEvents cmdSwitch As System.Windows.Forms.Button
#End Region
    Public WithEvents _fraTab_1 As System.Windows.Forms.Panel
    Public WithEvents _cmdEDSFile_1 As System.Windows.Forms.Button
    Public WithEvents cmdExplPDOsFile As System.Windows.Forms.Button
    Public WithEvents _cmdEDSFile_0 As System.Windows.Forms.Button
    Public WithEvents fraEDSFile As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Config boxes are identified by their suffix, not by declaration order.
    ''' </summary>
    Public WithEvents _txtCanOpenConfig_11 As System.Windows.Forms.TextBox
    Public WithEvents _txtCanOpenConfig_10 As System.Windows.Forms.TextBox
    Public WithEvents _lblNodeID_3 As System.Windows.Forms.Label
    Public WithEvents lblID_SYNCCons As System.Windows.Forms.Label
    Public WithEvents lblID_SYNCConsUnit As System.Windows.Forms.Label
    Public WithEvents _txtCanOpenConfig_12 As System.Windows.Forms.TextBox
    Public WithEvents _lblNodeID_4 As System.Windows.Forms.Label
    Public WithEvents _lblNodeID_5 As System.Windows.Forms.Label
    Public WithEvents lblID_ClientSDOUnit As System.Windows.Forms.Label
    Public WithEvents lblID_ClientSDO As System.Windows.Forms.Label
    Public WithEvents lblID_ServerSDOUnit As System.Windows.Forms.Label
    Public WithEvents lblID_ServerSDO As System.Windows.Forms.Label
    Public WithEvents _fraConfigGeneral_2 As System.Windows.Forms.GroupBox
    Public WithEvents _txtCanOpenConfig_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtCanOpenConfig_0 As System.Windows.Forms.TextBox
    Public WithEvents chkCanOpenOn As System.Windows.Forms.CheckBox
    Public WithEvents cmbBaudrate As System.Windows.Forms.ComboBox
    Public WithEvents lblBaudrate As System.Windows.Forms.Label
    Public WithEvents fraBaudrate As System.Windows.Forms.GroupBox
    Public WithEvents lblTimeOutDelayUnit As System.Windows.Forms.Label
    Public WithEvents lblTimeOutDelay As System.Windows.Forms.Label
    Public WithEvents lblNodeNo As System.Windows.Forms.Label
    Public WithEvents _fraConfigGeneral_0 As System.Windows.Forms.GroupBox
    Public WithEvents _optSupervisionOpt_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optSupervisionOpt_0 As System.Windows.Forms.RadioButton
    Public WithEvents chkEMCYOn As System.Windows.Forms.CheckBox
    Public WithEvents _txtCanOpenConfig_9 As System.Windows.Forms.TextBox
    Public WithEvents _txtCanOpenConfig_13 As System.Windows.Forms.TextBox
    Public WithEvents _txtCanOpenConfig_8 As System.Windows.Forms.TextBox
    Public WithEvents _txtCanOpenConfig_7 As System.Windows.Forms.TextBox
    Public WithEvents lblID_LifeTimeGuarding As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents _lblNodeID_6 As System.Windows.Forms.Label
    Public WithEvents lblLifeTimeFactor As System.Windows.Forms.Label
    Public WithEvents lblGuardingTimeUnit As System.Windows.Forms.Label
    Public WithEvents lblGuardingTime As System.Windows.Forms.Label
End Class
