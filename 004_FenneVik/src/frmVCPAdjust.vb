' Declares the designer controls and the private working state of a partial Windows Forms dialog
' class. The controls are a three-page tab control and arrays of labels, radio buttons and text
' boxes. The state is a set of Double and Short fields for ratios, phase factors, primary and
' secondary side values, a filter constant and a set number. Every field is an instance field, so
' all methods of one form instance share the same values.
Imports System.Math
Imports PclX
Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmVCPAdjust
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    ''' <summary>
    ''' Declared WithEvents so that methods of this class can handle the tab control's events
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents tabVCPAdjust As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The control-array fields are declared WithEvents as well, so their events can be handled
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents lblCTCurrent As LabelArray
    Friend WithEvents lblCTRatioUnit As LabelArray
    Friend WithEvents lblCurrentPhase As LabelArray
    Friend WithEvents lblCosPhi As LabelArray
    Friend WithEvents lblCurrentPhaseShift As LabelArray
    Friend WithEvents lblCurrentUnit As LabelArray
    Friend WithEvents lblGenLinePhase As LabelArray
    Friend WithEvents lblGenLineVoltage As LabelArray
    Friend WithEvents lblGenPhasePhase As LabelArray
    Friend WithEvents lblGenPhaseVoltage As LabelArray
    Friend WithEvents lblGenUnit As LabelArray
    Friend WithEvents lblGenVTPhaseVoltage As LabelArray
    Friend WithEvents lblGenVTVoltage As LabelArray
    Friend WithEvents lblLineCurrent As LabelArray
    Friend WithEvents lblMainsLinePhase As LabelArray
    Friend WithEvents lblMainsLineVoltage As LabelArray
    Friend WithEvents lblMainsPhasePhase As LabelArray
    Friend WithEvents lblMainsPhaseVoltage As LabelArray
    Friend WithEvents lblMainsUnit As LabelArray
    Friend WithEvents lblMainsVTPhaseVoltage As LabelArray
    Friend WithEvents lblMainsVTVoltage As LabelArray
    Friend WithEvents lblPhaseShiftAdjustUnit As LabelArray
    Friend WithEvents lblSinPhi As LabelArray
    Friend WithEvents lblVAR As LabelArray
    Friend WithEvents lblVARUnit As LabelArray
    Friend WithEvents lblVTRatioUnit As LabelArray
    ''' <summary>
    ''' The CT and VT ratio options are kept as radio-button arrays instead of separate fields.
    ''' </summary>
    Friend WithEvents optCTRatio As RadioButtonArray
    Friend WithEvents optVTRatio As RadioButtonArray
    Friend WithEvents txtCurrentAdjustFactor As TextBoxArray
    Friend WithEvents txtCurrentOffset As TextBoxArray
    Friend WithEvents txtGenAdjustFactor As TextBoxArray
    Friend WithEvents txtMainsAdjustFactor As TextBoxArray
    Friend WithEvents txtPhaseShiftAdjustFactor As TextBoxArray
#End Region

#Region "Private Members"

    Private sNumber As struct_parnumber
    Private sIndex As struct_parnumber

    Private wOldTabIndex As Short

    ' Init flag
    Private bInit As Boolean

    ''' <summary>
    ''' Like every Boolean field, this starts as False when the form is created and stays False
    ''' until code sets it.
    ''' </summary>
    Private bVCPSetReady As Boolean

    ''' <summary>
    ''' Numeric fields start at zero until code assigns them.
    ''' </summary>
    Private fPTMax As Double

    ' Values from System DC
    Private fCTRatio As Double

    Private fVTRatio As Double
    Private fPTRatio As Double
    Private fVTPhaseFactor As Double
    Private fVTPrimSide As Double
    Private fVTSecSide As Double
    ''' <summary>
    ''' The secondary-side indices are Short, unlike the Double side values beside them.
    ''' </summary>
    Private wVTSecSideIndex As Short

    Private fCTPhaseFactor As Double
    Private fCTPrimSide As Double
    Private fCTSecSide As Double
    Private wCTSecSideIndex As Short

    Private wFilterConst As Short

    Private wVCPAdjustSetNumber As Short

#End Region

End Class
