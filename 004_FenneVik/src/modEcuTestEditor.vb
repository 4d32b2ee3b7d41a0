''' <summary>
''' Editor state of the ECU test (frmEcuTest) that modEcuTest and frmMain read: the editor's window
''' handle while frmEcuTest is open (0 when the test runs from the console), and the marker numbers
''' the editor shows in its margin.
''' </summary>
Module modEcuTestEditor

  ''' <summary>
  ''' Handle of frmEcuTest's Scintilla editor, 0 while the window is closed (console run).
  ''' </summary>
  Public lSciHandle As Integer

  ''' <summary>
  ''' Editor markers; MarkerGet returns bit n for marker n (breakpoints are bit 1, as
  ''' frmMain.tmrEcuTesttick tests with 2UL).
  ''' </summary>
  Public Enum eMarker
    current_line = 0
    line_breakpoint = 1
    current_breakpoint = 2
    line_error = 3
  End Enum

End Module
