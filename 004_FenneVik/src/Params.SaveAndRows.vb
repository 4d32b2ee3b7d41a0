' Module-level routines of Params that save parameter text and address lists to files, switch
' display and access options, and keep C1FlexGrid parameter lists in shape. Encoded saves put a
' 6-byte header holding text length and a 16-bit checksum in front of the encoded bytes; plain
' saves back up the old file first. Grid rows whose UserData holds an sParams index count as data
' rows; rows without UserData are padding that RowsCountChange adds to fill the visible area, and
' RowsCountNotEmpty and NewParamInList trim that padding again before counting or appending.
' Parameter-file sections are dispatched to section readers, and a unit translation is stored in
' the name database and then copied to every parameter sharing that unit.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Data.OleDb
Imports System.Text

Partial Module Params

    Public Function ConvertTextAndSaveToFile(ByVal sFileName As String, ByVal sText As String, ByVal bCoded As Boolean, Optional ByVal bTempFile As Boolean = False) As Boolean
        'fügt 6 Leerbytes vorne ein, in denen Textlänge und Checksumme eingetragen wird
        Dim iSum As Integer, iLength As Integer
        Dim bCodedText() As Byte
        Dim i As Integer

        Try
            If bCoded Then
                ' The code page 1252 byte count sizes the output buffer; iLength is then reset to
                ' the character count, which is what the encoder and the header use.
                iLength = System.Text.Encoding.GetEncoding(1252).GetBytes(sText).Length
                ReDim bCodedText(iLength - 1)
                iLength = sText.Length
                Dim sBuff() As Byte

                sBuff = Utility.StringToBytes(sText, 0)

                Call Hardlock.PutText(sBuff, bCodedText, iLength)
                iSum = Hardlock.CalculateHashCode(bCodedText, iLength, 0)
                ' Floor-based modulo keeps only the low 16 bits of the hash, also for negative
                ' values: 70000 gives 70000 - 1*65536 = 4464, and -1 gives -1 + 65536 = 65535.
                iSum = iSum - Int(iSum / 65536) * 65536
                ' Grows the buffer by 6 bytes (upper bound iLength+5), then the loop shifts every
                ' byte up by 6 starting from the end, so no source byte is overwritten before it
                ' has been moved.
                ReDim Preserve bCodedText(iLength + 5)
                For i = bCodedText.Length - 1 To 6 Step -1
                    bCodedText(i) = bCodedText(i - 6)
                Next i
                ' Header bytes 0-3 hold the length split into a low and a high 16-bit part, bytes
                ' 4-5 the checksum; a 70000-character text stores 4464 in bytes 0-1 and 1 in bytes
                ' 2-3.
                bCodedText(0) = Kommunikation.GetLow(iLength Mod 65536)
                bCodedText(1) = Kommunikation.GetHigh(iLength Mod 65536)
                bCodedText(2) = Kommunikation.GetLow(iLength \ 65536)
                bCodedText(3) = Kommunikation.GetHigh(iLength \ 65536)
                bCodedText(4) = Kommunikation.GetLow(CInt(iSum))
                bCodedText(5) = Kommunikation.GetHigh(CInt(iSum))
                ' Overwrites the target; the encoded branch makes no backup.
                Call My.Computer.FileSystem.WriteAllBytes(sFileName, bCodedText, False)
            Else
                ' Temp files are written without a backup of the previous content.
                If Not bTempFile Then
                    Call MakeBackup(sFileName)
                End If
                ' Encoding.Default reached through ASCIIEncoding, so the text is written in the
                ' default encoding, not ASCII.
                Using sW As New StreamWriter(sFileName, False, ASCIIEncoding.Default)
                    sW.Write(sText)
                    sW.Close()
                End Using
            End If
            ConvertTextAndSaveToFile = True
        Catch sExc As System.IO.IOException
            ' The low 16 bits of the HRESULT are the Win32 error code, e.g. 0x80070070 gives 0x70.
            Select Case Runtime.InteropServices.Marshal.GetHRForException(sExc) And 65535
                Case &H70
                    'Case ERROR_DISK_FULL
                    Call NORROLIXMsgBox(sLanguage(1922), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "FenneVik", -1)
                Case Else
                    MessageBox.Show(sExc.ToString)
            End Select
            ConvertTextAndSaveToFile = False
            Exit Function
        Catch sExc As Exception
            MessageBox.Show(sExc.ToString)
            ConvertTextAndSaveToFile = False
        End Try

    End Function

    ''' <summary>
    ''' Writes one tab-separated line per parameter that is visible at the current level, is either
    ''' no field or the field's reference entry, and is in the mask unless eSaveAll is requested.
    ''' </summary>
    Public Sub SaveParamsAddress(ByVal sFileName As String, ByVal eSaveMode As eSaveModes)
        Dim iFNr As Short, iCount As Integer, iBit As Short
        Dim lAddr As Long
        Dim sText As String
        Dim sBuff As New StringBuilder()

        Cursor.Current = Cursors.WaitCursor

        sBuff.Capacity = 100000

        For iCount = 1 To UBound(sParams)
            With sParams(iCount)
                If .wLevel <= wAktLevel And ((Not .bParamField) Or (.lNumber = .lFieldRefNumber)) _
                    And (eSaveMode = eSaveModes.eSaveAll Or .bParamInMask) Then
                    If GetParamAddress(.lNumber, lAddr, iBit) Then
                        ' Number 12 at address 4096 gives "12<TAB>name<TAB>0x1000", with the bit
                        ' number appended for bit parameters.
                        sText = .lNumber & vbTab & .sOriginalName & vbTab & "0x" & Hex(lAddr)
                        If .bBit Then
                            sText = sText & vbTab & iBit
                        End If
                        sBuff.AppendLine(sText)
                    Else
                        ' The first parameter whose address lookup fails ends the scan; the lines
                        ' collected so far are still written.
                        Exit For
                    End If
                End If
            End With
        Next iCount
        MakeBackup(sFileName)
        iFNr = FreeFile()
        ' Output mode replaces the old file, which MakeBackup has saved just before.
        FileOpen(iFNr, sFileName, OpenMode.Output, OpenAccess.Write)
        Try
            ' PrintLine adds a line break after the buffer's own final one, so the file ends with
            ' an empty line.
            PrintLine(iFNr, sBuff.ToString)
        Finally
            FileClose(iFNr)
            Cursor.Current = Cursors.Default
        End Try

        sBuff = Nothing

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The caller sets bBitParamsInClearText beforehand; this persists it, rebuilds all displayed
    ''' values and then tells open forms the format changed.
    ''' </summary>
    Public Sub SetBitParamsInClearText()
        Try
            Cursor.Current = Cursors.WaitCursor

            Call SetRegistry("Options", "BitParamsInClearText", bBitParamsInClearText)
            Call AllValuesRebuild()
            Call Kommunikation.OpenFormsStatusChange(Kommunikation.eCommStatus.eflgFormatChanged, 0, 0)

            Cursor.Current = Cursors.Default
        Catch sExc As Exception
            MessageBox.Show(sExc.ToString)
        End Try
    End Sub

    Public Sub GetParameterAccess(Optional ByVal bOpenForms As Boolean = True)
        Try

            ' Full access is granted only when bFenneVikFullAccess is set and bRefOrWorkPage is
            ' not.
            If Not (bFenneVikFullAccess And Not bRefOrWorkPage) Then
                bFullAccess = False
            Else
                bFullAccess = True
            End If

            ' With bOpenForms False only bFullAccess is updated; forms and menus are left
            ' unchanged.
            If bOpenForms Then
                Call Kommunikation.OpenFormsStatusChange(Kommunikation.eCommStatus.eParamAccessChange, 0, 0)
                Call SetMenu()
                gfrmMain.SetMenuOnOffline()
            End If

        Catch sExc As Exception
            MessageBox.Show(sExc.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the number of data rows (rows with UserData, fixed rows excluded) in Tag and, with
    ''' bChange, cuts Rows.Count down to fixed plus data rows. The cut removes rows from the bottom,
    ''' so it matches only when all rows without UserData sit below the data rows: 1 fixed row, 10
    ''' rows, 3 without UserData gives Tag 6 and Rows.Count 7.
    ''' </summary>
    Public Sub RowsCountNotEmpty(ByRef sObj As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal bChange As Boolean = True)
        Dim i As Integer, j As Integer

        j = 0
        j = sObj.Rows.Count
        For i = sObj.Rows.Fixed To sObj.Rows.Count - 1
            If sObj.Rows(i).UserData Is Nothing Then
                j = j - 1
            End If
        Next i
        sObj.Tag = j - sObj.Rows.Fixed
        If bChange Then sObj.Rows.Count = j
    End Sub

    ''' <summary>
    ''' Counts visible data rows only; fixed rows and padding rows without UserData are excluded.
    ''' </summary>
    Public Function NumberOfVisibleRows(ByRef sObj As C1.Win.C1FlexGrid.C1FlexGrid) As Integer
        Dim i As Integer, j As Integer

        'For C1FlexGrid
        j = 0
        For i = sObj.Rows.Fixed To sObj.Rows.Count - 1
            If sObj.Rows(i).Visible Then
                If Not sObj.Rows(i).UserData Is Nothing Then
                    j = j + 1
                End If
            End If
        Next i
        Return j
    End Function

    ''' <summary>
    ''' Unlike RowsCountNotEmpty, this tests the cell in column lRowIndex for Nothing and starts at
    ''' row 1 regardless of Rows.Fixed.
    ''' </summary>
    Public Sub RowsCountWithoutRowsEmpty(ByRef sObj As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal lRowIndex As Integer = 0)
        Dim i As Integer, j As Integer

        Try

            'For C1FlexGrid
            j = 0
            j = sObj.Rows.Count

            For i = 1 To sObj.Rows.Count - 1
                If sObj(i, lRowIndex) Is Nothing Then
                    j = j - 1
                End If
            Next i
            ' With 10 rows, 1 fixed, 0 frozen and 4 empty cells, j is 6 and the count becomes 6 +
            ' 1 + (0 - 1) = 6.
            sObj.Rows.Count = j + sObj.Rows.Fixed + (sObj.Rows.Frozen - 1)
        Catch sExc As System.ApplicationException
            MsgBox(sExc.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Trims the grid, keeps its sort, then pads it with empty rows so the client area is filled;
    ''' updates are batched between BeginUpdate and EndUpdate only when bGridLook is set.
    ''' </summary>
    Public Sub RowsCountChange(ByRef sObj As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal bGridLook As Boolean = True, Optional ByVal bChangeRowsCount As Boolean = False, Optional ByVal bZebraColorFill As Boolean = False)
        Dim iCol As Integer, iSortRows As C1.Win.C1FlexGrid.SortFlags, i As Integer
        Dim lReihen As Integer, lRowHeight As Integer
        Dim iRowIndex As Integer, iRow As Integer

        iSortRows = C1.Win.C1FlexGrid.SortFlags.None
        With sObj
            If bGridLook Then
                .BeginUpdate()
            End If
            'For C1FlexGrid
            Call RowsCountNotEmpty(sObj, bChangeRowsCount)

            ' Guarantees a sort column so that SortColumn.Index and Sort below can be read.
            If .SortColumn Is Nothing Then
                .Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 0)
            End If
            iCol = .SortColumn.Index
            iSortRows = .SortColumn.Sort

            lReihen = 0
            ' Counts every visible row, fixed rows and padding included.
            For iRowIndex = 0 To .Rows.Count - 1
                If .Rows(iRowIndex).Visible Then
                    lReihen = lReihen + 1
                End If
            Next iRowIndex

            ' A negative default size falls back to the height of row 0, or to 19 pixels when that
            ' is negative too or the grid has at most one row.
            lRowHeight = .Rows.DefaultSize
            If lRowHeight < 0 Then
                If .Rows.Count > 1 Then
                    If .Rows(0).Height < 0 Then
                        lRowHeight = 19
                    Else
                        lRowHeight = .Rows(0).Height
                    End If
                Else
                    lRowHeight = 19
                End If
            End If

            ' If all visible rows fit, padding rows are added up to the next full row: a 200-pixel
            ' area with 19-pixel rows fits Int(10.5) = 10 rows; with 4 visible rows, Ceiling(10.5)
            ' - 4 = 7 rows are added and the vertical scrollbar is hidden.
            If lReihen <= Int(.ClientSize.Height / lRowHeight) Then
                .Rows.Count = .Rows.Count + (Math.Ceiling(.ClientSize.Height / lRowHeight) - (If(lReihen > 0, lReihen, 0)))
                .ScrollBars = ScrollBars.Horizontal
            Else
                .ScrollBars = ScrollBars.Both
            End If
            ' Shows the sort glyph again for the saved column and direction.
            .ShowSortAt(iSortRows, iCol)

            If bZebraColorFill Then
                Call SetZebraColor(sObj)
            End If

            If bGridLook Then
                .EndUpdate()
                .Refresh()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Appends one row for sParams(lIndex) and returns True only if the index is within 1..UBound
    ''' and the parameter's level does not exceed wAktLevel.
    ''' </summary>
    Function NewParamInList(ByRef sObj As C1.Win.C1FlexGrid.C1FlexGrid, ByVal lIndex As Integer, Optional ByVal bPlusIcon As Boolean = False, Optional ByVal bSort As Boolean = True, Optional ByVal bCheckCellStyle As Boolean = False, Optional ByVal bEmptyRowsClear As Boolean = True, Optional ByVal bVisibleRow As Boolean = True) As Boolean
        Try
            Dim iCol As Integer, iSortRows As C1.Win.C1FlexGrid.SortFlags

            Dim iRow As Integer

            NewParamInList = False
            If lIndex > 0 And lIndex <= UBound(sParams) Then
                With sParams(lIndex)
                    If .wLevel <= wAktLevel Then
                        ' Removing padding first makes the new row follow the data rows rather
                        ' than the empty rows.
                        If bEmptyRowsClear Then Call RowsCountNotEmpty(sObj, True)
                        If bSort Then
                            ' The sort column and direction are read before appending so the grid
                            ' can be re-sorted the same way afterwards.
                            If Not (sObj.SortColumn Is Nothing) Then
                                iCol = sObj.SortColumn.Index
                                iSortRows = sObj.SortColumn.Sort
                            End If
                        End If
                        sObj.Rows.Count = sObj.Rows.Count + 1
                        sObj(sObj.Rows.Count - 1, "Number") = .lNumber

                        ' UserData marks this as a data row for RowsCountNotEmpty and
                        ' NumberOfVisibleRows.
                        sObj.Rows(sObj.Rows.Count - 1).UserData = lIndex

                        sObj(sObj.Rows.Count - 1, "Name") = .sName
                        ' A text field's reference entry shows its text; all other parameters show
                        ' the formatted numeric value.
                        If .lNumber = .lFieldRefNumber And .bText Then
                            sObj(sObj.Rows.Count - 1, "Value") = GetParamTextFormat(lIndex, Nothing)
                        Else
                            sObj(sObj.Rows.Count - 1, "Value") = GetParamFormat(lIndex, .fValue, True)
                        End If

                        ' In development mode exceeded values turn column 2 red, which takes
                        ' precedence over the bCheckCellStyle colouring.
                        If (bNORROLIXDevelopment Or bWelvaliaDevelopment) And .bParamValueExceed Then 'cell style red
                            sObj.GetCellRange(sObj.Rows.Count - 1, 2).StyleNew.ForeColor = Color.Red
                        Else
                            If bCheckCellStyle Then
                                If .wListNumber = 1 Or bFullAccess = False Then 'measure parameter
                                    sObj.GetCellRange(sObj.Rows.Count - 1, 2).StyleNew.ForeColor = ColorFromOle(lMeasParamColor)
                                Else
                                    sObj.GetCellRange(sObj.Rows.Count - 1, 2).StyleNew.ForeColor = SystemColors.WindowText
                                End If
                            End If
                        End If

                        sObj(sObj.Rows.Count - 1, "Unit") = .sUnit
                        sObj(sObj.Rows.Count - 1, "Range") = .sParNameRange
                        sObj(sObj.Rows.Count - 1, "Level") = CStr(.wLevel)
                        ' Column 6 repeats the number only when the grid has at least seven
                        ' columns.
                        If sObj.Cols.Count - 1 >= 6 Then
                            sObj(sObj.Rows.Count - 1, 6) = .lNumber
                        End If
                        If bPlusIcon Then
                            ' The plus icon marks only numeric field reference entries.
                            If .bParamField And .lNumber = .lFieldRefNumber And Not .bText Then
                                sObj.SetCellImage(sObj.Rows.Count - 1, 0, gfrmMain.ImgSevList.Images(0))
                            End If
                        End If
                        If Not bVisibleRow Then
                            sObj.Rows(sObj.Rows.Count - 1).Visible = False
                        End If
                        If bSort Then
                            sObj.Sort(iSortRows, iCol)
                        End If
                        NewParamInList = True
                    End If
                End With
            End If ' lIndex > 0
        Catch sExc As Exception
            MessageBox.Show(sExc.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Clears all section arrays, counters and error dictionaries, then scans the lines and hands
    ''' each recognised section header to its reader along with the index just past the header.
    ''' </summary>
    Public Function ReadParFile(ByRef vParFile() As String) As Boolean
        Dim lCount As Integer
        Dim sLine As String = ""

        Try
            lCount = 0
            wMaxMapCount = 0
            wMaxCurveCount = 0
            wMaxConfigCount = 0
            wMaxProblemCount = 0

            ReDim sMap(0)
            ReDim sCurve(0)
            ReDim sConfig(0)
            ReDim sProblem(0)
            ReDim sClickTestExt(0)
            sErrorBitsDict.Clear()
            sErrorNumbersDict.Clear()
            sErrorMaskBitsDict.Clear()
            sErrorMaskNumbersDict.Clear()

            ' The loop stops before the last element, so a header on the final line is never
            ' dispatched; unknown lines are skipped.
            While lCount < UBound(vParFile)
                sLine = vParFile(lCount)
                lCount = lCount + 1
                Select Case sLine
                    Case "[Map]"
                        Call GetMapDefinition(vParFile, lCount)
                    Case "[Curve]"
                        Call GetCurveDefinition(vParFile, lCount)
                    Case "[Configuration]"
                        Call GetConfigDefinition(vParFile, lCount)
                    Case "[Problem]"
                        Call GetProblemDefinition(vParFile, lCount)
                    Case "[Error]"
                        Call GetErrorDefinition(vParFile, lCount, sErrorNumbersDict, sErrorBitsDict, True)
                    Case "[ErrorMask]"
                        ' Error and ErrorMask sections share one reader and differ only in the
                        ' dictionaries they fill.
                        Call GetErrorDefinition(vParFile, lCount, sErrorMaskNumbersDict, sErrorMaskBitsDict, True)
                    Case "[FunctDescription]"
                        Call GetFunctionDefiniton(vParFile, lCount)
                    Case "[ClickTestExtended]"
                        Call GetClickTestExtDefinition(vParFile, lCount)
                End Select
            End While
            ' Only reached without an exception; otherwise the function returns its default False
            ' after showing the message.
            ReadParFile = True

        Catch sExc As Exception
            MessageBox.Show(sExc.ToString)
        End Try
    End Function

    Sub UpdateParameterUnit(ByVal sText As String, ByVal lParIndex As Long)
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim lCount As Long
        Dim oComand As OleDbDataAdapter
        Dim oCnn As New OleDbConnection

        Call CheckParNamesTranslation()
        ' Nothing is stored or changed unless name translation is enabled after
        ' CheckParNamesTranslation.
        If bTranslateParNames Then
            sText = sText.Trim
            oCnn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + sDBParNames + ";pwd=YOUR_DB_PASSWORD"

            Dim oBuilder As OleDbCommandBuilder = Nothing
            Try
            'Open connection
            If (oCnn.State = ConnectionState.Closed) Then
                oCnn.Open()
            End If

            'Initialize the command
            oComand = New OleDbDataAdapter("SELECT * FROM ParameterNames WHERE English = ?", oCnn)
            ' Rows are matched on the parameter's original unit; appending "" turns a Nothing unit
            ' into an empty string for the query parameter.
            oComand.SelectCommand.Parameters.AddWithValue("@English", sParams(lParIndex).sOriginalUnit & "")
            ' The command builder supplies the insert and update commands that Update uses below.
            oBuilder = New OleDbCommandBuilder(oComand)

            oComand.Fill(dt)

            ' No row yet inserts a new English/Translation pair; otherwise the translation is
            ' changed only when it differs.
            If dt.Rows.Count = 0 Then
                dr = dt.NewRow
                dr("English") = sParams(lParIndex).sOriginalUnit
                dr("Translation") = CObj(sText)
                dt.Rows.Add(dr)
            Else
                If sText <> dt.Rows(0)("Translation") Then
                    dr = dt.Rows(0)
                    dr("Translation") = CObj(sText)
                End If
            End If
            oComand.Update(dt)

            Finally
                dt.Dispose()
                If oBuilder IsNot Nothing Then oBuilder.Dispose()
                If oComand IsNot Nothing Then oComand.Dispose()

                oCnn.Close()
                oCnn.Dispose()
            End Try

            ' Every parameter sharing the original unit gets the new text, not only lParIndex, and
            ' the lists are then rebuilt.
            For lCount = 0 To sParams.GetUpperBound(0)
                If sParams(lCount).sOriginalUnit = sParams(lParIndex).sOriginalUnit Then
                    sParams(lCount).sUnit = sText
                End If
            Next lCount
            Call AllListsRebuild(False, False)
        End If

    End Sub


End Module
