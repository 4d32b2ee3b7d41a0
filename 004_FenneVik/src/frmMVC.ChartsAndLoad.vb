' Shows the injection timing of each cylinder of one or two valve banks as bar charts, and lets
' the user set the degree range and the correction parameters. ReadValveValue fills sValvesBankA
' or sValvesBankB from Kommunikation reads. PaintBarLabels draws those values on the bars, and the
' mouse-move handler turns a chart hit into a tooltip through the tables that SaveToolTipInfo
' fills and GetToolTipInfo searches. frmMVC_Load joins the designer controls into arrays, loads
' the limits and calls InitPics to set the axes; once bFormIsLoaded is set, each chart Paint calls
' cmdPos to line the cylinder buttons up under the bars. TmrTooltip_Tick repeats the tooltip hit
' test while online and while cmdStartStop has refresh switched on.
Option Explicit On

Imports C1.Win.C1Chart
Imports C1.Win.C1SuperTooltip
Imports System.Drawing.Drawing2D
Imports PLC

Partial Friend Class frmMVC
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' While True, chkMask changes are ignored, so mask states set in code are neither redrawn nor
	''' sent to the unit.
	''' </summary>
	Private bMVCFormInit As Boolean
	''' <summary>
	''' cmdPos, the bank B Paint handler and the tooltip timer only touch bank B controls when this
	''' is set; Load passes it to InitPics to show or hide the bank B chart.
	''' </summary>
	Private bBankBActive As Boolean
	''' <summary>
	''' Toggled by cmdStartStop; the tooltip timer does nothing while it is False.
	''' </summary>
	Private bMVCActualize As Boolean
	''' <summary>
	''' Cylinder counts per bank. A combined index below wCylinderBankA is bank A, and any higher
	''' one is bank B after subtracting wCylinderBankA; with 6 and 6, index 8 is bank B cylinder 2.
	''' </summary>
	Private wCylinderBankA, wCylinderBankB As Short
	
	
	''' <summary>
	''' Values of one cylinder. VBFixedArray(6) describes 7 slots (0 to 6), but a new structure
	''' value holds no arrays until Initialize has run.
	''' </summary>
	Private Structure struct_valves
		<VBFixedArray(6)> Dim fDeliveryBegin() As Double
		<VBFixedArray(6)> Dim fDeliveryPeriod() As Double
		<VBFixedArray(6)> Dim fDeliveryBeginReal() As Double
		<VBFixedArray(6)> Dim fDeliveryPeriodReal() As Double
		<VBFixedArray(6)> Dim bPreAndPostInject() As Boolean
		<VBFixedArray(6)> Dim bOverlayInject() As Boolean
		Dim fFlyTime As Double
		Dim bCylinderError As Boolean
		Dim lErrorCode As Integer
		
		''' <summary>
		''' Must run before any element is used, or every array access fails on an unallocated
		''' array.
		''' </summary>
		Public Sub Initialize()
			'7 injections: main MVA, 6 overlay
			ReDim fDeliveryBegin(6)
			ReDim fDeliveryPeriod(6)
			ReDim fDeliveryBeginReal(6)
			ReDim fDeliveryPeriodReal(6)
			ReDim bPreAndPostInject(6)
			ReDim bOverlayInject(6)
		End Sub
	End Structure
	
	''' <summary>
	''' Same 7-slot layout as struct_valves plus per-injection flags; Initialize likewise has to
	''' allocate the arrays first.
	''' </summary>
	Private Structure struct_banks
		<VBFixedArray(6)> Dim bDeliveryPeriod() As Boolean
		<VBFixedArray(6)> Dim bFlytime() As Boolean
		
		<VBFixedArray(6)> Dim fDeliveryBegin() As Double
		<VBFixedArray(6)> Dim fDeliveryPeriod() As Double
		<VBFixedArray(6)> Dim fDeliveryBeginReal() As Double
		<VBFixedArray(6)> Dim fDeliveryPeriodReal() As Double
		<VBFixedArray(6)> Dim bPreAndPostInject() As Boolean
		<VBFixedArray(6)> Dim bOverlayInject() As Boolean
		
		Dim iPos As Short
		Dim ifPeriod As Short
		
		Dim fFlyTime As Double
		Dim fPeriodDiff As Double
		Dim fTimeDiff As Double
		
		
		Public Sub Initialize()
			'7 injections: main MVA, 6 overlay
			ReDim fDeliveryBegin(6)
			ReDim fDeliveryPeriod(6)
			ReDim fDeliveryBeginReal(6)
			ReDim fDeliveryPeriodReal(6)
			ReDim bPreAndPostInject(6)
			ReDim bOverlayInject(6)
			ReDim bDeliveryPeriod(6)
			ReDim bFlytime(6)
		End Sub
	End Structure
	
	
	
	
	''' <summary>
	''' Speed used by the tooltip to turn a delivery period into a time value.
	''' </summary>
	Dim fSpeed As Double
	
	''' <summary>
	''' Links one chart point, given by group, series and point index, to the injection it draws, so
	''' a hover can find which injection is under the mouse.
	''' </summary>
	Private Structure TolltipInfo
		Dim iGroupNum As Short
		Dim iSerIndex As Short
		Dim iPointIndex As Short
		Dim iInjectIndex As Short
	End Structure
	
	''' <summary>
	''' Hit tables per bank, filled by SaveToolTipInfo and searched by GetToolTipInfo.
	''' </summary>
	Dim sBankAInfo() As TolltipInfo
	Dim sBankBInfo() As TolltipInfo
	
	
	
	
	
	''' <summary>
	''' Parameter numbers for one cylinder. ReadValveValue passes lError to ParamNumberToErrorIndex;
	''' lBeginCorrPar and lPeriodCorrPar are the base numbers to which GetCorrZParNum adds a cell
	''' index.
	''' </summary>
	Private Structure struct_cyl_param
		Dim lFlyTime As Integer
		Dim lError As Integer
		Dim lErrorCode As Integer
		Dim lBeginCorr As Integer
		Dim lPeriodCorr As Integer
		Dim lBeginCorrPar As Integer 'right now not used; if once correction value in addition to flytime correction is needed
		Dim lPeriodCorrPar As Integer
		Dim wBankPosNr As Short
		Dim wCylPosNr As Short
	End Structure
	
	Dim sCylParamsBankA() As struct_cyl_param
	Dim wCylinderIndex As Short
	
	''' <summary>
	''' Reads one cylinder into sValvesBankA, or, for wIndex at or above wCylinderBankA, into
	''' sValvesBankB at wIndex minus wCylinderBankA. Reads run in this order: injection mask word,
	''' fly time, error word, main begin, main period, then begin and period for each set mask bit.
	''' Bank B takes its main and extra values from the second entries of lDeliveryBegin and
	''' lDeliveryPeriod.
	''' </summary>
	Public Sub ReadValveValue(ByRef wIndex As Short)
		
		Dim wCylError As Integer
		Dim wDigital As Short
		Dim lMVAExists As Integer
		Dim lErrorIndex As Integer
		
		
		If wIndex < wCylinderBankA Then
			
			lMVAExists = Kommunikation.ReadWord 'mva1-6 = bit 0-5; one injection only = 0; prepost exists = 1-6
			sValvesBankA(wIndex).fFlyTime = GetValveValue(Definitionen.sMVCNumber.lFlyTime(0))
			wCylError = Kommunikation.ReadWord
			lErrorIndex = Kommunikation.ParamNumberToErrorIndex(CInt(sCylParamsBankA(wIndex).lError))
			' The error flag is set only when the error index lies within sErrorList and the error
			' word is nonzero; an index beyond the list clears it whatever the word holds.
			If UBound(Kommunikation.sErrorList) >= lErrorIndex Then
				If wCylError <> 0 Then
					sValvesBankA(wIndex).bCylinderError = True
				Else
					
					sValvesBankA(wIndex).bCylinderError = False
				End If
			Else
				sValvesBankA(wIndex).bCylinderError = False
			End If
			
			sValvesBankA(wIndex).fDeliveryBegin(0) = GetValveValue(Definitionen.sMVCNumber.lDeliveryBegin(0))
			sValvesBankA(wIndex).fDeliveryPeriod(0) = GetValveValue(Definitionen.sMVCNumber.lDeliveryPeriod(0))
			
			' Bit wDigital-1 of the mask selects injection wDigital. A mask of 5 (binary 101)
			' reads values for injections 1 and 3 and marks 2, 4, 5 and 6 as absent, which leaves
			' their earlier begin and period values in place.
			For wDigital = 1 To 6 'Pre/Postinject
				If lMVAExists And 2 ^ (wDigital - 1) Then
					sValvesBankA(wIndex).bPreAndPostInject(wDigital) = True 'fully controlled
					sValvesBankA(wIndex).fDeliveryBegin(wDigital) = GetValveValue(Definitionen.sMVCNumber.lDeliveryBegin(0))
					sValvesBankA(wIndex).fDeliveryPeriod(wDigital) = GetValveValue(Definitionen.sMVCNumber.lDeliveryPeriod(0))
				Else
					sValvesBankA(wIndex).bPreAndPostInject(wDigital) = False 'partial controlled
				End If
			Next 
			' Called only after all seven slots of this cylinder have been written by this read.
			OverlayCheck(sValvesBankA(wIndex))
		Else
			
			lMVAExists = Kommunikation.ReadWord 'mva1-6 = bit 0-5; one injection only = 0; prepost exists = 1-6
			
			' With 6 bank A cylinders, wIndex 7 writes bank B slot 1.
			sValvesBankB(CShort(wIndex - wCylinderBankA)).fFlyTime = GetValveValue(Definitionen.sMVCNumber.lFlyTime(0))
			
			wCylError = Kommunikation.ReadWord
			lErrorIndex = Kommunikation.ParamNumberToErrorIndex(CInt(sCylParamsBankA(CShort(wIndex - wCylinderBankA)).lError))
			If UBound(Kommunikation.sErrorList) >= lErrorIndex Then
				If wCylError <> 0 Then
					sValvesBankB(CShort(wIndex - wCylinderBankA)).bCylinderError = True
				Else
					
					sValvesBankB(CShort(wIndex - wCylinderBankA)).bCylinderError = False
				End If
			Else
				sValvesBankB(CShort(wIndex - wCylinderBankA)).bCylinderError = False
			End If
			
			sValvesBankB(CShort(wIndex - wCylinderBankA)).fDeliveryBegin(0) = GetValveValue(Definitionen.sMVCNumber.lDeliveryBegin(1))
			sValvesBankB(CShort(wIndex - wCylinderBankA)).fDeliveryPeriod(0) = GetValveValue(Definitionen.sMVCNumber.lDeliveryPeriod(1))
			
			
			' Same bit-per-injection rule as for bank A.
			For wDigital = 1 To 6 'Pre/Postinject
				If lMVAExists And 2 ^ (wDigital - 1) Then
					sValvesBankB(CShort(wIndex - wCylinderBankA)).bPreAndPostInject(wDigital) = True 'fully controlled
					sValvesBankB(CShort(wIndex - wCylinderBankA)).fDeliveryBegin(wDigital) = GetValveValue(Definitionen.sMVCNumber.lDeliveryBegin(1))
					sValvesBankB(CShort(wIndex - wCylinderBankA)).fDeliveryPeriod(wDigital) = GetValveValue(Definitionen.sMVCNumber.lDeliveryPeriod(1))
				Else
					sValvesBankB(CShort(wIndex - wCylinderBankA)).bPreAndPostInject(wDigital) = False 'partial controlled
				End If
			Next 
			OverlayCheck(sValvesBankB(CShort(wIndex - wCylinderBankA)))
		End If
		
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	Private Sub chkMask_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMask.CheckStateChanged
		
		Dim wMaskIndex As Short = chkMask.GetIndex(CType(eventSender, CheckBox)).Value
		' During form init the handler returns before redrawing or writing, so setting the boxes
		' from code does not echo back to the unit.
		If bMVCFormInit Then Exit Sub
		CylMaskShow()
		' Sends the box's check state as the value of the lMaskOn parameter with the same index as
		' the box.
		Kommunikation.SetValue(Definitionen.sMVCNumber.lMaskOn(wMaskIndex), chkMask(wMaskIndex).CheckState, Me.Handle.ToInt32)
		
	End Sub
	
	''' <summary>
	''' Only flips the flag and the caption; the timer reads the new state on its next tick.
	''' </summary>
	Private Sub cmdStartStop_Click1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartStop.Click
		If bMVCActualize Then
			bMVCActualize = False
			cmdStartStop.Text = sLanguage(13)
		Else
			bMVCActualize = True
			cmdStartStop.Text = sLanguage(14)
			
		End If
	End Sub
	
	
	''' <summary>
	''' Appends one entry with ReDim Preserve, so the chosen array must already be dimensioned,
	''' since UBound of an unallocated array throws. bankAorB True selects bank A, and this method
	''' only ever adds entries.
	''' </summary>
	Private Sub SaveToolTipInfo(ByVal iGroupNum As Short, ByVal iSerIndex As Short, ByVal iPointIndex As Short, ByVal iInjectIndex As Short, ByVal bankAorB As Boolean)
		Dim i As Short
		
		If bankAorB Then
			ReDim Preserve sBankAInfo(UBound(sBankAInfo) + 1)
			i = UBound(sBankAInfo)
			sBankAInfo(i).iGroupNum = iGroupNum
			sBankAInfo(i).iSerIndex = iSerIndex
			sBankAInfo(i).iPointIndex = iPointIndex
			sBankAInfo(i).iInjectIndex = iInjectIndex
		Else
			ReDim Preserve sBankBInfo(UBound(sBankBInfo) + 1)
			i = UBound(sBankBInfo)
			sBankBInfo(i).iGroupNum = iGroupNum
			sBankBInfo(i).iSerIndex = iSerIndex
			sBankBInfo(i).iPointIndex = iPointIndex
			sBankBInfo(i).iInjectIndex = iInjectIndex
		End If
	End Sub
	''' <summary>
	''' Linear search that returns iInjectIndex of the first entry matching group, series and point,
	''' or -1 when none matches; among duplicate entries the earliest saved one wins.
	''' </summary>
	Private Function GetToolTipInfo(ByVal iGroupNum As Short, ByVal iSerIndex As Short, ByVal iPointIndex As Short, ByVal bbankAorB As Boolean) As Short
		
		Dim i As Short
		
		
		GetToolTipInfo = -1
		If bbankAorB Then
			For i = 0 To UBound(sBankAInfo)
				If sBankAInfo(i).iGroupNum = iGroupNum And sBankAInfo(i).iSerIndex = iSerIndex And sBankAInfo(i).iPointIndex = iPointIndex Then
					GetToolTipInfo = sBankAInfo(i).iInjectIndex
					Exit Function
				End If
			Next 
		Else
			For i = 0 To UBound(sBankBInfo)
				If sBankBInfo(i).iGroupNum = iGroupNum And sBankBInfo(i).iSerIndex = iSerIndex And sBankBInfo(i).iPointIndex = iPointIndex Then
					GetToolTipInfo = sBankBInfo(i).iInjectIndex
					Exit Function
				End If
			Next 
		End If
		
	End Function
	''' <summary>
	''' Appends a new point style to the group, so a second call for the same point adds another
	''' style instead of replacing the first. bOver gives a hatched fill of sColor on white instead
	''' of a solid fill; any exception is only shown in a message box.
	''' </summary>
	Private Sub PaintBasePoint(ByVal oBank As C1Chart, ByVal iGroupIndex As Short, ByVal iSeriesIndex As Short, ByVal iPointIndex As Integer, ByVal sColor As Color, Optional ByVal bOver As Boolean = False)
		
		Try
			Dim pst As New C1.Win.C1Chart.PointStyle
			pst.Selection = C1.Win.C1Chart.PointStyleSelectionEnum.None
			pst.FillStyle.Color1 = sColor
			pst.FillStyle.Color2 = sColor
			
			If bOver = True Then
				pst.FillStyle.FillType = FillTypeEnum.Pattern
				pst.FillStyle.HatchStyle = HatchStyleEnum.DarkDownwardDiagonal
				' Colors were wrong when printing chart
				pst.FillStyle.Color2 = Color.White
			Else
				pst.FillStyle.FillType = FillTypeEnum.Solid
			End If
			pst.SeriesIndex = iSeriesIndex
			pst.PointIndex = iPointIndex
			pst.SymbolStyle.OutlineWidth = 0
			oBank.ChartGroups(iGroupIndex).ChartData.PointStylesList.Add(pst)
			
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	
	''' <summary>
	''' Sets both charts up as bar charts with axes from fDegreeMin(0) and fDegreeMax(0);
	''' txtMax_KeyPress calls it again so that a new limit takes effect.
	''' </summary>
	Private Sub InitPics(ByVal bBankB As Boolean)
		
		ChrtBankA.ChartArea.Margins.Top = 20
		ChrtBankB.ChartArea.Margins.Top = 20
		ChrtBankA.ChartArea.Margins.Bottom = 20
		ChrtBankB.ChartArea.Margins.Bottom = 20
		
		ChrtBankA.ToolTip.Enabled = True
		ChrtBankB.ToolTip.Enabled = True
		
		ChrtBankA.ChartGroups.Group0.ChartType = Chart2DTypeEnum.Bar
		
		' Group 0 of bank A holds the cluster width that every other group copies, and cmdPos
		' derives the bar width from it.
		ChrtBankA.ChartGroups.Group0.Bar.ClusterWidth = 50
		ChrtBankA.ChartGroups.Group0.OutlineColor = Color.Transparent
		
		ChrtBankA.ChartGroups.Group1.OutlineColor = Color.Transparent
		ChrtBankA.ChartGroups.Group1.ChartType = Chart2DTypeEnum.Bar
		ChrtBankA.ChartGroups.Group1.Bar.ClusterWidth = ChrtBankA.ChartGroups.Group0.Bar.ClusterWidth
		
		ChrtBankB.ChartGroups.Group0.ChartType = Chart2DTypeEnum.Bar
		ChrtBankB.ChartGroups.Group0.Bar.ClusterWidth = ChrtBankA.ChartGroups.Group0.Bar.ClusterWidth
		
		ChrtBankB.ChartGroups.Group1.ChartType = Chart2DTypeEnum.Bar
		ChrtBankB.ChartGroups.Group1.Bar.ClusterWidth = ChrtBankA.ChartGroups.Group0.Bar.ClusterWidth
		
		ChrtBankB.ChartGroups.Group0.OutlineColor = Color.Transparent
		ChrtBankB.ChartGroups.Group1.OutlineColor = Color.Transparent
		
		
		' Bank A is shown in both cases; bank B only when bBankB is set.
		If bBankB Then
			ChrtBankB.Visible = True
			ChrtBankA.Visible = True
		Else
			ChrtBankB.Visible = False
			ChrtBankA.Visible = True
		End If
		
		'Left axis
		ChrtBankA.ChartArea.AxisX.Min = 0
		' One x unit per cylinder with one unit of space on each side; 6 cylinders give an axis
		' from 0 to 7.
		ChrtBankA.ChartArea.AxisX.Max = wCylinderBankA + 1
		
		ChrtBankA.ChartArea.AxisY.Origin = 0
		' Reversed, so larger degrees are drawn further down; the right axis copies these settings
		' so that both scales match.
		ChrtBankA.ChartArea.AxisY.Reversed = True
		
		ChrtBankA.ChartArea.AxisY.Min = fDegreeMin(0)
		ChrtBankA.ChartArea.AxisY.Max = fDegreeMax(0)
		ChrtBankA.ChartArea.AxisY.AnnoFormat = FormatEnum.NumericGeneral
		ChrtBankA.ChartArea.AxisY.AnnoFormatString = "#0°"
		'Right axis
		
		ChrtBankA.ChartArea.AxisY2.Min = ChrtBankA.ChartArea.AxisY.Min
		ChrtBankA.ChartArea.AxisY2.Origin = ChrtBankA.ChartArea.AxisY.Origin
		
		ChrtBankA.ChartArea.AxisY2.AnnoFormat = FormatEnum.NumericGeneral
		ChrtBankA.ChartArea.AxisY2.AnnoFormatString = "#0°"
		ChrtBankA.ChartArea.AxisY2.Max = ChrtBankA.ChartArea.AxisY.Max
		ChrtBankA.ChartArea.AxisY2.Reversed = ChrtBankA.ChartArea.AxisY.Reversed
		
		' Bank B uses the same first-entry limits as bank A; only its x range follows
		' wCylinderBankB.
		If bBankB Then
			ChrtBankB.ChartArea.AxisX.Min = ChrtBankA.ChartArea.AxisX.Min
			ChrtBankB.ChartArea.AxisX.Max = wCylinderBankB + 1
			
			ChrtBankB.ChartArea.AxisY.Reversed = ChrtBankA.ChartArea.AxisY.Reversed
			ChrtBankB.ChartArea.AxisY.Origin = ChrtBankA.ChartArea.AxisY.Origin
			ChrtBankB.ChartArea.AxisY2.Origin = ChrtBankB.ChartArea.AxisY.Origin
			ChrtBankB.ChartArea.AxisY.Min = fDegreeMin(0)
			ChrtBankB.ChartArea.AxisY.Max = fDegreeMax(0)
			ChrtBankB.ChartArea.AxisY.Reversed = ChrtBankA.ChartArea.AxisY.Reversed
			ChrtBankB.ChartArea.AxisY2.Min = ChrtBankA.ChartArea.AxisY2.Min
			ChrtBankB.ChartArea.AxisY2.Max = ChrtBankA.ChartArea.AxisY2.Max
			ChrtBankB.ChartArea.AxisY2.Reversed = ChrtBankA.ChartArea.AxisY.Reversed
			ChrtBankB.ChartArea.AxisY.AnnoFormat = FormatEnum.NumericGeneral
			ChrtBankB.ChartArea.AxisY.AnnoFormatString = "#0°"
			ChrtBankB.ChartArea.AxisY2.Min = ChrtBankA.ChartArea.AxisY.Min
			ChrtBankB.ChartArea.AxisY2.AnnoFormat = FormatEnum.NumericGeneral
		End If
	End Sub
	
	''' <summary>
	''' Lines the cylinder buttons and check boxes up with the bars. All positions are measured on
	''' bank A, and bank B reuses them, so the bars of both banks must sit at the same horizontal
	''' pixels.
	''' </summary>
	Private Sub cmdPos(ByVal ChrtGraph As System.Drawing.Graphics)
		
		Dim rDelivPoint1x As Single 'nach chartgroup1 1 X Grad
		Dim rDelivPoint1y As Single
		Dim rDelivPoint2x As Single
		Dim rDelivPoint2y As Single
		Dim ichartgroup As Short
		Dim rBarWidth As Single
		Dim rVirtualCentre As Single
		Dim rDelta As Single
		Dim wTimeValve As Short
		Dim rBarFromCentre As Single
		
		' Measures on group 0 only if it holds more than one series, otherwise on group 1.
		ichartgroup = IIf(ChrtBankA.ChartGroups(0).ChartData.SeriesList.Count > 1, 0, 1)
		ChrtBankA.ChartGroups(ichartgroup).DataCoordToCoord(0, 0, rDelivPoint1x, rDelivPoint1y)
		
		ChrtBankA.ChartGroups(ichartgroup).DataCoordToCoord(1, 0, rDelivPoint2x, rDelivPoint2y)
		' Pixel distance between x=0 and x=1, which is one cylinder step.
		rDelta = rDelivPoint2x - rDelivPoint1x
		
		' With ClusterWidth 50 a bar takes half a step, so a 60 px step gives a 30 px bar.
		rBarWidth = rDelta * 0.01 * (100 - ChrtBankA.ChartGroups(ichartgroup).Bar.ClusterWidth)
		
		' Left edge of the bar at x=1 in form coordinates: with x=1 at 100 px, a 30 px bar and the
		' chart at Left 10, this is 100 - 15 + 10 = 95.
		rVirtualCentre = rDelivPoint2x - rBarWidth / 2 + ChrtBankA.Left
		
		' There are 12 button slots per bank, and slots at or past the cylinder count are hidden.
		' Button i goes to 95 + 60*i in the example above, with its check box 2 px to its left.
		For wTimeValve = 0 To 11
			If wTimeValve < wCylinderBankA Then
				' The width comes from MaxSng of the bar width and 1.5 times the caption width.
				cmdBankA(wTimeValve).Width = MaxSng((rBarWidth), 1.5 * TextWidth((cmdBankA.Item(wTimeValve).Text), Me))
				cmdBankA(wTimeValve).Left = System.Math.Round(rVirtualCentre + (rDelta * wTimeValve))
				chkBankA(wTimeValve).Left = cmdBankA(wTimeValve).Left - chkBankA(wTimeValve).Width - 2
				cmdBankA(wTimeValve).Visible = True
			Else
				cmdBankA(wTimeValve).Visible = False
				chkBankA(wTimeValve).Visible = False
			End If
		Next 
		
		If bBankBActive Then
			For wTimeValve = 0 To 11
				If wTimeValve < wCylinderBankB Then
					cmdBankB(wTimeValve).Width = MaxSng((rBarWidth), 1.5 * TextWidth((cmdBankB.Item(wTimeValve).Text), Me))
					cmdBankB(wTimeValve).Left = System.Math.Round(rVirtualCentre + (rDelta * wTimeValve))
					chkBankB(wTimeValve).Left = cmdBankB(wTimeValve).Left - chkBankB(wTimeValve).Width - 2
					cmdBankB(wTimeValve).Visible = True
				Else
					cmdBankB(wTimeValve).Visible = False
					chkBankB(wTimeValve).Visible = False
				End If
			Next 
		End If
	End Sub
	
	''' <summary>
	''' Handles both charts and is also called by TmrTooltip_Tick with empty event arguments. It
	''' ignores those arguments and uses the screen cursor position, so a timer call refreshes the
	''' tooltip for wherever the mouse is.
	''' </summary>
	Private Sub ChrtBank_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ChrtBankA.MouseMove, ChrtBankB.MouseMove
		
		Dim oBank As C1.Win.C1Chart.C1Chart = CType(eventSender, C1.Win.C1Chart.C1Chart)
		Dim mp As Point = Control.MousePosition
		Dim iGroupNum, iSerIndex, iPointIndex, iGroupNum2, iSerIndex2, iPointIndex2, iPointIndex_CylIndex As Short
		iGroupNum = -1
		iGroupNum2 = -1
		iPointIndex_CylIndex = -1
		Dim bIsBankA As Boolean
		Dim rFlyTimeSecond As Double
		
		Dim sTipText As String = ""
		
		' Does nothing unless this form is the active child.
		If GetActivChildForm = ChildForms.MvcForm Then
			If oBank.Name = "ChrtBankA" Then bIsBankA = True Else bIsBankA = False
			
			' Control.MousePosition is in screen coordinates, so it must be converted before the
			' hit test.
			mp = oBank.PointToClient(mp) 'unbedingt notwendig, wenn die Position der Form verändert wird
			
			oBank.ChartGroups(1).CoordToDataIndex(mp.X, mp.Y, CoordinateFocusEnum.XandYCoord, iSerIndex, iPointIndex, iGroupNum)
			
			oBank.ChartGroups(0).CoordToDataIndex(mp.X, mp.Y, CoordinateFocusEnum.XandYCoord, iSerIndex2, iPointIndex2, iGroupNum2)
			
			' The group 1 hit test is checked first and looked up under group number 1. Only if it
			' fails does the group 0 result count; then it is looked up under 0, and iPointIndex
			' takes group 0's point, which then serves as the cylinder index into the paint
			' arrays.
			If iGroupNum = 0 Then 'group index 0 = delivery begin band; = 1 delivery period band
				iPointIndex_CylIndex = GetToolTipInfo(1, iSerIndex, iPointIndex, bIsBankA)
			ElseIf iGroupNum2 = 0 Then
				iPointIndex_CylIndex = GetToolTipInfo(0, iSerIndex2, iPointIndex2, bIsBankA)
				iPointIndex = iPointIndex2
			Else
				iGroupNum = 1
				iGroupNum2 = 1
			End If
			
			
			' Divisor that turns a delivery period into the time shown: with fSpeed 1000 it is 6,
			' so a period of 12 shows as 2.000.
			rFlyTimeSecond = fSpeed * (0.006)
			
			' Only a point found in the hit tables produces tooltip text.
			If iPointIndex_CylIndex > -1 Then
				If bIsBankA = True Then
					sTipText = "<table>" & "<tr>" & "<td>" & "<b>" & sInjectDescription(iPointIndex_CylIndex) & "</b>" & "</td>" & "</tr>" & "<tr>" & "<td>" & sLanguage(647) & " " & Format(sValveBankAPaint(iPointIndex).fDeliveryBegin(iPointIndex_CylIndex), sDegreeFormat) & " " & sDeliveryBeginUnit & "</td>" & "</tr>" & "<tr>" & "<td>" & sLanguage(638) & " " & Format(sValveBankAPaint(iPointIndex).fDeliveryPeriod(iPointIndex_CylIndex), sDegreeFormat) & " " & sDeliveryPeriodUnit & " / " & Format(sValveBankAPaint(iPointIndex).fDeliveryPeriod(iPointIndex_CylIndex) / rFlyTimeSecond, "0.000") & " " & sFlyTimeUnit & "</td>" & "</tr>" & "<tr>" & "<td>" & sLanguage(639) & " " & Format(sValveBankAPaint(iPointIndex).fFlyTime, "0.000") & " " & sFlyTimeUnit & "</td>" & "</tr>" & "</table>"
					
				Else
					sTipText = "<table>" & "<tr>" & "<td>" & "<b>" & sInjectDescription(iPointIndex_CylIndex) & "</b>" & "</td>" & "</tr>" & "<tr>" & "<td>" & sLanguage(647) & " " & Format(sValveBankBPaint(iPointIndex).fDeliveryBegin(iPointIndex_CylIndex), sDegreeFormat) & " " & sDeliveryBeginUnit & "</td>" & "</tr>" & "<tr>" & "<td>" & sLanguage(638) & " " & Format(sValveBankBPaint(iPointIndex).fDeliveryPeriod(iPointIndex_CylIndex), sDegreeFormat) & " " & sDeliveryPeriodUnit & " / " & Format(sValveBankBPaint(iPointIndex).fDeliveryPeriod(iPointIndex_CylIndex) / rFlyTimeSecond, "0.000") & " " & sFlyTimeUnit & "</td>" & "</tr>" & "<tr>" & "<td>" & sLanguage(639) & " " & Format(sValveBankBPaint(iPointIndex).fFlyTime, "0.000") & " " & sFlyTimeUnit & "</td>" & "</tr>" & "</table>"
					
				End If
			End If
			' When nothing is hit, sTipText stays empty and the tooltip is cleared.
			STooltip.SetToolTip(oBank, sTipText)
		End If
	End Sub
	
	
	''' <summary>
	''' Draws the main injection's period above and its begin below the bar centred at X, taken from
	''' sValvesBankA or sValvesBankB as bBankAorB selects. The labels sit 5 px below the top and 20
	''' px above the bottom of the chart area.
	''' </summary>
	Private Sub PaintBarLabels(ByVal ChrtGraph As Graphics, ByVal wCylinderIndex As Short, ByVal X As Single, ByVal bBankAorB As Boolean)
		
		Dim sText As String
		Const iTopPos As Integer = 5
		
		If bBankAorB Then
			sText = Format(sValvesBankA(wCylinderIndex).fDeliveryPeriod(0), sDegreeFormat) & "°"
			ChrtGraph.DrawString(sText, Me.Font, Brushes.Black, X - TextWidth(sText, Me) / 2, ChrtBankA.ChartArea.Location.Y + iTopPos)
			sText = Format(sValvesBankA(wCylinderIndex).fDeliveryBegin(0), sDegreeFormat) & "°"
			ChrtGraph.DrawString(sText, Me.Font, Brushes.Black, X - TextWidth(sText, Me) / 2, ChrtBankA.ChartArea.Location.Y + ChrtBankA.ChartArea.Size.Height - 20)
		Else
			sText = Format(sValvesBankB(wCylinderIndex).fDeliveryPeriod(0), sDegreeFormat) & "°"
			ChrtGraph.DrawString(sText, Me.Font, Brushes.Black, X - TextWidth(sText, Me) / 2, ChrtBankB.ChartArea.Location.Y + iTopPos)
			sText = Format(sValvesBankB(wCylinderIndex).fDeliveryBegin(0), sDegreeFormat) & "°"
			ChrtGraph.DrawString(sText, Me.Font, Brushes.Black, X - TextWidth(sText, Me) / 2, ChrtBankB.ChartArea.Location.Y + ChrtBankB.ChartArea.Size.Height - 20)
		End If
		
	End Sub
	
	''' <summary>
	''' Refreshes the tooltip while online and while refresh is on: bank A on every tick, bank B
	''' only when it is active and its chart has focus.
	''' </summary>
	Private Sub TmrTooltip_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TmrTooltip.Tick
		If Kommunikation.bOnline = False Then Exit Sub
		If bMVCActualize = False Then Exit Sub
		
		ChrtBank_MouseMove(ChrtBankA, New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0))
		
		If bBankBActive AndAlso ChrtBankB.Focused Then
			ChrtBank_MouseMove(ChrtBankB, New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0))
		End If
		
	End Sub

#Region "Load, chart paint and value entry"
	''' <summary>
	''' Joins the control arrays to their designer controls (_chkBankA_0, _cmdBankA_0, ...), reads the
	''' degree range SaveIni stored (section "MVCValves"), takes the cylinders and masks of the unit
	''' (InitMVC: its parameters in sMVCNumber), builds the read set and shows the banks.
	''' </summary>
	Private Sub frmMVC_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
		Dim strSection As String = "MVCValves"

		Cursor.Current = Cursors.WaitCursor
		JoinArray("_chkBankA_", Sub(c, i) chkBankA.SetIndex(CType(c, CheckBox), i))
		JoinArray("_chkBankB_", Sub(c, i) chkBankB.SetIndex(CType(c, CheckBox), i))
		JoinArray("_cmdBankA_", Sub(c, i) cmdBankA.SetIndex(CType(c, Button), i))
		JoinArray("_cmdBankB_", Sub(c, i) cmdBankB.SetIndex(CType(c, Button), i))
		JoinArray("_chkMask_", Sub(c, i) chkMask.SetIndex(CType(c, CheckBox), i))
		JoinArray("_txtBeginCorrX_", Sub(c, i) txtBeginCorrX.SetIndex(CType(c, TextBox), i))
		JoinArray("_txtBeginCorrY_", Sub(c, i) txtBeginCorrY.SetIndex(CType(c, TextBox), i))
		JoinArray("_txtBeginCorrZ_", Sub(c, i) txtBeginCorrZ.SetIndex(CType(c, TextBox), i))
		JoinArray("_txtPeriodCorrX_", Sub(c, i) txtPeriodCorrX.SetIndex(CType(c, TextBox), i))
		JoinArray("_txtPeriodCorrY_", Sub(c, i) txtPeriodCorrY.SetIndex(CType(c, TextBox), i))
		JoinArray("_txtPeriodCorrZ_", Sub(c, i) txtPeriodCorrZ.SetIndex(CType(c, TextBox), i))

		' The limits default to -30 and 30 degrees, and the bank B limits default to the bank A
		' values just read.
		fDegreeMin(0) = GetRegistry(strSection, "DegreeMin", -30.0#)
		fDegreeMax(0) = GetRegistry(strSection, "DegreeMax", 30.0#)
		fDegreeMin(1) = GetRegistry(strSection, "DegreeMinB", fDegreeMin(0))
		fDegreeMax(1) = GetRegistry(strSection, "DegreeMaxB", fDegreeMax(0))
		' A missing format falls back to one decimal place.
		If sDegreeFormat = "" Then sDegreeFormat = "0.0"
		txtMin.Text = Format(fDegreeMin(wDegreeIndex), sDegreeFormat)
		txtMax.Text = Format(fDegreeMax(wDegreeIndex), sDegreeFormat)

		IniLoadPos(Me, "MVC")
		wMVCSetNumber = Kommunikation.GetNewSetNumber()
		' InitPics below reads wCylinderBankA, wCylinderBankB and bBankBActive, so it has to
		' follow InitMVC.
		InitMVC()
		SetLanguageText()
		InitPics(bBankBActive)
		ConnectionStatusChange(eCommStatus.eParamAccessChange, 0, False)
		bMVCActive = True
		' The Paint handlers call cmdPos only from here on, so no button is placed before the
		' charts are set up.
		bFormIsLoaded = True
		tmrMVC.Enabled = True
		Cursor.Current = Cursors.Default
	End Sub

	''' <summary>
	''' Looks up the controls named prefix0, prefix1 and so on, and stops at the first missing name,
	''' so indices must run without gaps from 0; at most 100 are joined.
	''' </summary>
	Private Sub JoinArray(ByVal sPrefix As String, ByVal oJoin As Action(Of Control, Integer))
		For i As Integer = 0 To 99
			Dim oControl As Control = ReflectionInfo.GetControlByName(sPrefix & CStr(i), Me)
			If oControl Is Nothing Then Exit For
			oJoin(oControl, i)
		Next
	End Sub

	''' <summary>
	''' Keeps the cylinder buttons and check boxes under their bars on every repaint.
	''' </summary>
	Private Sub ChrtBankA_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles ChrtBankA.Paint
		If bFormIsLoaded Then cmdPos(e.Graphics)
	End Sub

	Private Sub ChrtBankB_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles ChrtBankB.Paint
		' cmdPos places both banks' buttons, as it does from bank A's paint, but only while bank B
		' is in use.
		If bFormIsLoaded And bBankBActive Then cmdPos(e.Graphics)
	End Sub

	''' <summary>
	''' Up/Down step the upper degree limit as txtMin_KeyDown does the lower one.
	''' </summary>
	Private Sub txtMax_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtMax.KeyDown
		Dim lngValue As Double
		Select Case eventArgs.KeyCode
			Case Windows.Forms.Keys.Up, Windows.Forms.Keys.Down
				' With the whole text selected, Up/Down moves focus to txtMin instead of stepping.
				If txtMax.SelectionLength <> Len(txtMax.Text) Then
					lngValue = TextToDouble(CStr(TextToDouble(txtMax.Text) + GetValueStep(eventArgs, False)))
					' A step is kept only if it changes the limit, stays above the lower limit and
					' is at most 360. With a lower limit of -30, a step to -40 is rejected and the
					' text returns to the old value.
					If lngValue <> fDegreeMax(wDegreeIndex) And lngValue > fDegreeMin(wDegreeIndex) And lngValue <= 360 Then
						fDegreeMax(wDegreeIndex) = lngValue
						' Without bi-amping both banks share one range, so the bank B entry
						' follows bank A.
						If Not sGovernor.bBiAmping Then
							fDegreeMax(1) = fDegreeMax(0)
						End If
						Call ResizeForm()
					End If
					' Rewritten even after a rejected step, with the caret placed at the end.
					txtMax.Text = Format(fDegreeMax(wDegreeIndex), sDegreeFormat)
					txtMax.SelectionStart = Len(txtMax.Text)
					txtMax.SelectionLength = 0
				Else
					txtMin.Focus()
				End If
		End Select
	End Sub

	''' <summary>
	''' Enter commits the typed upper limit (above the lower one, at most 360); other keys go
	''' through CheckKey with signed numbers allowed, as for txtMin.
	''' </summary>
	Private Sub txtMax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMax.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim lngValue As Double
		' KeyAscii 0 later marks the key as handled, so Enter inserts nothing.
		If KeyAscii = 13 Then
			KeyAscii = 0
			lngValue = TextToDouble(CStr(TextToDouble(txtMax.Text)))
			If lngValue <> fDegreeMax(wDegreeIndex) And lngValue > fDegreeMin(wDegreeIndex) And lngValue <= 360 Then
				fDegreeMax(wDegreeIndex) = lngValue
				If Not sGovernor.bBiAmping Then
					fDegreeMax(1) = fDegreeMax(0)
				End If
				' Enter applies the new range through InitPics, while the Up/Down path calls
				' ResizeForm.
				Call InitPics(bBankBActive)
			End If
			txtMax.Text = Format(fDegreeMax(wDegreeIndex), sDegreeFormat)
			' Toggles the selection: if all the text is selected the caret moves to the end,
			' otherwise the whole text is selected.
			If txtMax.SelectionLength = Len(txtMax.Text) Then
				txtMax.SelectionStart = Len(txtMax.Text)
				txtMax.SelectionLength = 0
			Else
				txtMax.SelectAll()
			End If
		Else
			KeyAscii = CheckKey(KeyAscii, txtMax.Text, txtMax.SelectionLength, txtMax.SelectionStart, eDataType.eSign, 0)
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	''' <summary>
	''' Parameter of a correction cell: the X and Y headers follow sMVCNumber.lCorrX/lCorrY, the Z
	''' cells the selected cylinder's begin or period correction, as the KeyDown handlers step them.
	''' </summary>
	Private Function GetCorrZParNum(ByVal bPeriod As Boolean, ByVal Index As Short) As Integer
		' Without a bank selection, wSelectedCylNo counts across both banks; with 6 bank A
		' cylinders, 8 selects bank B entry 2. The cell index is added to the base number, so cell
		' 3 of the period table writes lPeriodCorrPar + 3.
		If Not bSelectBankBOrA Then
			If wSelectedCylNo < wCylinderBankA Then
				Return If(bPeriod, sCylParamsBankA(wSelectedCylNo).lPeriodCorrPar, sCylParamsBankA(wSelectedCylNo).lBeginCorrPar) + Index
			End If
			Return If(bPeriod, sCylParamsBankB(wSelectedCylNo - wCylinderBankA).lPeriodCorrPar, sCylParamsBankB(wSelectedCylNo - wCylinderBankA).lBeginCorrPar) + Index
		End If
		' With a bank selected, wSelectedCylNo counts within bank B (SetCorrection).
		Return If(bPeriod, sCylParamsBankB(wSelectedCylNo).lPeriodCorrPar, sCylParamsBankB(wSelectedCylNo).lBeginCorrPar) + Index
	End Function

	''' <summary>
	''' Enter writes the typed correction to lParNum and shows the value the unit holds; other keys
	''' go through CheckKey with signed numbers allowed.
	''' </summary>
	Private Sub CorrKeyPress(ByVal oBox As TextBox, ByVal lParNum As Integer, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 13 Then
			KeyAscii = 0
			' Non-numeric text is not sent, but the box is still refreshed from sParams.
			If IsNumeric(oBox.Text) Then Call SetValue(lParNum, TextToDouble(oBox.Text), Me.Handle.ToInt32)
			Dim lIndex As Integer = GetParamIndexByNumber(lParNum)
			' If the parameter number is not found, the text stays as typed.
			If lIndex >= 0 Then oBox.Text = GetParamFormat(lIndex, sParams(lIndex).fValue, False)
			oBox.SelectAll()
		Else
			KeyAscii = CheckKey(KeyAscii, oBox.Text, oBox.SelectionLength, oBox.SelectionStart, eDataType.eSign, 0)
		End If
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then eventArgs.Handled = True
	End Sub

	Private Sub txtBeginCorrX_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBeginCorrX.KeyPress
		Dim Index As Short = txtBeginCorrX.GetIndex(eventSender)
		' Header cell parameter is lCorrX plus the box index, so box 2 writes lCorrX + 2; the
		' period table's X box with the same index writes the same parameter.
		CorrKeyPress(txtBeginCorrX(Index), sMVCNumber.lCorrX + Index, eventArgs)
	End Sub

	Private Sub txtBeginCorrY_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBeginCorrY.KeyPress
		Dim Index As Short = txtBeginCorrY.GetIndex(eventSender)
		CorrKeyPress(txtBeginCorrY(Index), sMVCNumber.lCorrY + Index, eventArgs)
	End Sub

	Private Sub txtBeginCorrZ_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBeginCorrZ.KeyPress
		Dim Index As Short = txtBeginCorrZ.GetIndex(eventSender)
		' Z cells resolve through GetCorrZParNum, so they follow the currently selected cylinder.
		CorrKeyPress(txtBeginCorrZ(Index), GetCorrZParNum(False, Index), eventArgs)
	End Sub

	Private Sub txtPeriodCorrX_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPeriodCorrX.KeyPress
		Dim Index As Short = txtPeriodCorrX.GetIndex(eventSender)
		CorrKeyPress(txtPeriodCorrX(Index), sMVCNumber.lCorrX + Index, eventArgs)
	End Sub

	Private Sub txtPeriodCorrY_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPeriodCorrY.KeyPress
		Dim Index As Short = txtPeriodCorrY.GetIndex(eventSender)
		CorrKeyPress(txtPeriodCorrY(Index), sMVCNumber.lCorrY + Index, eventArgs)
	End Sub

	Private Sub txtPeriodCorrZ_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPeriodCorrZ.KeyPress
		Dim Index As Short = txtPeriodCorrZ.GetIndex(eventSender)
		CorrKeyPress(txtPeriodCorrZ(Index), GetCorrZParNum(True, Index), eventArgs)
	End Sub
#End Region

End Class
