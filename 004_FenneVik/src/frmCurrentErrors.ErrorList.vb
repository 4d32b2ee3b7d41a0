Option Strict Off
Option Explicit On

Partial Friend Class frmCurrentErrors

    ''' <summary>Value of each error parameter as last written to the time stamp list (RefreshError).</summary>
    Private sErrTimeQueue As New Dictionary(Of Integer, Integer)
    ''' <summary>Time of the last reading of the error parameters in MainLoop.</summary>
    Private dLastErrorRead As Date = Date.MinValue

    ''' <summary>The error parameters of the definition, in number order.</summary>
    Private Function GetErrorNumbers() As Integer()
        Return sErrorNumbersDict.Keys.OrderBy(Function(n) n).ToArray()
    End Function

    ''' <summary>Current value of error parameter lNumber in the table, 0 when it has none.</summary>
    Private Function GetErrorValue(ByVal lNumber As Integer) As Integer
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Return 0
        Return CInt(sParams(lIndex).fValue)
    End Function

    ''' <summary>
    ''' Lists every error parameter that is not 0 in the upper grid: number, name, value (hex)
    ''' and the time, followed by the texts of its set error bits.
    ''' </summary>
    Public Sub SetErrors()
        Dim lValue As Integer
        Dim lIndex As Integer
        Dim sHexValue As String
        Try
            flxGrgCurrentErrors.BeginUpdate()
            flxGrgCurrentErrors.Rows.Count = 1
            For Each lNumber As Integer In GetErrorNumbers()
                lValue = GetErrorValue(lNumber)
                If lValue = 0 Then Continue For
                lIndex = GetParamIndexOfNumber(lNumber)
                sHexValue = "&H" & Hex(lValue)
                WriteErrorRow(CStr(lNumber), sParams(lIndex).sName, GetParamFormat(lIndex, lValue), Now, False)
                If sParams(lIndex).bHexValue Then WriteErrorDescription(lNumber, sHexValue, flxGrgCurrentErrors, False)
            Next
            flxGrgCurrentErrors.EndUpdate()
            flxGrgCurrentErrors.AutoSizeRows()
            CheckPrintEnabled()
        Catch ex As Exception
            flxGrgCurrentErrors.EndUpdate()
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each error parameter whose value changed since it was last written into the time
    ''' stamp list, with the time of the change (a value going back to 0 too).
    ''' </summary>
    Public Sub RefreshError()
        Dim lValue As Integer
        Dim lOldValue As Integer
        Dim lIndex As Integer
        Dim sHexValue As String
        Try
            For Each lNumber As Integer In GetErrorNumbers()
                lValue = GetErrorValue(lNumber)
                If Not sErrTimeQueue.TryGetValue(lNumber, lOldValue) Then lOldValue = 0
                If lValue = lOldValue Then Continue For
                sErrTimeQueue(lNumber) = lValue
                lIndex = GetParamIndexOfNumber(lNumber)
                sHexValue = "&H" & Hex(lValue)
                WriteErrorTimeRow(CStr(lNumber), sParams(lIndex).sName, GetParamFormat(lIndex, lValue), Now)
                If lValue <> 0 And sParams(lIndex).bHexValue Then WriteErrorDescription(lNumber, sHexValue, flxGrdCurrentErrorsTime)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Called by the main loop while online: reads the error parameters from the unit once a
    ''' second and renews both lists when a value changed.
    ''' </summary>
    Public Sub MainLoop()
        If Not bFormIsLoaded Or Not bOnline Then Exit Sub
        If (Now - dLastErrorRead).TotalMilliseconds < 1000 Then Exit Sub
        dLastErrorRead = Now
        Dim lNumbers() As Integer = GetErrorNumbers()
        If lNumbers.Length = 0 Then Exit Sub
        Dim lOldValues() As Integer = lNumbers.Select(Function(n) GetErrorValue(n)).ToArray()
        If Not GetManyValues(lNumbers) Then Exit Sub
        If Not lNumbers.Select(Function(n) GetErrorValue(n)).SequenceEqual(lOldValues) Then
            SetErrors()
            RefreshError()
        End If
    End Sub

    Private Sub RenderReport(ByVal prnSet As System.Drawing.Printing.PrinterSettings, ByVal oPrnDoc As C1.C1Preview.C1PrintDocument)
        RenderGridReport(oPrnDoc, Me.Text, 2, flxGrgCurrentErrors, flxGrdCurrentErrorsTime)
    End Sub

End Class
