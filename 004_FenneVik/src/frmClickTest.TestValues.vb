Option Strict Off
Option Explicit On

Partial Friend Class frmClickTest

    ''' <summary>Time of the last reading in MainLoop.</summary>
    Private dLastClickTestRead As Date = Date.MinValue

    ''' <summary>Value of parameter lNumber in the table, 0 when the definition has none.</summary>
    Private Function GetClickTestValue(ByVal lNumber As Integer) As Integer
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Return 0
        Return CInt(sParams(lIndex).fValue)
    End Function

    ''' <summary>
    ''' Takes the click test definition (of the current tab in the extended click test), reads the
    ''' cylinder counts and the selection state from the unit, fills the cylinder selection and
    ''' the cylinder error list. False when the definition names no cylinders.
    ''' </summary>
    Private Function InitClickTest() As Boolean
        Dim wCyl As Short
        Try
            If sClickTestExt Is Nothing Then Return False
            If bClickTestExtended Then
                If wClickTestExtTab > UBound(sClickTestExt) Then Return False
                sClickTestParam = sClickTestExt(wClickTestExtTab)
            Else
                sClickTestParam = sClickTestExt(0)
            End If
            With sClickTestParam
                If .lMaxCylParamNr Is Nothing Then .Initialize()
                If .lCylErrorInfo Is Nothing Then ReDim .lCylErrorInfo(0)
                If .sCylErrorInfoName Is Nothing Then ReDim .sCylErrorInfoName(0)
                If bOnline Then GetManyValues(New Integer() {.lMaxCylParamNr(0), .lMaxCylParamNr(1), .lClickTestParamNr, .lClickTestForceCylOn}.Where(Function(n) n > 0).ToArray())
                wMaxCylNum(0) = CShort(GetClickTestValue(.lMaxCylParamNr(0)))
                wMaxCylNum(1) = CShort(If(.lMaxCylParamNr(1) > 0, GetClickTestValue(.lMaxCylParamNr(1)), 0))
                ' CoAmp cylinders are numbered after every possible plain cylinder (the highest
                ' value of the cylinder count).
                Dim lMaxIndex As Integer = GetParamIndexOfNumber(.lMaxCylParamNr(0))
                wCylOffset = CShort(If(lMaxIndex > 0, sParams(lMaxIndex).fParMax, wMaxCylNum(0)))
            End With
            If wMaxCylNum(0) + wMaxCylNum(1) <= 0 Then Return False

            cmbCylSelect.Items.Clear()
            For wCyl = 1 To wMaxCylNum(0) + wMaxCylNum(1)
                If wCyl <= wMaxCylNum(0) Then
                    cmbCylSelect.Items.Add(wCyl.ToString)
                Else
                    cmbCylSelect.Items.Add((wCyl - wMaxCylNum(0)).ToString & " (CoAmp)")
                End If
            Next wCyl
            wClickTestValue = CShort(GetClickTestValue(sClickTestParam.lClickTestParamNr))
            wCyl = wClickTestValue
            If wCyl > wCylOffset Then wCyl = CShort(wCyl - wCylOffset + wMaxCylNum(0))
            If wCyl >= 1 And wCyl <= cmbCylSelect.Items.Count Then cmbCylSelect.SelectedIndex = wCyl - 1 Else cmbCylSelect.SelectedIndex = 0

            bSinglClickTest = (GetClickTestValue(sClickTestParam.lClickTestForceCylOn) <> 0)
            optSelection.Item(If(bSinglClickTest, 1, 0)).Checked = True
            cmbCylSelect.Enabled = bSinglClickTest
            wActCylNum = 1
            lblActCylValue.Text = wActCylNum.ToString
            cmdStartStopTest.Enabled = bOnline

            InitClickTestCylError()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds parameter lNumber as a column of the cylinder error list: a parameter field holds one
    ''' value per cylinder. wTextNum is the language text of the column caption.
    ''' </summary>
    Private Sub AddCylErrorInfo(ByVal lNumber As Integer, ByVal wTextNum As Short)
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        Dim wPos As Integer
        If lIndex = 0 Then Exit Sub
        If sCylErrInfo(0).lParIndex = 0 Then
            wPos = 0
        Else
            wPos = UBound(sCylErrInfo) + 1
            ReDim Preserve sCylErrInfo(wPos)
        End If
        sCylErrInfo(wPos).lParIndex = lIndex
        sCylErrInfo(wPos).wErrType = CShort(If(sParams(lIndex).bHexValue, 1, 0))
        sCylErrInfo(wPos).wTextNum = wTextNum
    End Sub

    ''' <summary>
    ''' Parameter index of the value of cylinder row wCyl (1-based) for column entry wInfo: the
    ''' member of a parameter field, else the parameter itself.
    ''' </summary>
    Private Function GetCylErrorIndex(ByVal wInfo As Integer, ByVal wCyl As Integer) As Integer
        Dim lIndex As Integer = sCylErrInfo(wInfo).lParIndex
        If sParams(lIndex).bParamField Then
            If wCyl > sParams(lIndex).wFieldMaxIndex Then Return 0
            Return lIndex + wCyl
        End If
        Return lIndex
    End Function

    ''' <summary>Reads the cylinder error values from the unit and shows them in the list.</summary>
    Private Sub ClickTestValues()
        Dim wCyl, wInfo, lIndex As Integer
        Dim lNumbers As New List(Of Integer)
        If Not bCylErrorList Then Exit Sub
        Try
            For wCyl = 1 To wMaxCylNum(0) + wMaxCylNum(1)
                For wInfo = 0 To UBound(sCylErrInfo)
                    lIndex = GetCylErrorIndex(wInfo, wCyl)
                    If lIndex > 0 AndAlso Not lNumbers.Contains(sParams(lIndex).lNumber) Then lNumbers.Add(sParams(lIndex).lNumber)
                Next wInfo
            Next wCyl
            If bOnline And lNumbers.Count > 0 Then GetManyValues(lNumbers.ToArray())
            With FlxCylErrorList
                For wCyl = 1 To Math.Min(wMaxCylNum(0) + wMaxCylNum(1), .Rows.Count - 1)
                    For wInfo = 0 To UBound(sCylErrInfo)
                        lIndex = GetCylErrorIndex(wInfo, wCyl)
                        If lIndex > 0 Then .Item(wCyl, wInfo + 1) = GetParamFormat(lIndex, sParams(lIndex).fValue, True)
                    Next wInfo
                Next wCyl
            End With
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Called by the main loop while online (at most twice a second): shows the cylinder the
    ''' running test is at and the cylinder error values.
    ''' </summary>
    Public Sub MainLoop()
        If Not bOnline Then Exit Sub
        If (Now - dLastClickTestRead).TotalMilliseconds < 500 Then Exit Sub
        dLastClickTestRead = Now
        If bClickTestOn And sClickTestParam.lActCylParamNr IsNot Nothing AndAlso sClickTestParam.lActCylParamNr(0) > 0 Then
            If GetValue(sClickTestParam.lActCylParamNr(0)) Then
                wActCylNum = CShort(GetClickTestValue(sClickTestParam.lActCylParamNr(0)))
                If wActCylNum > wCylOffset And wMaxCylNum(1) > 0 Then
                    lblActCylValue.Text = (wActCylNum - wCylOffset).ToString & " (CoAmp)"
                Else
                    lblActCylValue.Text = wActCylNum.ToString
                End If
            End If
        End If
        ClickTestValues()
    End Sub

End Class
