' Holds start-up and helper routines of the main module: appending parameter definitions, counting
' configured inputs, docking and undocking child windows, drawing status bitmaps, whole-word
' search, update and version reporting, and CRC-32 checksums. Most routines work on module-level
' state such as Kommunikation.sParams, Definitionen.sInOutChannel, the image dictionaries and the
' update fields, rather than passing data to each other. The cross and checkmark routines share
' AddColourBitmaps. Each CRC function keeps its own lookup table, which CreateLookupTable fills on
' the first call. InStrWord uses IsWordSep to test word boundaries, and GetInputNumber counts
' nothing when GetInputMaxNumber reports no inputs.
Imports System.IO
Imports System.Threading
Imports System.Globalization
Imports HwParameters
Imports System.Management
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Partial Module MainModule

    ''' <summary>
    ''' Appends one parameter definition to the end of Kommunikation.sParams, growing the array by
    ''' one element. The ByRef arguments are only read.
    ''' </summary>
    Public Sub MakeSAEDefinition(ByRef lNumber As Integer, ByRef sName As String, ByRef sUnit As String, ByRef fIntMin As Double, ByRef fIntMax As Double, ByRef fExtMin As Double, ByRef fExtMax As Double, ByRef lNk As Integer)
        Dim i As Integer

        ' If the array currently ends at index n, the new definition goes to n + 1, and ReDim
        ' Preserve keeps the existing entries.
        i = UBound(Kommunikation.sParams) + 1
        ReDim Preserve Kommunikation.sParams(i)
        With Kommunikation.sParams(i)
            .sName = sName
            .lNumber = lNumber
            .sUnit = sUnit
            .bNorm = True
            .wListNumber = GetListNumber(lNumber)
            .fIntMin = fIntMin
            .fIntMax = fIntMax
            .fParMin = fExtMin
            .fParMax = fExtMax
            ' lNk is the number of decimals. For example, lNk = 2 gives fNk = 100 and the format
            ' "0.00". A value outside 0 to 3 still sets fNk, but this Select assigns no sFormat.
            .fNk = 10 ^ lNk
            Select Case lNk
                Case 0 : .sFormat = "0"
                Case 1 : .sFormat = "0.0"
                Case 2 : .sFormat = "0.00"
                Case 3 : .sFormat = "0.000"
            End Select
            ' Called last, so the description is built from the fields that were just filled in.
            MakeParamDescription(i)
        End With
    End Sub

    ''' <summary>
    ''' Only the first dropped path is used, and only if it names an existing file. A directory or a
    ''' missing file leaves the drop effect unchanged.
    ''' </summary>
    Public Sub FileDrop(ByRef e As System.Windows.Forms.DragEventArgs)
        Dim astrDroppedFiles() As String

        astrDroppedFiles = CType(e.Data.GetData(DataFormats.FileDrop), String())
        If astrDroppedFiles Is Nothing Then Exit Sub
        If astrDroppedFiles.Length > 0 Then
            If File.Exists(astrDroppedFiles(0)) Then
                e.Effect = DragDropEffects.Copy
                ' The file is loaded on a thread-pool task, so the drag-and-drop handler returns
                ' without waiting for the load.
                Task.Factory.StartNew(Sub() gfrmMain.LoadFile(astrDroppedFiles(0)))
                gfrmMain.Activate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when exactly one open form has bit &amp;H8000000 clear in its window
    ''' style. With zero or two or more such forms, it returns False.
    ''' </summary>
    Public Function IsModal() As Boolean
        Dim ofrm As Form
        Dim iCount As Int16
        IsModal = False
        iCount = 0
        ' Errors raised while reading a form's handle or style do not end the function.
        On Error Resume Next
        For Each ofrm In Application.OpenForms
            '+ Form has modalframe (bordertyle=2) and disabled min/max -> modalwindow
            If (Definitionen.GetWindowLong(ofrm.Handle.ToInt32, Definitionen.GWL_STYLE) And &H8000000) = 0 Then
                iCount = iCount + 1
            End If
        Next

        If iCount = 1 Then IsModal = True
    End Function

    ''' <summary>
    ''' Returns the file's version text, or an empty string when the file cannot be found. A bare
    ''' name that is not an existing path is tried a second time under the System32 folder.
    ''' </summary>
    Public Function GetFileVersion(ByVal strFileName As String) As String
        Dim info As System.Diagnostics.FileVersionInfo = Nothing
        GetFileVersion = ""

        Try
            If File.Exists(strFileName) Then
            Else
                strFileName = "C:\Windows\System32\" & strFileName
            End If
            If File.Exists(strFileName) Then
                info = FileVersionInfo.GetVersionInfo(strFileName)
                GetFileVersion = info.FileVersion
            Else
            End If
        Catch ex As Exception
            ' An error is shown to the user, and the empty result set above is returned.
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    Public Function GetInputMaxNumber() As Integer
        ' Sums the four per-type maximum counts. GetInputNumber uses this only to decide whether
        ' to count at all.
        Return Definitionen.sInOutChannel.wMaxAnalogInCount + Definitionen.sInOutChannel.wMaxTempInCount + Definitionen.sInOutChannel.wMaxPWMInCount + Definitionen.sInOutChannel.wMaxFreqInCount
    End Function

    '---------------------------------------------------------------------------------------
    ' Funktion       GetInputNumber
    '
    ' Return         Number of available inputs
    '
    ' Beschreibung   returns the number of available inputs
    '---------------------------------------------------------------------------------------

    Public Function GetInputNumber() As Integer
        ' Each type's table is scanned, and a channel counts when its table entry is positive and
        ' IsChannelType confirms its type. Channel numbers are passed 1-based.
        Dim iCount As Short
        Dim lCount As Short
        GetInputNumber = 0
        If GetInputMaxNumber() > 0 Then
            iCount = 0
            'Test auf AnalogIN
            If Definitionen.sInOutChannel.wMaxAnalogIn > 0 Then
                For lCount = 0 To Definitionen.sInOutChannel.wMaxAnalogIn - 1
                    If Definitionen.sInOutChannel.lAnalogInTab(lCount) > 0 Then
                        If IsChannelType(lCount + 1, Definitionen.eIoType.IO_INPUT_ANALOG, -1) Then
                            iCount = iCount + 1
                        End If
                    End If
                Next lCount
            End If

            If Definitionen.sInOutChannel.wMaxTempIn > 0 Then
                For lCount = 0 To Definitionen.sInOutChannel.wMaxTempIn - 1
                    If Definitionen.sInOutChannel.lTempInTab(lCount) > 0 Then
                        ' With a fixed port layout, temperature channels are numbered after the
                        ' analog ones. For example, with wMaxAnalogIn = 4, temperature index 0 is
                        ' checked as channel 5.
                        If sProperties.bPortConfigurationVariable Then
                            If IsChannelType(lCount + 1, Definitionen.eIoType.IO_INPUT_TEMP, -1) Then iCount = iCount + 1
                        Else
                            If IsChannelType(lCount + Definitionen.sInOutChannel.wMaxAnalogIn + 1, Definitionen.eIoType.IO_INPUT_TEMP, -1) Then iCount = iCount + 1
                        End If
                    End If
                Next lCount
            End If

            'Test Auf PWM In
            If Definitionen.sInOutChannel.wMaxPWMIn > 0 Then
                For lCount = 0 To Definitionen.sInOutChannel.wMaxPWMIn - 1
                    If Definitionen.sInOutChannel.lPWMInTab(lCount) > 0 Then
                        If IsChannelType(lCount + 1, Definitionen.eIoType.IO_INPUT_PWM, -1) Then iCount = iCount + 1
                    End If
                Next lCount
            End If

            'Test auf Freqeunz In
            If Definitionen.sInOutChannel.wMaxFreqIn > 0 Then
                For lCount = 0 To Definitionen.sInOutChannel.wMaxFreqIn - 1
                    If Definitionen.sInOutChannel.lFreqInTab(lCount) > 0 Then
                        If IsChannelType(lCount + 1, Definitionen.eIoType.IO_INPUT_FREQ, -1) Then iCount = iCount + 1
                    End If
                Next lCount
            End If
            GetInputNumber = iCount
        End If
    End Function

    ''' <summary>
    ''' Toggles a child window between docked (hClient = 0) and free (hClient = 1), and flips
    ''' hClient to match. Each state keeps its own stored position: sSection for docked, and
    ''' sSection &amp; "Unlock" for free.
    ''' </summary>
    Public Sub LockUnlockWindow(ByVal oForm As Form, ByRef hClient As Long, ByVal sSection As String)
        ' Mono raises Load again when the new MdiParent gives the window a new handle (Windows raises it
        ' once), which would set the window up anew: its Load handlers are off while it changes.
        Dim oLoadKey As Object = GetType(Form).GetField("LoadEvent", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)?.GetValue(Nothing)
        ' Reads the form's protected event list through reflection, so that its Load handlers can
        ' be detached here and put back at the end.
        Dim oEvents As System.ComponentModel.EventHandlerList = GetType(System.ComponentModel.Component).GetProperty("Events", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(oForm)
        Dim oLoad As [Delegate] = If(oLoadKey Is Nothing, Nothing, oEvents(oLoadKey))
        If oLoad IsNot Nothing Then oEvents(oLoadKey) = Nothing

        If hClient = 0 Then
            'Window is locked
            oForm.ShowInTaskbar = True
            ' The docked position is saved before the window leaves the MDI parent, while it still
            ' reflects the docked layout.
            IniSavePos(oForm, sSection)
            ' Under Mono the form's MDI window manager stays on its events after MdiParent = Nothing
            ' and throws there, so it is taken off them first (.NET has no such field).
            Dim oManager As Object = GetType(Form).GetField("window_manager", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)?.GetValue(oForm)
            If oManager IsNot Nothing Then
                For Each sEvent As String In {"Closed", "TextChanged", "SizeChanged", "LocationChanged", "VisibleChanged"}
                    ' Each delegate is rebuilt from the manager object and a method name, for
                    ' example "SizeChanged" maps to "FormSizeChangedHandler". An equal delegate
                    ' removes the handler that is already attached.
                    GetType(Form).GetEvent(sEvent).RemoveEventHandler(oForm, [Delegate].CreateDelegate(GetType(EventHandler), oManager, If(sEvent = "Closed", "FormClosed", "Form" & sEvent & "Handler")))
                Next
            End If
            oForm.MdiParent = Nothing
            IniLoadPos(oForm, sSection & "Unlock")
            hClient = 1
        Else
            'Window is unloaded
            If oForm.WindowState <> FormWindowState.Normal Then oForm.WindowState = FormWindowState.Normal
            IniSavePos(oForm, sSection & "Unlock")
            ' Bit &H40000000 is added to the window style before the form gets its MDI parent
            ' again.
            SetWindowLong(oForm.Handle.ToInt32, GWL_STYLE, GetWindowLong(oForm.Handle.ToInt32, GWL_STYLE) Or &H40000000)
            oForm.MdiParent = gfrmMain
            hClient = 0
            IniLoadPos(oForm, sSection)
        End If
        ' Runs after either branch, so the Load handlers detached above are back in place.
        If oLoad IsNot Nothing Then oEvents(oLoadKey) = oLoad

    End Sub

    Public Function AppPrevInstance() As Boolean
        Dim aProcess() As Process
        Dim lProcessCount As Integer
        Dim oProcess As Process

        ' The process list is a snapshot, and the name test is case-insensitive because both sides
        ' are lower-cased.
        aProcess = Process.GetProcesses()
        lProcessCount = 0

        For Each oProcess In aProcess
            ' The current process is counted too, so more than one match means another instance is
            ' running. Names match by substring. A process that has ended since the list was taken
            ' (Mono reads its name only here and then throws) is no running instance.
            Try
            If oProcess.ProcessName.ToLower.Contains("FenneVik".ToLower) And Not oProcess.ProcessName.ToLower.Contains("vshost".ToLower) Then
                lProcessCount = lProcessCount + 1
            End If
            Catch ex As InvalidOperationException
            End Try
        Next

        Return lProcessCount > 1

    End Function

    ''' <summary>
    ''' Forwards a click to the item with the same Name in the Adjustment menu's drop-down, but only
    ''' if that item is found and Available.
    ''' </summary>
    Private Sub MenuItemDropDownItems_Click(sender As Object, e As EventArgs)
        Dim oToolStripMenuItem As ToolStripDropDownItem
        Dim iInd As Integer

        oToolStripMenuItem = CType(sender, ToolStripDropDownItem)

        iInd = gfrmMain.MenuItemAdjustment.DropDownItems.IndexOfKey(oToolStripMenuItem.Name)
        If iInd >= 0 Then
            If gfrmMain.MenuItemAdjustment.DropDownItems(iInd).Available Then
                gfrmMain.MenuItemAdjustment.DropDownItems(iInd).PerformClick()
            End If
        End If
    End Sub

    Private Sub GeneralErrorHandler(sender As Object, e As Threading.ThreadExceptionEventArgs)
        Dim sMsg As String
        ' The message combines the exception text and its stack trace. The dialog is skipped in
        ' command mode, but the application exits in every case.
        sMsg = "Unerwarteter Anwendungsfehler: " & vbCrLf & e.Exception.Message.ToString & vbCrLf & vbCrLf & "Source: " & e.Exception.StackTrace.ToString & vbCrLf & vbCrLf & "Bitte kontaktieren Sie den Hersteller"
        If Not bInCommandMode Then MsgBox(sMsg, MsgBoxStyle.Critical, sLanguage(7))
        Application.Exit()
    End Sub

    Public Sub InitLED()
        Dim i As Integer
        ' creating a GraphicsPath to draw the LED ...
        Dim pth As New System.drawing.Drawing2D.GraphicsPath
        ' A 70-pixel circle centred in each 100 x 100 bitmap.
        pth.AddEllipse(15, 15, 70, 70)

        Dim pthbrush As New System.drawing.Drawing2D.PathGradientBrush(pth)
        ' The gradient centre sits up and left of the circle's middle at (50, 50). The small focus
        ' scale keeps the pure centre colour to a small spot.
        pthbrush.CenterPoint = New System.drawing.PointF(30, 30)
        pthbrush.FocusScales = New System.drawing.PointF(0.1, 0.1)

        For i = LBound(picLED) To UBound(picLED)
            'Creating a new bitmap to draw the LED
            picLED(i) = New System.drawing.Bitmap(100, 100)
            ' The bitmap is added before it is painted. The dictionary holds the same bitmap
            ' object, so the painting below shows up there too.
            myLEDs.Add(sLEDInfo(i, 2), picLED(i))
            ' Column 1 of sLEDInfo gives the centre colour, column 0 the rim colour, and column 2
            ' the dictionary key.
            pthbrush.CenterColor() = sLEDInfo(i, 1)
            pthbrush.SurroundColors() = {sLEDInfo(i, 0)}
            System.drawing.Graphics.FromImage(picLED(i)).FillPath(pthbrush, pth)
        Next i

    End Sub

    Public Sub InitCrosses()
        Dim lWidth As Integer
        Dim lHeigth As Integer
        Dim lStroke As Integer
        Dim lBorder As Integer
        Dim lPenWidth As Integer
        Dim iRight As Integer
        Dim iBottom As Integer
        Dim iLeft As Integer
        Dim iTop As Integer

        ' creating a GraphicsPath to draw the cross ...
        Dim pth As New System.drawing.Drawing2D.GraphicsPath

        'Define Cross
        lWidth = 40
        lHeigth = 45
        lStroke = 10
        lBorder = 10
        lPenWidth = 20

        ' With these values, the cross spans x 10 to 50 and y 20 to 65.
        iLeft = lBorder
        iTop = lPenWidth
        iRight = iLeft + lWidth
        iBottom = iTop + lHeigth

        pth.StartFigure()
        ' First bar: (10,20),(20,20) down to (50,65),(40,65).
        pth.AddLines(New PointF() {New System.Drawing.PointF(iLeft, iTop), New System.Drawing.PointF(iLeft + lStroke, iTop), New System.Drawing.PointF(iRight, iBottom), New System.Drawing.PointF(iRight - lStroke, iBottom), New System.Drawing.PointF(iLeft, iTop)})
        pth.StartFigure()
        ' Second bar: (40,20),(50,20) down to (20,65),(10,65). Both bars are traced in the same
        ' direction of rotation.
        pth.AddLines(New PointF() {New System.Drawing.PointF(iRight - lStroke, iTop), New System.Drawing.PointF(iRight, iTop), New System.Drawing.PointF(iLeft + lStroke, iBottom), New System.Drawing.PointF(iLeft, iBottom), New System.Drawing.PointF(iRight - lStroke, iTop)})
        pth.CloseAllFigures()
        ' Winding mode gives the overlap of the two bars a winding count of 2, so it is filled.
        ' Alternate mode would leave it hollow.
        pth.FillMode() = FillMode.Winding

        AddColourBitmaps(pth, myCrosses)

    End Sub

    ''' <summary>
    ''' Adds to oBitmaps, for each eColors member, a 100 x 100 bitmap with pth filled and outlined
    ''' in that colour; InitCrosses and InitCheckmarks fill myCrosses and myCheckMarks with it.
    ''' </summary>
    Private Sub AddColourBitmaps(pth As System.Drawing.Drawing2D.GraphicsPath, oBitmaps As Dictionary(Of Definitionen.eColors, Bitmap))
        For Each eEnum As Definitionen.eColors In [Enum].GetValues(GetType(Definitionen.eColors))
            Dim bmp As New Bitmap(100, 100)
            ' The colour is looked up by the enum member's name, so each eColors name must be a
            ' colour name that Color.FromName recognises.
            Dim brush As New SolidBrush(system.drawing.Color.FromName([Enum].GetName(GetType(Definitionen.eColors), eEnum)))
            Dim outlinePen As New Pen(brush, 2)

            ' Dictionary.Add throws if a key already exists, so each target dictionary can be
            ' filled only once.
            oBitmaps.Add(eEnum, bmp)
            Using gr As Graphics = System.drawing.Graphics.FromImage(bmp)
                gr.FillPath(brush, pth)
                gr.DrawPath(outlinePen, pth)
            End Using
            outlinePen.Dispose()
            brush.Dispose()
        Next
    End Sub

    Public Sub InitCheckmarks()
        Dim lWidth As Integer
        Dim lHeigth As Integer
        Dim lStroke As Integer
        Dim lBorder As Integer
        Dim lPenWidth As Integer
        Dim iRight As Integer
        Dim iBottom As Integer
        Dim iLeft As Integer
        Dim iTop As Integer

        ' creating a GraphicsPath to draw the checkmark ...
        Dim pth As New System.drawing.Drawing2D.GraphicsPath

        'Define Checkmark
        lWidth = 40
        lHeigth = 45
        lStroke = 15
        lBorder = 20
        lPenWidth = 40

        ' With these values, the corners are left 20, top 40, right 60, and bottom 65.
        iLeft = lBorder
        iTop = lPenWidth
        iRight = iLeft + lWidth
        iBottom = 20 + lHeigth

        pth.StartFigure()
        ' Traced as (20,40),(35,40),(45,50),(60,20),(75,20),(45,65): a short stroke down to x =
        ' 45, then a long stroke up to the top right.
        pth.AddLines(New PointF() {New System.Drawing.PointF(iLeft, iTop), New System.Drawing.PointF(iLeft + lStroke, iTop), New System.Drawing.PointF(45, iBottom - lStroke), New System.Drawing.PointF(iRight, 20), New System.Drawing.PointF(iRight + lStroke, 20), New System.Drawing.PointF(45, iBottom), New System.Drawing.PointF(iLeft, iTop)})
        pth.CloseFigure()

        AddColourBitmaps(pth, myCheckMarks)

    End Sub

    ''' <summary>
    ''' Returns the 1-based position of the first case-insensitive match of Word that is bounded by
    ''' word separators or the text ends. It returns 0 if there is none, or if Word is empty.
    ''' </summary>
    Public Function InStrWord(ByRef Text As String, ByRef Word As String) As Integer
        Dim LW As Integer       'Length of Word
        Dim Result As Integer
        Dim Pos As Integer      'Position we are currently searching at
        Dim MaxPos As Integer   'Last Position we search starting at

        'Initialize the return value
        Result = 0

        'Initialize some helper variables
        LW = Word.Length
        If LW = 0 Then Exit Function 'Don't accept an empty string

        'Initialize search loop:
        MaxPos = Text.Length - LW + 1
        ' Worked example with Text "a cart car" and Word "car": MaxPos = 10 - 3 + 1 = 8. The first
        ' match, at 3, fails because "t" follows it. The search resumes at 6, and position 8
        ' reaches MaxPos, so 8 is returned.
        Pos = InStr(1, Text, Word, CompareMethod.Text)

        While Pos <> 0
            'a InStr() match was found, Pos is set
            'we now also need to check the boundaries of the word

            'this test is nearly always false, so it's first
            If (Pos = 1) Then
                'Yeah! this is the first word. No need to check
                'the character left of the found position
                'So from here it's just the exact same test like before

            ElseIf (IsWordSep(Mid$(Text, Pos - 1, 1))) Then
                'The check above can be true or false here.
                'The character sure is in the valid range and here
                'it can be seen that the character is a word separator
            Else
                'The character is in the valid range but was
                'a non-word separator. Algorithm telling us
                'that at this position, no word can also begin
                GoTo NextPos
            End If

            ' Pos = MaxPos means the match ends exactly at the end of the text, so there is no
            ' right-hand character to test.
            If (Pos < MaxPos) Then
                If (IsWordSep(Mid$(Text, Pos + LW, 1))) Then
                    'This is the correct condition.
                    Result = Pos
                    Exit While
                End If
            Else
                'We don't need another test.
                'So we hit when we reached the end of the text
                Result = Pos
                Exit While
            End If
NextPos:
            'We did not succeed with the current Pos. Since we do
            'assume that further searching is necessary at this point, we simply
            'search on in a loop.

            Pos = InStr(Pos + LW, Text, Word, CompareMethod.Text)

            'Back to top of Loop
        End While

        'Done, all cases only need the final test ending
        'the above LOOP for the result value InStrWord() = Pos

        InStrWord = Result
    End Function

    ''' <summary>
    ''' A character counts as a separator when its upper and lower case forms are equal, as with
    ''' spaces, punctuation and digits. "ß" is excluded because it has no separate upper case form
    ''' here, yet it is a letter.
    ''' </summary>
    Public Function IsWordSep(ByVal _Char As String) As Boolean
        ' An empty string gives a length of 0, which converts to False, so the function keeps its
        ' default result of False.
        If (_Char.Length) Then
            If (LCase(_Char) = UCase(_Char)) Then
                If (_Char <> "ß") Then
                    IsWordSep = True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Brings an open form forward, or shows it if it is not open. A minimized form is only
    ''' restored here, not activated.
    ''' </summary>
    Public Sub ShowChildForm(ByVal sForm As Form)
        If IsFormOpen(sForm) Then
            If Form.ActiveForm IsNot sForm Then
                If sForm.WindowState = FormWindowState.Minimized Then
                    sForm.WindowState = FormWindowState.Normal
                Else
                    sForm.Activate()
                End If
            End If
        Else    'Form wird angezeigt
            sForm.Show()
        End If

    End Sub

    Public Sub ShowAssemblyInfo()
        Dim assem As Reflection.Assembly
        Dim AssemblyC1 As Reflection.Assembly
        Dim sVersion As String = ""
        Dim sVersion_req As String = ""

        assem = Reflection.Assembly.GetExecutingAssembly()

        For Each oRef As Reflection.AssemblyName In assem.GetReferencedAssemblies()
            ' The match is case-sensitive. Each matching reference is loaded, and the version that
            ' was compiled against is compared with the one actually loaded.
            If InStr(oRef.Name, "C1.", CompareMethod.Binary) > 0 Then
                AssemblyC1 = Reflection.Assembly.Load(oRef.Name)

                sVersion = sVersion & oRef.Name.ToString & vbTab & oRef.Version.ToString & vbCrLf
                sVersion_req = sVersion_req & AssemblyC1.GetName.Name.ToString & vbTab & AssemblyC1.GetName.Version.ToString & vbCrLf
                ' Only a mismatch is reported, and only to the console.
                If AssemblyC1.GetName.Version <> oRef.Version Then Console.WriteLine(AssemblyC1.GetName.Version)
            End If
        Next
    End Sub

    Function ProgramInfo() As String
        ' The version is shown as Major.Minor.Build.
        ProgramInfo = sLanguage(139) & " " & My.Application.Info.Version.Major & "." & Format(My.Application.Info.Version.Minor, "") & "." & Format(My.Application.Info.Version.Build, "")
        ProgramInfo = ProgramInfo & "   " & sLanguage(339) & " " & Hardlock.GetIdentifier
        ' Without a dongle, the level is shown as the fixed value 2 instead of being read through
        ' Hardlock.
        If bNoDongle Then
            ProgramInfo = ProgramInfo & "   " & sLanguage(342) & " " & 2
        Else
            ProgramInfo = ProgramInfo & "   " & sLanguage(342) & " " & Hardlock.GetMaxLevel(wDongleAccessMode)
        End If
    End Function

    <System.Runtime.CompilerServices.Extension>
    Public Function EquallyOfAny(findValue As String, ParamArray arrayString As String()) As Boolean
        If String.IsNullOrEmpty(findValue) Then Return False
        Return Array.Exists(arrayString, Function(element) element = findValue)
    End Function


    ''' <summary>
    ''' Tests whether findValue occurs inside an element, for example "ab" inside "xaby". Each
    ''' element must not be Nothing.
    ''' </summary>
    Public Function ContainsOfAny(findValue As String, ParamArray arrayString As String()) As Boolean
        If String.IsNullOrEmpty(findValue) Then Return False
        Return Array.Exists(arrayString, Function(element) element.Contains(findValue))
    End Function

    ''' <summary>
    ''' The direction is the reverse of ContainsOfAny: findValue must begin with an element. For
    ''' example, "abc" matches the element "ab".
    ''' </summary>
    Public Function StartsWithOfAny(findValue As String, ParamArray arrayString As String()) As Boolean
        If String.IsNullOrEmpty(findValue) Then Return False
        ' Elements must not be Nothing, because each is passed to StartsWith.
        Return Array.Exists(arrayString, Function(element) findValue.StartsWith(element))
    End Function

    Public Function GetExceptionInfo(ex As Exception) As String
        Dim message As String = ""
        Dim hr As Integer = Runtime.InteropServices.Marshal.GetHRForException(ex)
        ' The HRESULT is written as eight hexadecimal digits after the exception type.
        message &= String.Format("{0}(0x{1:X8}): {2}", ex.GetType.ToString, hr, ex.Message) & Environment.NewLine
        message &= ex.StackTrace & Environment.NewLine

        Dim st As New System.Diagnostics.StackTrace(ex, True)
        ' Only frames that have line information are listed. Such information exists only when
        ' debug symbols are available.
        For Each sf As System.Diagnostics.StackFrame In st.GetFrames()
            If sf.GetFileLineNumber > 0 Then message &= "Line:" & sf.GetFileLineNumber & " " &
                                                           "Filename: " & System.IO.Path.GetFileName(sf.GetFileName) & Environment.NewLine
        Next

        Return message
    End Function

    Public Sub LookForUpdate(Optional value As Form = Nothing, Optional bOnlySetUpdate As Boolean = False)

        ' Stored even when no check runs, so a later check can use this form.
        MyUpdater.ParentForm = value

        ' The flags are tested in a fixed order: development first, then employee, then
        ' production, with the public download source used when none is set.
        If bNORROLIXDevelopment Then
            sUpdateURL = "file:////devshare.example/software/development/FenneVik/dcdeskversion.txt"
        Else
            If bNORROLIXEmployee Then
                sUpdateURL = "file:////itshare.example/software/staff/FenneVik/dcdeskversion.txt"
            Else
                If bNORROLIXProduction Then
                    sUpdateURL = "file:////itshare.example/software/production/FenneVik/dcdeskversion.txt"
                Else
                    sUpdateURL = "https://downloads.example/software/FenneVik_6/dcdeskversion.txt"
                End If
            End If
        End If
        wUpdateDelay = 1000 'OneSecond

        If Not bInCommandMode And Not Debugger.IsAttached And sUpdateURL <> "" Then
            ' No check runs in command mode or under a debugger. With bOnlySetUpdate set, only the
            ' fields above are updated.
            If Not bOnlySetUpdate Then MyUpdater.CheckAndRunUpdate(wUpdateDelay, sUpdateURL, sListUpdateURLs, False)
        End If

    End Sub

    ''' <summary>
    ''' lMax is exclusive, so (1, 6) yields 1 to 5. lMin greater than lMax throws.
    ''' </summary>
    Public Function GetRandomNumber(ByVal lMin As Integer, ByVal lMax As Integer) As Integer

        Dim oRandom As New Random
        Return oRandom.Next(lMin, lMax)

    End Function

    Public Sub InstalledFontsChanged(ByVal sender As Object, ByVal e As EventArgs)
        Console.WriteLine(sender.GetType())
    End Sub

    '+ Update Language
    Sub SystemPreferenceChanged(sender As Object, e As Microsoft.Win32.UserPreferenceChangedEventArgs)
        ' Only changes to regional settings count. The cached culture data is cleared first, so
        ' that the forms told to change language read the new settings.
        If e.Category = Microsoft.Win32.UserPreferenceCategory.Locale Then
            CultureInfo.CurrentCulture.ClearCachedData()
            Kommunikation.OpenFormsStatusChange(Kommunikation.eCommStatus.IsChangeLanguage, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Compares the first WMI time zone entry with the stored name. When it no longer contains that
    ''' name, it clears cached culture data and stores the current standard name.
    ''' </summary>
    Public Sub SystemTimeChanged(sender As Object, e As EventArgs)
        Try
            Dim Search = New ManagementObjectSearcher("root\cimv2", "Select StandardName From Win32_TimeZone")
            Dim Collection As ManagementObjectCollection = Search.Get()
            If Collection.Count > 0 Then
                Dim timezone = (Collection(0)).ToString()
                If Not timezone.Contains(sTimeZoneSys) Then
                    CultureInfo.CurrentCulture.ClearCachedData()
                    sTimeZoneSys = System.TimeZone.CurrentTimeZone.StandardName
                End If
            End If
            'WMI is not always present. Use a try-catch block
        Catch
        End Try
    End Sub

    Public Sub MakeGradientBackColor(ByVal Color1 As System.Drawing.Color, ByVal Color2 As System.Drawing.Color,
                               ByRef oControl As Windows.Forms.Control, Optional ByRef angle As Single = 0.0F)
        Dim br As LinearGradientBrush
        ' The control's client area must not be empty, because a bitmap of zero width or height
        ' cannot be created.
        Dim bmp As Bitmap = New Bitmap(oControl.ClientSize.Width, oControl.ClientSize.Height)
        ' angle is in degrees. 0 runs the gradient from left to right across the client rectangle.
        br = New LinearGradientBrush(oControl.ClientRectangle, Color1, Color2, angle)

        Dim gr As Graphics = Drawing.Graphics.FromImage(bmp)
        gr.FillRectangle(br, oControl.ClientRectangle)

        oControl.BackgroundImage = bmp

    End Sub

    ''' <summary>
    ''' Builds the list of change indices accepted as earlier versions from text of the form
    ''' "previous;excluded". The current change index is always placed in the last slot.
    ''' </summary>
    Public Function GetAllowVersion(sDashboardFileInfo As ConfigPackager) As Integer()
        Dim sVersionFirmware As String = sDashboardFileInfo.SoftwareVersionNamePrevious
        If sVersionFirmware IsNot Nothing Then
            Dim index As Integer = sVersionFirmware.IndexOf(";")
            Dim FollowSoftwareIndizes As String() = Nothing
            Dim PreviousSoftwareIndizes() As String
            If (index > 0) Then
                PreviousSoftwareIndizes = sVersionFirmware.Substring(0, index).Split(","c)
                FollowSoftwareIndizes = sVersionFirmware.Substring(index + 1).Split(","c)
            Else
                PreviousSoftwareIndizes = sVersionFirmware.Split(","c)
            End If

            Dim CompatibleVersion As Integer() = Nothing
            Dim iMaxIndex As Integer = 0
            ' A list such as "2,5" is taken as is. A single entry is instead the start of a run up
            ' to the current index: with current 7 and text "4", iMaxIndex = 3, giving {4,5,6,7}.
            If PreviousSoftwareIndizes.Length > 1 Then
                iMaxIndex = PreviousSoftwareIndizes.Length
                ' ReDim sets the upper bound, so the array has one extra slot at iMaxIndex for the
                ' current index.
                ReDim CompatibleVersion(iMaxIndex)
                For i As Integer = 0 To iMaxIndex - 1
                    CompatibleVersion(i) = Integer.Parse(PreviousSoftwareIndizes(i))
                Next i
            Else
                iMaxIndex = CInt(sDashboardFileInfo.sSwVersion.lChangeIndex - PreviousSoftwareIndizes(0))
                ReDim CompatibleVersion(iMaxIndex)
                For i As Integer = 0 To iMaxIndex - 1
                    CompatibleVersion(i) = Integer.Parse(PreviousSoftwareIndizes(0)) + i
                Next i
            End If

            CompatibleVersion(iMaxIndex) = sDashboardFileInfo.sSwVersion.lChangeIndex

            If FollowSoftwareIndizes IsNot Nothing Then
                For i As Integer = 0 To FollowSoftwareIndizes.Length - 1
                    Dim RemoveVersion As Integer = Array.IndexOf(CompatibleVersion, Integer.Parse(FollowSoftwareIndizes(i)))
                    ' Excluded versions are set to -1 rather than removed, so the array length
                    ' stays the same. Only the first match of each is replaced.
                    If RemoveVersion >= 0 Then CompatibleVersion(RemoveVersion) = -1
                Next
            End If

            Return CompatibleVersion
        Else
            ' With no previous-version text, only the current change index is accepted.
            Return {sDashboardFileInfo.sSwVersion.lChangeIndex}
        End If
    End Function

    Public Function GetCRC32(ByVal b() As Byte) As Integer
        'Calculate CRC32 value
        Static CRC32_lookupTable(255) As Integer
        Dim crc As Integer
        Dim i As Integer
        If CRC32_lookupTable(1) = 0 Then CreateLookupTable(CRC32_lookupTable, 32, True, &H4C11DB7)

        ' pre-conditioning
        crc = &HFFFFFFFF

        For i = LBound(b) To UBound(b)
            ' Xor binds more loosely than And, and \ binds more tightly. The right side is
            ' therefore (crc And &HFFFFFF00) \ 256, masked with &HFFFFFF: an exact division that,
            ' after masking off the sign bits, acts as a logical right shift by 8 bits.
            crc = CRC32_lookupTable((crc Xor b(i)) And &HFF) Xor (crc And &HFFFFFF00) \ 256 And &HFFFFFF
        Next i

        ' post-conditioning
        GetCRC32 = crc Xor &HFFFFFFFF
    End Function

    ''' <summary>
    ''' Runs the same CRC as GetCRC32, but feeds each group of four bytes in reverse order: 3, 2, 1,
    ''' 0, then 7, 6, 5, 4, and so on. b must hold an index three past every i the loop reaches up
    ''' to lMaxIndex.
    ''' </summary>
    Public Function GetCRC32_Kinetis(ByRef b() As Byte, lMaxIndex As Long) As Integer
        'Calculate CRC32 value
        Static CRC32_lookupTable(255) As Integer
        Dim crc As Integer
        Dim i As Integer
        Dim j As Integer
        Dim cNextByte As Byte
        If CRC32_lookupTable(1) = 0 Then CreateLookupTable(CRC32_lookupTable, 32, True, &H4C11DB7)

        ' pre-conditioning
        crc = &HFFFFFFFF

        For i = 0 To lMaxIndex Step 4
            For j = 0 To 3
                Select Case j
                    Case 0 : cNextByte = b(i + 3)
                    Case 1 : cNextByte = b(i + 2)
                    Case 2 : cNextByte = b(i + 1)
                    Case 3 : cNextByte = b(i)
                End Select
                crc = CRC32_lookupTable((crc Xor cNextByte) And &HFF) Xor (crc And &HFFFFFF00) \ 256 And &HFFFFFF
            Next
        Next i

        ' post-conditioning
        GetCRC32_Kinetis = crc Xor &HFFFFFFFF
    End Function

    'Creates the CRC-Lookup-Table
    'Init values (also used to test the CRC function)
    'crctab = array containing the lookup table
    'bitlen = length in Bit of the CRC output (8..32)
    'reflected
    'poly = Polynom for the CRC calculation

    Private Sub CreateLookupTable(ByVal crcTab() As Integer, ByVal BitLen As Integer, ByVal Reflected As Boolean, ByVal Poly As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim HighBitMask As Integer
        Dim act As Integer

        ' For 32 bits, 2 ^ 31 would not fit in an Integer, so the top-bit mask is written as a
        ' literal.
        If BitLen = 32 Then
            HighBitMask = &H80000000
        Else
            HighBitMask = 2 ^ (BitLen - 1)
        End If

        For i = 0 To UBound(crcTab)
            act = i

            If Reflected Then act = Reflect(i, IIf(BitLen < 8, BitLen, 8))

            If (BitLen > 8) Then act = SHL(act, BitLen - 8)

            For j = 0 To IIf(BitLen < 8, BitLen, 8) - 1
                ' Eight steps that each shift left and, when the top bit was set, Xor in the
                ' polynomial.
                act = SHL(act, 1) Xor IIf((act And HighBitMask) <> 0, Poly, 0)
            Next j

            If Reflected Then act = Reflect(act, BitLen)

            ' The final mask is skipped for 32 bits, because 2 ^ 32 - 1 would overflow an Integer,
            ' and every bit is kept anyway.
            If BitLen = 32 Then
                crcTab(i) = act
            Else
                crcTab(i) = act And (2 ^ (BitLen) - 1)
            End If
        Next i
    End Sub

End Module
