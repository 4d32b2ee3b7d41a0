' Bit-level helpers, a CAN time-synchronisation message, cursor and context-menu utilities, and
' checks and rewrites for formulas that reference data series. Context menus are prepared in two
' steps: SetMenuText labels items from their Tag or Name and counts the visible ones, and ShowMenu
' opens the menu only when that count is non-zero. Formula handling also runs in two steps over
' the shared sReferenceToSeriesTerms list: IsReferenceToSeriesError validates the arguments of
' each series function, then PrepareFormula rewrites the bracket syntax into script function
' calls.
Imports System.IO
Imports System.Text

Imports FenneVik.Definitionen
Imports FenneVik.frmMain

Imports HwParameters

Partial Module MainModule
    ''' <summary>
    ''' Reverses the order of the lowest Bits bits of v; any bits above that range are kept from the
    ''' original. Bit a of the input lands at position Bits-1-a, so with Bits=4, &amp;B0001 becomes
    ''' &amp;B1000 and &amp;B0110 stays &amp;B0110.
    ''' </summary>
    Private Function Reflect(ByVal v As Integer, ByVal Bits As Integer) As Integer
        Dim a As Integer

        Reflect = v
        For a = 0 To Bits - 1
            Dim b As Integer
            ' 2 ^ 31 does not fit in an Integer, so the sign bit is written as a literal.
            If (Bits - a - 1) = 31 Then b = &H80000000I Else b = 2 ^ (Bits - a - 1)


            Reflect = IIf((v And 1) <> 0, Reflect Or b, Reflect And (Not b))
            ' A logical shift is used, so a negative v is consumed bit by bit without sign fill.
            v = SHR(v, 1)
        Next a
    End Function
    ''' <summary>
    ''' Shifts left by Bits without Integer overflow: it keeps the low 31-Bits bits, multiplies
    ''' them, and moves the bit that would reach position 31 into the sign bit. For example,
    ''' SHL(&amp;H40000000, 1) yields &amp;H80000000.
    ''' </summary>
    Private Function SHL(ByVal v As Integer, ByVal Bits As Integer) As Integer
        ' A shift of zero is returned directly because the mask below would need 2 ^ 31.
        If Bits = 0 Then SHL = v : Exit Function

        SHL = (v And (2 ^ (31 - Bits) - 1)) * (2 ^ Bits) Or IIf((v And (2 ^ (31 - Bits))) <> 0, &H80000000I, 0)
    End Function
    ''' <summary>
    ''' Logical right shift: for negative v the sign bit is cleared before dividing and reinserted
    ''' at position 31-Bits. For example, SHR(&amp;H80000000, 1) = 0 Or 2^30 = &amp;H40000000.
    ''' </summary>
    Private Function SHR(ByVal v As Integer, ByVal Bits As Integer) As Integer
        If v < 0 Then
            SHR = ((v And &H7FFFFFFF) \ (2 ^ Bits)) Or (2 ^ (31 - Bits))
        Else
            SHR = v \ (2 ^ Bits)
        End If
    End Function
    Public Sub ShowRecoderDBFile(ByVal sFileName As String, Optional ByVal lIndex As Integer = -1)
        ' And binds tighter than Or, so the viewer opens if the menu item is both available and
        ' enabled, or if the toolbar button is available.
        If File.Exists(sFileName) Then
            If gfrmMain.MenuItemGrafikRecordViewer.Available And gfrmMain.MenuItemGrafikRecordViewer.Enabled _
                Or gfrmMain.mbrMain.Items("btnDBViewer").Available Then
                ' Nothing is opened while a message box or a modal dialog is up.
                If Not bMsgBoxActive And Not IsModal() Then
                    ' File dialog slot 31 is preset only when the viewer is closed, so the viewer
                    ' starts in the file's folder.
                    If Not bDBViewerActive Then
                        sFileDlg(31).sPath = Files.GetPath(sFileName)
                        sFileDlg(31).sFileName = Files.GetFilename(sFileName)
                    End If
                    ' Invoke marshals to the UI thread and waits, so this method may be called
                    ' from a worker thread. The viewer is opened first so that gfrmDBViewer exists
                    ' before the file is passed to it.
                    gfrmMain.Invoke(
                        Sub()
                            gfrmMain.MenuItemGrafikRecordViewer_Click(Nothing, Nothing)
                            gfrmDBViewer.RecFileDragDrop(sFileName, lIndex)
                        End Sub)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' CAN-Command to CSS with the actual utc.
    ''' </summary>
    Public Sub CSSSynchronize()
        Dim canMsg As New CanApi2.TCANMsg
        Dim canTime As CanApi2.TCANTimestamp
        Dim tempTimeArr(7) As Byte
        Dim utc As ULong

        ' MAX_EXTENDED_ID, &H1FFFFFFF, is the largest 29-bit identifier.
        canMsg.lIdentifier = CanApi2.MAX_EXTENDED_ID
        canMsg.cMsgType = CanApi2.MSGTYPE_EXTENDED  'Message has 29 Bit Identifer
        ReDim canMsg.cData(7)                       'Create Data array
        canMsg.cDataLength = 6                      'Message length     
        ' Seconds since a fixed reference instant, less 3600, scaled to milliseconds.
        utc = (DateDiff("s", DateSerial(2020, 1, 1), Now) - 3600) * 1000
        ' Only the first five bytes of this representation are sent; cDataLength 6 counts the
        ' marker byte plus those five.
        tempTimeArr = BitConverter.GetBytes(utc)    'Convert Now to Byte-Array
        canMsg.cData(0) = &H1                       'fix Byte for inidicate UTC time
        canMsg.cData(1) = tempTimeArr(0)            'Fill CanMsg
        canMsg.cData(2) = tempTimeArr(1)            'Fill CanMsg
        canMsg.cData(3) = tempTimeArr(2)            'Fill CanMsg
        canMsg.cData(4) = tempTimeArr(3)            'Fill CanMsg
        canMsg.cData(5) = tempTimeArr(4)            'Fill CanMsg
        canMsg.cData(6) = 0                         'clear unused Byte
        canMsg.cData(7) = 0                         'clear unused Byte

        ' The same frame is sent five times in a row; the return value of Write is not checked.
        For count As Integer = 0 To 4
            CanApi2.Write(cCanClient, cCanNet, canMsg, canTime)
        Next
        NORROLIXMsgBox(sLanguage(2063), MsgBoxStyle.Exclamation, sLanguage(2062), -1)
    End Sub

    '*    __FUNCTION__:    ShowCursor(bShowOrHide As Boolean)
    '*    __RETURN__   :   void
    '*    __PARAMETERS__:  bShowOrHide:    true = Show Cursor
    '*                                     false = Hide Cursor
    '*    __COMMENT__  :   ShowCursor and Hidecursor will be counted. If cursor is visible
    '*                     all calls with show will be ignored.
    '*                     If cursor is hidden all calls with hide will be ignored.
    Public Sub ShowCursor(ByVal bShowOrHide As Boolean)
        ' Static, so the state persists across calls and starts as visible. This keeps the system
        ' show/hide counter at no more than one pending hide.
        Static bCursorIsVisible As Boolean = True

        If Not bCursorIsVisible = bShowOrHide Then
            If bShowOrHide Then
                Cursor.Show()
            Else
                Cursor.Hide()
            End If
            bCursorIsVisible = bShowOrHide
        End If
    End Sub

    Public Function GetUserName() As String
        Return Environment.UserName
    End Function

    Public Sub SnapToDefaultButton(ByRef bButton As Windows.Forms.Button)
        ' bEnableSnapToDefaultButton is the application-level switch; SnapToDefaultButton2 also
        ' checks the Windows mouse setting.
        If bEnableSnapToDefaultButton Then SnapToDefaultButton2(bButton)
    End Sub

    Public Sub SnapToDefaultButton2(ByRef bButton As Windows.Forms.Button)
        Dim pCursor As System.Drawing.Point
        ' The move happens only when the user's Windows "snap to default button" mouse option is
        ' on.
        If CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Control Panel\Mouse", "SnapToDefaultButton", "0")) = "1" Then
            pCursor = bButton.Location
            pCursor.X += bButton.Width / 2
            pCursor.Y += bButton.Height / 2
            ' Location is relative to the parent control, so the button's centre is converted
            ' through the parent to screen coordinates.
            Cursor.Position = bButton.Parent.PointToScreen(pCursor)
        End If
    End Sub

    ''' <summary>
    ''' Returns the number of available items at this level only; recursion labels submenus but
    ''' discards their counts. Unavailable items get empty text, and any exception is reported and
    ''' yields 0.
    ''' </summary>
    Private Function SetMenuText(ByVal cMenuItems As ToolStripItemCollection) As Integer
        Try
            SetMenuText = 0
            For lCount As Integer = 0 To cMenuItems.Count - 1
                If TypeOf cMenuItems(lCount) Is ToolStripMenuItem Then
                    Dim mItem As ToolStripMenuItem
                    mItem = cMenuItems(lCount)
                    If Not mItem.Available Then
                        mItem.Text = ""
                    Else
                        SetMenuText += 1
                        ' An empty Tag falls back to the item's Name as its caption.
                        If mItem.Tag = "" Then
                            mItem.Text = mItem.Name
                        Else
                            mItem.Text = CType(mItem.Tag, String)
                        End If
                        If mItem.HasDropDownItems Then
                            SetMenuText(mItem.DropDownItems)
                        End If
                    End If
                End If
            Next
            Exit Function
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            SetMenuText = 0
        End Try
    End Function

    ''' <summary>
    ''' A menu with no available top-level item is never shown, which avoids an empty popup.
    ''' </summary>
    Public Sub ShowMenu(ByVal cMenu As ContextMenuStrip, ByVal control As Control, ByVal x As Integer, ByVal y As Integer)
        If SetMenuText(cMenu.Items) > 0 Then
            cMenu.Show(control, x, y)
        End If
    End Sub

    ''' <summary>
    ''' Sizes the menu to its widest available item text measured in the menu font, plus the left
    ''' offset of the display area and 3 pixels. AutoSize is turned off so this width is not
    ''' recalculated.
    ''' </summary>
    Public Sub SetMenuWidth(ByVal cMenu As ContextMenuStrip)
        Dim lCount As Integer
        Dim lWidth As Integer = 0

        cMenu.AutoSize = False
        For Each MenuItem As ToolStripItem In cMenu.Items
            MenuItem.AutoSize = False
            If MenuItem.Available Then
                lCount = TextRenderer.MeasureText(MenuItem.Text, cMenu.Font).Width
                If lCount > lWidth Then
                    lWidth = lCount
                End If
            End If
        Next
        cMenu.Width = lWidth + cMenu.DisplayRectangle.X + 3
        cMenu.Height = cMenu.PreferredSize.Height
    End Sub
    ''' <summary>
    ''' Returns True as soon as any occurrence of a series function in sReferenceToSeriesTerms has
    ''' no closing bracket or a first argument that is not an integer. For example, with a term F,
    ''' "F([12],3)" passes with reference "12", and "F(x)" fails. Each term is scanned from the
    ''' start of the formula.
    ''' </summary>
    Public Function IsReferenceToSeriesError(ByVal sFormula As String) As Boolean
        Dim lPosBracketOpen As Integer = 0
        Dim lPosBracketClosed As Integer = 0
        Dim bIsError As Boolean = False
        Dim lCount As Integer = 0

        'Check for all functions - with and without extended data
        Do
            lPosBracketClosed = 0
            'Try to find every function in formula
            Do
                lPosBracketOpen = sFormula.IndexOf(sReferenceToSeriesTerms(lCount) & "(",
                                                   lPosBracketClosed)
                If lPosBracketOpen >= 0 Then
                    'Try to find a closing bracket
                    lPosBracketClosed = sFormula.IndexOf(")", lPosBracketOpen)

                    'No matching closing bracket or only a closing bracket
                    If lPosBracketClosed <= lPosBracketOpen Then
                        bIsError = True
                    Else
                        'Check if reference is an number only (values reference to database not supported!)
                        Dim sReference As String = sFormula.Substring(lPosBracketOpen + sReferenceToSeriesTerms(lCount).Length + 1,
                                                                  lPosBracketClosed - lPosBracketOpen - (sReferenceToSeriesTerms(lCount).Length + 1)) _
                                                        .Replace("[", "").Replace("]", "") 'Could be with or without square brackets
                        ' Only the first argument is checked, and only when a comma follows at
                        ' least one character.
                        If sReference.IndexOf(",", 0) > 0 Then
                            sReference = sReference.Substring(0, sReference.IndexOf(",", 0))
                        End If
                        Dim lReference As Integer = 0
                        If Integer.TryParse(sReference, lReference) Then
                            'OK - is number
                            lPosBracketOpen = lPosBracketClosed + 1
                        Else
                            'No number or value
                            bIsError = True
                        End If
                    End If
                End If
            Loop While lPosBracketOpen >= 0 AndAlso lPosBracketClosed >= 0 AndAlso Not bIsError
            lCount += 1
        Loop While lCount < sReferenceToSeriesTerms.Count AndAlso Not bIsError
        Return bIsError
    End Function

    ''' <summary>
    ''' Removes spaces, turns "term([" into "term"+sExt+"((", then turns every remaining "[" into
    ''' "GetSeriesValue"+sExt+"(" and every "]" into ")". With term T and sExt "X", "T([3]) + [4]"
    ''' becomes "TX((3))+GetSeriesValueX(4)". The term replacement must come first, or its bracket
    ''' would become a GetSeriesValue call.
    ''' </summary>
    Public Function PrepareFormula(ByVal sFormula As String, ByVal sExt As String) As String
        'Remove spaces
        sFormula = sFormula.Replace(" ", "")
        'Change all functions to functions with extended Data
        For Each sTerm As String In sReferenceToSeriesTerms
            sFormula = sFormula.Replace(sTerm & "([", sTerm & sExt & "((")
        Next
        'Replace "[" and "]" with valid script functions
        sFormula = sFormula.Replace("[", "GetSeriesValue" & sExt & "(")
        sFormula = sFormula.Replace("]", ")")
        Return sFormula
    End Function

End Module
