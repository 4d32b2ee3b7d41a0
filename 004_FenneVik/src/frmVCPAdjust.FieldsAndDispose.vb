' Holds the state and control fields of a Windows Forms dialog and the code that builds and tears
' it down. The constructor builds the controls through InitializeComponent, and Dispose releases
' the components container before handing off to the base form. Four arrays of doubles keep
' filtered generator and mains phase and line voltages alongside a loaded flag. The WithEvents
' fields cover current adjustment, phase shift and mains voltage display, mostly in groups indexed
' by a numeric suffix.
Partial Friend Class frmVCPAdjust
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Starts False for every new instance of the form, since each instance gets its own copy of
    ''' this field.
    ''' </summary>
    Dim bFormIsLoaded As Boolean = False
    ''' <summary>
    ''' VB array bounds are upper limits, so each of these four arrays has four elements indexed 0
    ''' to 3, all starting at 0.0.
    ''' </summary>
    Dim fGenPhaseVoltageFiltered(3) As Double
    Dim fGenLineVoltageFiltered(3) As Double
    Dim fMainsPhaseVoltageFiltered(3) As Double
    Dim fMainsLineVoltageFiltered(3) As Double

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call; from a finalizer it is False, and
        ' other managed objects must not be touched then, so the container is released only in the
        ' first case.
        If Disposing Then
            ' Guards against a form whose component container was never created, which would
            ' otherwise throw here.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base form always releases its window handle and child
        ' controls.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles bind to these controls, and assigning a new
    ''' control to a field moves those bindings to it; being Public, any code holding the form can
    ''' read or replace them.
    ''' </summary>
    Public WithEvents _txtCurrentAdjustFactor_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtCurrentAdjustFactor_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtCurrentAdjustFactor_0 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Offset and adjust factor boxes come in sets of three, suffixes 0 to 2, one per entry of the
    ''' matching label groups.
    ''' </summary>
    Public WithEvents _txtCurrentOffset_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtCurrentOffset_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtCurrentOffset_2 As System.Windows.Forms.TextBox
    Public WithEvents _lblCurrentUnit_2 As System.Windows.Forms.Label
    Public WithEvents _lblCurrentUnit_1 As System.Windows.Forms.Label
    Public WithEvents _lblCurrentUnit_0 As System.Windows.Forms.Label
    Public WithEvents _lblCTCurrent_2 As System.Windows.Forms.Label
    Public WithEvents _lblCTCurrent_1 As System.Windows.Forms.Label
    Public WithEvents _lblCTCurrent_0 As System.Windows.Forms.Label
    Public WithEvents _lblLineCurrent_2 As System.Windows.Forms.Label
    Public WithEvents _lblLineCurrent_1 As System.Windows.Forms.Label
    Public WithEvents _lblLineCurrent_0 As System.Windows.Forms.Label
    Public WithEvents _lblCurrentPhase_2 As System.Windows.Forms.Label
    Public WithEvents _lblCurrentPhase_1 As System.Windows.Forms.Label
    Public WithEvents _lblCurrentPhase_0 As System.Windows.Forms.Label
    Public WithEvents lblCurrentAdjustFactor As System.Windows.Forms.Label
    ''' <summary>
    ''' These suffix 3 labels extend their groups to four entries, but no text box with suffix 3
    ''' exists beside them, so that entry shows values and takes no input.
    ''' </summary>
    Public WithEvents _lblCTCurrent_3 As System.Windows.Forms.Label
    Public WithEvents _lblLineCurrent_3 As System.Windows.Forms.Label
    Public WithEvents _lblCurrentPhase_3 As System.Windows.Forms.Label
    Public WithEvents lblCurrentOffset As System.Windows.Forms.Label
    Public WithEvents fraCurrent As System.Windows.Forms.GroupBox
    Public WithEvents _txtPhaseShiftAdjustFactor_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtPhaseShiftAdjustFactor_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtPhaseShiftAdjustFactor_2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The phase shift group follows the same layout: three editable factors for suffixes 0 to 2
    ''' and display-only labels through suffix 3.
    ''' </summary>
    Public WithEvents _lblCurrentPhaseShift_3 As System.Windows.Forms.Label
    Public WithEvents _lblCosPhi_3 As System.Windows.Forms.Label
    Public WithEvents _lblSinPhi_3 As System.Windows.Forms.Label
    Public WithEvents lblPhaseShiftAdjustFactor As System.Windows.Forms.Label
    Public WithEvents _lblCurrentPhaseShift_0 As System.Windows.Forms.Label
    Public WithEvents _lblCurrentPhaseShift_1 As System.Windows.Forms.Label
    Public WithEvents _lblCurrentPhaseShift_2 As System.Windows.Forms.Label
    Public WithEvents _lblCosPhi_0 As System.Windows.Forms.Label
    Public WithEvents _lblCosPhi_1 As System.Windows.Forms.Label
    Public WithEvents _lblCosPhi_2 As System.Windows.Forms.Label
    Public WithEvents _lblSinPhi_0 As System.Windows.Forms.Label
    Public WithEvents _lblSinPhi_1 As System.Windows.Forms.Label
    Public WithEvents _lblSinPhi_2 As System.Windows.Forms.Label
    Public WithEvents _lblPhaseShiftAdjustUnit_0 As System.Windows.Forms.Label
    Public WithEvents _lblPhaseShiftAdjustUnit_1 As System.Windows.Forms.Label
    Public WithEvents _lblPhaseShiftAdjustUnit_2 As System.Windows.Forms.Label
    Public WithEvents _lblVAR_2 As System.Windows.Forms.Label
    Public WithEvents _lblVAR_1 As System.Windows.Forms.Label
    Public WithEvents _lblVAR_0 As System.Windows.Forms.Label
    Public WithEvents _lblVAR_3 As System.Windows.Forms.Label
    Public WithEvents _lblVARUnit_0 As System.Windows.Forms.Label
    Public WithEvents _lblVARUnit_1 As System.Windows.Forms.Label
    Public WithEvents _lblVARUnit_2 As System.Windows.Forms.Label
    Public WithEvents fraPhaseShift As System.Windows.Forms.GroupBox
    Public WithEvents _fraTab_3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Each mains voltage label group runs from suffix 0 to 3, the same span as the four-element
    ''' filtered voltage arrays.
    ''' </summary>
    Public WithEvents _lblMainsVTPhaseVoltage_3 As System.Windows.Forms.Label
    Public WithEvents _lblMainsVTPhaseVoltage_0 As System.Windows.Forms.Label
    Public WithEvents _lblMainsVTPhaseVoltage_1 As System.Windows.Forms.Label
    Public WithEvents _lblMainsVTPhaseVoltage_2 As System.Windows.Forms.Label
    Public WithEvents _lblMainsPhasePhase_3 As System.Windows.Forms.Label
    Public WithEvents _lblMainsPhaseVoltage_3 As System.Windows.Forms.Label
    Public WithEvents _lblMainsPhasePhase_0 As System.Windows.Forms.Label
    Public WithEvents _lblMainsPhasePhase_1 As System.Windows.Forms.Label
    Public WithEvents _lblMainsPhasePhase_2 As System.Windows.Forms.Label
    Public WithEvents _lblMainsPhaseVoltage_0 As System.Windows.Forms.Label
    Public WithEvents _lblMainsPhaseVoltage_1 As System.Windows.Forms.Label
    Public WithEvents _lblMainsPhaseVoltage_2 As System.Windows.Forms.Label
    Public WithEvents fraMainsPhaseVoltage As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Mains adjust factors again stop at suffix 2, so only three of the four entries can be
    ''' edited.
    ''' </summary>
    Public WithEvents _txtMainsAdjustFactor_0 As System.Windows.Forms.TextBox
    Public WithEvents _txtMainsAdjustFactor_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtMainsAdjustFactor_2 As System.Windows.Forms.TextBox
    Public WithEvents _lblMainsLinePhase_3 As System.Windows.Forms.Label
    Public WithEvents _lblMainsLineVoltage_3 As System.Windows.Forms.Label
End Class
