' Drives the toolbar and context menus of a 3D chart that shows a map. Toolbar clicks are
' dispatched by the button's position in the toolbar: reset the view, step the Z or X rotation by
' 2 degrees, start or stop the rotation timer, or advance the contour and level menus. rotx and
' rotz hold the current angles and are shared by the reset and step buttons. selectNextMenu clicks
' the next menu item, and the click handlers uncheck every item, check the clicked one and apply
' zoning, color set or level count to the first chart group.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1Chart3D
Partial Friend Class frmMap
	Inherits HwParameters.BasicForm
#Region "Defines"
#End Region
#Region "Structures"
	Private Structure Graph_struct
		Dim g_min As Double
		Dim g_max As Double
		Dim p_min As Double
		Dim p_max As Double
	End Structure
	'fix position, dimension, etc
	Private Structure struct_map
		Dim fPosX As Double 'in size_table origins
		Dim fPosY As Double 'in size_table origins
	End Structure
	
	Private Structure MapValueStruct
		Dim bValuesChanged As Boolean 'block
		Dim bValuesDirectToGov As Boolean 'block
		Dim fXDefaultValue As Double
		Dim fYDefaultValue As Double
		Dim X() As Double
		Dim Y() As Double
		Dim z(,) As Double
	End Structure
	Private Structure InstrumentStruct
		''' <summary>
		''' VBFixedArray(1) means an upper bound of 1, so each of these arrays has two elements;
		''' Initialize allocates them.
		''' </summary>
		<VBFixedArray(1)> Dim lNumber() As Integer 'lenght=2 for (X,Y)
		<VBFixedArray(1)> Dim bNumerExist() As Boolean 'lenght=2
		Dim fGraphMin As Double
		Dim fGraphMax As Double
		<VBFixedArray(1)> Dim fValue() As Double
		Public Sub Initialize()
			ReDim lNumber(1)
			ReDim bNumerExist(1)
			ReDim fValue(1)
		End Sub
	End Structure
	
#End Region
#Region "Declaration"
#Region "Dim MAP3D"
	Private WithEvents tlbChart As System.Windows.Forms.ToolBar
	Private WithEvents cmContour As System.Windows.Forms.ContextMenu
	Private WithEvents cmNCont As System.Windows.Forms.ContextMenu
	Private WithEvents tmrRotate As System.Windows.Forms.Timer
	
#End Region
#End Region
#Region "3d MAP Tollbar Button Click"
	''' <summary>
	''' Stops the rotation timer and re-enables printing, as the second press of button 8 does. It
	''' copies the fixed angles back into rotx and rotz, so the step buttons then start from 79 and
	''' 148.
	''' </summary>
	Private Sub DefaultMap()
		bRotate = False
		cmdPrint.Enabled = True
		tmrRotate.Enabled = False
		Chrt3D.ChartArea.View.RotationX = 79
		Chrt3D.ChartArea.View.RotationZ = 148
		Chrt3D.ChartArea.View.RotationY = 0
		rotx = Chrt3D.ChartArea.View.RotationX
		rotz = Chrt3D.ChartArea.View.RotationZ
		Chrt3D.ChartArea.View.ViewportScale = 1
		Chrt3D.ChartArea.View.ViewportHorizontalShift = 0
		Chrt3D.ChartArea.View.ViewportVerticalShift = 0.04
		Chrt3D.ChartArea.Size = Chrt3D.Size
		Chrt3D.ChartArea.View.XScale = 2
		Chrt3D.ChartArea.View.YScale = 1
	End Sub
	Private Sub tlbChart_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbChart.ButtonClick
		' Indices 1, 4, 7 and 9 have no case and do nothing.
		Select Case tlbChart.Buttons.IndexOf(e.Button)
			Case 0 'Default
				DefaultMap()
				
				'View Axis Rotation
			Case 2
				rotz = rotz + 2
				' The angle wraps only above 360, so 360 itself is kept. For example, 360 + 2 =
				' 362 becomes 2.
				If rotz > 360 Then 'If 0<=rotz>=360
					
					rotz = rotz - 360
				End If
				Chrt3D.ChartArea.View.RotationZ = rotz
			Case 3
				
				rotz = rotz - 2
				' The angle wraps on the way down, so 1 - 2 = -1 becomes 359.
				If rotz < 0 Then 'If 0<=rotz>=360
					
					rotz = rotz + 360
				End If
				Chrt3D.ChartArea.View.RotationZ = rotz
				
			Case 5
				rotx = rotx + 2
				If rotx > 360 Then
					
					rotx = rotx - 360
				End If
				Chrt3D.ChartArea.View.RotationX = rotx
			Case 6
				rotx = rotx - 2
				If rotx < 0 Then
					
					rotx = rotx + 360
				End If
				Chrt3D.ChartArea.View.RotationX = rotx
				
				'Rotate Chart
			Case 8
				' Printing is disabled while the timer rotates the chart.
				If Not bRotate Then
					bRotate = True
					cmdPrint.Enabled = False
					tmrRotate.Enabled = True
				Else
					bRotate = False
					cmdPrint.Enabled = True
					tmrRotate.Enabled = False
				End If
				
				'Contour
			Case 10
				selectNextMenu(cmContour)
				'Z-Leveles
			Case 11
				selectNextMenu(cmNCont)
				
		End Select
	End Sub
	'act selection next menu in sequence : zoned, then colors
	Public Sub selectNextMenu(ByVal cm As System.Windows.Forms.ContextMenu)
		' If no item is checked, lstChecked stays 0, so the search acts as if the first item were
		' checked.
		Dim i As Integer
		Dim lstChecked As Integer = 0
		For i = 0 To cm.MenuItems.Count - 1
			If (cm.MenuItems.Item(i).Checked) Then
				lstChecked = i
				Exit For
			End If
		Next 
		' This wraps to the start. With four items and the last one checked, the next index is 0.
		If (lstChecked >= (cm.MenuItems.Count - 1)) Then
			lstChecked = 0
		Else
			lstChecked = lstChecked + 1
		End If
		' Only a single item whose text is "-" is stepped over.
		If cm.MenuItems.Item(lstChecked).Text.Equals("-") Then
			If (lstChecked >= (cm.MenuItems.Count - 1)) Then
				lstChecked = 0
			Else
				lstChecked = lstChecked + 1
			End If
		End If
		' PerformClick runs the item's click handler, and that handler updates the check marks and
		' the chart.
		cm.MenuItems.Item(lstChecked).PerformClick()
	End Sub
	Public Sub setZoneNumber(ByVal n As Integer)
		With Chrt3D
			' When zoning is off, this turns it on and advances the contour menu by one item, so
			' that the menu's click handler picks a color set.
			If (Not .ChartGroups.Item(0).Contour.IsZoned) Then
				.ChartGroups.Item(0).Contour.IsZoned = True
				selectNextMenu(cmContour)
			End If
			.ChartGroups.Item(0).Contour.NumLevels = n
		End With
	End Sub
	Public Sub setZoneChart(ByVal clrset As ColorSetEnum)
		With Chrt3D
			If (Not .ChartGroups.Item(0).Contour.IsZoned) Then
				.ChartGroups.Item(0).Contour.IsZoned = True
			End If
			.ChartGroups.ContourStyles.ColorSet = clrset
		End With
	End Sub
	
	Private Sub miNCont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItem24.Click, menuItem25.Click, menuItem26.Click, menuItem27.Click, menuItem28.Click, menuItem29.Click, menuItem30.Click, menuItem31.Click, menuItem32.Click
		Dim mi As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
		For Each m_Item As MenuItem In cmNCont.MenuItems
			m_Item.Checked = False
		Next 
		mi.Checked = True
		' The level count is 10 plus 5 per menu index, so index 0 gives 10 and index 3 gives 25.
		setZoneNumber((mi.Index * 5) + 10)
	End Sub
	
	Private Sub miContour_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuItem19.Click, menuItem20.Click, menuItem21.Click, menuItem22.Click, menuItem23.Click, menuItem33.Click, menuItem34.Click, menuItem35.Click, menuItem36.Click, menuItem37.Click, menuItem38.Click
		Dim mi As System.Windows.Forms.MenuItem = CType(sender, System.Windows.Forms.MenuItem)
		For Each m_Item As MenuItem In cmContour.MenuItems
			m_Item.Checked = False
		Next 
		mi.Checked = True
		
		Dim i As Integer = cmContour.MenuItems.IndexOf(mi)
		
		' Index 0 turns zoning off.
		If i = 0 Then
			If (Chrt3D.ChartGroups.Item(0).Contour.IsZoned) Then
				Chrt3D.ChartGroups.Item(0).Contour.IsZoned = False
			End If
			Return
		End If
		
		' Any other index is cast directly to ColorSetEnum, so the order of the menu items must
		' match the enum values.
		setZoneChart(CType(i, ColorSetEnum))
		
		
	End Sub
	Private Sub cmbMap_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbMap.KeyPress
		' Keypresses made while Ctrl is held are marked handled, so the combo box does not process
		' them.
		If ((Control.ModifierKeys And Keys.Control) = Keys.Control) Then
			e.Handled = True
		End If
	End Sub
	
#End Region
End Class
