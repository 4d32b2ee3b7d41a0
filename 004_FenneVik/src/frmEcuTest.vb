Imports System.IO
Imports System.Text.RegularExpressions
Imports C1.Win.C1FlexGrid

''' <summary>
''' ECU test script editor (Options > ECU-Test): edits a test file in the Scintilla editor and runs
''' it through modEcuTest (Run, Step, Stop; breakpoints as markers). modEcuTest writes its output
''' into FlxGrdDebugLog (DebugText), FlxGrdTestCases (AddTestCase) and FlxGrdWatch (UpdateVariables)
''' and steps through ShowStep; frmFindReplace searches through FindAndReplace and ReplaceAll.
''' While the window is open lSciHandle holds the editor's handle, so modEcuTest uses the editor
''' instead of the console.
''' </summary>
Friend Class frmEcuTest

  Private Const sSection As String = "EcuTest"

  ''' <summary>
  ''' True until a run starts; RunTest then clears the log and test-case grids once.
  ''' </summary>
  Public bInitLogging As Boolean = True

  Private sEditFile As String = ""

#Region "Form"
  Private Sub frmEcuTest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Tag = eForm.frmEcuTest
    InitGrid(FlxGrdDebugLog, {"Time", "Text"})
    InitGrid(FlxGrdTestCases, {"No.", "Test", "Result", "Line", "File"})
    InitGrid(FlxGrdWatch, {"Name", "Value"})
    Files.IniLoadPos(Me, sSection)
    lSciHandle = Scintilla.Handle.ToInt32
    InitKeywords()
    InitDefines()
    SetLanguageText()
    btnSearchText.Text = CStr(GetRegistry(sSection, "SearchText", ""))
    ' The last test file is opened again.
    Dim sLast As String = CStr(GetRegistry(sSection, "LastFile", ""))
    If sLast <> "" AndAlso File.Exists(sLast) Then OpenTestFile(sLast)
    SetFormCaption()
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "Scintilla")
  End Sub

  Private Sub frmEcuTest_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
    If bTestRunning Or gfrmMain.tmrEcuTest.Enabled Then StopEcuTest()
    If Scintilla.Modified Then
      Select Case NORROLIXMsgBox(sLanguage(1358), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, Me.Text, -1)
        Case MsgBoxResult.Yes
          SaveTestFile(eSaveModes.eSaveAll)
        Case MsgBoxResult.Cancel
          e.Cancel = True
          Exit Sub
      End Select
    End If
    SaveBreakpoints()
  End Sub

  Private Sub frmEcuTest_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
    lSciHandle = 0
    Files.IniSavePos(Me, sSection)
    SetRegistry(sSection, "LastFile", sEditFile)
    SetRegistry(sSection, "SearchText", btnSearchText.Text)
    If IsFormOpen(gfrmFindReplace) Then gfrmFindReplace.Close()
  End Sub

  Private Sub frmEcuTest_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
    Select Case e.KeyCode
      Case Keys.F5
        btnRun.PerformClick()
        e.Handled = True
      Case Keys.F10
        btnStep.PerformClick()
        e.Handled = True
      Case Keys.F9
        btnBreakpoint.PerformClick()
        e.Handled = True
      Case Keys.F3
        btnSearch.PerformClick()
        e.Handled = True
    End Select
  End Sub

  Private Sub Scintilla_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Scintilla.TextChanged
    SetFormCaption()
  End Sub

  ''' <summary>
  ''' "ECU-Test - file", with "*" while the text has unsaved changes.
  ''' </summary>
  Public Sub SetFormCaption()
    Dim sName As String = If(sEditFile = "", "", " - " & Path.GetFileName(sEditFile))
    Me.Text = "ECU-Test" & sName & If(Scintilla.Modified, " *", "")
  End Sub
#End Region

#Region "Files"
  ''' <summary>
  ''' Called by modEcuTest.LoadTestFile once a file's text is in the editor.
  ''' </summary>
  Public Sub NewEcuFile(ByVal sFile As String)
    sEditFile = sFile
    SetFormCaption()
  End Sub

  Private Sub OpenTestFile(ByVal sFile As String)
    sFileDlg(eFileName.EcuTestFile).sPath = GetPath(sFile)
    sFileDlg(eFileName.EcuTestFile).sFileName = GetFilename(sFile)
    sTestBasePath = sFileDlg(eFileName.EcuTestFile).sPath
    LoadTestFile()
  End Sub

  ''' <summary>
  ''' eSaveAll writes the text to the current file (asking for a name when there is none); the
  ''' other modes always ask for the file name first.
  ''' </summary>
  Public Sub SaveTestFile(ByVal eSaveMode As eSaveModes)
    Dim sFile As String = sEditFile
    If eSaveMode <> eSaveModes.eSaveAll Or sFile = "" Then
      Using oDlg As New SaveFileDialog
        oDlg.Filter = "ECU test (*.txt)|*.txt|*.*|*.*"
        oDlg.FileName = Path.GetFileName(sFile)
        If sFile <> "" Then oDlg.InitialDirectory = Path.GetDirectoryName(sFile)
        If oDlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        sFile = oDlg.FileName
      End Using
    End If
    File.WriteAllText(sFile, Scintilla.Text)
    Scintilla.SetSavePoint()
    Scintilla.Modified = False
    sEditFile = sFile
    sFileDlg(eFileName.EcuTestFile).sPath = GetPath(sFile)
    sFileDlg(eFileName.EcuTestFile).sFileName = GetFilename(sFile)
    SetFormCaption()
  End Sub

  ''' <summary>
  ''' Breakpoint lines of the current file are kept in the registry, one value per file.
  ''' </summary>
  Public Sub SaveBreakpoints()
    If sEditFile = "" Then Exit Sub
    Dim sLines As New List(Of String)
    For lLine As Integer = 0 To Scintilla.Lines.Count - 1
      If (Scintilla.Lines(lLine).MarkerGet() And (1UL << eMarker.line_breakpoint)) <> 0 Then sLines.Add(CStr(lLine))
    Next
    SetRegistry(sSection & "\Breakpoints", sEditFile.Replace("\", "/"), String.Join(",", sLines))
  End Sub

  ''' <summary>
  ''' Sets the stored breakpoints of the current file (bClearFirst removes the shown ones first).
  ''' </summary>
  Public Sub SetBreakpoints(ByVal bClearFirst As Boolean)
    If bClearFirst Then Scintilla.Markers.Item(eMarker.line_breakpoint).DeleteAll()
    If sEditFile = "" Then Exit Sub
    For Each sLine As String In Split(CStr(GetRegistry(sSection & "\Breakpoints", sEditFile.Replace("\", "/"), "")), ",")
      If IsNumeric(sLine) AndAlso CInt(sLine) < Scintilla.Lines.Count Then
        Scintilla.Lines(CInt(sLine)).MarkerAdd(eMarker.line_breakpoint)
      End If
    Next
  End Sub
#End Region

#Region "Toolbar"
  Private Sub mbrMain_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles mbrMain.ItemClicked
    Select Case e.ClickedItem.Name
      Case "btnNew"
        If Scintilla.Modified Then SaveTestFile(eSaveModes.eSaveAll)
        SaveBreakpoints()
        Scintilla.Text = ""
        Scintilla.SetSavePoint()
        Scintilla.Modified = False
        sEditFile = ""
        SetFormCaption()
      Case "btnOpen"
        Using oDlg As New OpenFileDialog
          oDlg.Filter = "ECU test (*.txt)|*.txt|*.*|*.*"
          If sEditFile <> "" Then oDlg.InitialDirectory = Path.GetDirectoryName(sEditFile)
          If oDlg.ShowDialog(Me) = DialogResult.OK Then
            If Scintilla.Modified Then SaveTestFile(eSaveModes.eSaveAll)
            SaveBreakpoints()
            OpenTestFile(oDlg.FileName)
          End If
        End Using
      Case "btnSave"
        SaveTestFile(eSaveModes.eSaveAll)
      Case "btnSaveAs"
        SaveTestFile(eSaveModes.eSaveAs)
      Case "btnRun", "btnStep"
        If sEditFile = "" Or Scintilla.Modified Then SaveTestFile(eSaveModes.eSaveAll)
        If sEditFile = "" Then Exit Sub
        ' A new run starts from the first line with fresh defines; a halted one goes on.
        If Not bTestRunning And bInitLogging Then
          sFileDlg(eFileName.EcuTestFile).sPath = GetPath(sEditFile)
          sFileDlg(eFileName.EcuTestFile).sFileName = GetFilename(sEditFile)
          sTestBasePath = sFileDlg(eFileName.EcuTestFile).sPath
          InitKeywords()
          InitDefines()
        End If
        RunTest(e.ClickedItem.Name = "btnRun")
      Case "btnStop"
        bAbortTest = True
        StopEcuTest()
      Case "btnBreakpoint"
        Dim lLine As Integer = Scintilla.GetLineFromCharIndex(Scintilla.SelectionStart)
        If (Scintilla.Lines(lLine).MarkerGet() And (1UL << eMarker.line_breakpoint)) <> 0 Then
          Scintilla.Lines(lLine).MarkerDelete(eMarker.line_breakpoint)
        Else
          Scintilla.Lines(lLine).MarkerAdd(eMarker.line_breakpoint)
        End If
      Case "btnSearch"
        If FindAndReplace(btnSearchText.Text, 0, False, "", False, False) = -1 Then
          If FindAndReplace(btnSearchText.Text, 0, False, "", False, True) = -1 Then
            staEcuTest.Items("Info").Text = "String not found."
          End If
        End If
      Case "btnFindReplace"
        If IsFormOpen(gfrmFindReplace) Then
          gfrmFindReplace.Focus()
        Else
          gfrmFindReplace = New frmFindReplace
          gfrmFindReplace.Show(gfrmMain)
        End If
    End Select
  End Sub
#End Region

#Region "Run display"
  ''' <summary>
  ''' Shows the line the run halted on (lRunLine) and the variables.
  ''' </summary>
  Public Sub ShowStep()
    Scintilla.Markers.Item(eMarker.current_line).DeleteAll()
    If lRunLine >= 0 And lRunLine < Scintilla.Lines.Count Then
      Scintilla.Lines(lRunLine).MarkerAdd(eMarker.current_line)
      Scintilla.Lines(lRunLine).Goto()
      staEcuTest.Items("Info").Text = "Line " & CStr(lRunLine + 1)
    End If
    UpdateVariables()
  End Sub

  ''' <summary>
  ''' Adds one line to the log grid and keeps it in view.
  ''' </summary>
  Public Sub DebugText(ByVal sText As String)
    With FlxGrdDebugLog
      .Rows.Count = .Rows.Count + 1
      .Item(.Rows.Count - 1, 0) = Now.ToString("HH:mm:ss.fff")
      .Item(.Rows.Count - 1, 1) = sText
      .ShowCell(.Rows.Count - 1, 1)
    End With
  End Sub

  ''' <summary>
  ''' Shows the defines and variables (Dim, in the parser nFunct) of the running test with their values.
  ''' </summary>
  Public Sub UpdateVariables()
    GridClear(FlxGrdWatch, True)
    If sDefines Is Nothing Then Exit Sub
    With FlxGrdWatch
      For Each oDef As DefineStruct In sDefines
        If String.IsNullOrEmpty(oDef.sDefine) Then Continue For
        .Rows.Count = .Rows.Count + 1
        .Item(.Rows.Count - 1, 0) = oDef.sDefine
        .Item(.Rows.Count - 1, 1) = If(String.IsNullOrEmpty(oDef.sValue), CStr(oDef.fValue), oDef.sValue)
      Next
      For Each oVar As KeyValuePair(Of String, muParser.ParserVariable) In nFunct.GetVarDir()
        .Rows.Count = .Rows.Count + 1
        .Item(.Rows.Count - 1, 0) = oVar.Key
        .Item(.Rows.Count - 1, 1) = CStr(oVar.Value.Value)
      Next
    End With
  End Sub

  ''' <summary>
  ''' One row per TestCase(): number, test, result, line and file.
  ''' </summary>
  Public Sub AddTestCase(ByVal sPath As String, ByVal sFileName As String, ByVal sTest As String, ByVal lTestNo As Integer, ByVal lLine As Integer, ByVal fTest As Double)
    With FlxGrdTestCases
      .Rows.Count = .Rows.Count + 1
      Dim lRow As Integer = .Rows.Count - 1
      .Item(lRow, 0) = lTestNo
      .Item(lRow, 1) = sTest
      .Item(lRow, 2) = If(fTest = 1, "Ok", "Fail")
      .Item(lRow, 3) = lLine
      .Item(lRow, 4) = sPath & sFileName
      If fTest <> 1 Then .Rows(lRow).StyleNew.ForeColor = Color.Red
      .ShowCell(lRow, 0)
    End With
  End Sub

  ''' <summary>
  ''' Removes the data rows. The three grids of this window all keep their caption row, so
  ''' bKeepHeader makes no difference here.
  ''' </summary>
  Public Sub GridClear(ByVal flx As C1FlexGrid, ByVal bKeepHeader As Boolean)
    flx.Rows.Count = flx.Rows.Fixed
  End Sub

  Private Sub InitGrid(ByVal flx As C1FlexGrid, ByVal sCaptions() As String)
    With flx
      .Rows.Count = 1
      .Rows.Fixed = 1
      .Cols.Fixed = 0
      .Cols.Count = sCaptions.Length
      For i As Integer = 0 To sCaptions.Length - 1
        .Cols(i).Caption = sCaptions(i)
      Next
      .AllowEditing = False
      .ExtendLastCol = True
      .SelectionMode = SelectionModeEnum.Row
    End With
  End Sub
#End Region

#Region "Find and replace"
  Public Function GetSelText() As String
    Return Scintilla.SelectedText
  End Function

  ''' <summary>
  ''' Finds sSearch from the caret on (bUp: backwards), from the start or end when bFromEnd; flags as
  ''' frmFindReplace gives them: 2 whole word, 4 match case, 2097152 regular expression. With
  ''' bReplace a found text is replaced by sReplace. Returns the position found, -1 for none.
  ''' </summary>
  Public Function FindAndReplace(ByVal sSearch As String, ByVal lFlags As Integer, ByVal bUp As Boolean, ByVal sReplace As String, ByVal bReplace As Boolean, ByVal bFromEnd As Boolean) As Integer
    If sSearch = "" Then Return -1
    Dim oRegex As Regex = MakeRegex(sSearch, lFlags)
    Dim sText As String = Scintilla.Text
    Dim oMatch As Match = Nothing
    If bUp Then
      Dim lLimit As Integer = If(bFromEnd, sText.Length, Scintilla.SelectionStart)
      For Each m As Match In oRegex.Matches(sText)
        If m.Index + m.Length <= lLimit And m.Length > 0 Then oMatch = m Else Exit For
      Next
    Else
      Dim lStart As Integer = If(bFromEnd, 0, Scintilla.SelectionStart + Scintilla.SelectionLength)
      ' A replace acts on the found text that is still selected.
      If bReplace And Not bFromEnd AndAlso Scintilla.SelectionLength > 0 AndAlso oRegex.IsMatch(Scintilla.SelectedText) Then lStart = Scintilla.SelectionStart
      oMatch = oRegex.Match(sText, Math.Min(lStart, sText.Length))
      If Not oMatch.Success Then oMatch = Nothing
    End If
    If oMatch Is Nothing Then Return -1
    Scintilla.Select(oMatch.Index, oMatch.Length)
    If bReplace Then
      Scintilla.SelectedText = oMatch.Result(If((lFlags And 2097152) <> 0, sReplace, sReplace.Replace("$", "$$")))
    End If
    Scintilla.ScrollToCaret()
    Return oMatch.Index
  End Function

  Public Function ReplaceAll(ByVal sSearch As String, ByVal lFlags As Integer, ByVal sReplace As String) As Integer
    If sSearch = "" Then Return 0
    Dim oRegex As Regex = MakeRegex(sSearch, lFlags)
    Dim wCount As Integer = oRegex.Matches(Scintilla.Text).Count
    If wCount > 0 Then
      Scintilla.Text = oRegex.Replace(Scintilla.Text, If((lFlags And 2097152) <> 0, sReplace, sReplace.Replace("$", "$$")))
    End If
    Return wCount
  End Function

  Private Function MakeRegex(ByVal sSearch As String, ByVal lFlags As Integer) As Regex
    Dim sPattern As String = If((lFlags And 2097152) <> 0, sSearch, Regex.Escape(sSearch))
    If (lFlags And 2) <> 0 Then sPattern = "\b" & sPattern & "\b"
    Return New Regex(sPattern, If((lFlags And 4) <> 0, RegexOptions.None, RegexOptions.IgnoreCase) Or RegexOptions.Multiline)
  End Function
#End Region

End Class
