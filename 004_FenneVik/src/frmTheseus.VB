Imports System.Math
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports FenneVik.clsTheseusTab
Imports FenneVik.clsState
Imports System.Drawing.Printing
Imports System.Management
Imports System.Threading.Thread

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmTheseus
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    Friend WithEvents gauInstrument_0 As C1.Win.C1Gauge.C1RadialGauge
    Friend WithEvents _fraInstrument_6 As System.Windows.Forms.GroupBox
    Friend WithEvents gau_6 As C1.Win.C1Gauge.C1Gauge
    Friend WithEvents gauInstrument_6 As C1.Win.C1Gauge.C1RadialGauge
    Friend WithEvents tabTheseuState As System.Windows.Forms.TabControl
    Friend WithEvents C1GaugeArray As C1GaugeArray
    Friend WithEvents panGovTime As Label3DArray
    Friend WithEvents FlxGrdState As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Load_Sharing As TabPage
    Friend WithEvents C1Sizer3 As C1.Win.C1Sizer.C1Sizer
    Friend WithEvents _fraGensShare_0 As GroupBox
    Friend WithEvents _ChrtGensShare_0 As C1.Win.C1Chart.C1Chart
    Friend WithEvents _fraGensShare_2 As GroupBox
    Friend WithEvents _ChrtGensShare_2 As C1.Win.C1Chart.C1Chart
    Friend WithEvents _fraGensShare_3 As GroupBox
    Friend WithEvents _ChrtGensShare_3 As C1.Win.C1Chart.C1Chart
    Friend WithEvents _fraGensShare_1 As GroupBox
    Friend WithEvents _ChrtGensShare_1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents flxGrdGensShareXAchse2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxGrdGensShareXAchse1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fraGensShare As GroupBoxArray
    Friend WithEvents GensShareArray As C1ChartArray
    Friend WithEvents sTooltip As C1.Win.C1SuperTooltip.C1SuperTooltip
    Friend WithEvents fraPhase_1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fraPhase_0 As C1.Win.C1FlexGrid.C1FlexGrid

	Private Const kDarkGreen As Integer = &HC000
	Private sInstrument() As instrument_struct
	Private sTheseusNumber As struct_parnumber
	Private bTheseusFormInit As Boolean ' FLAG signalisiert das der Form übergeordnet initialisiert werden muß
	Private wLastState(3) As Short
	Private lGenExistHigh As Integer
	Private lGenStateHigh As Integer
	Private lGenExistLow As Integer
	Private lGenStateLow As Integer
	Private wGenCount As Short
	Private wGenNumbers() As Short
	Private wGenCountSet2 As Short
	Private wGenNumbersSet2() As Short
	Private wFrequency As Short
	Private sMySystemName As String ' zum abfragen des Namens bei swich/flash soll nutzlos flackern verhindern
	' die Switch hat einen anderen längeren Tooltip Text als der Modem Tooltip Text, Flash muß jedes mal zurückgesetzt werden
	Private bVersionChange As Boolean
	Private fFontSize As Double
	Private wLastTabIndex As Short
	Private bMakeSet As Boolean
	Private bTheseusGroup As Boolean
	Private lGenExistLowSet2_LastValue As Integer
    Private lGenExistHighSet2_LastValue As Integer
    Private lGenExistLow_LastValue As Integer
    Private lGenExistHigh_LastValue As Integer
    Private bPowerInkW As Boolean
    Private bShowPowerInkW As Boolean
    Private wTheseusSetNumber As Short


#Region "Create and Destroy of Form"
	Private bFormIsLoaded As Boolean
	Private Me_Size As Size
	Private gridOptions(2) As System.Drawing.Point
	Private fraPhase As New List(Of C1FlexGrid)
#End Region
End Class
