' Declares private data structures of the form frmTheseus and one drawing routine, ShowPhase,
' which draws a single digit in a C1FlexGrid as a seven-segment figure. It does this by giving
' chosen cells a horizontal or a vertical style. The structures hold only fields, apart from one
' array set-up method, and nothing in this code reads or writes them. ShowPhase works only on the
' grid the caller passes in and touches no form state. The caller must supply a grid that defines
' the styles newHorStyle and newVerStyle and has enough rows and columns for the cells the routine
' addresses.
Imports Microsoft.VisualBasic
Imports System
Imports System.Management
Imports System.Drawing
Imports Microsoft.Win32
Imports System.Windows
Imports System.Windows.Forms

Imports C1.Win
Imports C1.C1Excel
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

Imports WinDashboard
Imports ScintillaNET
Imports LightningChartUltimate
Imports LightningChartUltimateLicensing
Imports LightningChartUltimate.Series

Imports HwParameters
Imports QuaneTra
Imports Peak.Can.Basic
Imports LightningChart_WinForms_Charting_NET4.LightningChartUltimate

Imports LightningChart_WinForms_Charting_NET4.LightningChartUltimate.Series

Partial Friend Class frmTheseus
    Inherits System.Windows.Forms.Form
#Region "Variable"



#End Region
#Region "Class, Enum"
    ''' <summary>
    ''' Groups many Integer values, one Boolean and three arrays. In a new instance lState, lReverse
    ''' and lLoadSwitch are all Nothing, so Initialize must run before lState is indexed.
    ''' </summary>
    Private Structure struct_parnumber
        Dim lPhase As Integer
        Dim lPhaseSyncAngle As Integer
        Dim lPower As Integer
        Dim lPowerReactive As Integer
        Dim lCosPhi As Integer
        Dim lMainsVoltage As Integer
        Dim lGenVoltage As Integer
        Dim lCurrent As Integer
        ''' <summary>
        ''' VBFixedArray(3) only records a fixed upper bound of 3 for marshalling and VB file I/O.
        ''' It does not allocate anything, so lState stays Nothing until Initialize runs.
        ''' </summary>
        <VBFixedArray(3)> Dim lState() As Integer
        ''' <summary>
        ''' No size is given and Initialize does not allocate this array, so it stays Nothing until
        ''' something assigns it. The same holds for lLoadSwitch.
        ''' </summary>
        Dim lReverse() As Integer
        Dim lReverseNum As Integer
        Dim lLoadSwitch() As integer
        Dim lLoadSwitchNum as Integer
        Dim lMainsFrequency As Integer
        Dim lGeneratorFrequency As Integer
        Dim lLoadPhase As Integer
        Dim lPlantCount As Integer
        Dim lGenExistHigh As Integer
        Dim lGenExistLow As Integer
        Dim lGenStateHigh As Integer
        Dim lGenStateLow As Integer
        Dim lMyNodeNumber As Integer
        Dim lPowerOfUnit As Integer
        Dim lReactivePowerOfUnit As Integer
        Dim lGenSharingHigh As Integer
        Dim lGenSharingLow As Integer
        Dim bRTCOnBoard As Boolean
        Dim lVoltageRated As Integer
        Dim lCurrentRated As Integer
        Dim lLoadRated As Integer
        Dim lLoadRatedkW As Integer
        Dim lSet2GenSharingHigh As Integer
        Dim lSet2GenSharingLow As Integer
        Dim lSet2PowerOfUnit As Integer
        Dim lSet2GenExistHigh As Integer
        Dim lSet2GenExistLow As Integer
        Dim lSet2PlantCount As Integer
        Dim lSet2GenStateHigh As Integer
        Dim lSet2GenStateLow As Integer
        Dim lSet2ReactivePowerOfUnit As Integer
        Dim lSet2LoadRatedkW As Integer
        ''' <summary>
        ''' ReDim lState(3) creates four elements, indexes 0 to 3, which matches the bound in the
        ''' VBFixedArray attribute. A structure is a value type, so calling this on a copy allocates
        ''' the array of that copy only.
        ''' </summary>
        Public Sub Initialize()
            ReDim lState(3)
        End Sub
    End Structure

    ''' <summary>
    ''' Fields are declared in the order left, top, right, bottom, and VB structures use sequential
    ''' layout by default. This gives the same memory layout as the Win32 RECT structure.
    ''' </summary>
    Public Structure Rect
        Dim left As Integer
        Dim top As Integer
        Dim right As Integer
        Dim bottom As Integer
    End Structure

    ''' <summary>
    ''' Holds a width, height, top and left as Double values, along with an Int16 tab number and a
    ''' control name. The name field defaults to Nothing, not an empty string.
    ''' </summary>
    Private Structure element_position
        Dim fWidth As Double
        Dim fHeight As Double
        Dim fTop As Double
        Dim fLeft As Double
        Dim wTabNum As Int16
        Dim sContrName As String
    End Structure

    ''' <summary>
    ''' Describes an instrument by a number and an Int16 type. It also holds a value range fValueMin
    ''' to fValueMax, an angle range wAngleMin to wAngleMax, a scale count and size, and two Boolean
    ''' flags. Every numeric field starts at zero and both flags start False.
    ''' </summary>
    Private Structure instrument_struct
        Dim lNumber As Integer
        Dim wType As Int16
        Dim fValueMin As Double
        Dim fValueMax As Double
        Dim wAngleMin As Int16
        Dim wAngleMax As Int16
        Dim wScaleNumber As Int16
        Dim fScaleSize As Double
        Dim bPointerInside As Boolean
        Dim bMinMax As Boolean
        
    End Structure
#End Region

#Region "Function"

    ''' <summary>
    ''' Each value of i selects a set of segment cells and styles them. Cells in segment rows 0, 2
    ''' and 4 get newHorStyle, and cells in rows 1 and 3 get newVerStyle. Example: for i = 4 the
    ''' segment cells (2,1), (1,0), (1,2) and (3,2) become grid cells (3,2), (2,1), (2,3) and (4,3)
    ''' once the offset is added.
    ''' </summary>
    Private Sub ShowPhase(ByVal flxGrd As C1.Win.C1FlexGrid.C1FlexGrid, ByVal i As Integer)
        ' Each case below only sets styles on the cells it lights and never resets the others. Any
        ' removal of segments left from an earlier digit must therefore happen here, before the
        ' Select runs.
        Call ClearStyleGrid(flxGrd)
        Dim lPlus As Integer
        Dim iRow As Integer
        Dim iCol As Integer
        ' Every segment position is shifted by one row and one column. The figure then occupies
        ' grid rows 1 to 5 and columns 1 to 3, and grid row 0 and column 0 are never styled. The
        ' grid needs at least 6 rows and 4 columns.
        lPlus = 1
        With flxGrd

            ' These starting values are the top segment's cell, and Case 0 uses them directly
            ' without reassigning them.
            iRow = 0 + lPlus
            iCol = 1 + lPlus
            ' The segment map in unshifted (row, column) terms is: top (0,1), middle (2,1), bottom
            ' (4,1), upper left (1,0), upper right (1,2), lower left (3,0) and lower right (3,2).
            Select Case i
                ' Zero lights every segment except the middle.
                Case 0
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 4 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 1 + lPlus
                    iCol = 0 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 1 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 3 + lPlus
                    iCol = 0 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 3 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                ' One lights only the two right-hand segments, upper right and lower right.
                Case 1
                    iRow = 1 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 3 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                ' Two lights top, middle, bottom, upper right and lower left. The upper right cell
                ' receives the same style twice, so the final look is unchanged.
                Case 2       
                    iRow = 0 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 2 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 4 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 1 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 1 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 3 + lPlus
                    iCol = 0 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                ' Three lights all three horizontal segments plus the two right-hand verticals.
                Case 3
                    iRow = 0 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 2 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 4 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 1 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 3 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                ' Four lights the middle bar, both upper verticals and the lower right, with no
                ' top or bottom bar.
                Case 4
                    iRow = 2 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 1 + lPlus
                    iCol = 0 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 1 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 3 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                ' Five lights all three horizontals, the upper left and the lower right, which
                ' mirrors the two.
                Case 5
                    iRow = 0 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 2 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 4 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 1 + lPlus
                    iCol = 0 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 3 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                ' Six is the five pattern with the lower left segment added.
                Case 6
                    iRow = 0 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 2 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 4 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 1 + lPlus
                    iCol = 0 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 3 + lPlus
                    iCol = 0 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 3 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                ' Seven lights the top bar and both right-hand verticals.
                Case 7
                    iRow = 0 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 1 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 3 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                ' Eight lights all seven segments.
                Case 8
                    iRow = 0 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 2 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 4 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 1 + lPlus
                    iCol = 0 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 1 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 3 + lPlus
                    iCol = 0 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 3 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                ' Nine lights every segment except the lower left.
                Case 9
                    iRow = 0 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 2 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 4 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 1 + lPlus
                    iCol = 0 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 1 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 3 + lPlus
                    iCol = 2 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                ' Any other value, including negatives and 10 or more, lights top, middle, bottom
                ' and both left verticals. This forms an E shape rather than a digit.
                Case Else
                    iRow = 0 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 2 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 4 + lPlus
                    iCol = 1 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newHorStyle"))
                    iRow = 1 + lPlus
                    iCol = 0 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
                    iRow = 3 + lPlus
                    iCol = 0 + lPlus
                    .SetCellStyle(iRow, iCol, .Styles("newVerStyle"))
            End Select

        End With
    End Sub
#End Region
End Class
