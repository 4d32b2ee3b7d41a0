' Shows and changes which engine configuration a connected control unit uses: either a predefined
' entry from sEngineConfigs picked in a list, or a user configuration edited in a separate window,
' together with per-platform master/slave and A/B unit settings. On load the form builds a
' platform-specific configuration object, reads the unit file's terminal-block lists and the
' stored row count, then checks one option button. That button's CheckedChanged handler calls
' SetView, which fills both grids. Picks are held per slot in wSelConf and only reach the unit
' when OK or Reset writes the parameters, saves them and resets the unit; switching between
' predefined and user mode, or between A and B, writes its own parameter at once after a
' confirmation. AfterResetUnit is subscribed while the form is open and refreshes the view once a
' reset this form asked for has finished, and SetLanguageText re-applies captions and message
' cells after each rebuild.
Option Explicit On

Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.CallType
Imports Microsoft.VisualBasic.Devices
Imports System.Drawing
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid
Imports System.IO.Ports
Imports System.Management
Imports HwParameters
Imports Parameter = FenneVik.Kommunikation.Parameter

Friend Class frmEngineConfig
    ''' <summary>
    ''' Combines the enabled and checked states into four codes; the numbers do not follow the order
    ''' of the names, as 2 is disabled and checked while 3 is disabled and unchecked.
    ''' </summary>
    Public Enum State As Integer
        EnabledAndUnchecked = 0
        EnabledAndChecked = 1
        DisabledAndChecked = 2
        DisabledAndUnchecked = 3
    End Enum

    ''' <summary>
    ''' The layout family the form is shaped for; SetView derives it from the hardware platform, and
    ''' most fill and caption code branches on it.
    ''' </summary>
    Friend Enum eView
        MVC
        Phlox
        Ariadne
    End Enum
    ''' <summary>
    ''' Keys stored with ToString as user data of the current-config cell when that cell holds a
    ''' message instead of a firing order; SetLanguageText re-translates by key, GetCellErrorInfo
    ''' marks only the reset case, and an empty key tells the resize and hint code that the cell
    ''' holds real data.
    ''' </summary>
    Private Enum eMessageInCell
        ErrorInConf
        ConfInfoNotAvalaible
        ConfNotAvalaibleWithReset
    End Enum
    ''' <summary>
    ''' Indexes into tabMain.RowStyles, so the order must match the rows of the table layout; a
    ''' section is hidden by giving its row an absolute height of 0 and shown again with AutoSize.
    ''' </summary>
    Private Enum eTabPanelRows
        PreUserConfig
        SwitchConfig
        CurrConfig
        DetailsConfig
        EditConfig
        Buttons
    End Enum

    ''' <summary>
    ''' Radio-button images drawn by InitListCurrConf and painted into column 0 of the
    ''' current-config grid; the array's upper bound is ConfiguredDisabledOnline, so every state
    ''' stored in it must not exceed that value.
    ''' </summary>
    Private oBitmapCollection(eImessageState.ConfiguredDisabledOnline) As Bitmap
    ''' <summary>
    ''' Slot 0 is the main configuration and slot 1 the CoAmp one on MVC; each value is a 0-based
    ''' index into sEngineConfigs, and cmdOk_Click and cmdReset_Click write it to the unit.
    ''' </summary>
    Private wSelConf() As Short = {-1, -1}   'row picked per slot, -1 none yet
    ''' <summary>
    ''' Terminal labels per platform, indexed by output number minus one in FillConfigDetailsList;
    ''' for one fill, the Ariadne list may be extended with the Ariadne20 list by
    ''' AriadneCheckMasterSlaveState.
    ''' </summary>
    Private sTerminalBlockPhlox() As String
    Private sTerminalBlockPhlox16() As String
    Private sTerminalBlockPhlox24() As String
    Private sTerminalBlockAriadne() As String
    Private sTerminalBlockAriadne20() As String
    Private sTerminalBlockMVC() As String
    ''' <summary>
    ''' Platform-specific parameter map, built once in Load. Its parameter numbers (first output,
    ''' first TDC angle, master/slave and so on) drive every read of sParams here, and its
    ''' NeedInternalReset flag links a requested reset to AfterResetUnit.
    ''' </summary>
    Private oDeviceMotorConfiguration As oBaseConfiguration
    Private oCurrentView As eView
    ''' <summary>
    ''' Used as an index into sEngineConfigs, with -1 meaning the unit's value matches no predefined
    ''' entry; it follows the slot held in iSelectedConfigIndex.
    ''' </summary>
    Private iConfigNum As Integer           'number of engine config
    ''' <summary>
    ''' Slot whose configuration is shown: 0 for the main one, 1 for the CoAmp tab; it indexes
    ''' wSelConf and offsets output and angle parameters by 12 per slot.
    ''' </summary>
    Private iSelectedConfigIndex As Integer
    Private bUsageNonMeasurementData As Boolean 'Non measureement data are used and firing order empty will be shown
    Private iNumberOfVisibleRows As Integer
    Private iMinNumberOfVisibleRows As Integer = 5   'the designer's list: header and four rows
    ''' <summary>
    ''' Firing angles shown in the hover hint of the current-config grid; FillCurrConfigList and
    ''' FillConfigDetailsList rebuild it, and the latter fills it from computed angles only when no
    ''' predefined angle string exists.
    ''' </summary>
    Private sListAngleForHint As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the button that became checked acts, so one switch runs SetView once rather than once
    ''' per button.
    ''' </summary>
    Private Sub optConfig_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optPredefConfig.CheckedChanged
        If optPredefConfig.Checked Then SetView(False)
    End Sub

    Private Sub optUserConfig_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optUserConfig.CheckedChanged
        If optUserConfig.Checked Then SetView(True)
    End Sub

    ''' <summary>
    ''' Order matters here. The configuration object and iConfigNum must exist, and the terminal
    ''' lists and stored row count must be loaded, before an option button is checked, because
    ''' checking it raises CheckedChanged and SetView then fills both grids from them.
    ''' </summary>
    Private Sub frmEngineConfigNew_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        oDeviceMotorConfiguration = CreateDeviceConfiguration(sProperties.eHwPlatform)
        ' The list opens on the first slot, as tabTwoConf sets it; this builds sEngineConfigs.
        iConfigNum = GetEngineConfigNum(GetParamInfo(sParams, GetParamForCurrConf(0)).fValue, 9, 0)
        ' The terminal blocks are the unit file's lists of the same names, one line after the header.
        Dim sParFile As String = Join(OpenParFile(sOpenConfigFile), vbCrLf)
        ' GetProfileString takes the text after the given section header, and each comma-separated
        ' item becomes one terminal label.
        sTerminalBlockMVC = Split(GetProfileString(sParFile, "[TerminalBlockMVC]"), ",")
        sTerminalBlockPhlox16 = Split(GetProfileString(sParFile, "[TerminalBlockPhlox16]"), ",")
        sTerminalBlockPhlox24 = Split(GetProfileString(sParFile, "[TerminalBlockPhlox24]"), ",")
        sTerminalBlockAriadne = Split(GetProfileString(sParFile, "[TerminalBlockAriadne]"), ",")
        sTerminalBlockAriadne20 = Split(GetProfileString(sParFile, "[TerminalBlockAriadne20]"), ",")
        ' The reset banner starts hidden; IsResetMessageShown later decides whether it is needed.
        fraReset.Visible = False
        ' Loads the window position and the visible row count before SetView runs, because
        ' ResizeListCurrConfig uses iNumberOfVisibleRows to size the list.
        LoadIni()
        ' The option that matches the unit's active mode is checked here, and its CheckedChanged
        ' handler builds the view. The MouseDown handlers, which ask for a reset, only run on real
        ' clicks.
        If IsUserConfigActive() Then
            optUserConfig.Checked = True
        Else
            optPredefConfig.Checked = True
        End If
        ' Captions are set after the view is built, because SetLanguageText also re-translates
        ' message cells and resizes the list.
        Call SetLanguageText()
        ' The menu opens no second window while this one is open.
        bEngineConfigActiv = True
        ' Removed again in FormClosing, so a later reset does not call into a closed form.
        AddHandler AfterResetControlUnit, AddressOf AfterResetUnit
    End Sub

    ''' <summary>
    ''' Recomputed on each switch. The platform picks the view, AdjustView rebuilds the list and
    ''' details for the chosen mode, and AdjustAdditionView shows or hides the CoAmp tab,
    ''' master/slave and A/B controls. A platform not listed here, such as eMVC01_3G, leaves
    ''' oCurrentView unchanged; at first that is MVC, the enum's zero value.
    ''' </summary>
    Private Sub SetView(ByVal bUserConfigOn As Boolean)

        Select Case sProperties.eHwPlatform
            Case ePlatformTypes.eMVC01, ePlatformTypes.eMVC01Ariadne
                oCurrentView = eView.MVC
            Case ePlatformTypes.ePhlox
                oCurrentView = eView.Phlox
            Case ePlatformTypes.eAriadne
                oCurrentView = eView.Ariadne
        End Select
        AdjustView(bUserConfigOn)
        AdjustAdditionView(oCurrentView, bUserConfigOn)
    End Sub

    ''' <summary>
    ''' Picks the configuration subclass by sProperties.eHwPlatform and hands it the parameter
    ''' numbers that subclass maps; any other platform gets a bare base configuration.
    ''' </summary>
    Private Function CreateDeviceConfiguration(ByVal eHwPlatform As ePlatformTypes) As oBaseConfiguration
        Select Case sProperties.eHwPlatform
            Case ePlatformTypes.eMVC01, ePlatformTypes.eMVC01_3G, ePlatformTypes.eMVC01Ariadne
                Return New oMVCConfiguration(13950, 11950, 11960, 11951, 11952, 11953, 33904)
            Case ePlatformTypes.ePhlox
                Return New oPhloxConfiguration(13100, 100, 449, 101, 131, 5910, 2449)
            Case ePlatformTypes.eAriadne
                Return New oAriadneConfiguration(13100, 100, 449, 101, 131, 171, 2449)
            Case Else
                Return New oBaseConfiguration()
        End Select
    End Function

    ''' <summary>
    ''' Rebuilds the current-config list, then decides whether the details row is shown. The row is
    ''' collapsed to height 0 when the required parameters are absent, when there is neither a
    ''' current configuration index nor non-measurement data, or when the error check for this view
    ''' reports an error. Only otherwise are the details rebuilt for slot iSelectedConfigIndex.
    ''' </summary>
    Private Sub AdjustView(ByVal bUserConfigOn As Boolean)
        Dim bErrorInConfig As Boolean
        ' Evaluated before the list is filled, because when it is set the list shows an error text
        ' instead of the firing order.
        bErrorInConfig = IsErrorInConfig(GetErrorIndex(oCurrentView))
        Call InitListCurrConf()
        Call FillCurrConfigList(bUserConfigOn, bErrorInConfig)
        Call ResizeListCurrConfig()
        ' And evaluates both of its calls here; the condition holds when the minimum parameters
        ' are absent, or when the index check and the non-measurement flag are both false.
        If Not oDeviceMotorConfiguration.IsExistMinRequiredParams OrElse (Not IsExistCurrConfIndex() And Not bUsageNonMeasurementData) Then
            tabMain.RowStyles(eTabPanelRows.DetailsConfig).SizeType = SizeType.Absolute
            tabMain.RowStyles(eTabPanelRows.DetailsConfig).Height = 0
        Else
            If bErrorInConfig Then
                tabMain.RowStyles(eTabPanelRows.DetailsConfig).SizeType = SizeType.Absolute
                tabMain.RowStyles(eTabPanelRows.DetailsConfig).Height = 0
            Else
                tabMain.RowStyles(eTabPanelRows.DetailsConfig).SizeType = SizeType.AutoSize
                Call InitListConfigDetails()
                Call FillConfigDetailsList(bUserConfigOn, iSelectedConfigIndex)
                Call ResizeListConfigDetails()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Shows the CoAmp tabs only on MVC with CoAmp support. The master/slave strip is shown when
    ''' the configuration offers that state: on Phlox the A/B frame appears if switching is
    ''' supported, and a read-only mode label appears otherwise; on Ariadne the first column is
    ''' removed and A/B follows IsSupportSwitchSlaveUnit. Without master/slave, all three columns
    ''' are zeroed. The top row is collapsed only when user configuration, unit number and A/B are
    ''' all unavailable.
    ''' </summary>
    Private Sub AdjustAdditionView(ByVal oView As eView, ByVal bUserConfigOn As Boolean)
        cmdEditConf.Visible = bUserConfigOn
        If oView = eView.MVC AndAlso IsSupportCoAmpMode() Then
            tabMain.RowStyles(eTabPanelRows.SwitchConfig).SizeType = SizeType.AutoSize
            tabTwoConf.Visible = True
            ' Setting index 0 raises SelectedIndexChanged when the tab was on 1, and on MVC that
            ' reloads slot 0.
            tabTwoConf.SelectedIndex = 0
        Else
            tabMain.RowStyles(eTabPanelRows.SwitchConfig).SizeType = SizeType.Absolute
            tabMain.RowStyles(eTabPanelRows.SwitchConfig).Height = 0
            tabTwoConf.Visible = False
        End If
        ' Hidden first, so the label stays hidden on every path that does not set it again.
        lblDeviceMode.Visible = False
        If oDeviceMotorConfiguration.AvailableMasterSlaveState Then
            tabMasterSlave.Visible = True
            fraDeviceA_B.Visible = False
            fraMasterSlaveConfig.Visible = oDeviceMotorConfiguration.IsSupportSwitchSlaveUnit
            If oView = eView.Phlox Then
                Dim oPhloxConf As oPhloxConfiguration = CType(oDeviceMotorConfiguration, oPhloxConfiguration)
                fraDeviceA_B.Visible = oPhloxConf.IsSupportSwitchPhloxA_B
                lblDeviceMode.Visible = Not fraDeviceA_B.Visible
                If fraDeviceA_B.Visible Then
                    tabMasterSlave.ColumnStyles(1).SizeType = SizeType.AutoSize
                Else
                    tabMasterSlave.ColumnStyles(2).SizeType = SizeType.AutoSize
                End If
            End If
            If oView = eView.Ariadne Then
                tabMasterSlave.ColumnStyles(0).SizeType = SizeType.Absolute
                tabMasterSlave.ColumnStyles(0).Width = 0
                Dim oAriadneConf As oAriadneConfiguration = CType(oDeviceMotorConfiguration, oAriadneConfiguration)
                fraDeviceA_B.Visible = oAriadneConf.IsSupportSwitchSlaveUnit
                lblDeviceMode.Visible = False
                If fraDeviceA_B.Visible Then tabMasterSlave.ColumnStyles(1).SizeType = SizeType.AutoSize
            End If
        Else
            tabMasterSlave.Visible = False
            tabMasterSlave.ColumnStyles(0).SizeType = SizeType.Absolute
            tabMasterSlave.ColumnStyles(0).Width = 0
            tabMasterSlave.ColumnStyles(1).SizeType = SizeType.Absolute
            tabMasterSlave.ColumnStyles(1).Width = 0
            tabMasterSlave.ColumnStyles(2).SizeType = SizeType.Absolute
            tabMasterSlave.ColumnStyles(2).Width = 0
        End If
        If Not IsSupportUserEngineConf() And Not fraMasterSlaveConfig.Visible And Not fraDeviceA_B.Visible Then
            tabMain.RowStyles(eTabPanelRows.PreUserConfig).SizeType = SizeType.Absolute
            tabMain.RowStyles(eTabPanelRows.PreUserConfig).Height = 0
        Else
            tabMain.RowStyles(eTabPanelRows.PreUserConfig).SizeType = SizeType.AutoSize
        End If
    End Sub
    ''' <summary>
    ''' Resets the details grid to a header plus one row, with a fixed first column for the cylinder
    ''' number. FillConfigDetailsList then sets the real row count, and MVCCheckUnitedCoAmp or
    ''' AriadneCheckMasterSlaveState may add columns. ResetQuery refills without this reset, which
    ''' is why those methods check Cols.Count before adding.
    ''' </summary>
    Private Sub InitListConfigDetails()
        Dim iColIndex As Short
        iColIndex = 0
        With flxConfigDetails
            .BeginUpdate()
            .Clear()
            .Rows.Count = 1 + 1
            .Rows.Fixed = 1
            .Cols.Count = 4
            .Cols.Fixed = 1
            .Cols(iColIndex).Width = 110
            .Cols(1).Width = 110
            .Cols(2).Width = 70

            .SelectionMode = SelectionModeEnum.ListBox
            .FocusRect = FocusRectEnum.None

            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
            .AllowResizing = AllowResizingEnum.None
            .AllowDragging = AllowDraggingEnum.None

            .AllowFiltering = True

            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.Fixed.Border.Color = Color.LightGray
            .Styles.Normal.Border.Style = BorderStyleEnum.Flat
            .Styles.Normal.Border.Color = Color.LightGray
            .HighLight = HighLightEnum.Never
            .AllowSorting = AllowSortingEnum.None
            .ShowSortPosition = ShowSortPositionEnum.None

            .ExtendLastCol = True
            .AllowEditing = False
            .ScrollBars = ScrollBars.Vertical
            .ScrollOptions = ScrollFlags.None
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Sizes the last column to its widest text plus a scrollbar width, sums all columns into the
    ''' table width, and sets the frame height. With more rows than iMinNumberOfVisibleRows, the
    ''' frame shows iNumberOfVisibleRows rows and the splitter for dragging; otherwise it fits every
    ''' row. Example: row height 20 with 8 visible rows gives a grid area of Location.Y + 8 × 20 + 2
    ''' = Location.Y + 162 pixels.
    ''' </summary>
    Private Sub ResizeListCurrConfig()
        Dim iRowHeigth, iGridWidth As Integer
        Dim iWidestTextWitdh As Integer = 0

        With flxCurrConfig
            Using oGraphics As Graphics = .CreateGraphics
                ' A message cell is measured alone, since it is the only data row in user mode;
                ' otherwise the last column of every data row is measured.
                If Not String.IsNullOrEmpty(CStr(.GetUserData(eCurrConfRows.CurrConfig, eCurrConfListCols.Operation))) Then
                    iWidestTextWitdh = Math.Max(iWidestTextWitdh, TextWidth(CStr(flxCurrConfig.GetData(eCurrConfRows.CurrConfig, eCurrConfListCols.Operation)), oGraphics, .Font))
                Else
                    Dim iCount As Integer
                    iCount = .Rows.Count - 1
                    For i As Integer = eCurrConfRows.CurrConfig To iCount
                        iWidestTextWitdh = Math.Max(iWidestTextWitdh, TextWidth(CStr(flxCurrConfig(i, .Cols.Count - 1)), oGraphics, .Font))
                    Next i
                End If
            End Using


            ' The scrollbar width is reserved in the last column so that a vertical scrollbar does
            ' not cover its text.
            .Cols(eCurrConfListCols.Operation).WidthDisplay = iWidestTextWitdh + SystemInformation.VerticalScrollBarWidth
            iWidestTextWitdh = 0
            For Each oCurrCol As Column In .Cols
                iWidestTextWitdh = iWidestTextWitdh + oCurrCol.WidthDisplay
            Next oCurrCol

            ' The splitter for choosing the number of visible rows is offered only in the
            ' predefined list.
            SpltCurrConfig.Visible = Not IsUserConfigActive()

            ' Header height times all rows, plus 2 for the border, is the height needed to show
            ' every row without scrolling.
            iRowHeigth = .Rows(eCurrConfRows.CurrGridHeader).HeightDisplay * .Rows.Count + 2

            If Not IsUserConfigActive() Then
                ' In predefined mode both counts are capped at the row count, so a short list
                ' never gets more height than it has rows; the cap on iMinNumberOfVisibleRows
                ' stays in place for later calls.
                If iMinNumberOfVisibleRows > .Rows.Count Then iMinNumberOfVisibleRows = .Rows.Count
                If iNumberOfVisibleRows > .Rows.Count Then iNumberOfVisibleRows = .Rows.Count
            End If

            If .Rows.Count > iMinNumberOfVisibleRows Then
                ' The table also gets the scrollbar width when the list will scroll.
                tabMain.Width = iWidestTextWitdh + SystemInformation.VerticalScrollBarWidth + .Margin.Left + 2 * .Location.X + .Margin.Right
                iGridWidth = .Location.Y + iNumberOfVisibleRows * .Rows(eCurrConfRows.CurrGridHeader).HeightDisplay + 2
                fraCurrConfig.Height = iGridWidth + fraCurrConfig.Padding.Bottom + SpltCurrConfig.Height
            Else
                tabMain.Width = iWidestTextWitdh + .Margin.Left + 2 * .Location.X + .Margin.Right
                iGridWidth = .Location.Y + iRowHeigth
                fraCurrConfig.Height = iGridWidth + fraCurrConfig.Padding.Bottom
            End If

        End With

    End Sub

    ''' <summary>
    ''' Styles every column like the fixed column and sets the frame height to fit all rows, so the
    ''' details never scroll; with 6 cylinders, 7 rows of height 20 give 142 pixels plus Location.Y
    ''' and the padding.
    ''' </summary>
    Private Sub ResizeListConfigDetails()
        Dim iGridWidth As Integer
        Dim oCurrCol As Column
        With flxConfigDetails
            .BeginUpdate()
            For Each oCurrCol In .Cols
                oCurrCol.StyleNew.BackColor = .Styles.Fixed.BackColor
                oCurrCol.Style.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                oCurrCol.AllowFiltering = AllowFiltering.Custom
            Next oCurrCol
            iGridWidth = .Rows(0).HeightDisplay * .Rows.Count + 2

            fraActiveConfDetails.Height = .Location.Y + iGridWidth + fraActiveConfDetails.Padding.Bottom

            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Draws four radio-button images (unchecked enabled, checked enabled, checked disabled,
    ''' unchecked disabled) for the owner-draw handler, then resets the list grid to a header and
    ''' one row over four columns.
    ''' </summary>
    Private Sub InitListCurrConf()
        Dim iDefaultColWidth As Double
        Dim iColIndex As Short
        Dim chkConfigured As New RadioButton

        iDefaultColWidth = 0
        iColIndex = 0
        chkConfigured.Text = ""

        chkConfigured.Size = New Drawing.Size(14, 14)
        ' The previous images are disposed because this runs on every AdjustView and each build
        ' creates four new bitmaps.
        For Each oOldBitmap As Bitmap In oBitmapCollection
            If oOldBitmap IsNot Nothing Then oOldBitmap.Dispose()
        Next
        oBitmapCollection(eImessageState.ConfiguredActiveOnline) = New Bitmap(chkConfigured.Width, chkConfigured.Height)
        chkConfigured.DrawToBitmap(oBitmapCollection(eImessageState.ConfiguredActiveOnline), chkConfigured.ClientRectangle)

        chkConfigured.Checked = True
        oBitmapCollection(eImessageState.ConfiguredActiveOnlineEdit) = New Bitmap(chkConfigured.Width, chkConfigured.Height)
        chkConfigured.DrawToBitmap(oBitmapCollection(eImessageState.ConfiguredActiveOnlineEdit), chkConfigured.ClientRectangle)
        chkConfigured.Checked = True
        chkConfigured.Enabled = False
        oBitmapCollection(eImessageState.ConfiguredActiveDisabledOnline) = New Bitmap(chkConfigured.Width, chkConfigured.Height)
        chkConfigured.DrawToBitmap(oBitmapCollection(eImessageState.ConfiguredActiveDisabledOnline), chkConfigured.ClientRectangle)
        chkConfigured.Checked = False
        chkConfigured.Enabled = False
        oBitmapCollection(eImessageState.ConfiguredDisabledOnline) = New Bitmap(chkConfigured.Width, chkConfigured.Height)
        chkConfigured.DrawToBitmap(oBitmapCollection(eImessageState.ConfiguredDisabledOnline), chkConfigured.ClientRectangle)
        chkConfigured.Dispose()

        With flxCurrConfig
            .BeginUpdate()
            .Clear()
            .Rows.Count = 1 + 1
            .Rows.Fixed = 1
            .Cols.Count = 4
            ' There is no fixed column, so column 0 holds the per-row radio image, which
            ' flxSetConfig_OwnerDrawCell draws.
            .Cols.Fixed = 0

            For Each oCurrCol As Column In .Cols
                oCurrCol.StyleNew.BackColor = .Styles.Fixed.BackColor
                oCurrCol.Style.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                oCurrCol.AllowFiltering = AllowFiltering.Custom
            Next oCurrCol


            .ExtendLastCol = True

            .Cols(0).Width = 30
            .Cols(1).Width = 30
            .Cols(2).Width = 120


            .SelectionMode = SelectionModeEnum.ListBox
            .FocusRect = FocusRectEnum.None

            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
            .AllowResizing = AllowResizingEnum.None
            .AllowDragging = AllowDraggingEnum.None

            ' Called inside the update block, so the filter setting follows the mode that is
            ' active at build time.
            Call SetFilterInList()

            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .Styles.Fixed.Border.Style = BorderStyleEnum.Flat
            .Styles.Fixed.Border.Color = Color.LightGray
            .Styles.Normal.Border.Style = BorderStyleEnum.Flat
            .Styles.Normal.Border.Color = Color.LightGray

            .Cols(0).DataType = GetType(Boolean)
            .Cols(0).Style.ImageAlign = ImageAlignEnum.CenterCenter
            .ShowButtons = ShowButtonsEnum.WhenEditing
            ' Owner draw is what lets OwnerDrawCell replace the check box in column 0 with the
            ' radio-button images.
            .DrawMode = DrawModeEnum.OwnerDraw
            .HighLight = HighLightEnum.Never
            .AllowSorting = AllowSortingEnum.None
            ' Enables the error marker supplied by flxCurrConfig_GetCellErrorInfo.
            .ShowErrors = True
            .ShowSortPosition = ShowSortPositionEnum.None

            .AllowEditing = False

            .ScrollBars = ScrollBars.Vertical
            .ScrollOptions = ScrollFlags.None
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Filtering stays on in both modes; in the predefined list, column 2 is excluded from it.
    ''' </summary>
    Private Sub SetFilterInList()
        With flxCurrConfig
            .BeginUpdate()
            If Not IsUserConfigActive() Then
                .AllowFiltering = True
                .Cols(2).AllowFiltering = AllowFiltering.None
            Else
                .AllowFiltering = True
            End If
            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' User mode shows one row. That row is the predefined entry matching the unit's value if there
    ''' is one; otherwise it shows number 0, the cylinder-count parameter, and either an error text,
    ''' a firing order computed from the TDC angles, or a message. Predefined mode lists every
    ''' sEngineConfigs entry and checks the slot's saved pick, or on the first fill the unit's
    ''' current entry, which it then stores in wSelConf. Both paths end with IsResetMessageShown.
    ''' </summary>
    Private Sub FillCurrConfigList(ByVal bUserConfigOn As Boolean, ByVal bErrorInConfig As Boolean)
        Dim iConfIndex As Short = 0
        With flxCurrConfig
            .BeginUpdate()
            sListAngleForHint = String.Empty
            If bUserConfigOn Then
                .Rows.Count = 2
                If iConfigNum > -1 Then
                    .SetData(1, 1, CStr(sEngineConfigs.Item(iConfigNum).wConfigNum))
                    .SetData(1, 2, CStr(sEngineConfigs.Item(iConfigNum).wNoOfCylinder))
                    If bErrorInConfig Then
                        ' The cell's user data keeps the message key, so SetLanguageText can
                        ' re-translate the text later and other code can tell a message from a
                        ' firing order.
                        .SetData(1, eCurrConfListCols.Operation, sLanguage(2138))
                        .SetUserData(1, eCurrConfListCols.Operation, eMessageInCell.ErrorInConf.ToString)
                    Else
                        .SetData(1, eCurrConfListCols.Operation, sEngineConfigs.Item(iConfigNum).sFiringOrder)
                        .SetUserData(1, eCurrConfListCols.Operation, "")
                    End If
                Else
                    .SetData(1, eCurrConfListCols.ConfNums, CStr(0))
                    .SetData(1, eCurrConfListCols.CylsCount, CStr(GetParamInfo(sParams, oDeviceMotorConfiguration.iParConfNumberOfCylinders).fValue))
                    If bErrorInConfig Then
                        .SetData(1, eCurrConfListCols.Operation, sLanguage(2138))
                        .SetUserData(1, eCurrConfListCols.Operation, eMessageInCell.ErrorInConf.ToString)
                    Else
                        If bUsageNonMeasurementData Then
                            ' Sorting the angles gives the firing order shown in the cell, and the
                            ' unsorted angles are kept for the hint; both read the cylinder-count
                            ' parameter of the shown slot.
                            .SetData(1, eCurrConfListCols.Operation,
                            GetUserFiringAngleOrder(CInt(GetParamInfo(sParams, Params.GetParNumCylCount(iSelectedConfigIndex)).fValue),
                            oDeviceMotorConfiguration.iParConfFirstTDCAngle, True))
                            .SetUserData(1, eCurrConfListCols.Operation, String.Empty)
                            If String.IsNullOrEmpty(sListAngleForHint) Then
                                sListAngleForHint = GetUserFiringAngleOrder(CInt(GetParamInfo(sParams, Params.GetParNumCylCount(iSelectedConfigIndex)).fValue), _
                                oDeviceMotorConfiguration.iParConfFirstTDCAngle, False)
                            End If

                        Else
                            ' Without the minimum parameters the user configuration cannot be
                            ' shown at all. With them, the text says a reset would activate it,
                            ' and GetCellErrorInfo adds an error marker for this key only.
                            If Not oDeviceMotorConfiguration.IsExistMinRequiredParams Then
                                .SetData(1, eCurrConfListCols.Operation, sLanguage(2140))
                                .SetUserData(1, eCurrConfListCols.Operation, eMessageInCell.ConfInfoNotAvalaible.ToString)
                            Else
                                .SetData(1, eCurrConfListCols.Operation, sLanguage(2139))
                                .SetUserData(1, eCurrConfListCols.Operation, eMessageInCell.ConfNotAvalaibleWithReset.ToString)
                            End If
                        End If
                    End If
                End If
                Call IsResetMessageShown(bErrorInConfig)
                ' In user mode the single row is always shown as the active one.
                .SetCellCheck(1, 0, CType(CheckEnum.Checked, CheckEnum))

            Else
                .Rows.Count = sEngineConfigs.Count + 1
                For iConfIndex = 0 To sEngineConfigs.Count - 1
                    CType(.Rows(iConfIndex + 1), C1.Win.C1FlexGrid.Row).UserData = iConfIndex + 1 'value during user uses any sorting type
                    .SetCellCheck(iConfIndex + 1, 0, CType(CheckEnum.Unchecked, CheckEnum))
                    .SetData(iConfIndex + 1, eCurrConfListCols.CylsCount, CStr(sEngineConfigs.Item(iConfIndex).wNoOfCylinder))
                    .SetData(iConfIndex + 1, eCurrConfListCols.ConfNums, CStr(sEngineConfigs.Item(iConfIndex).wConfigNum))
                    .SetData(iConfIndex + 1, eCurrConfListCols.Operation, sEngineConfigs.Item(iConfIndex).sFiringOrder)
                    .SetUserData(1, eCurrConfListCols.Operation, String.Empty)
                Next
                ' A pick already made in this slot survives rebuilds, for example after switching
                ' CoAmp tabs; only the first fill takes the unit's current entry. Example: with
                ' the unit on entry index 4 and no pick yet, row 5 is checked and wSelConf becomes
                ' 4.
                If wSelConf(iSelectedConfigIndex) > -1 Then
                    .SetCellCheck(wSelConf(iSelectedConfigIndex) + 1, 0, CType(CheckEnum.Checked, CheckEnum))
                Else
                    .SetCellCheck(iConfigNum + 1, 0, CType(CheckEnum.Checked, CheckEnum))
                    wSelConf(iSelectedConfigIndex) = CShort(iConfigNum)
                End If
                ' Scrolls so that the checked row is the top visible row.
                .TopRow = wSelConf(iSelectedConfigIndex) + 1
                Call IsResetMessageShown(bErrorInConfig)
            End If
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Fills one row per cylinder of slot oConfIndex with the output assigned to the cylinder, its
    ''' firing angle and, depending on the view, the terminal label and A/B side. Outputs come from
    ''' parameter iParFirstOutput + row + 12 × slot, so each slot owns a block of twelve output
    ''' parameters; for slot 1, cylinder 3 reads iParFirstOutput + 14. A predefined entry takes its
    ''' angles from its firing-order and angle lists, and a user configuration takes them from the
    ''' TDC angle parameters or shows a dash.
    ''' </summary>
    Private Sub FillConfigDetailsList(ByVal bUserConfigOn As Boolean, ByVal oConfIndex As Integer)
        Dim iRowIndex As Short
        Dim sEngIgnOrderArray() As String = Nothing
        Dim sEngIgnAngleArray() As String = Nothing
        Dim iSlaveOutputValue As Integer
        Dim oPhloxConfig As oPhloxConfiguration = Nothing
        Dim iMasterOrSlaveNum As Integer
        Dim sTerminalBlockActive As String() = New String(-1) {}
        Dim lsClaculatedAngles As New List(Of String)

        If iConfigNum > -1 Then
            ' Both lists are hyphen-separated and parallel: the n-th angle belongs to the n-th
            ' cylinder in firing order.
            sEngIgnOrderArray = sEngineConfigs.Item(iConfigNum).sFiringOrder.Split("-"c)
            sEngIgnAngleArray = sEngineConfigs.Item(iConfigNum).sFiringAngle.Split("-"c)
            sListAngleForHint = sEngineConfigs.Item(iConfigNum).sFiringAngle
        Else
            sListAngleForHint = String.Empty
        End If

        ' May add CoAmp columns to the details grid before rows are written into them.
        If oCurrentView = eView.MVC Then MVCCheckUnitedCoAmp(oPhloxConfig)

        If oCurrentView = eView.Phlox Then
            PhloxCheckMasterSlaveState(oPhloxConfig)
            sTerminalBlockActive = sTerminalBlockPhlox
        End If

        If oCurrentView = eView.Ariadne Then
            ' AriadneCheckMasterSlaveState may replace the field with the Ariadne list followed by
            ' the Ariadne20 list. The combined array is used for this fill and the field is then
            ' restored, so repeated fills do not keep appending.
            Dim sTerminalBlockAriadneBase As String() = sTerminalBlockAriadne
            AriadneCheckMasterSlaveState(oDeviceMotorConfiguration)
            sTerminalBlockActive = sTerminalBlockAriadne
            sTerminalBlockAriadne = sTerminalBlockAriadneBase
        End If

        With flxConfigDetails
            ' The slot's cylinder-count parameter sets the number of rows plus one header; a count
            ' of 0 leaves only the header, and the loop below then does not run.
            .Rows.Count = GetParamInfo(sParams, Params.GetParNumCylCount(oConfIndex)).fValue + 1
            'rows are num of cyls
            For iRowIndex = 0 To CType(GetParamInfo(sParams, Params.GetParNumCylCount(oConfIndex)).fValue - 1, Short)
                .SetData(iRowIndex + 1, 0, iRowIndex + 1)
                iSlaveOutputValue = GetParamInfo(sParams, oDeviceMotorConfiguration.iParFirstOutput + iRowIndex + oConfIndex * 12).fValue

                If oCurrentView = eView.MVC Then
                    .SetData(iRowIndex + 1, eConfListCols.TerminalBlock, CStr(iSlaveOutputValue.ToString.PadLeft(2) & MVCOutputDescription(oDeviceMotorConfiguration.iParFirstOutput, iSlaveOutputValue)))
                    If CType(oDeviceMotorConfiguration, oMVCConfiguration).IsSupportUnitedCoAmp Then
                        ' The CoAmp column always reads the second block of twelve output
                        ' parameters, so for each cylinder row it shows the CoAmp slot's output
                        ' whichever slot is selected.
                        iMasterOrSlaveNum = GetParamInfo(sParams, oDeviceMotorConfiguration.iParFirstOutput + iRowIndex + 12).fValue
                        .SetData(iRowIndex + 1, eConfListCols.TerminalBlockSlaveUnitCoAmpMVC, CStr(iMasterOrSlaveNum.ToString.PadLeft(2) & MVCOutputDescription(oDeviceMotorConfiguration.iParFirstOutput, iMasterOrSlaveNum)))
                    End If
                ElseIf oCurrentView = eView.Phlox And Not oPhloxConfig Is Nothing AndAlso oDeviceMotorConfiguration.AvailableMasterSlaveState Then
                    'you could change master or slave by yourself
                    .SetData(iRowIndex + 1, eConfListCols.TerminalBlock, If(iSlaveOutputValue <= sTerminalBlockActive.Length, iSlaveOutputValue, iSlaveOutputValue - sTerminalBlockActive.Length))
                ElseIf oCurrentView = eView.Ariadne And oDeviceMotorConfiguration.AvailableMasterSlaveState Then
                    ' For Phlox and Ariadne with master/slave state, outputs beyond the first
                    ' terminal list are shown relative to the second unit: with 16 labels, output
                    ' 20 is shown as 4, while 12 stays 12.
                    .SetData(iRowIndex + 1, eConfListCols.TerminalBlock, If(iSlaveOutputValue <= sTerminalBlockActive.Length, iSlaveOutputValue, iSlaveOutputValue - sTerminalBlockActive.Length))
                Else
                    .SetData(iRowIndex + 1, eConfListCols.TerminalBlock, iSlaveOutputValue)
                End If
                ' A user configuration has no predefined angle list. With non-measurement data,
                ' each cylinder's TDC angle parameter is shown to one decimal and collected for
                ' the hint; otherwise a dash is shown.
                If iConfigNum = -1 Then
                    If bUsageNonMeasurementData Then
                        .SetData(iRowIndex + 1, eConfListCols.enginIgnAngle,
                        GetParamInfo(sParams, oDeviceMotorConfiguration.iParConfFirstTDCAngle + iRowIndex + oConfIndex * 12).fValue.ToString("F1"))
                        lsClaculatedAngles.Add(CStr(.GetData(iRowIndex + 1, eConfListCols.enginIgnAngle)))
                    Else
                        .SetData(iRowIndex + 1, eConfListCols.enginIgnAngle, " - ")
                    End If
                Else
                    ' Angles are placed by firing order, not by row: the cylinder number at
                    ' position n of the order receives the n-th angle. Example: order 1-3-4-2 with
                    ' angles 0-180-360-540 puts 180 in row 3 and 540 in row 2.
                    .SetData(CInt(sEngIgnOrderArray(iRowIndex).Trim), 1, sEngIgnAngleArray(CInt(iRowIndex)))
                End If
                If oCurrentView = eView.Phlox Then
                    Dim iIndex As Integer
                    ' Uses the same relative numbering as the terminal column, minus one for the
                    ' array index; an output of 0 gives -1, which is shown as a dash. Example with
                    ' 24 labels: output 26 gives index 1, and GetPinDescription supplies the A/B
                    ' column.
                    iIndex = If(iSlaveOutputValue <= sTerminalBlockActive.Length, iSlaveOutputValue, iSlaveOutputValue - sTerminalBlockActive.Length) - 1

                    If Not iIndex < 0 Then
                        .SetData(iRowIndex + 1, CInt(eConfListCols.PinTerminal), sTerminalBlockActive(iIndex))
                        If .Cols.Count > eConfListCols.PinConsum Then .SetData(iRowIndex + 1, CInt(eConfListCols.PinConsum), _
                          GetPinDescription(CInt(GetParamInfo(sParams, oPhloxConfig.iParMasterSlaveState).fValue), iSlaveOutputValue))
                    Else
                        .SetData(iRowIndex + 1, CInt(eConfListCols.PinTerminal), " - ")
                        If .Cols.Count > eConfListCols.PinConsum Then .SetData(iRowIndex + 1, CInt(eConfListCols.PinConsum), " - ")
                    End If
                ElseIf oCurrentView = eView.Ariadne Then
                    Dim iIndex As Integer
                    iIndex = If(iSlaveOutputValue <= sTerminalBlockActive.Length, iSlaveOutputValue, iSlaveOutputValue - sTerminalBlockActive.Length) - 1
                    If Not iIndex < 0 Then
                        .SetData(iRowIndex + 1, CInt(eConfListCols.PinTerminal), sTerminalBlockActive(iIndex))
                        If .Cols.Count > eConfListCols.PinConsum Then .SetData(iRowIndex + 1, CInt(eConfListCols.PinConsum), _
                          GetPinDescription(CInt(GetParamInfo(sParams, oDeviceMotorConfiguration.iParMasterSlaveUnitNumber).fValue), iSlaveOutputValue))
                    Else
                        .SetData(iRowIndex + 1, CInt(eConfListCols.PinTerminal), " - ")
                        If .Cols.Count > eConfListCols.PinConsum Then .SetData(iRowIndex + 1, CInt(eConfListCols.PinConsum), " - ")
                    End If
                ElseIf oCurrentView = eView.MVC Then
                    ' MVC takes the pin label from MVCPinDescription; the CoAmp pin uses
                    ' iMasterOrSlaveNum, read earlier in the same iteration.
                    .SetData(iRowIndex + 1, CInt(eConfListCols.PinTerminal), _
                             MVCPinDescription(oDeviceMotorConfiguration.iParFirstOutput, iSlaveOutputValue))
                    If CType(oDeviceMotorConfiguration, oMVCConfiguration).IsSupportUnitedCoAmp Then
                        .SetData(iRowIndex + 1, 5, _
                                 MVCPinDescription(oDeviceMotorConfiguration.iParFirstOutput, iMasterOrSlaveNum))
                    End If
                End If
            Next iRowIndex
        End With

        ' Computed angles become the hint only when no predefined angle string was set and at
        ' least two cylinders were listed; they are joined with " - ".
        If String.IsNullOrEmpty(sListAngleForHint) Then
            If lsClaculatedAngles.Count > 1 Then
                sListAngleForHint = String.Join(" - ", lsClaculatedAngles)
            End If
        End If
    End Sub
    ''' <summary>
    ''' With united CoAmp support, the details grid gets two more columns for the CoAmp terminal and
    ''' pin; the count check stops repeated fills from adding them twice.
    ''' </summary>
    Private Sub MVCCheckUnitedCoAmp(ByRef oDeviceExtMotorConfiguration As oBaseConfiguration)
        If CType(oDeviceMotorConfiguration, oMVCConfiguration).IsSupportUnitedCoAmp Then
            With flxConfigDetails
                If .Cols.Count < 6 Then
                    .Cols(3).Width = 70
                    .Cols.Add()
                    .Cols(4).Width = 100
                    .Cols.Add()
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Without master/slave state, one unit drives both terminal lists, so the two lists are
    ''' joined. With that state, a column captioned Ariadne is added once for the A/B side. The
    ''' ByRef argument is set to the form's configuration object.
    ''' </summary>
    Private Sub AriadneCheckMasterSlaveState(ByRef oDeviceExtMotorConfiguration As oBaseConfiguration)

        oDeviceExtMotorConfiguration = oDeviceMotorConfiguration

        If Not oDeviceExtMotorConfiguration.AvailableMasterSlaveState Then
            sTerminalBlockAriadne = sTerminalBlockAriadne.Concat(sTerminalBlockAriadne20).ToArray
        Else
            With flxConfigDetails
                If .Cols.Count < 5 Then
                    .Cols.Add()
                    .Cols(.Cols.Count - 1).Caption = "Ariadne"
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Outputs 1 to 12 are on one unit and 13 and above on the other, and which unit is A depends
    ''' on the master/slave value. Example: value 1 with output 14 gives A, value 0 with output 14
    ''' gives B, and value 0 with output 5 gives A.
    ''' </summary>
    Private Function GetPinDescription(ByVal iMasterOrSlave As Integer, ByVal iOutputIndex As Integer) As String
        If iMasterOrSlave > 0 Then
            Return If(iOutputIndex > 12, "A", "B")
        Else
            Return If(iOutputIndex > 12, "B", "A")
        End If
    End Function


    ''' <summary>
    ''' On eMVC01 the label is the terminal-list entry at the output number minus one. On other MVC
    ''' platforms it is the output parameter's value description with its first three characters
    ''' dropped and the brackets trimmed, so a description ABC(DEF) yields DEF. Outputs of 0 or
    ''' below show a dash.
    ''' </summary>
    Private Function MVCPinDescription(ByVal lParamNumber As Integer, ByVal lIndex As Integer) As String
        If lIndex <= 0 Then
            Return " - "
        ElseIf sProperties.eHwPlatform = ePlatformTypes.eMVC01 Then
            Return sTerminalBlockMVC(lIndex - 1)
        Else
            Return GetParValDescription(GetParamInfo(sParams, lParamNumber).lParValDescriptionIndex)(lIndex).ToString.Substring(3).TrimStart("("c).TrimEnd(")"c)
        End If
    End Function

    Private Function MVCOutputDescription(ByVal lParamNumber As Integer, ByVal lIndex As Integer) As String
        If sProperties.eHwPlatform = ePlatformTypes.eMVC01 Then
            'MVC-I output description should be always empty.
            Return String.Empty
        Else
            ' Takes the first three characters of the same description as MVCPinDescription and
            ' puts them in brackets, so ABC(DEF) yields " (ABC)", which is appended after the
            ' padded output number.
            Return " (" & GetParValDescription(GetParamInfo(sParams, lParamNumber).lParValDescriptionIndex)(lIndex).ToString.Substring(0, 3) & ")"
        End If
    End Function

    ''' <summary>
    ''' Reads one TDC angle per cylinder from consecutive parameters starting at iParFirstTDCAngle.
    ''' With bFiringOrAngle, the cylinder numbers are listed by ascending angle, which is the firing
    ''' order; OrderBy is stable, so equal angles keep cylinder order. Otherwise the angles are
    ''' listed in cylinder order with one decimal in the current culture. Example: angles 0, 540,
    ''' 180, 360 give "1 - 3 - 4 - 2", or "0.0 - 540.0 - 180.0 - 360.0".
    ''' </summary>
    Private Function GetUserFiringAngleOrder(ByVal iCylsCount As Integer, ByVal iParFirstTDCAngle As Integer, ByVal bFiringOrAngle As Boolean) As String
        Dim dAngles As New Dictionary(Of Integer, Double)
        For i As Integer = 0 To iCylsCount - 1
            dAngles.Add(i + 1, GetParamInfo(sParams, iParFirstTDCAngle + i).fValue)
        Next
        If bFiringOrAngle Then
            Dim sDelimeter As String = " - "
            ''Below syntax to sort Dictionary by Values in ascending order in Linq.
            Return String.Join(sDelimeter, dAngles.OrderBy(Function(x) x.Value).Select(Function(x) x.Key))
        Else
            Dim sDelimeter As String = " - "
            Return String.Join(sDelimeter, dAngles.Select(Function(x) x.Value.ToString("F1")))
        End If
    End Function

    ''' <summary>
    ''' Replaces column 0 of each data row with a radio-button image, checked or unchecked, drawn as
    ''' enabled only when bFullAccess allows picking.
    ''' </summary>
    Private Sub flxSetConfig_OwnerDrawCell(ByVal sender As Object, ByVal e As OwnerDrawCellEventArgs) Handles flxCurrConfig.OwnerDrawCell
        If e.Col = 0 And e.Row > 0 Then
            If flxCurrConfig.GetCellCheck(e.Row, 0) = CheckEnum.Checked Then
                If bFullAccess Then e.Image = oBitmapCollection(eImessageState.ConfiguredActiveOnlineEdit) _
                    Else e.Image = oBitmapCollection(eImessageState.ConfiguredActiveDisabledOnline)
            Else
                If bFullAccess Then e.Image = oBitmapCollection(eImessageState.ConfiguredActiveOnline) _
                   Else e.Image = oBitmapCollection(eImessageState.ConfiguredDisabledOnline)
            End If
        End If
    End Sub
    ''' <summary>
    ''' With full access, a click in column 0 of a data row makes that row the only checked one and
    ''' stores its 0-based index for the current slot; nothing reaches the unit until OK or Reset.
    ''' </summary>
    Private Sub FlxGrd_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles flxCurrConfig.MouseDown
        Dim oGrid As C1FlexGrid
        Dim iRow, iCol As Integer
        oGrid = CType(sender, C1FlexGrid)
        iRow = oGrid.HitTest(e.X, e.Y).Row
        iCol = oGrid.HitTest(e.X, e.Y).Column
        If bFullAccess Then
            If iCol = 0 And iRow > 0 Then
                For i As Integer = 1 To oGrid.Rows.Count - 1
                    oGrid.SetCellCheck(i, 0, CheckEnum.Unchecked)
                Next
                oGrid.SetCellCheck(iRow, 0, CheckEnum.Checked)
                ' Row 1 is entry 0, so a click on row 6 stores 5.
                wSelConf(iSelectedConfigIndex) = CShort(iRow - 1)
            End If
        End If
    End Sub

    Private Sub FlxGrd_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxCurrConfig.MouseLeave
        tlpCylsAngle.Hide(flxCurrConfig)
    End Sub

    ''' <summary>
    ''' Shows the firing angles as a hint near the cursor. In predefined mode the hovered entry's
    ''' angle list is used. In user mode only sListAngleForHint is used, and only when the cell
    ''' holds a firing order rather than a message. When no predefined entry matches,
    ''' sListAngleForHint is used directly, and over the header the hint is hidden.
    ''' </summary>
    Private Sub FlxGrd_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles flxCurrConfig.MouseMove
        Dim oPoint As Point
        Dim iRow As Integer
        Dim iConfigIndex As Integer
        Dim sCurrListAngles As String

        oPoint = e.Location
        iRow = flxCurrConfig.HitTest(oPoint.X, oPoint.Y).Row
        ' In user mode the hint always refers to the active configuration. In the predefined list, the
        ' hovered row maps to configuration row - 1.
        iConfigIndex = If(IsUserConfigActive(), iConfigNum, (iRow - 1))
        sCurrListAngles = String.Empty
        If iRow > 0 Then
            If iConfigNum > -1 Then
                With sEngineConfigs(iConfigIndex)
                    If Not String.IsNullOrEmpty(.sFiringAngle) Then
                        If IsUserConfigActive() Then
                            If String.IsNullOrEmpty(CStr(flxCurrConfig.GetUserData(eCurrConfRows.CurrConfig, eCurrConfListCols.Operation))) Then
                                If Not String.IsNullOrEmpty(sListAngleForHint) Then
                                    sCurrListAngles = sListAngleForHint
                                End If
                            End If
                        Else
                            sCurrListAngles = .sFiringAngle
                        End If
                        If Not String.IsNullOrEmpty(sCurrListAngles) Then tlpCylsAngle.Show(sLanguage(2131) & ": " & sCurrListAngles, flxCurrConfig, New Point(oPoint.X + 10, oPoint.Y + 10))
                    End If
                End With
            Else
                If Not String.IsNullOrEmpty(sListAngleForHint) Then
                    tlpCylsAngle.Show(sLanguage(2131) & ": " & sListAngleForHint, flxCurrConfig, New Point(oPoint.X + 10, oPoint.Y + 10))
                End If
            End If
        Else
            tlpCylsAngle.Hide(flxCurrConfig)
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, writes one parameter, saves, flags the reset as this form's and resets
    ''' the unit; a parameter number of 0 or below skips the write but still resets. The details and
    ''' captions are refreshed only when the flag has been cleared during the reset, which in this
    ''' class only AfterResetUnit does.
    ''' </summary>
    Private Sub ResetQuery(ByVal iParamNumber As Integer, ByVal iParamValue As Integer)
        If NORROLIXMsgBox(sLanguage(1109) & vbNewLine & sLanguage(591), MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, sLanguage(1105), -1) = vbYes Then
            If iParamNumber > 0 Then SetValue(iParamNumber, iParamValue, Me.Handle.ToInt32)
            SaveParameter(False)
            oDeviceMotorConfiguration.NeedInternalReset = True
            ResetControlUnit(True, "", "")
            If Not oDeviceMotorConfiguration.NeedInternalReset Then
                If tabMain.RowStyles(eTabPanelRows.DetailsConfig).SizeType = SizeType.AutoSize Then FillConfigDetailsList(IsUserConfigActive(), 0)
                Call SetFilterInList()
                Call SetLanguageText()
            End If
        End If
    End Sub

    Private Sub AfterResetUnit(ByVal sender As Object, ByVal e As EventArgs)
        ' Once the unit is back from a reset this window asked for, the flag is cleared and the
        ' window shows the unit's configuration: option, list and details.
        If oDeviceMotorConfiguration.NeedInternalReset And bOnline Then
            oDeviceMotorConfiguration.NeedInternalReset = False
            ' The unit's value is read again because the reset may have applied a new
            ' configuration.
            iConfigNum = GetEngineConfigNum(GetParamInfo(sParams, GetParamForCurrConf(iSelectedConfigIndex)).fValue, 9, 0)
            ' Checking the matching button may raise CheckedChanged; SetView is then called
            ' explicitly so that the view is rebuilt even when the button was already checked.
            If IsUserConfigActive() Then optUserConfig.Checked = True Else optPredefConfig.Checked = True
            SetView(IsUserConfigActive())
            Call SetLanguageText()
        End If
    End Sub

    ''' <summary>
    ''' MouseDown runs before the button changes its check, so the query and the mode-parameter
    ''' write happen while the old mode is still shown; value 1 selects user mode and 0 predefined.
    ''' </summary>
    Private Sub optUserConfig_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles optUserConfig.MouseDown
        If Not optUserConfig.Checked Then
            Call ResetQuery(GetParSwitchPreUserConf().Item1, 1)
            ' Re-evaluates the reset banner after the query, whether the query was confirmed or
            ' not.
            IsResetMessageShown()
        End If
    End Sub

    Private Sub optPredefConfig_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles optPredefConfig.MouseDown
        If Not optPredefConfig.Checked Then
            Call ResetQuery(GetParSwitchPreUserConf().Item1, 0)
            IsResetMessageShown()
        End If
    End Sub
    ''' <summary>
    ''' Applies captions to the form, both grids and the frames, re-translates any message key
    ''' stored in the current-config cell, and resizes the list, since text widths change with the
    ''' language. For the grid language, indexes 0 to 4 map to German, English, Portuguese, French
    ''' and Turkish, and anything above 4 maps to English.
    ''' </summary>
    Public Sub SetLanguageText()
        Dim sCaptionText As String = ""
        SetFormFont(Me, "")
        Text = sLanguage(1105) 'Engine configuration
        cmdOk.Text = sLanguage(51) 'Ok
        cmdClose.Text = sLanguage(168) 'Close
        cmdReset.Text = sLanguage(742) '&Reset
        optPredefConfig.Text = sLanguage(2127) 'Current engine configuration
        optUserConfig.Text = sLanguage(2128) 'User engine configuration
        lblMasterSlave.Text = sLanguage(2135) 'Master / Slave number
        cmdEditConf.Text = sLanguage(1708) ' Edit engine configuration...
        With flxCurrConfig
            .Cols(eCurrConfListCols.ConfNums).Caption = sLanguage(254) 'Configuration #
            .Cols(eCurrConfListCols.CylsCount).Caption = sLanguage(1107) ' cylinder,asynchronous
            .Cols(eCurrConfListCols.Operation).Caption = sLanguage(1108) 'Firing order, base on minium first TDC angle
            .Language = If(wLanguageIndex > 4, C1.Util.Localization.Language.English,
            {C1.Util.Localization.Language.German, C1.Util.Localization.Language.English, C1.Util.Localization.Language.Portuguese, C1.Util.Localization.Language.French,
    C1.Util.Localization.Language.Turkish}(wLanguageIndex))
            If Not String.IsNullOrEmpty(CStr(.GetUserData(eCurrConfRows.CurrConfig, eCurrConfListCols.Operation))) Then
                Select Case .GetUserData(eCurrConfRows.CurrConfig, eCurrConfListCols.Operation)
                    Case eMessageInCell.ErrorInConf.ToString
                        .SetData(eCurrConfRows.CurrConfig, eCurrConfListCols.Operation, sLanguage(2138)) 'Unavailable due to error in configuration
                    Case eMessageInCell.ConfNotAvalaibleWithReset.ToString
                        .SetData(eCurrConfRows.CurrConfig, eCurrConfListCols.Operation, sLanguage(2139)) 'You need to reset the device to activate user configuration.
                    Case eMessageInCell.ConfInfoNotAvalaible.ToString
                        .SetData(eCurrConfRows.CurrConfig, eCurrConfListCols.Operation, sLanguage(2140)) 'Unavailable due to active predefined engine configuration
                End Select
            End If
        End With
        Call ResizeListCurrConfig()

        With flxConfigDetails
            .Cols(eConfListCols.iGridColEngIgnOrder).Caption = sLanguage(1111).Trim(":"c)
            ' Language index 0 gets the KW unit text, and every other index gets crank.
            .Cols(eConfListCols.enginIgnAngle).Caption = sLanguage(2131) &
                If(wLanguageIndex > 0, " [°crank]", " [°KW]")
            If oCurrentView = eView.Ariadne Then
                .Cols(eConfListCols.TerminalBlock).Caption = sLanguage(929)
            Else
                .Cols(eConfListCols.TerminalBlock).Caption = sLanguage(466) 'Terminal Block
            End If
            .Cols(eConfListCols.PinTerminal).Caption = sLanguage(2136)
            If oCurrentView = eView.MVC And .Cols.Count > 5 Then
                .Cols(eConfListCols.TerminalBlockSlaveUnitCoAmpMVC).Caption = sLanguage(466) & " (CoAmp)"
                .Cols(eConfListCols.PinTerminalCoAmpMVC).Caption = sLanguage(2136) & " (CoAmp)"
            End If
        End With
        ' In predefined mode the frame title shows the configured number: the current slot's
        ' parameter when CoAmp is supported, otherwise parameter 9.
        If Not IsUserConfigActive() Then
            If IsSupportCoAmpMode() Then
                fraActiveConfDetails.Text = sLanguage(2137) & " # " & _
                GetParamInfo(sParams, CInt(GetParamForCurrConf(iSelectedConfigIndex))).fValue
            Else
                fraActiveConfDetails.Text = sLanguage(2137) & " # " & _
                GetParamInfo(sParams, CInt(9)).fValue
            End If
        Else
            fraActiveConfDetails.Text = sLanguage(2137)
        End If
        If oCurrentView = eView.Phlox Then
            Dim oConfPhlox As oPhloxConfiguration = CType(oDeviceMotorConfiguration, oPhloxConfiguration)
            ' The label names the master Phlox from the master/slave state parameter;
            ' TextForDoublePhlox builds the text.
            If oConfPhlox.AvailableMasterSlaveState Then lblDeviceMode.Text = TextForDoublePhlox(CInt(GetParamInfo(sParams, oConfPhlox.iParMasterSlaveState).fValue))
            optDeviceA.Text = "Phlox A"
            optDeviceB.Text = "Phlox B"
        ElseIf oCurrentView = eView.Ariadne Then
            optDeviceA.Text = "Ariadne A"
            optDeviceB.Text = "Ariadne B"
        End If
        With tabTwoConf
            .TabPages(0).Text = sLanguage(1993)
            .TabPages(1).Text = sLanguage(1993) & " (CoAmp)"
        End With
    End Sub

    Private Sub fraMasterSlaveConfig_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles fraMasterSlaveConfig.VisibleChanged
        ' The unit number is loaded into the spinner each time the frame becomes visible, so it
        ' shows the unit's value rather than an edit left from before.
        If fraMasterSlaveConfig.Visible Then updwnUnitNumber.Value = CType(GetParamInfo(sParams, oDeviceMotorConfiguration.iParMasterSlaveUnitNumber).fValue, Decimal)
    End Sub

    ''' <summary>
    ''' Set when the frame appears, so the buttons match the unit: a master/slave state of 1 selects
    ''' B, and any other value selects A.
    ''' </summary>
    Private Sub fraDeviceA_B_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles fraDeviceA_B.VisibleChanged
        If fraDeviceA_B.Visible Then
            If oCurrentView = eView.Phlox Then
                If GetParamInfo(sParams, CType(oDeviceMotorConfiguration, oPhloxConfiguration).iParMasterSlaveState).fValue = 1 Then
                    optDeviceB.Checked = True
                Else
                    optDeviceA.Checked = True
                End If
            Else
                If GetParamInfo(sParams, CType(oDeviceMotorConfiguration, oAriadneConfiguration).iParMasterSlaveState).fValue = 1 Then
                    optDeviceB.Checked = True
                Else
                    optDeviceA.Checked = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking the unchecked A button asks for a reset that writes 0; Phlox writes its A/B
    ''' parameter and Ariadne its master/slave unit-number parameter.
    ''' </summary>
    Private Sub optDeviceA_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles optDeviceA.MouseDown
        If oCurrentView = eView.Phlox Then
            If Not optDeviceA.Checked Then Call ResetQuery(CType(oDeviceMotorConfiguration, oPhloxConfiguration).iParPhloxA_B, 0)
        ElseIf oCurrentView = eView.Ariadne Then
            If Not optDeviceA.Checked Then Call ResetQuery(CType(oDeviceMotorConfiguration, oAriadneConfiguration).iParMasterSlaveUnitNumber, 0)
        End If

    End Sub

    ''' <summary>
    ''' Same as optDeviceA_MouseDown, but writes 1 for B.
    ''' </summary>
    Private Sub optDeviceB_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles optDeviceB.MouseDown
        If oCurrentView = eView.Phlox Then
            If Not optDeviceB.Checked Then Call ResetQuery(CType(oDeviceMotorConfiguration, oPhloxConfiguration).iParPhloxA_B, 1)
        ElseIf oCurrentView = eView.Ariadne Then
            If Not optDeviceB.Checked Then Call ResetQuery(CType(oDeviceMotorConfiguration, oAriadneConfiguration).iParMasterSlaveUnitNumber, 1)
        End If
    End Sub
    ''' <summary>
    ''' Writes the unit number and the A/B choice first. Then, if a picked configuration differs
    ''' from the unit's, it asks, writes parameter 9 and the CoAmp parameter for the picked entries,
    ''' flags the reset, saves and resets; the form stays open so AfterResetUnit can refresh it.
    ''' Without a change it only closes, so the earlier writes are not followed by a save or reset
    ''' here.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        If oDeviceMotorConfiguration.IsSupportSwitchSlaveUnit Then
            SetValue(GetParamInfo(sParams, oDeviceMotorConfiguration.iParMasterSlaveUnitNumber).lNumber, CDbl(updwnUnitNumber.Value), Me.Handle.ToInt32)
        End If
        If oCurrentView = eView.Phlox Then
            Dim oPhloxConf As oPhloxConfiguration
            oPhloxConf = CType(oDeviceMotorConfiguration, oPhloxConfiguration)
            If oPhloxConf IsNot Nothing Then
                SetValue(GetParamInfo(sParams, oPhloxConf.iParPhloxA_B).lNumber, If(optDeviceB.Checked, 1, 0), Me.Handle.ToInt32)
            End If

        ElseIf oCurrentView = eView.Ariadne Then
            Dim oAriadneConf As oAriadneConfiguration = CType(oDeviceMotorConfiguration, oAriadneConfiguration)
            If oAriadneConf IsNot Nothing Then
                SetValue(GetParamInfo(sParams, oAriadneConf.iParMasterSlaveUnitNumber).lNumber, If(optDeviceB.Checked, 1, 0), Me.Handle.ToInt32)
            End If

        End If

        If IsConfigChanged() Then
            If NORROLIXMsgBox(sLanguage(1109) & vbNewLine & sLanguage(591), MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, sLanguage(1105), -1) = vbYes Then
                ' Entries are written by configuration number, not by list index; a slot with no
                ' pick (-1) is left unchanged.
                If wSelConf(0) > -1 Then SetValue(9, sEngineConfigs.Item(wSelConf(0)).wConfigNum, Me.Handle.ToInt32)
                If wSelConf(1) > -1 Then SetValue(GetParNumCoAmpMode().Item1, sEngineConfigs.Item(wSelConf(1)).wConfigNum, Me.Handle.ToInt32)
                oDeviceMotorConfiguration.NeedInternalReset = True
                SaveParameter(False)
                ResetControlUnit(True, "", "")
            End If
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens the user-configuration editor for the current view and slot; if NeedInternalReset is
    ''' set on the shared configuration object once the editor closes, the parameters are saved and
    ''' the unit is reset.
    ''' </summary>
    Private Sub cmdEditConf_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdEditConf.Click
        Dim oDeviceMotorCurrentConfiguration As New frmUserEngineConfiguration(oDeviceMotorConfiguration, oCurrentView, iSelectedConfigIndex)
        ShowModalWindow(oDeviceMotorCurrentConfiguration)
        If oDeviceMotorConfiguration.NeedInternalReset Then
            SaveParameter(False)
            ResetControlUnit(True, "", "")
        End If
    End Sub

    ''' <summary>
    ''' On MVC each tab is a slot. The unit's configuration for that slot is looked up, the slot
    ''' becomes current, and the list and details are rebuilt for it; picks stay in wSelConf per
    ''' slot.
    ''' </summary>
    Private Sub tabTwoConf_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabTwoConf.SelectedIndexChanged
        If oCurrentView = eView.MVC Then
            If tabTwoConf.SelectedIndex = 0 Then
                iConfigNum = GetEngineConfigNum(GetParamInfo(sParams, GetParamForCurrConf(0)).fValue, 9, 0)
                iSelectedConfigIndex = 0
            Else
                iConfigNum = GetEngineConfigNum(GetParamInfo(sParams, GetParamForCurrConf(1)).fValue, 9, 0)
                iSelectedConfigIndex = 1
            End If
            Call AdjustView(IsUserConfigActive())
            Call SetLanguageText()
        End If
    End Sub
    Private Sub frmEngineConfig_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Call GlobalKeyHandler(eventArgs, Me)
    End Sub

    ''' <summary>
    ''' With CoAmp, returns true when either slot has a pick that differs from the unit's entry for
    ''' that slot; And binds tighter than Or, so each pick is compared only with its own slot.
    ''' Without CoAmp, the single pick is compared with iConfigNum.
    ''' </summary>
    Private Function IsConfigChanged() As Boolean
        If IsSupportCoAmpMode() Then
            If wSelConf(1) > -1 And Not GetEngineConfigNum(GetParamInfo(sParams, GetParamForCurrConf(1)).fValue, 9, 0) = wSelConf(1) _
                Or wSelConf(0) > -1 And Not GetEngineConfigNum(GetParamInfo(sParams, GetParamForCurrConf(0)).fValue, 9, 0) = wSelConf(0) Then
                Return True
            Else
                Return False
            End If
        Else
            Return Not iConfigNum = wSelConf(0)
        End If
    End Function
    ''' <summary>
    ''' Returns the error numbers that IsErrorInConfig checks for the current view; on MVC only the
    ''' number for the shown slot is checked.
    ''' </summary>
    Private Function GetErrorIndex(ByVal oView As eView) As Integer()
        Select Case oView
            Case eView.MVC
                If iSelectedConfigIndex = 1 Then
                    Return New Integer() {1030}
                Else
                    Return New Integer() {1010}
                End If
            Case eView.Ariadne
                Return New Integer() {1010, 250, 251, 252, 253, 254, 255}
            Case Else
                Return New Integer() {1010, 4303}
        End Select
    End Function

    ''' <summary>
    ''' Hides the banner when user mode has a configuration error. Otherwise, shows it when the
    ''' parameters do not yet match the selection, non-measurement data are not used, and parameter
    ''' 9 has a nonzero maximum.
    ''' </summary>
    Private Sub IsResetMessageShown(Optional ByVal bErorr As Boolean = False)
        If bErorr And IsUserConfigActive() Then
            fraReset.Visible = False
        Else
            fraReset.Visible = Not CheckIndexCurrConf() And Not bUsageNonMeasurementData And Not GetParamInfo(sParams, 9).fParMax = 0
        End If
    End Sub

    ''' <summary>
    ''' Returns true in user mode when a current-config index exists. In predefined mode it returns
    ''' true only when the slot 0 parameter equals parameter 9 and, with CoAmp, the slot 1 parameter
    ''' equals the CoAmp parameter. Without an index it returns false, which lets the reset banner
    ''' show.
    ''' </summary>
    Private Function CheckIndexCurrConf() As Boolean
        Dim sParams As Parameter() = Kommunikation.sParams
        If IsExistCurrConfIndex() Then
            If Not IsUserConfigActive() Then
                Return GetParamInfo(sParams, GetParamForCurrConf(0)).fValue = GetParamInfo(sParams, 9).fValue And If(IsSupportCoAmpMode(),
                    GetParamInfo(sParams, GetParamForCurrConf(1)).fValue = GetParamInfo(sParams, GetParNumCoAmpMode().Item1).fValue, True)
            Else
                Return True
            End If
        End If
        Return False
    End Function

    Private Sub fraReset_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles fraReset.VisibleChanged
        ' Mirrors the banner as an error icon on the Reset button, using the same text.
        ErrorPrv.SetError(cmdReset, If(fraReset.Visible, sLanguage(2139), String.Empty))
    End Sub

    ''' <summary>
    ''' Adds an error marker only to the current-config cell, and only for the reset-needed key.
    ''' </summary>
    Private Sub flxCurrConfig_GetCellErrorInfo(ByVal sender As Object, ByVal e As GetErrorInfoEventArgs) Handles flxCurrConfig.GetCellErrorInfo
        If e.Col = eCurrConfListCols.Operation And e.Row = eCurrConfRows.CurrConfig Then
            If Not String.IsNullOrEmpty(CStr(flxCurrConfig.GetUserData(e.Row, e.Col))) AndAlso _
                flxCurrConfig.GetUserData(e.Row, e.Col) = eMessageInCell.ConfNotAvalaibleWithReset.ToString Then
                e.ErrorText = sLanguage(1397)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes both picks and resets without asking, flagging the reset so that AfterResetUnit
    ''' refreshes the view.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdReset.Click
        oDeviceMotorConfiguration.NeedInternalReset = True
        If wSelConf(0) > -1 Then SetValue(9, sEngineConfigs.Item(wSelConf(0)).wConfigNum, Me.Handle.ToInt32)
        If wSelConf(1) > -1 Then SetValue(GetParNumCoAmpMode().Item1, sEngineConfigs.Item(wSelConf(1)).wConfigNum, Me.Handle.ToInt32)
        SaveParameter(False)
        ResetControlUnit(True, "", "")
    End Sub

    Private Sub updwnUnitNumber_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles updwnUnitNumber.Enter
        ' The selection is posted with BeginInvoke so that it runs after the control's own focus
        ' handling, which would otherwise replace it; it selects the first two characters.
        Me.BeginInvoke(New Action(Sub() updwnUnitNumber.Select(0, 2)))
    End Sub

    ''' <summary>
    ''' Turns the splitter's drag distance into whole rows: with row height 20, releasing 65 pixels
    ''' below adds 3 rows, and releasing 45 above removes 2. The result is kept between
    ''' iMinNumberOfVisibleRows and the row count, and drags shorter than one row change nothing.
    ''' </summary>
    Private Sub SpltCurrConfig_MouseUp(sender As Object, e As MouseEventArgs) Handles SpltCurrConfig.MouseUp
        If e.Button = MouseButtons.Left Then
            Dim iGridWidth As Integer
            With flxCurrConfig
                If Math.Abs(e.Y) > .Rows(0).HeightDisplay Then
                    iNumberOfVisibleRows += e.Y \ .Rows(0).HeightDisplay
                    iNumberOfVisibleRows = Math.Max(iNumberOfVisibleRows, iMinNumberOfVisibleRows)
                    iNumberOfVisibleRows = Math.Min(iNumberOfVisibleRows, .Rows.Count)
                    ' Uses the same height rule as ResizeListCurrConfig; SaveIni stores the count
                    ' when the form closes.
                    iGridWidth = .Location.Y + iNumberOfVisibleRows * .Rows(0).HeightDisplay + 2
                    fraCurrConfig.Height = iGridWidth + fraCurrConfig.Padding.Bottom + SpltCurrConfig.Height
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Lists both units and appends a language text after the one that the value marks: a value
    ''' above 0 marks B, and any other value marks A.
    ''' </summary>
    Private Function TextForDoublePhlox(ByVal lParameterValue As Integer) As String
        Dim sDoublePhloxState As String = ""
        If lParameterValue > 0 Then
            sDoublePhloxState = "- Phlox-A" & System.Environment.NewLine & "- Phlox-B " & "(" & sLanguage(1475) & ")"
        Else
            sDoublePhloxState = "- Phlox-A " & "(" & sLanguage(1475) & ")" & System.Environment.NewLine & "- Phlox-B"
        End If
        Return "Double Phlox " & sLanguage(266) & ": " & System.Environment.NewLine & sDoublePhloxState
    End Function

    ''' <summary>
    ''' Restores the window position and the visible row count; the count goes through
    ''' ValueRangeChecking with the bounds iMinNumberOfVisibleRows and 100, and any exception is
    ''' shown in a message box instead of stopping the load.
    ''' </summary>
    Private Sub LoadIni()
        Dim sFCName As String = ""
        Try
            sFCName = "EngineConfig"
            Call IniLoadPos(Me, sFCName)
            iNumberOfVisibleRows = CShort(GetRegistry(sFCName, "NumberOfVisibleRows", 0))
            ValueRangeChecking(iNumberOfVisibleRows, iMinNumberOfVisibleRows, 100, Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the position and row count under the same EngineConfig key that LoadIni reads.
    ''' </summary>
    Private Sub SaveIni()
        Dim sFCName As String = ""
        Try
            sFCName = "EngineConfig"
            Call IniSavePos(Me, sFCName)
            SetRegistry(sFCName, "NumberOfVisibleRows", iNumberOfVisibleRows)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the open-window flag set in Load and removes the reset handler added there.
    ''' </summary>
    Private Sub frmEngineConfigNew_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        SaveIni()
        bEngineConfigActiv = False
        RemoveHandler AfterResetControlUnit, AddressOf AfterResetUnit
    End Sub
End Class
