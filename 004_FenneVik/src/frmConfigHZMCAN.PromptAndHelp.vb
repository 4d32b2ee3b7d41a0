' Holds the designer-style control fields of the HZM CAN configuration form, including text boxes,
' group boxes, buttons, check boxes and C1FlexGrid grids. It also overrides the base form's
' close-prompt flag so that it mirrors bInitHZMCAN, and sets the help file whenever the form
' becomes visible.
Imports HwParameters
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SplitContainer
Imports System.Windows.Forms

Partial Friend Class frmConfigHZMCAN
    Inherits HwParameters.BasicForm

    ''' <summary>
    ''' WithEvents lets Handles clauses anywhere in this partial class bind these controls' events.
    ''' The class is Friend, so its Public fields are reachable only within the assembly.
    ''' </summary>
    Public WithEvents _txtHZMCANConfig_7 As System.Windows.Forms.TextBox
    Public WithEvents _txtHZMCANConfig_6 As System.Windows.Forms.TextBox
    Public WithEvents _txtHZMCANConfig_14 As System.Windows.Forms.TextBox
    Public WithEvents fraPEConfigErrors As System.Windows.Forms.GroupBox
    Public WithEvents cmdPEFehlerKonfiguration As System.Windows.Forms.Button
    Public WithEvents cmdActuatorError As System.Windows.Forms.Button
    Public WithEvents fraPEErrorFatal As System.Windows.Forms.GroupBox
    Public WithEvents chkPEFatalError As System.Windows.Forms.CheckBox
    Public WithEvents fraACErrorFatal As System.Windows.Forms.GroupBox
    Public WithEvents chkACFatalError As System.Windows.Forms.CheckBox
    Private WithEvents sevNetList As C1.Win.C1FlexGrid.C1FlexGrid
    Private WithEvents sevErrList As C1.Win.C1FlexGrid.C1FlexGrid
    Private WithEvents sevPETypeList As C1.Win.C1FlexGrid.C1FlexGrid
    Private WithEvents sevACTypeList As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents _txtHZMCANConfig_15 As System.Windows.Forms.TextBox
    Public WithEvents Label1 As Label
    Public WithEvents Label2 As Label
    Public WithEvents fraCMReceive As GroupBox
    Public WithEvents _cmdSensor_4 As Button
    Public WithEvents _cmdSwitch_1 As Button
    Public WithEvents cmdBitColl As Button
    Private WithEvents flxSendCM As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents _chkHZMCANActiv_6 As CheckBox
    Private WithEvents flxReceiveCM As C1.Win.C1FlexGrid.C1FlexGrid

    ''' <summary>
    ''' The base form reads this flag through bInitHZMCAN. Assigned values are not stored, so the
    ''' result always follows that field.
    ''' </summary>
    Public Overrides Property PromptBevoreCloseForm As Boolean
        Get
            Return bInitHZMCAN
        End Get
        Set(value As Boolean)

        End Set
    End Property


    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        ' Only showing the form reassigns HelpProvider1's help file; hiding it does not. Each
        ' display therefore picks up the current value of sHelpFile.
        If Me.Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If

    End Sub


End Class
