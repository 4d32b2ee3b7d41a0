''' <summary>
''' Lets the user define or edit a virtual data series: a number, name, unit, display range, number
''' format and a formula built from other series of the same record. On load it reads its inputs
''' from the shared lGlobalHandOver and vGlobalHandOver values. It then fills the fields either from
''' defaults or from an entry of gfrmDBViewer.sGraph, and builds context menus listing that record's
''' series and the math functions. Formulas are stored with series ids in brackets and shown with
''' "number name" in brackets: FormulaIdToParam converts them for display, and FormulaParamToId
''' converts them back when OK writes the results into vGlobalHandOver. Text box edits are confirmed
''' by Enter or by leaving the box and undone by Escape, and formula changes and menu insertions run
''' CheckVirtualSeries.
''' </summary>
Friend Class frmVirtualDataSeries
    Private lOwnerWindow As Long
    ''' <summary>
    ''' Index into gfrmDBViewer.sGraph of the series being edited; -1 means a new series, and any
    ''' other negative value means a copy of the series whose index is in vGlobalHandOver(2).
    ''' </summary>
    Private lVirtualSeriesNo As Integer
    ''' <summary>
    ''' Record index that limits every series lookup, menu list and formula conversion to series of
    ''' the same record.
    ''' </summary>
    Private lRecIndex As Integer
    Private lParNumber As Integer
    Private sParName As String
    Private sUnit As String
    Private sSeriesFormat As String
    Private fGraphMin As Double
    Private fGraphMax As Double
    ''' <summary>
    ''' Formula in its display form ("[number name]"), kept so Escape can restore it in txtFormula.
    ''' </summary>
    Private sSeriesFormula As String
    Private sExt As String

    Private MyContextMenu As New ContextMenuStrip
    ''' <summary>
    ''' Split and sorted alphabetically on load to fill the math function menu.
    ''' </summary>
    Private sFunctionList As String = "rnd,sin,cos,tan,asin,acos,atan,sinh,cosh,tanh,asinh,acosh,atanh,log2,log10,ln,exp,sqrt,sign,rint,abs,min,max,sum,avg"

    Private Sub frmVirtualDataSeries_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lSuffixNo As Integer
        Dim lParNumberBase As Integer
        Dim sKi As String
        Dim sFunktion() As String
        Dim t_Table As New DataTable
        t_Table.Columns.Add("No", GetType(Integer))
        t_Table.Columns.Add("Name", GetType(String))

        lOwnerWindow = lGlobalHandOver
        lVirtualSeriesNo = vGlobalHandOver(0)
        lRecIndex = vGlobalHandOver(1)
        ' Overwrites the first slot after reading it, so closing without OK leaves -1 there, while
        ' cmdOk writes 0.
        vGlobalHandOver(0) = -1

        SetWinStartPos(Me)

        ' Must run after lVirtualSeriesNo is read, because the window title depends on it.
        SetLanguageText()

        txtFormula.ContextMenuStrip = MyContextMenu

        ' Negative numbers create a series: -1 starts from fixed defaults, and other negative
        ' values start from the series at vGlobalHandOver(2) with "-Copy" added to its name.
        If (lVirtualSeriesNo < 0) Then
            lSuffixNo = 0
            If (lVirtualSeriesNo = -1) Then
                lParNumberBase = 2222
                sKi = "VirtualSeries"
                sUnit = ""
                sSeriesFormat = "0.0"
                fGraphMin = -100
                fGraphMax = 100
                sSeriesFormula = ""
            Else
                With gfrmDBViewer.sGraph(vGlobalHandOver(2))
                    lParNumberBase = .lNumber
                    sKi = .sName & "-Copy"
                    sUnit = .sUnit
                    sSeriesFormat = .sFormat
                    fGraphMin = .fGraphMin
                    fGraphMax = .fGraphMax
                    sSeriesFormula = FormulaIdToParam(.sVirtualSeriesFormula)
                End With
            End If
            ' Searches for a number and name pair not yet used in this record, raising the number
            ' and adding a suffix together: with base 2222 and "VirtualSeries" already taken, the
            ' next try is 2223 with "VirtualSeries1". A pair is taken only when number, name and
            ' record index all match.
            Do
                lParNumber = lParNumberBase + lSuffixNo
                If (lSuffixNo = 0) Then
                    sParName = sKi
                Else
                    sParName = sKi & CStr(lSuffixNo)
                End If
                lSuffixNo = lSuffixNo + 1
            Loop While (Array.FindIndex(gfrmDBViewer.sGraph, Function(x) x.lNumber = lParNumber AndAlso x.sName = sParName AndAlso x.lRecIndex = lRecIndex) >= 0)

        Else
            With gfrmDBViewer.sGraph(lVirtualSeriesNo)
                lParNumber = .lNumber
                sParName = .sName
                sUnit = .sUnit
                sSeriesFormat = .sFormat
                ' An existing series with no unit, format "0" and a parameter range of exactly
                ' -100 to 100 gets a display range of 0 to 1.
                If (sUnit = "" AndAlso sSeriesFormat = "0" AndAlso .fParMin = -100 AndAlso .fParMax = 100) Then
                    fGraphMin = 0
                    fGraphMax = 1
                Else
                    ' Otherwise the range keeps the middle 1/21 of the parameter range: for -100
                    ' to 100, the step 200 / 21 * 10 is about 95.24, giving about -4.76 to 4.76;
                    ' for 0 to 210 it gives 100 to 110.
                    fGraphMin = .fParMin + (.fParMax - .fParMin) / 21 * 10
                    fGraphMax = .fParMax - (.fParMax - .fParMin) / 21 * 10
                End If
                sSeriesFormula = FormulaIdToParam(.sVirtualSeriesFormula)
            End With
        End If

        txtParNumber.Text = lParNumber.ToString
        txtParName.Text = sParName
        txtUnit.Text = sUnit
        ' The format string is placed directly into the format item, so "0.0" formats -4.76 as
        ' "-4.8".
        txtMin.Text = String.Format("{0:" & sSeriesFormat & "}", fGraphMin)
        txtMax.Text = String.Format("{0:" & sSeriesFormat & "}", fGraphMax)
        txtFormula.Text = sSeriesFormula


        If sSeriesFormat = "0" Then
            cmbFormat.SelectedIndex = 0
        Else
            ' Chooses the combo index from the number of digits after the point: for "0.00" the
            ' length is 4 and the point is at 1, so 4 - 1 - 1 = 2. This matches the order of
            ' formats in cmbFormat_SelectedIndexChanged.
            cmbFormat.SelectedIndex = sSeriesFormat.Length - sSeriesFormat.IndexOf(".") - 1
        End If

        mnuInsertDataSeries.DropDownItems.Clear()
        sExt = "DB"

        ' verfügbare Messgrössen sortieren
        For i As Integer = 0 To gfrmDBViewer.sGraph.Count - 1
            ' Only series of the same record are offered for insertion into the formula.
            If gfrmDBViewer.sGraph(i).lRecIndex = lRecIndex Then
                t_Table.Rows.Add(gfrmDBViewer.sGraph(i).lNumber, gfrmDBViewer.sGraph(i).sName)
            End If
        Next

        mnuInsertDataSeries.DropDownItems.Clear()
        mnuInsertDataSeriesPreviousValue.DropDownItems.Clear()
        mnuInsertMovingAverageFilter.DropDownItems.Clear()
        mnuInsertLowPassFilter.DropDownItems.Clear()
        ' Sorting the default view and copying it back puts the menus in ascending number order.
        t_Table.DefaultView.Sort = "No ASC"
        t_Table = t_Table.DefaultView.ToTable()

        For r As Integer = 0 To t_Table.Rows.Count - 1
            Dim t_NewItem As New ToolStripMenuItem
            t_NewItem.Text = t_Table.Rows(r)("No").ToString & " " & t_Table.Rows(r)("Name")
            Dim t_NewItemPrevValue As New ToolStripMenuItem
            t_NewItemPrevValue.Text = t_NewItem.Text
            Dim t_NewItemMovingAverage As New ToolStripMenuItem
            t_NewItemMovingAverage.Text = t_NewItem.Text
            Dim t_NewItemLowPass As New ToolStripMenuItem
            t_NewItemLowPass.Text = t_NewItem.Text

            ' The series being edited is left out of the direct, moving average and low-pass menus
            ' but is still offered in the previous-value menu.
            If t_Table.Rows(r)("Name") <> sParName OrElse t_Table.Rows(r)("No") <> lParNumber Then
                mnuInsertDataSeries.DropDownItems.Add(t_NewItem)
                mnuInsertMovingAverageFilter.DropDownItems.Add(t_NewItemMovingAverage)
                mnuInsertLowPassFilter.DropDownItems.Add(t_NewItemLowPass)
            End If

            mnuInsertDataSeriesPreviousValue.DropDownItems.Add(t_NewItemPrevValue)

        Next

        mnuInsertMathFunction.DropDownItems.Clear()
        sFunktion = Split(sFunctionList, ",")
        Array.Sort(sFunktion)
        For i As Integer = 0 To sFunktion.Count - 1
            Dim t_NewItem As New ToolStripMenuItem
            t_NewItem.Text = sFunktion(i)
            mnuInsertMathFunction.DropDownItems.Add(t_NewItem)
        Next

        ' Runs once with the loaded values so the form starts in a checked state.
        CheckVirtualSeries(False)


    End Sub

    Public Sub SetLanguageText()

        SetFormFont(Me, "")                                             'Font standart
        cmdOk.Text = sLanguage(51)                                      'Translation
        cmdCancel.Text = sLanguage(53)
        lblParNumber.Text = sLanguage(1627) & ":"
        lblParName.Text = sLanguage(1634) & ":"
        lblUnit.Text = sLanguage(1456) & ":"
        lblNk.Text = sLanguage(2261) & ":"
        lblMin.Text = sLanguage(1471) & ":"
        lblMax.Text = sLanguage(1470) & ":"
        lblFormula.Text = sLanguage(2262) & ":"

        mnuInsertDataSeries.Text = sLanguage(2318)
        mnuInsertMathFunction.Text = sLanguage(2319)
        mnuInsertSpecialFunction.Text = sLanguage(2320)
        mnuInsertCondition.Text = sLanguage(2321)
        mnuInsertDataSeriesPreviousValue.Text = sLanguage(2322)
        mnuInsertMovingAverageFilter.Text = sLanguage(2332)
        mnuInsertLowPassFilter.Text = sLanguage(2333)
        mnuNotANumber.Text = sLanguage(2334)

        ' Only a brand-new series (-1) gets the first title; editing and copying both get the
        ' second.
        If (lVirtualSeriesNo = -1) Then
            Me.Text = sLanguage(2256)
        Else
            Me.Text = sLanguage(2257)
        End If
    End Sub

    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        'Not important in this special context
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        ' Result layout for the caller: slot 0 is 0 for OK, then number, name, unit, display min,
        ' display max, format, and the formula with series ids in brackets.
        vGlobalHandOver(0) = 0
        vGlobalHandOver(1) = lParNumber
        vGlobalHandOver(2) = sParName
        vGlobalHandOver(3) = sUnit
        vGlobalHandOver(4) = fGraphMin
        vGlobalHandOver(5) = fGraphMax
        vGlobalHandOver(6) = sSeriesFormat
        vGlobalHandOver(7) = FormulaParamToId(txtFormula.Text)

        Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Converts every "[id]" into "[number name]" for the series with that id in the same record,
    ''' or into "[?]" when no such series exists. Scanning uses positions in the unchanged input
    ''' while replacements go into sResult, so the positions stay valid as the text grows. Replace
    ''' changes every copy of the same "[id]" at once. Example: with id 17 being 2222 "Speed",
    ''' "[17]*2" becomes "[2222 Speed]*2".
    ''' </summary>
    Private Function FormulaIdToParam(ByVal sFormula As String) As String
        Dim lStartPos, lEndPos As Integer
        Dim lParID As Integer
        Dim lParIndex As Integer
        Dim sResult As String = sFormula

        lEndPos = 0
        Do
            lStartPos = sFormula.IndexOf("[", lEndPos)
            If lStartPos >= 0 Then
                lEndPos = sFormula.IndexOf("]", lStartPos + 1)
                If lEndPos >= 0 Then
                    ' Non-numeric text between brackets makes Convert.ToInt32 throw, and the
                    ' exception is not caught here.
                    lParID = Convert.ToInt32(sFormula.Substring(lStartPos + 1, lEndPos - lStartPos - 1))
                    lParIndex = Array.FindIndex(gfrmDBViewer.sGraph, Function(x) x.lID = lParID AndAlso x.lRecIndex = lRecIndex)
                    If lParIndex < 0 Then
                        'Parameter not found
                        sResult = sResult.Replace(String.Format("[{0}]", lParID.ToString), "[?]")
                    Else
                        'Replace id with Number and name
                        sResult = sResult.Replace(String.Format("[{0}]", lParID.ToString), "[" & gfrmDBViewer.sGraph(lParIndex).lNumber.ToString & " " & gfrmDBViewer.sGraph(lParIndex).sName & "]")
                    End If
                End If
            End If
        Loop While lStartPos >= 0 AndAlso lEndPos >= 0

        Return sResult
    End Function

    ''' <summary>
    ''' Rebuilds the formula piece by piece: the text up to and including each "[", then the id
    ''' found for the "number name" inside, then the scan continues at "]", which is copied with the
    ''' next piece. Example: "[2222 Speed]+1" yields "[" first, then the id, say 17, and finally
    ''' "]+1", giving "[17]+1".
    ''' </summary>
    Private Function FormulaParamToId(ByVal sFormula As String) As String
        Dim lStartPos, lEndPos As Integer
        Dim lParNumber As Integer
        Dim sParName As String
        Dim lSpacePos As Integer
        Dim lParIndex As Integer
        Dim sResult As String = ""

        lEndPos = 0
        Do
            lStartPos = sFormula.IndexOf("[", lEndPos)
            If lStartPos >= 0 Then
                sResult += sFormula.Substring(lEndPos, lStartPos - lEndPos + 1)
                lEndPos = sFormula.IndexOf("]", lStartPos + 1)
                If lEndPos >= 0 Then
                    ' Only the text before the first space is read, so "2222 Speed" gives 2222. A number of 0
                    ' or less adds nothing between the brackets.
                    lParNumber = Val(sFormula.Substring(lStartPos + 1, lEndPos - lStartPos - 1).Split(" "c)(0))
                    If lParNumber > 0 Then
                        ' lSpacePos is the length from the first space to "]", so for "[2222
                        ' Speed]" it is 6 and the substring taken is " Speed", trimmed to "Speed".
                        ' When the name is missing or no series matches, nothing is written
                        ' between the brackets.
                        lSpacePos = lEndPos - sFormula.IndexOf(" ", lStartPos + 1)
                        If lSpacePos > 0 AndAlso lSpacePos < lEndPos Then
                            sParName = sFormula.Substring(sFormula.IndexOf(" ", lStartPos + 1), lSpacePos).Trim
                            lParIndex = Array.FindIndex(gfrmDBViewer.sGraph, Function(x) x.lNumber = lParNumber AndAlso x.sName = sParName AndAlso x.lRecIndex = lRecIndex)
                            If lParIndex >= 0 Then
                                'Replace name with id
                                sResult += gfrmDBViewer.sGraph(lParIndex).lID.ToString
                            Else
                                'Parameter not found
                            End If
                        Else
                        End If
                    Else
                    End If
                End If
            Else
                ' With no further "[", the rest of the input from the last "]" onward ends the
                ' result.
                sResult += sFormula.Substring(lEndPos)
            End If
        Loop While lStartPos >= 0 AndAlso lEndPos >= 0

        Return sResult
    End Function

    ''' <summary>
    ''' Only for owner window 54 does this test the formula, by turning each bracket pair into a
    ''' TestFormula(...) call and evaluating it with gfrmDBViewer.mParse; for any other owner the
    ''' function returns the Boolean default False.
    ''' </summary>
    Private Function IsFormulaError(ByVal sFormula As String) As Boolean
        Select Case lOwnerWindow
            Case 54
                gfrmDBViewer.mParse.Evaluate(sFormula.Replace("[", "TestFormula(").Replace("]", ")"))
                IsFormulaError = gfrmDBViewer.mParse.IsError
            Case Else

        End Select

    End Function

    Private Sub txtBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParName.Enter, txtParNumber.Enter, txtUnit.Enter, txtMin.Enter, txtMax.Enter, txtFormula.Enter
        Try
            ' BeginInvoke postpones the select-all until the current focus change has been
            ' processed, so the text box does not reset the selection straight after entering.
            Me.BeginInvoke(New Action(Sub() SelectAllText(CType(sender, TextBox)))) '3.01.70.18
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub txtBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParName.Leave, txtParNumber.Leave, txtUnit.Leave, txtMin.Leave, txtMax.Leave, txtFormula.Leave
        ' Leaving a box is treated like pressing Enter in it, so both confirm the entry the same
        ' way.
        txtBox_KeyPressHandler(sender, New KeyPressEventArgs(ControlChars.Cr)) 'Überprüfung auf Leave und Enter
    End Sub

    Private Sub txtBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtParName.KeyPress, txtParNumber.KeyPress, txtUnit.KeyPress, txtMin.KeyPress, txtMax.KeyPress, txtFormula.KeyPress
        txtBox_KeyPressHandler(sender, e) 'Überprüfung auf Leave und Enter
    End Sub

    Private Sub txtBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParName.KeyDown, txtParNumber.KeyDown, txtUnit.KeyDown, txtMin.KeyDown, txtMax.KeyDown, txtFormula.KeyDown
        Dim txtBox As TextBox
        ' Escape restores the box to the value stored in the form's fields, formatting min and max
        ' with the current format.
        If e.KeyCode = Keys.Escape Then
            txtBox = sender
            Select Case txtBox.Name
                Case txtParNumber.Name
                    txtParNumber.Text = lParNumber.ToString
                Case txtParName.Name
                    txtParName.Text = sParName
                Case txtUnit.Name
                    txtUnit.Text = sUnit
                Case txtMin.Name
                    txtMin.Text = String.Format("{0:" & sSeriesFormat & "}", fGraphMin)
                Case txtMax.Name
                    txtMax.Text = String.Format("{0:" & sSeriesFormat & "}", fGraphMax)
                Case txtFormula.Name
                    txtFormula.Text = sSeriesFormula
            End Select
            txtBox.SelectAll()
        End If
    End Sub


    Private Sub txtBox_KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim txtbox As TextBox
        Try
            ' Only Enter (character 13) is handled; every other key passes through unchanged.
            If Asc(e.KeyChar) = 13 Then
                txtbox = CType(sender, TextBox)
                CheckVirtualSeries(False)
                ' All text is selected unless this is the formula box and its text is shown in
                ' red, so the caret stays where it is in a formula marked red.
                If Not (txtbox.Name = txtFormula.Name) OrElse (txtFormula.ForeColor <> Color.Red) Then
                    txtbox.SelectAll()
                End If
                ' Marks Enter as handled so the text box does not process the character any
                ' further.
                e.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub txtFormula_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtFormula.MouseDown
        If e.Button = MouseButtons.Right Then
            cmFormula.Show(txtFormula, e.X, e.Y)
        End If

    End Sub

    Private Sub mnuInsertDataSeries_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuInsertDataSeries.DropDownItemClicked
        ' Menu item text is "number name", so the inserted reference has the same form
        ' FormulaParamToId reads back.
        InsertSpecialFunction("[" & e.ClickedItem.Text & "]")
    End Sub

    Private Sub mnuInsertDataSeriesPreviousValue_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuInsertDataSeriesPreviousValue.DropDownItemClicked
        InsertSpecialFunction("prev([" & e.ClickedItem.Text & "])")
    End Sub

    Private Sub mnuInsertLowPassFilter_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuInsertLowPassFilter.DropDownItemClicked
        ' Low-pass and moving-average insertions come with default second arguments, 1 and 10.
        InsertSpecialFunction("filter([" & e.ClickedItem.Text & "], 1)")
    End Sub

    Private Sub mnuInsertMovingAverageFilter_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuInsertMovingAverageFilter.DropDownItemClicked
        InsertSpecialFunction("mavg([" & e.ClickedItem.Text & "], 10)")
    End Sub

    Private Sub mnuInsertCondition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInsertCondition.Click
        Dim StartPos, Length As Integer
        Dim InsertText As String
        StartPos = txtFormula.SelectionStart
        Length = txtFormula.SelectionLength

        ' With a selection, the selected text becomes the condition: "x>0" turns into "((x>0) ? ()
        ' : ())". Subtracting 7 from the end puts the caret inside the empty parentheses after
        ' "?".
        If Length > 0 Then
            InsertText = "((" & txtFormula.Text.Substring(StartPos, Length) & ") ? () : ())"
            Dim s As String
            If StartPos > 0 Then
                s = txtFormula.Text.Substring(0, StartPos)
            Else
                s = ""
            End If
            s += InsertText
            If (txtFormula.Text.Length - StartPos - Length) > 0 Then s += txtFormula.Text.Substring(StartPos + Length, txtFormula.Text.Length - StartPos - Length)
            txtFormula.Text = s
            txtFormula.SelectionStart = StartPos + InsertText.Length - 7
        Else
            ' With no selection, the caret is placed two characters in, inside the empty condition
            ' parentheses.
            InsertText = "(() ? () : ())"
            txtFormula.Text = txtFormula.Text.Insert(StartPos, InsertText)
            txtFormula.SelectionStart = StartPos + 2
        End If
        CheckVirtualSeries(False)
    End Sub

    Private Sub mnuInsertMathFunction_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuInsertMathFunction.DropDownItemClicked
        Dim StartPos, Length As Integer
        Dim InsertText As String
        StartPos = txtFormula.SelectionStart
        Length = txtFormula.SelectionLength

        If Length > 0 Then
            ' The closing parenthesis is inserted after the selection first, so StartPos is still
            ' correct for inserting the function name in front: selecting "a+b" and choosing sin
            ' gives "sin(a+b)", with the caret before "a".
            txtFormula.Text = txtFormula.Text.Insert(StartPos + Length, ")")
            InsertText = e.ClickedItem.Text & "("
            txtFormula.Text = txtFormula.Text.Insert(StartPos, InsertText)
            txtFormula.SelectionStart = StartPos + InsertText.Length
        Else
            InsertText = e.ClickedItem.Text & "()"
            txtFormula.Text = txtFormula.Text.Insert(StartPos, InsertText)
            ' With no selection, "sin()" is inserted and the caret is placed between the
            ' parentheses.
            txtFormula.SelectionStart = StartPos + InsertText.Length - 1
        End If
        CheckVirtualSeries(False)

    End Sub

    Private Sub cmbFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFormat.SelectedIndexChanged
        ' Choose is 1-based, so combo index 0 to 3 selects "0" to "0.000", and the displayed min
        ' and max are reformatted at once.
        sSeriesFormat = Choose(cmbFormat.SelectedIndex + 1, "0", "0.0", "0.00", "0.000")
        txtMin.Text = String.Format("{0:" & sSeriesFormat & "}", fGraphMin)
        txtMax.Text = String.Format("{0:" & sSeriesFormat & "}", fGraphMax)
    End Sub

    Private Sub txtFormula_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFormula.TextChanged
        Dim sz As Size
        Try
            CheckVirtualSeries(True)
            ' Measures the text wrapped at the box width and shows vertical or horizontal
            ' scrollbars only where the text exceeds the box's height or width.
            sz = System.Windows.Forms.TextRenderer.MeasureText(CStr(sender.Text), sender.Font, New System.Drawing.Size(txtFormula.Width, Int32.MaxValue), System.Windows.Forms.TextFormatFlags.TextBoxControl Or System.Windows.Forms.TextFormatFlags.WordBreak)
            If sz.Height >= txtFormula.Height Then
                If (sz.Width >= txtFormula.Width) Then
                    txtFormula.ScrollBars = ScrollBars.Both
                Else
                    txtFormula.ScrollBars = ScrollBars.Vertical
                End If
            Else
                txtFormula.ScrollBars = If(sz.Width < txtFormula.Width, ScrollBars.None, ScrollBars.Horizontal)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts at the caret without replacing any selection, then moves the caret to just after the
    ''' inserted text.
    ''' </summary>
    Private Sub InsertSpecialFunction(ByVal sInsertText As String)
        Dim nStartPos As Integer

        nStartPos = txtFormula.SelectionStart
        txtFormula.Text = txtFormula.Text.Insert(nStartPos, sInsertText)
        txtFormula.SelectionStart = nStartPos + sInsertText.Length
        CheckVirtualSeries(False)
    End Sub

    Private Sub mnuNotANumber_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNotANumber.Click
        InsertSpecialFunction("nan()")
    End Sub
End Class
