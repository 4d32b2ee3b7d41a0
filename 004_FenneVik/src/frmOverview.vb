' Declares the designer-managed half of the overview form: fixed limits and numbers as Short
' constants, form-level state fields, and the control arrays, gauges, tooltip and indicator
' pictures it displays. Every member here is shared with any other part of this partial class, and
' fields declared WithEvents can have their events bound there through Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmOverview
    Inherits System.Windows.Forms.Form
    '**
    '** Constants
    '**
    Const kSensorMax As Short = 30 'Datentyp muss STI entsprechen!
    Const kSwitchMax As Short = 52 'Datentyp muss STI entsprechen!
    Const kFirstSetParamMax As Short = 30 'Datentyp muss STI entsprechen!
    Const kSecondSetParamMax As Short = 30 'Datentyp muss STI entsprechen!
    Const kVacantParamNumber As Short = 82

    Const kCommonAlarmNumber As Short = 142
    Const kEmergencyNumber As Short = 143
    Const kPhaseNumber As Short = 144
    Const kInstrumentNumber As Short = 145
    ''' <summary>
    ''' Five, matching the five individual gauge fields _gaugeOverview_0 through _gaugeOverview_4
    ''' declared below.
    ''' </summary>
    Const kShowInstrumentMax As Short = 5 'Datentyp muss STI entsprechen!

    Const kOvMaxNumber As Short = 155 'Datentyp muss STI entsprechen!

    '**
    '** Variables
    '**
    Dim wSensorCount As Short
    Dim wSwitchCount As Short
    Dim wOldPhase As Short
    Dim sInOutInfo As Definitionen.InOutChannelStruct
    Dim wOverviewSetNumber As Short
    Dim bActualize As Boolean

    Dim bFormInit As Boolean
    Dim bOpenConfigFile As Boolean

    Friend WithEvents panInstrumentBack As Label3DArray
    Friend WithEvents panSwitchValue As Label3DArray
    Friend WithEvents panSwitchName As Label3DArray
    Friend WithEvents panFirstSetParamValue As Label3DArray
    Friend WithEvents panSecondSetParamUnit As Label3DArray
    Friend WithEvents panFirstSetParamUnit As Label3DArray
    Friend WithEvents fraSensorElem As PanelArray
    Friend WithEvents fraSecondSetParamElem As PanelArray
    Friend WithEvents panFirstSetParamName As Label3DArray
    Friend WithEvents C1ToolTip As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents _gaugeOverview_0 As FenneVik.C1GaugeOverview
    Friend WithEvents gaugeOverview As FenneVik.C1GaugeOverviewArray
    Friend WithEvents _gaugeOverview_1 As FenneVik.C1GaugeOverview
    Friend WithEvents _gaugeOverview_2 As FenneVik.C1GaugeOverview
    Friend WithEvents _gaugeOverview_3 As FenneVik.C1GaugeOverview
    Friend WithEvents _gaugeOverview_4 As FenneVik.C1GaugeOverview
    Friend WithEvents shpEmergencyStop As System.Windows.Forms.PictureBox
    Friend WithEvents shpCommonAlarm As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Container that the Windows Forms designer pattern uses to track non-control components, so
    ''' that they can be disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

End Class
