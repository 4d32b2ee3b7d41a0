' Drives a click test from a dialog: the user picks a test tab (extended mode), chooses between
' all cylinders and a single cylinder, and starts or stops the test through CommClickTest. Load
' builds the radio-button array and the tabs, then calls InitClickTest, which fills the cylinder
' choices and error grid; the grid's columns come from InitClickTestCylError, and SetLanguageText
' fills their captions. The shared flag bInit blocks the change handlers while controls are filled
' programmatically. Combo index plus one equals the grid row, and rows past wMaxCylNum(0) belong
' to the second, "(CoAmp)" group of cylinders.
Option Strict Off
Option Explicit On

Imports C1.Win.C1List
Imports C1.Win.C1FlexGrid

Partial Friend Class frmClickTest
	Inherits System.Windows.Forms.Form
    Friend WithEvents Panel3 As UserPanel
    Dim bSinglClickTest As Boolean
	Dim wClickTestValue As Short
    ''' <summary>
    ''' Only elements 0 and 1 are read: the count of regular cylinders and the count of "(CoAmp)"
    ''' cylinders that are listed after them.
    ''' </summary>
    Dim wMaxCylNum(2) As Short
	''' <summary>
	''' Set while controls are filled by code, so the CheckedChanged, TextChanged, row-change and
	''' tab-change handlers skip their side effects during that time.
	''' </summary>
	Dim bInit As Boolean
	Dim bCylErrorList As Boolean
	Private Structure CylErrInfo
		Dim lParIndex As Integer
		Dim wErrType As Short 'Error Value Type
		Dim wTextNum As Short 'TextNummer Für ACD (Flexentry)
	End Structure
	''' <summary>
	''' Holds at least one element after InitClickTestCylError. The first element's lParIndex
	''' decides whether the error grid is shown, and each element becomes one grid column.
	''' </summary>
	Dim sCylErrInfo() As CylErrInfo
	Dim wActCylNum As Short
	''' <summary>
	''' Added to a "(CoAmp)" cylinder's position within its group to give the value written to the
	''' click-test parameter.
	''' </summary>
	Dim wCylOffset As Short
	Dim bClickTestStart As Boolean
	Dim optSelection As New RadioButtonArray
    Dim sClickTestParam As Definitionen.ClickTestType
	''' <summary>
	''' Index into sClickTestExt, taken from the selected tab's Tag. It is not the tab's position,
	''' because unnamed entries get no tab.
	''' </summary>
	Dim wClickTestExtTab As Short

    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then Me.HelpProvider1.HelpNamespace = sHelpFile
    End Sub


    Private Sub frmClickTest_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim optElement As System.Windows.Forms.RadioButton
        Me.Tag = kClickTest


        'Für Optionsfelder
        i = 0
        ' Gathers the radio buttons named _optSelection_0, _optSelection_1, … in order, stopping
        ' at the first missing name. Their index in optSelection is the number in the name.
        Do
            optElement = GetControlByName("_optSelection_" & i, Me)
            If IsNothing(optElement) Then Exit Do
            optSelection.SetIndex(optElement, i)
            AddHandler optElement.CheckedChanged, AddressOf optSelection_CheckedChanged
            i = i + 1
        Loop

        'ClickTestCylinder Auswahl-Einstellung
        cmbCylSelect.ComboStyle = ComboStyleEnum.DropdownList
        cmbCylSelect.TextAlign = HorizontalAlignment.Right
        cmbCylSelect.DataMode = DataModeEnum.AddItem
        cmbCylSelect.ColumnHeaders = False
        cmbCylSelect.MaxDropDownItems = 30

        ' Keeps the handlers from sending parameter writes while InitClickTest and the other setup
        ' below change the controls.
        bInit = True

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        wClickTestExtTab = 0
        tabClickTest.TabPages.Clear()
        If bClickTestExtended Then
            ' Only entries with a non-empty name get a tab, and each tab's Tag keeps the entry's
            ' index. If entry 0 has no name and entry 1 does, the first tab's Tag is 1.
            For i = 0 To sClickTestExt.Count - 1
                If sClickTestExt(i).sClickTestName <> "" Then
                    tabClickTest.TabPages.Add(New C1.Win.C1Command.C1DockingTabPage)
                    tabClickTest.TabPages(tabClickTest.TabPages.Count - 1).TabForeColor = Color.Black
                    tabClickTest.TabPages(tabClickTest.TabPages.Count - 1).TabForeColorSelected = Color.Black
                    tabClickTest.TabPages(tabClickTest.TabPages.Count - 1).Tag = i
                    tabClickTest.TabPages(tabClickTest.TabPages.Count - 1).Text = sClickTestExt(i).sClickTestName
                End If
            Next i
            tabClickTest.TabPages(0).Select()
            tabClickTest.TabPages(0).TabForeColorSelected = Color.Black
            wClickTestExtTab = tabClickTest.SelectedTab.Tag
            tabClickTest.Visible = True
        Else
            tabClickTest.Visible = False
        End If

        ' When initialisation fails, the whole form is disabled instead of closed, so the user
        ' still sees it.
        If InitClickTest() Then
            MainLoop()
            ConnectionStatusChange(Kommunikation.eCommStatus.eParamAccessChange, 0, False)
            SetLanguageText()
            LoadIni()
        Else
            Enabled = False
        End If

        bInit = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

	Private Sub LoadIni()
        IniLoadPos(Me, "ClickTest")
    End Sub

	Private Sub Saveini()
        IniSavePos(Me, "ClickTest")
    End Sub


	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

	Private Sub InitClickTestCylError()
        Dim ix As Short
        Dim i As Short
        Dim wCylNum As Short

		Try
			ReDim sCylErrInfo(0)
			bCylErrorList = False
            Me.fraCylError.Visible = False

			' The grid is built only when there is at least one cylinder in either group.
			If (wMaxCylNum(0) + wMaxCylNum(1)) > 0 Then
				If bClickTestExtended Then
					For ix = 0 To UBound(sClickTestParam.lCylErrorInfo)
                        Call AddCylErrorInfo(sClickTestParam.lCylErrorInfo(ix), 0)
					Next ix
				Else
					' In standard mode a positive first parameter index selects the click-test's
					' own three parameters, added in the order 1, 2, 0. Otherwise the values from
					' sMVCNumber are used, but only once it is initialised and the governor has
					' the firing-order command.
					If sClickTestParam.lCylErrorInfo(0) > 0 Then
                        Call AddCylErrorInfo(sClickTestParam.lCylErrorInfo(1), 1332)
                        Call AddCylErrorInfo(sClickTestParam.lCylErrorInfo(2), 1331)
                        Call AddCylErrorInfo(sClickTestParam.lCylErrorInfo(0), 692)
					Else
                        If sMVCNumber.bMVCInit Then
                            If sGovernor.bFiringOrderCommand Then
                                With sMVCNumber
                                    AddCylErrorInfo(.lFlyTime(0), 1290)
                                    AddCylErrorInfo(.lRiseTime, 1289)
                                    AddCylErrorInfo(.lError(0), 692)
                                End With
                            End If
                        End If
					End If
				End If

				' A first element without a parameter index means nothing was added, so the grid
				' stays hidden.
				If sCylErrInfo(0).lParIndex > 0 Then
					bCylErrorList = True
                    Me.fraCylError.Visible = True

                    With Me.FlxCylErrorList
                        .BeginUpdate()
                        .Cols.Count = 1

                        .Cols(0).Name = "CylNr"
                        .Cols("CylNr").TextAlign = TextAlignEnum.LeftCenter
                        ' The wider first column leaves room for the longer "n (CoAmp) " labels.
                        If wMaxCylNum(1) > 0 Then .Cols(0).Width = 80 Else .Cols(0).Width = 40 'ClickTestCylinder Auswahl-Einstellung

                        ' The columns are named CylInfo1…CylInfoN so SetLanguageText can find them
                        ' by name. Error types above zero are left-aligned and the others
                        ' right-aligned.
                        For i = 0 To UBound(sCylErrInfo)
                            .Cols.Add(1)
                            .Cols(.Cols.Count - 1).Name = "CylInfo" & (i + 1).ToString
                            If sCylErrInfo(i).wErrType > 0 Then
                                .Cols(.Cols.Count - 1).TextAlign = TextAlignEnum.LeftCenter
                            Else
                                .Cols(.Cols.Count - 1).TextAlign = TextAlignEnum.RightCenter
                            End If
                            .Cols(.Cols.Count - 1).Width = 100
                        Next i

                        .Styles.Normal.Border.Direction = BorderDirEnum.Horizontal
                        .ShowSortPosition = ShowSortPositionEnum.None
                        .AllowSorting = AllowSortingEnum.None
                        .AllowDragging = AllowDraggingEnum.None
                        .AllowEditing = False
                        .ShowButtons = ShowButtonsEnum.Always
                        .DrawMode = DrawModeEnum.Normal
                        .KeyActionTab = KeyActionEnum.None
                        .FocusRect = FocusRectEnum.None
                        .SelectionMode = SelectionModeEnum.Row

                        .ExtendLastCol = True

                        ' Row 0 is the header, so cylinder n is on row n, matching combo index
                        ' n-1. With 6 regular and 2 CoAmp cylinders, rows 7 and 8 read "1 (CoAmp)
                        ' " and "2 (CoAmp) ".
                        .Rows.Count = 1
                        For wCylNum = 1 To wMaxCylNum(0) + wMaxCylNum(1)
                            .Rows.Count += 1
                            .Rows(wCylNum).HeightDisplay = 17
                            If wCylNum <= wMaxCylNum(0) Then
                                .Item(.Rows.Count - 1, 0) = wCylNum.ToString & " " 'ClickTestCylinder Auswahl-Einstellung
                            Else
                                .Item(.Rows.Count - 1, 0) = (wCylNum - wMaxCylNum(0)).ToString & " (CoAmp) " 'ClickTestCylinder Auswahl-Einstellung
                            End If
                        Next wCylNum
                        .EndUpdate()
                        .Refresh()
                    End With
				End If
			End If
		Catch excep As Exception
			MessageBox.Show(excep.ToString)
		End Try
    End Sub


    Private Sub frmClickTest_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        Select Case eStatus
            Case Kommunikation.eCommStatus.eParamAccessChange
                ' Without full access, both radio buttons and the cylinder combo are locked. With
                ' access, the combo is unlocked only in single-cylinder mode.
                If Not bFullAccess Then
                    optSelection.Item(0).Enabled = False
                    optSelection.Item(1).Enabled = False
                    cmbCylSelect.Enabled = False
                Else
                    optSelection.Item(0).Enabled = True
                    optSelection.Item(1).Enabled = True
                    If optSelection.Item(1).Checked Then cmbCylSelect.Enabled = True
                End If
                ' The grid highlights the selected row only while the cylinder can be chosen,
                ' matching the cancel rule in BeforeRowColChange.
                If cmbCylSelect.Enabled Then FlxCylErrorList.HighLight = HighLightEnum.Always Else FlxCylErrorList.HighLight = HighLightEnum.Never
            Case Kommunikation.eCommStatus.eChangeToOffline
                Me.Close()
            Case Kommunikation.eCommStatus.eParamsChanged
                With sClickTestParam
                    ' Values and the main loop are refreshed only for changes to the
                    ' force-cylinder or cylinder-number parameter of the current test.
                    If lParamChangeNumber = .lClickTestForceCylOn Or lParamChangeNumber = .lClickTestParamNr Then
                        ClickTestValues()
                        MainLoop()
                    End If
                End With
        End Select
    End Sub

    Public Sub SetLanguageText()

        Dim selFontStyle As System.Drawing.FontStyle


        Try
            selFontStyle = System.Drawing.FontStyle.Regular
            SetFormFont(Me, Me.FlxCylErrorList.Name)

            Me.Text = sLanguage(259)
            Me.cmdCancel.Text = sLanguage(168) 'Abbruch
            Me.lblActCyl.Text = sLanguage(1110) 'Nächster Zylinder
            Me.lblSelect.Text = sLanguage(1111) 'Zylinder Auswahl
            Me.optSelection.Item(0).Text = sLanguage(1112) 'Zylinder Messung
            Me.optSelection.Item(1).Text = sLanguage(1113) 'Zylinder Steuerung

            If bCylErrorList Then
                Me.FlxCylErrorList.BeginUpdate()
                selFontStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
                Me.FlxCylErrorList.Font = New System.Drawing.Font(sDesktopFont.sName, sDesktopFont.wSize, selFontStyle, System.Drawing.GraphicsUnit.Point, sDesktopFont.cCharset)
                Me.FlxCylErrorList.Cols("CylNr").Caption = sLanguage(626)

                ' In extended mode the captions come from the names of the entry on the current
                ' tab. sClickTestParam is reloaded from that entry as part of this.
                For i As Short = 0 To UBound(sCylErrInfo)
                    If bClickTestExtended Then
                        sClickTestParam = sClickTestExt(wClickTestExtTab)
                        Me.FlxCylErrorList.Cols("CylInfo" & (i + 1).ToString).Caption = sClickTestParam.sCylErrorInfoName(i)
                    Else
                        Me.FlxCylErrorList.Cols("CylInfo" & (i + 1).ToString).Caption = sLanguage(sCylErrInfo(i).wTextNum)
                    End If

                Next i
                Me.FlxCylErrorList.EndUpdate()
                Me.FlxCylErrorList.Refresh()
            End If

            If bClickTestOn Then
                Me.cmdStartStopTest.Text = sLanguage(1333)
            Else
                Me.cmdStartStopTest.Text = sLanguage(1334) 'Start/Stopp Click-Test
            End If
            If bClickTestExtended Then
                ' Tab captions are refreshed through each tab's Tag, so they stay right even when
                ' some entries were skipped.
                For i As Short = 0 To tabClickTest.TabPages.Count - 1
                    tabClickTest.TabPages(i).Text = sClickTestExt(CInt(tabClickTest.TabPages(i).Tag)).sClickTestName
                Next i
            End If


        Catch excep As Exception
            MessageBox.Show(excep.ToString)
        End Try
    End Sub

    Private Sub frmClickTest_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Errors are ignored so that Saveini still runs even if stopping the test fails.
        On Error Resume Next
        Dim r As Integer

        If bClickTestOn Then
            bClickTestOn = False 'wert-Form wurde immer nach Click-Test geschlossen !??????
            If bClickTestExtended Then
                ' A running test is stopped before the form goes away, and the extended tab index
                ' is sent along so the test on the current tab is stopped.
                r = CommClickTest(bClickTestOn, 0, False, wClickTestExtTab)
            Else
                r = CommClickTest(bClickTestOn, 0, False, 0)
            End If
        End If
        bClickTestActiv = False

        Saveini()
    End Sub

    Private Sub optSelection_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If Not bInit Then
            ' CheckedChanged fires for both the button that is cleared and the one that is set, so
            ' only the newly checked button is handled.
            If CBool(eventSender.Checked) Then
                Dim Index As Short = optSelection.GetIndex(eventSender)

                ''##################################################################################
                ''# Click-Test je Zylinder / Pumpe der ausgewählt wurde abstimmen
                ''##################################################################################

                If optSelection.Item(1).Checked Then
                    cmbCylSelect.Enabled = True
                    bSinglClickTest = True
                    ' Single-cylinder mode writes 1 to the force-cylinder parameter and takes the
                    ' chosen cylinder from the combo. A CoAmp choice is mapped to its position in
                    ' the group plus wCylOffset: with 6 regular cylinders, index 7 gives 2 +
                    ' wCylOffset.
                    SetValue(sClickTestParam.lClickTestForceCylOn, 1, Me.Handle.ToInt32)
                    wClickTestValue = CShort(cmbCylSelect.SelectedIndex + 1)
                    If (wClickTestValue > wMaxCylNum(0)) Then wClickTestValue = CShort((cmbCylSelect.SelectedIndex + 1) - wMaxCylNum(0) + wCylOffset)
                    FlxCylErrorList.HighLight = HighLightEnum.Always
                Else
                    cmbCylSelect.Enabled = False
                    bSinglClickTest = False
                    FlxCylErrorList.HighLight = HighLightEnum.Never
                    SetValue(sClickTestParam.lClickTestForceCylOn, 0, Me.Handle.ToInt32)
                End If

                ' While no test runs, the label shows the cylinder the test will start on: the
                ' chosen one in single mode, otherwise cylinder 1.
                If Not bClickTestOn Then
                    If bSinglClickTest And wClickTestValue > 0 Then wActCylNum = CShort(cmbCylSelect.SelectedIndex + 1) Else wActCylNum = 1
                    If wActCylNum > wMaxCylNum(0) Then
                        lblActCylValue.Text = ((wActCylNum - wMaxCylNum(0)).ToString & " (CoAmp)") 'ClickTestCylinder Auswahl-Einstellung
                    Else
                        lblActCylValue.Text = wActCylNum.ToString
                    End If
                End If
                bClickTestStart = False
            End If
        End If
    End Sub

	Private Sub FlxCylErrorList_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles FlxCylErrorList.BeforeRowColChange
		Dim NewRow As Integer
		Dim tmpFlexGrid As C1.Win.C1FlexGrid.C1FlexGrid = sender
		NewRow = e.NewRange.r1
		If Not bInit Then
            ' Clicking a grid row selects the same cylinder in the combo (row n gives index n-1).
            ' When the combo is locked, the row change is cancelled so the grid cannot move.
            If cmbCylSelect.Enabled Then cmbCylSelect.SelectedIndex = NewRow - 1 Else e.Cancel = True
		End If
	End Sub

	Private Sub cmbCylSelect_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCylSelect.TextChanged
		' During setup, an index change is ignored until a cylinder value has been set.
		If bInit And wClickTestValue = 0 Then Exit Sub
        wClickTestValue = CShort(cmbCylSelect.SelectedIndex + 1)
        ' The same mapping as in CheckedChanged: CoAmp cylinders are numbered within their group
        ' and then offset by wCylOffset.
        If (wClickTestValue > wMaxCylNum(0)) Then wClickTestValue = CShort(wClickTestValue - wMaxCylNum(0)) + wCylOffset
        SetValue(sClickTestParam.lClickTestParamNr, wClickTestValue, Me.Handle.ToInt32)

		' Keeps the grid's selected row in step with the combo.
		If bCylErrorList Then FlxCylErrorList.Row = cmbCylSelect.SelectedIndex + 1

		If Not bClickTestOn Then
			If bSinglClickTest And wClickTestValue > 0 Then wActCylNum = CShort(cmbCylSelect.SelectedIndex + 1) Else wActCylNum = 1
			If wActCylNum > wMaxCylNum(0) Then
				lblActCylValue.Text = (wActCylNum - wMaxCylNum(0)).ToString & " (CoAmp)" 'ClickTestCylinder Auswahl-Einstellung
			Else
				lblActCylValue.Text = wActCylNum.ToString
			End If
		End If
		bClickTestStart = False
	End Sub

	Private Sub tabClickTest_SelectedTabChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabClickTest.SelectedTabChanged
        ' bInit is set first so the handlers fired by InitClickTest do not write parameters for
        ' the new tab.
        If Not bInit Then
            bInit = True
            ' A running test is stopped on the old tab before wClickTestExtTab is switched, so
            ' CommClickTest still gets the old index.
            If bClickTestOn Then
                bClickTestStart = False
                bClickTestOn = False
                cmdStartStopTest.Text = sLanguage(1334)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                CommClickTest(bClickTestOn, 0, False, wClickTestExtTab)
            End If
            wClickTestExtTab = tabClickTest.SelectedTab.Tag
            ' The order matters: InitClickTest rebuilds the grid before SetLanguageText captions
            ' its columns, and ClickTestValues follows once both are done.
            Call InitClickTest()
            SetLanguageText()
            ClickTestValues()
            If bCylErrorList Then
                Me.fraCylError.Visible = True
            Else
                Me.fraCylError.Visible = False
            End If

            bInit = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub



    ''' <summary>
    ''' Starts or stops the click test (CommClickTest with the chosen cylinder, extended mode with the
    ''' current tab); a failed command leaves the test off, as MainModule.ClickTest does.
    ''' </summary>
    Private Sub cmdStartStopTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Res As Integer
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        bClickTestOn = Not bClickTestOn
        ' A single-cylinder test sends the mapped cylinder value and any other test sends 0. The
        ' tab index goes along only in extended mode.
        Res = CommClickTest(bClickTestOn, If(bSinglClickTest, CInt(wClickTestValue), 0), bClickTestExtended, If(bClickTestExtended, CInt(wClickTestExtTab), 0))
        ' A non-zero result means the command failed. The flag is then cleared even when the user
        ' meant to start the test, and a message is shown.
        If Res <> 0 Then
            bClickTestOn = False
            NORROLIXMsgBox(sLanguage(260), vbExclamation, sLanguage(259), -1)
        End If
        ' bClickTestStart follows the final state, so it is false after a stop or a failed start.
        bClickTestStart = bClickTestOn
        cmdStartStopTest.Text = If(bClickTestOn, sLanguage(1333), sLanguage(1334))
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
