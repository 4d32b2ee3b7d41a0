' Holds the designer-declared controls and the working state of a form built on
' HwParameters.BasicForm. The controls are a C1FlexGrid, a C1CommandHolder and a C1GaugeMap.
' Constants and fields cover point counts, axis selection, scaling factors, screen and printer
' offsets, rotation and edit flags. Option Strict Off permits late binding and implicit narrowing
' conversions in this file.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmMap
	Inherits HwParameters.BasicForm
#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers in the class attach to these controls with Handles clauses.
    ''' </summary>
    Friend WithEvents FlxGrd As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents gaugeMap As C1GaugeMap
#End Region 

    Private Const kCornerMode As Short = 0
    Private Const kGridMode As Short = 1
    ''' <summary>
    ''' Caps of 25 points per axis, so a fully used grid would hold 25 × 25 = 625 points.
    ''' </summary>
    Private Const kMaxMapPointsX As Short = 25
    Private Const kMaxMapPointsY As Short = 25
    Private Const kMapConvX As Double = 0.66
    Private Const kMapConvY As Double = 0.33
    Private Const kMapConvZ As Double = 0.45
    Private Const asHeight As Integer = 500
    ''' <summary>
    ''' Axis indices 0 to 2 each pick one axis, and kAxisAll takes the next free value, 3, so it
    ''' never equals a single-axis index.
    ''' </summary>
    Private Const kAxisX As Short = 0
    Private Const kAxisY As Short = 1
    Private Const kAxisZ As Short = 2
    Private Const kAxisAll As Short = 3
    Private Const kBottomMarginForm As Short = 5
    Private Const kBottomMarginGrid As Short = 2
    Private bMeasOrEditMap As Boolean
    Private fZeroX As Double
    Private wMapMode As Short
    Private wUsedPointsX As Short
    Private wUsedPointsY As Short
    Private wInstrumentActiv As Short
    Private bChangeInstrument As Boolean
    Private fMapFactXX As Double
    Private fMapFactXY As Double
    Private fMapFactXZ As Double
    Private fMapFactYX As Double
    Private fMapFactYY As Double
    Private fMapFactYZ As Double
    Private fMapConv As Double
    ''' <summary>
    ''' Printer and screen variants of the conversion factor and zero offsets sit beside the current
    ''' fMapConv, fZeroXOffset and fZeroYOffset values.
    ''' </summary>
    Private fMapConvPrinter As Double
    Private fMapConvScreen As Double
    Private fZeroXOffset As Double
    Private fZeroYOffset As Double
    Private fZeroXOffsetPrinter As Double
    Private fZeroYOffsetPrinter As Double
    Private fZeroXOffsetScreen As Double
    Private fZeroYOffsetScreen As Double
    ''' <summary>
    ''' Declared without bounds, these arrays stay Nothing until ReDim sizes them, and indexing them
    ''' before that throws a NullReferenceException.
    ''' </summary>
    Private fMapValue() As MapValueStruct
    Private fClipMapValue As MapValueStruct
    Private sMapPosCorner(,) As struct_map
    Private fRotateAngle As Double
    Private bMapFormInit As Boolean
    Private bMapFormActualize As Boolean
    Private bPrint As Boolean
    Private bRotate As Boolean
    Private bEditValues As Boolean
    Private bChangeEditValues As Boolean
    Private wMapIndex As Short
    Private bSelectXorY As Boolean
    Private bShowCurrentPoint As Boolean
    Private bShowCurrentPointPossible As Boolean
    Private wSelectIndex As Short
    Private wYRowCount As Short
    Private wXColCount As Short
    Private bIniLoadPos As Boolean
    Private bIniLoadPosPrint As Boolean
    Private fNewValue As Double
    Private sCmbSelected As Definitionen.Comboboxstructur
    Private pt3D As C1.Win.C1Chart3D.Chart3DPoint
    Private sCloneChart As String
    Private rotz As Integer
    Private rotx As Integer
End Class
