Option Strict Off
Option Explicit On

' Parameters, measurement sets and lists of the protocol layer (byte layout: Kommunikation.vb).
Partial Module Kommunikation

#Region "Parameter table"

    ''' <summary>Rebuilds lParamIndex (number -> index in sParams) and lParamMaxIndex.</summary>
    Public Sub BuildParamIndex()
        lParamIndex.Clear()
        lParamMaxIndex = 0
        If sParams Is Nothing Then Exit Sub
        For i As Integer = 1 To UBound(sParams)
            If sParams(i) IsNot Nothing AndAlso sParams(i).lNumber > 0 Then
                If Not lParamIndex.ContainsKey(sParams(i).lNumber) Then lParamIndex.Add(sParams(i).lNumber, i)
                lParamMaxIndex = i
                If sParams(i).lNumber > lAktMaxNumber Then lAktMaxNumber = sParams(i).lNumber
            End If
        Next
    End Sub

    ''' <summary>Index of a parameter number in sParams, 0 when it does not exist.</summary>
    Public Function GetParamIndexOfNumber(ByVal lNumber As Integer) As Integer
        Dim lIndex As Integer
        If sParams Is Nothing Then Return 0
        If lParamIndex.TryGetValue(lNumber, lIndex) Then
            If lIndex <= UBound(sParams) AndAlso sParams(lIndex) IsNot Nothing AndAlso sParams(lIndex).lNumber = lNumber Then Return lIndex
        End If
        BuildParamIndex()
        If lParamIndex.TryGetValue(lNumber, lIndex) Then Return lIndex
        Return 0
    End Function

    Public Function NumberExist(ByVal lNumber As Integer, Optional ByVal wLevel As Integer = -1) As Boolean
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Return False
        ' No level given (Nothing, as frmPLC_Editor.CheckCommonParams passes it): the current level.
        If wLevel <= 0 Then wLevel = wAktLevel
        Return sParams(lIndex).wLevel <= wLevel
    End Function

    ''' <summary>
    ''' Takes the next number from the front of sText (fields separated by ';', ',', tab or space)
    ''' and removes it with its separator. "&amp;H" numbers are read as hex.
    ''' </summary>
    Public Function GetNextNumber(ByRef sText As String) As Integer
        Dim i As Integer
        Dim sField As String
        sText = sText.TrimStart(" "c, vbTab, ";"c, ","c)
        i = sText.IndexOfAny({";"c, ","c, " "c, CChar(vbTab)})
        If i < 0 Then
            sField = sText
            sText = ""
        Else
            sField = sText.Substring(0, i)
            sText = sText.Substring(i + 1)
        End If
        Return CInt(Val(sField))
    End Function

    Public Function IsErrorNumber(ByVal lNumber As Integer) As Boolean
        Return sErrorNumbersDict.ContainsKey(lNumber)
    End Function

    ''' <summary>Index of an error parameter in the error list, -1 when it is none.</summary>
    Public Function ParamNumberToErrorIndex(ByVal lNumber As Integer) As Integer
        Dim lIndex As Integer
        If sErrorNumbersDict.TryGetValue(lNumber, lIndex) Then Return lIndex
        Return -1
    End Function

    ''' <summary>Internal value (lUnValue) -> shown value (fValue), rounded to fNk unless bNoRound.</summary>
    Public Sub NormValue(ByVal p As HwParameters.Parameter, Optional ByVal bNoRound As Boolean = False)
        If p Is Nothing Then Exit Sub
        With p
            If .bNorm And .fIntMax <> .fIntMin Then
                .fValue = .fParMin + (.lUnValue - .fIntMin) * (.fParMax - .fParMin) / (.fIntMax - .fIntMin)
                If Not bNoRound And .fNk > 0 Then .fValue = Math.Round(.fValue * .fNk) / .fNk
            Else
                .fValue = .lUnValue
            End If
        End With
    End Sub

    ''' <summary>Shown value (fValue) -> internal value (lUnValue).</summary>
    Public Sub UnnormValue(ByVal p As HwParameters.Parameter)
        If p Is Nothing Then Exit Sub
        With p
            If .bNorm And .fParMax <> .fParMin Then
                .lUnValue = CInt(Math.Round(.fIntMin + (.fValue - .fParMin) * (.fIntMax - .fIntMin) / (.fParMax - .fParMin)))
            Else
                .lUnValue = CInt(Math.Round(.fValue))
            End If
        End With
    End Sub

    Public Function GetValueFromBits(ByVal lValue As Integer, ByVal wStartBit As Integer, ByVal wLength As Integer) As Integer
        If wLength <= 0 Then wLength = 1
        Return CInt((CLng(lValue) >> wStartBit) And ((1L << wLength) - 1))
    End Function

    ''' <summary>Writes lNewValue into wLength bits of lValue from wStartBit; returns the new value.</summary>
    Public Function SetValueInBits(ByRef lValue As Integer, ByVal wStartBit As Integer, ByVal lNewValue As Integer, Optional ByVal wLength As Integer = 1) As Integer
        If wLength <= 0 Then wLength = 1
        Dim lMask As Long = ((1L << wLength) - 1) << wStartBit
        Dim lResult As Long = ((CLng(lValue) And Not lMask) Or ((CLng(lNewValue) << wStartBit) And lMask)) And &HFFFFFFFFL
        lValue = CInt(If(lResult > Integer.MaxValue, lResult - 4294967296L, lResult))
        Return lValue
    End Function

    Private Function WriteParamNumber(ByVal lNumber As Integer) As String
        If sGovernor.bControlHasLongParamNumbers Then Return WriteLong(lNumber)
        Return WriteWord(lNumber)
    End Function

    ''' <summary>Stores an internal value read from the unit in sParams.</summary>
    Private Sub StoreUnitValue(ByVal lNumber As Integer, ByVal lRawValue As Integer)
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Exit Sub
        With sParams(lIndex)
            If Not .bNorm And .fIntMin >= 0 And .fIntMax > 0 And .fIntMax <= 65535 Then lRawValue = lRawValue And &HFFFF
            .lUnValue = lRawValue
        End With
        NormValue(sParams(lIndex), False)
    End Sub

    ''' <summary>Reads one parameter from the unit into sParams. bShowError: a timeout ends the link.</summary>
    Public Function GetValue(ByVal lNumber As Integer, Optional ByVal bShowError As Boolean = False) As Boolean
        If Not bOnline Then Return False
        SyncLock oCommLock
            If CommRequest("p", WriteParamNumber(lNumber)) Then
                StoreUnitValue(lNumber, ReadLong())
                Return True
            End If
        End SyncLock
        If bShowError And bTimeOut Then StopCommunication(True, True)
        Return False
    End Function

    ''' <summary>Reads several parameters with one request (bGetManyParamsCommand), else one by one.</summary>
    Public Function GetManyValues(ByVal lNumbers() As Integer, Optional ByVal bShowError As Boolean = False) As Boolean
        If Not bOnline Then Return False
        If Not sGovernor.bGetManyParamsCommand Then
            For Each lNumber As Integer In lNumbers
                If Not GetValue(lNumber, bShowError) Then Return False
            Next
            Return True
        End If
        Dim sPayload As String = WriteWord(lNumbers.Length)
        For Each lNumber As Integer In lNumbers
            sPayload &= WriteParamNumber(lNumber)
        Next
        SyncLock oCommLock
            If CommRequest("n", sPayload) Then
                For Each lNumber As Integer In lNumbers
                    StoreUnitValue(lNumber, ReadLong())
                Next
                Return True
            End If
        End SyncLock
        If bShowError And bTimeOut Then StopCommunication(True, True)
        Return False
    End Function

    ''' <summary>
    ''' Sets a parameter to fValue (shown unit). Online the unit gets the value first; the table
    ''' takes the value the unit holds then. The other open forms learn of the change; lHandle is
    ''' the calling form's window handle, that form is not told.
    ''' </summary>
    Public Function SetValue(ByVal lNumber As Integer, ByVal fValue As Double, Optional ByVal lHandle As Integer = 0) As Boolean
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Return False
        Dim p As Parameter = sParams(lIndex)
        Dim fOldValue As Double = p.fValue
        p.fValue = fValue
        UnnormValue(p)
        If bOnline Then
            Dim lResult As Integer
            SyncLock oCommLock
                lResult = CommCommand("s", WriteParamNumber(lNumber) & WriteLong(p.lUnValue))
            End SyncLock
            If lResult <> 0 Then
                ' A refused value is not kept: the table holds the unit's value again.
                p.fValue = fOldValue
                UnnormValue(p)
                If lResult = -1 Then StopCommunication(True, True)
                Return False
            End If
        End If
        NormValue(p, False)
        OpenFormsStatusChange(eCommStatus.eParamsChanged, lNumber, True, lHandle)
        Return True
    End Function

#End Region

#Region "Sets"

    ''' <summary>Hands out a free set number (1, 2, ...).</summary>
    Public Function GetNewSetNumber() As Short
        Dim w As Short
        For w = 1 To CShort(UBound(sParamSet))
            If Not sParamSet(w).bUsed Then Exit For
        Next
        If w > UBound(sParamSet) Then
            ReDim Preserve sParamSet(w)
            ReDim Preserve sSet(w)
        End If
        If UBound(sSet) < w Then ReDim Preserve sSet(w)
        sParamSet(w).bUsed = True
        ClearSet(w, False)
        Return w
    End Function

    ''' <summary>Empties set wSet on the PC; bFree also gives its number back.</summary>
    Public Sub ClearSet(ByVal wSet As Integer, ByVal bFree As Boolean)
        If wSet <= 0 Or wSet > UBound(sSet) Then Exit Sub
        sSet(wSet).wSetLength = 0
        ReDim sSet(wSet).lNumber(0)
        sParamSet(wSet).wSetLength = 0
        sParamSet(wSet).bSetOrParam = False
        If bFree Then sParamSet(wSet).bUsed = False
    End Sub

    ''' <summary>Empties set wSet on the PC and in the unit.</summary>
    Public Sub ClearSetComm(ByVal wSet As Integer, ByVal bFree As Boolean)
        If wSet <= 0 Or wSet > UBound(sSet) Then Exit Sub
        If bOnline And sParamSet(wSet).bSetOrParam Then
            SyncLock oCommLock
                CommCommand("c", ChrW(GetLow(wSet)))
            End SyncLock
        End If
        ClearSet(wSet, bFree)
    End Sub

    ''' <summary>Unit sets of a new link start empty.</summary>
    Private Sub ClearAllSetsOnUnit()
        For w As Integer = 1 To UBound(sParamSet)
            sParamSet(w).bSetOrParam = False
            sParamSet(w).wSetLength = 0
        Next
    End Sub

    Public Sub AddToSet(ByVal lNumber As Integer, ByVal wSet As Integer)
        If wSet <= 0 Or wSet > UBound(sSet) Then Exit Sub
        If GetParamIndexOfNumber(lNumber) = 0 Then Exit Sub
        With sSet(wSet)
            If .lNumber Is Nothing Then ReDim .lNumber(0)
            For i As Integer = 1 To .wSetLength
                If .lNumber(i) = lNumber Then Exit Sub
            Next
            .wSetLength += 1S
            ReDim Preserve .lNumber(.wSetLength)
            .lNumber(.wSetLength) = lNumber
        End With
    End Sub

    ''' <summary>Defines set wSet in the unit. False: the unit holds no such set (values are then read singly).</summary>
    Public Function MakeSet(ByVal wSet As Integer) As Boolean
        Return MakeSetComm(wSet)
    End Function

    Public Function MakeSetComm(ByVal wSet As Integer) As Boolean
        If wSet <= 0 Or wSet > UBound(sSet) Then Return False
        sParamSet(wSet).bSetOrParam = False
        sParamSet(wSet).wSetLength = 0
        If Not bOnline Or sSet(wSet).wSetLength = 0 Then Return False
        Dim sPayload As String = ChrW(GetLow(wSet)) & WriteWord(sSet(wSet).wSetLength)
        For i As Integer = 1 To sSet(wSet).wSetLength
            sPayload &= WriteParamNumber(sSet(wSet).lNumber(i))
        Next
        Dim lResult As Integer
        SyncLock oCommLock
            lResult = CommCommand("m", sPayload)
        End SyncLock
        If lResult = 0 Then
            sParamSet(wSet).bSetOrParam = True
            sParamSet(wSet).wSetLength = sSet(wSet).wSetLength
            Return True
        End If
        If lResult = -1 Then StopCommunication(True, True)
        Return False
    End Function

    ''' <summary>Asks the unit for the values of set wSet; ReadSet takes the reply.</summary>
    Public Sub StartSet(ByVal wSet As Integer)
        If Not bOnline Or wSet <= 0 Or wSet > UBound(sSet) Then Exit Sub
        If sParamSet(wSet).bSetOrParam Then
            SendCommand("g", ChrW(GetLow(wSet)))
        End If
    End Sub

    ''' <summary>Takes the reply to StartSet into sParams; a set the unit does not hold is read value by value.</summary>
    Public Function ReadSet(ByVal wSet As Integer) As Boolean
        If Not bOnline Or wSet <= 0 Or wSet > UBound(sSet) Then Return False
        If Not sParamSet(wSet).bSetOrParam Then
            Dim lNumbers(sSet(wSet).wSetLength - 1) As Integer
            Array.Copy(sSet(wSet).lNumber, 1, lNumbers, 0, sSet(wSet).wSetLength)
            Return GetManyValues(lNumbers, False)
        End If
        lChecksum = 0
        If WaitForBytes(2, fGlobalTimeout) Then
            Dim lCount As Integer = ReadWord()
            If WaitForBytes(lCount, fGlobalTimeout) Then
                For i As Integer = 1 To Math.Min(CInt(sSet(wSet).wSetLength), (lCount - 2) \ 4)
                    StoreUnitValue(sSet(wSet).lNumber(i), ReadLong())
                Next
                Return True
            End If
        End If
        Return False
    End Function

    Public Function GetSet(ByVal wSet As Integer) As Boolean
        SyncLock oCommLock
            ' On a legacy link each sampling (the graphs') waits wGraphDelayTime ms more.
            If wLegacySupport = 1 Then Wait(wGraphDelayTime / 1000)
            StartSet(wSet)
            Return ReadSet(wSet)
        End SyncLock
    End Function

#End Region

#Region "Lists"

    ''' <summary>Reads every parameter of the table from the unit. 0 = read, -1 = timeout.</summary>
    Public Function GetAllListValues() As Short
        Dim oNumbers As New List(Of Integer)
        If sParams Is Nothing Then Return 0
        For i As Integer = 1 To UBound(sParams)
            If sParams(i) IsNot Nothing AndAlso sParams(i).lNumber > 0 Then oNumbers.Add(sParams(i).lNumber)
        Next
        For lStart As Integer = 0 To oNumbers.Count - 1 Step 32
            Dim lPart() As Integer = oNumbers.Skip(lStart).Take(32).ToArray()
            If Not GetManyValues(lPart, False) Then Return -1
            If sWaiting.bSendProgressBar Then sWaiting.lProgressBytesCount = lStart
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Writes every settable parameter (not list 1, level within wAktLevel) to the unit and saves
    ''' them there when bSavePara. -1 = all sent (and saved), else the unit's code.
    ''' </summary>
    Public Function CommSendAllListValues(ByVal bSavePara As Boolean) As Short
        If Not bOnline Then Return 0
        For i As Integer = 1 To UBound(sParams)
            Dim p As Parameter = sParams(i)
            If p Is Nothing OrElse p.lNumber <= 0 OrElse p.wListNumber = 1 OrElse p.wLevel > wAktLevel Then Continue For
            UnnormValue(p)
            Dim lResult As Integer
            SyncLock oCommLock
                lResult = CommCommand("s", WriteParamNumber(p.lNumber) & WriteLong(p.lUnValue))
            End SyncLock
            If lResult = -1 Then Return 0
        Next
        If bSavePara Then
            If CommSavePara() <> 0 Then Return 0
        End If
        Return -1
    End Function

    ''' <summary>
    ''' Loads the values of the parameter file of sFileDlg(0) (up to wLevel) into sParams without
    ''' the load dialog; bSendToUnit also writes them to the unit while online. True = loaded (and
    ''' sent).
    ''' </summary>
    Public Function LoadParamsInBackground(ByVal wLevel As Integer, ByVal bSendToUnit As Boolean) As Boolean
        Dim sText As String = ""
        Dim bHWSection, bSWSection As Boolean
        If Not LoadParamsToString(sFileDlg(0).sPath & sFileDlg(0).sFileName, sText, vGlobalHandOver) Then Return False
        If Not ExtractParams(sText, sListPar, bHWSection, bSWSection, wLevel) Then Return False
        If sListPar Is Nothing OrElse sListPar.Count = 0 Then Return False
        For Each sEntry As ListParStruct In sListPar
            If sEntry.lIndex > 0 And sEntry.lIndex <= UBound(sParams) Then sParams(sEntry.lIndex).fValue = sEntry.fValue
        Next
        If bSendToUnit And bOnline Then
            If CommSendAllListValues(False) <> -1 Then Return False
        End If
        Return True
    End Function

    ''' <summary>Switches the unit between reference page (True) and working page. 0 = done.</summary>
    Public Function SetRefOrWorkPage(ByVal bRefPage As Boolean) As Short
        If Not bOnline Then Return -1
        SyncLock oCommLock
            Return CShort(CommCommand("G", ChrW(If(bRefPage, 1, 0))))
        End SyncLock
    End Function

#End Region

End Module
