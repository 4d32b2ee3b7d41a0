' Opens the curve and map windows and handles parameter lookup, unit conversion and a few grid and
' window helpers, all through module-level state such as sParams, sCurve, sMap, the window arrays
' and the lGlobalHandOver/wGlobalHandOver pair. LoadCurveOrMap sets that pair before any curve or
' map window is created or told to switch, so the window sees the chosen index and mode. Most
' lookups go through GetParamInfo, which matches on lNumber. MakeNewUnit, IsUnitVariable and
' ChangeableUnits share one set of eight unit strings: the last two list them in matching order,
' metric against Anglo-American.
Option Explicit On

Partial Module Params

    ''' <summary>
    ''' Reads the element index from s with GetNextNumber, then opens it in one of two slots: slot 1
    ''' if the element's bShowMeasurements is set (wGlobalHandOver = -1), otherwise slot 0
    ''' (wGlobalHandOver = 0). t must be exactly "curve" or "map", and any other value does nothing.
    ''' A null list or an index not below Count also does nothing. If that slot's window is already
    ''' active, it is restored or focused and switched to the new index. Otherwise a new MDI child
    ''' is created and shown.
    ''' </summary>
    Public Sub LoadCurveOrMap(ByVal t As String, ByVal s As String, ByVal Optional bOnlyOneElement As Boolean = True)

        lGlobalHandOver = GetNextNumber(s)

        If t = "curve" Then
            If Not sCurve Is Nothing Then
                If lGlobalHandOver < sCurve.Count Then

                    If sCurve(lGlobalHandOver).bShowMeasurements Then
                        wGlobalHandOver = -1

                        If bMeasCurveActive Then
                            If frm2DCurve(1).WindowState = FormWindowState.Minimized Then
                                frm2DCurve(1).WindowState = FormWindowState.Normal
                            Else
                                frm2DCurve(1).Focus()
                            End If

                            frm2DCurve(1).SetNewCurve(lGlobalHandOver)
                        Else
                            frm2DCurve(1) = New frmCurve(bOnlyOneElement)
                            frm2DCurve(1).MdiParent = gfrmMain
                            frm2DCurve(1).Show()

                            ' A window that comes back disabled after Show is treated as failing
                            ' to open. It is closed and a message is shown instead.
                            If frm2DCurve(1).Enabled = False Then
                                frm2DCurve(1).Enabled = True   ' Mono closes no disabled form
                                frm2DCurve(1).Close()

                                Call MainModule.NORROLIXMsgBox(sLanguage(1065), MsgBoxStyle.Exclamation, sLanguage(809), -1)
                            End If
                        End If
                    Else
                        wGlobalHandOver = 0

                        If bEditCurveActive Then
                            ' When the editing curve window is already the active child, restore
                            ' and focus are skipped, but the new curve is still loaded below.
                            If GetActivChildForm() <> EnumChildForms.ctSCHAR Then
                                If frm2DCurve(0).WindowState = FormWindowState.Minimized Then
                                    frm2DCurve(0).WindowState = FormWindowState.Normal
                                Else
                                    frm2DCurve(0).Focus()
                                End If
                            End If

                            frm2DCurve(0).SetNewCurve(lGlobalHandOver)
                        Else
                            frm2DCurve(0) = New frmCurve(bOnlyOneElement)
                            frm2DCurve(0).MdiParent = gfrmMain
                            frm2DCurve(0).Show()

                            If frm2DCurve(0).Enabled = False Then
                                frm2DCurve(0).Enabled = True   ' Mono closes no disabled form
                                frm2DCurve(0).Close()

                                Call MainModule.NORROLIXMsgBox(sLanguage(1067), MsgBoxStyle.Exclamation, sLanguage(251), -1)
                            End If
                        End If
                    End If
                End If
            End If
        ElseIf t = "map" Then
            If Not sMap Is Nothing Then
                If lGlobalHandOver < sMap.Count Then

                    If sMap(lGlobalHandOver).bShowMeasurements Then
                        wGlobalHandOver = -1

                        If bMeasMapActive Then
                            If frm3DMap(1).WindowState = FormWindowState.Minimized Then
                                frm3DMap(1).WindowState = FormWindowState.Normal
                            Else
                                frm3DMap(1).Focus()
                            End If

                            frm3DMap(1).SetNewMap(lGlobalHandOver)
                        Else
                            frm3DMap(1) = New frmMap(bOnlyOneElement)
                            frm3DMap(1).MdiParent = gfrmMain
                            frm3DMap(1).Show()

                            If frm3DMap(1).Enabled = False Then
                                frm3DMap(1).Enabled = True   ' Mono closes no disabled form
                                frm3DMap(1).Close()

                                Call MainModule.NORROLIXMsgBox(sLanguage(1066), MsgBoxStyle.Exclamation, sLanguage(393), -1)
                            End If
                        End If
                    Else
                        wGlobalHandOver = 0

                        If bEditMapActive Then
                            ' As with curves, restore and focus are skipped when the map editor is
                            ' already the active child, and the map is still switched.
                            If GetActivChildForm() <> EnumChildForms.ctSKFN Then
                                If frm3DMap(0).WindowState = FormWindowState.Minimized Then
                                    frm3DMap(0).WindowState = FormWindowState.Normal
                                Else
                                    frm3DMap(0).Focus()
                                End If
                            End If

                            frm3DMap(0).SetNewMap(lGlobalHandOver)
                        Else
                            frm3DMap(0) = New frmMap(bOnlyOneElement)
                            frm3DMap(0).MdiParent = gfrmMain
                            frm3DMap(0).Show()

                            If frm3DMap(0).Enabled = False Then
                                frm3DMap(0).Enabled = True   ' Mono closes no disabled form
                                frm3DMap(0).Close()

                                Call MainModule.NORROLIXMsgBox(sLanguage(1061), MsgBoxStyle.Exclamation, sLanguage(231), -1)
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds a tree node for each file in oDirList with the tag's extension, but only for the tags
    ''' "norrolix" and "crv". If the directory cannot be listed, it is treated as having no files.
    ''' </summary>
    Private Sub AddLinktoFile(ByVal oDirList As System.IO.DirectoryInfo, ByVal sTag As String,
    ByVal indexFileImage As Integer, ByVal indexSelectedFileImage As Integer)
        If sTag = "norrolix" Or sTag = "crv" Then
            Dim oFileList() As System.IO.FileInfo
            Dim strFullPathFile As String
            Dim nextnode As TreeNode

            Try
                oFileList = oDirList.GetFiles("*" & Tags.GetExtByTag(sTag))
            Catch ex As Exception
                oFileList = Nothing
            End Try

            If Not oFileList Is Nothing Then
                If oFileList.Length > 0 Then
                    For iFileNumber As Integer = 0 To oFileList.Length - 1
                        ' The node key is the parent folder name plus the bare file name, for
                        ' example "Curves\foo" for ...\Curves\foo.crv. The existence check adds
                        ' the extension back.
                        strFullPathFile = oFileList(iFileNumber).Directory.Name & "\" & System.IO.Path.GetFileNameWithoutExtension(oFileList(iFileNumber).Name)
                        If Not NodeExist(gfrmParametrizing.treeParametrizing(1), strFullPathFile & Tags.GetExtByTag(sTag)) Then
                            'Add Node to Treeview
                            Dim sNodeTag As String = sTag
                            ' A crv file whose text contains "AutoScale" gets the node tag "crvT".
                            ' If the file cannot be read, it keeps "crv".
                            If sTag = "crv" Then
                                Dim bHasAutoScale As Boolean = False
                                Try
                                    bHasAutoScale = System.IO.File.ReadAllText(oFileList(iFileNumber).FullName).Contains("AutoScale")
                                Catch ex As Exception
                                End Try
                                If bHasAutoScale Then
                                    sNodeTag = "crvT"
                                End If
                            End If
                            nextnode = AddNodeAutoKey(gfrmParametrizing.treeParametrizing(1), strFullPathFile, CShort(11), Nothing, 5, 6, indexFileImage, indexSelectedFileImage, True, sNodeTag, Nothing)
                            ' A parent node that has no tag yet is labelled "Common".
                            If nextnode.Parent.Tag Is Nothing Then nextnode.Parent.Tag = "Common"
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the one parameter whose lNumber equals iParamNumber, or Nothing for zero or negative
    ''' numbers. SingleOrDefault throws if two entries share the number.
    ''' </summary>
    Public Function GetParamInfo(ByVal oParams As Kommunikation.Parameter(), ByVal iParamNumber As Integer) As Kommunikation.Parameter
        If iParamNumber > 0 Then
            Return oParams.SingleOrDefault(Function(p) p.lNumber = iParamNumber)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' True only when a single entry matches both the number and the exact name. Zero or negative
    ''' numbers give False.
    ''' </summary>
    Public Function IsParameterExist(ByVal oParams As Kommunikation.Parameter(), ByVal iParameterNumber As Integer, ByVal sParameterName As String) As Boolean
        If iParameterNumber > 0 Then
            Return oParams.Any(Function(p) p.lNumber = iParameterNumber And p.sName = sParameterName)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Turns the typed text plus an optional key event into an existing parameter number. Ctrl sets
    ''' a step of 100 and Shift a step of 10, and Ctrl wins if both are held. Up adds the step and
    ''' Down subtracts it. The result is clamped to 0..lAktMaxNumber and then snapped to a real
    ''' entry of sParams.
    ''' </summary>
    Public Function CheckInputNumber(ByVal sInputNum As String, Optional ByVal e As KeyEventArgs = Nothing) As Integer
        Dim lInputNumber As Integer
        Dim wUpDown As Short
        Dim lUpDownStep As Integer = 0

        If e Is Nothing Then
            lUpDownStep = 0
        Else
            If e.Control Then
                lUpDownStep = 100
            Else
                If e.Shift Then
                    lUpDownStep = 10
                End If
            End If
        End If

        If e Is Nothing Then
            wUpDown = 0
        Else
            If e.KeyCode = Keys.Up Then
                wUpDown = 1
            ElseIf e.KeyCode = Keys.Down Then
                wUpDown = -1
            Else
                wUpDown = 0
            End If
        End If

        ' Empty or non-numeric text counts as 0. Text that IsNumeric accepts but Integer.TryParse
        ' rejects, such as "12.5", also ends as 0, because a failed TryParse writes 0.
        If Not sInputNum = "" And IsNumeric(sInputNum) Then
            Integer.TryParse(sInputNum, lInputNumber)
        Else
            lInputNumber = 0
        End If

        If lUpDownStep < 0 Then lUpDownStep = 0
        ' The step is reduced by one, to 99 or 9, while 0 stays 0. Example: "250" with Ctrl+Up
        ' gives 349, and the result is the first parameter numbered 349 or higher.
        If lUpDownStep > 0 Then lUpDownStep -= 1

        If wUpDown = 1 Then
            lInputNumber = lInputNumber + lUpDownStep
        ElseIf wUpDown = -1 Then
            lInputNumber = lInputNumber - lUpDownStep
        End If

        If lInputNumber > lAktMaxNumber Then
            lInputNumber = lAktMaxNumber
        End If

        If lInputNumber < 0 Then
            lInputNumber = 0
        End If

        If lInputNumber >= 0 Then
            If wUpDown = 1 Then
                ' Up and plain input pick the lowest parameter at or above the value. Down picks
                ' the highest at or below it.
                Return sParams.OrderBy(Function(x) x.lNumber).FirstOrDefault(Function(a) a.lNumber >= lInputNumber).lNumber
            ElseIf wUpDown = -1 Then
                Return sParams.OrderBy(Function(x) x.lNumber).LastOrDefault(Function(a) a.lNumber <= lInputNumber).lNumber
            Else
                Return sParams.OrderBy(Function(x) x.lNumber).FirstOrDefault(Function(a) a.lNumber >= lInputNumber).lNumber
            End If
        Else
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Two-step lookup: sErrorNumbersDict maps the parameter number to a key into sErrorBitsDict,
    ''' whose entry gives the text for the bit. An unknown parameter gives sLanguage(584) when
    ''' bDefaultText is set, and an empty string otherwise.
    ''' </summary>
    Public Function GetErrorBitDescription(ByVal lParamNumber As Integer, ByVal lBitNo As Integer, Optional ByVal bDefaultText As Boolean = False) As String
        Dim iDictKey As Integer

        If sErrorNumbersDict.TryGetValue(lParamNumber, iDictKey) Then
            Return sErrorBitsDict(iDictKey).GetValue(lBitNo)
        Else
            'Fehlermeldung Parameter nicht in sErrorBitsDict.
            If bDefaultText Then Return sLanguage(584)
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Same two-step lookup for the error mask, using sErrorMaskNumbersDict and sErrorMaskBitsDict,
    ''' with the same fallback texts.
    ''' </summary>
    Public Function GetErrorMaskBitDescription(ByVal lParamNumber As Integer, ByVal lBitNo As Integer, Optional ByVal bDefaultText As Boolean = False) As String
        Dim iDictKey As Integer

        If sErrorMaskNumbersDict.TryGetValue(lParamNumber, iDictKey) Then
            Return sErrorMaskBitsDict(iDictKey).GetValue(lBitNo)
        Else
            'Fehlermeldung Parameter nicht in sErrorMaskBitsDict.
            If bDefaultText Then Return sLanguage(584)
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Opens the trace graph window, or reuses it if it is already active. In command mode a new
    ''' window is created but stays hidden rather than being attached to the main form.
    ''' </summary>
    Public Sub LoadFrmT(ByVal TraceParameters As List(Of String), ByVal MonitorParameters As List(Of String))
        ' The ForceWindowClose flag is set on the existing window before that window is restored
        ' or focused below.
        If bGrafikTActive Then gfrmGraphT.ForceWindowClose = True

        If Not bGrafikTActive Then
            gfrmGraphT = New frmGraphT(TraceParameters, MonitorParameters)
            If bInCommandMode Then
                gfrmGraphT.Hide()
            Else
                gfrmGraphT.MdiParent = gfrmMain

                Call ShowForm(gfrmGraphT)
            End If
        Else
            If gfrmGraphT.WindowState = FormWindowState.Minimized Then
                gfrmGraphT.WindowState = FormWindowState.Normal
            Else
                ' If the trace window is already the active child, it is started through its Start
                ' button instead, but only while online or while the recorder animation runs.
                If GetActivChildForm() <> EnumChildForms.ctTRCF Then
                    gfrmMain.Focus()
                    gfrmGraphT.Focus()
                Else
                    If bOnline Or bRecorderAnimation Then
                        gfrmGraphT.cmdStart.PerformClick()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' True only if wCurve lies within the bounds of sCurve and that entry has a non-empty name.
    ''' </summary>
    Public Function CheckCurveExist(ByVal wCurve As Short) As Boolean

        CheckCurveExist = False

        If UBound(sCurve) >= wCurve Then
            If sCurve(wCurve).sName <> "" Then
                CheckCurveExist = True
            End If
        End If

    End Function
    ''' <summary>
    ''' Reads the SensorMonitoring section and stores that list of numbers in oSensorMonitorNumber
    ''' </summary>
    Private Sub GetSensorMonitoringList(ByVal vParFile As String())
        ' Each data line gives the category, current value and error number first. Only lines
        ' where both numbers pass NumberExist and the category is 0 or more are stored. The rest
        ' of the fields are then read in a fixed order.
        Dim lCategoryOfMonitoring As Integer
        Dim lCurrentValue As Integer
        Dim lError As Integer
        Dim sHelp As String
        Dim iHelpIndex As Integer

        sHelp = ""
        iHelpIndex = 0

        ' oSensorMonitorNumber stays Nothing when the section is missing, and is an empty
        ' collection when the section exists but has no valid lines.
        oSensorMonitorNumber = Nothing

        If SearchForNextStringField(vParFile, iHelpIndex, "[SensorMonitoring]") Then
            oSensorMonitorNumber = New colSensorMonitorParNumbers
            sHelp = vParFile(iHelpIndex)
            ' Reading stops at the first empty line. Each GetNextNumber call on sHelp yields the
            ' next field of the line.
            While sHelp <> ""
                lCategoryOfMonitoring = GetNextNumber(sHelp)
                lCurrentValue = GetNextNumber(sHelp)
                lError = GetNextNumber(sHelp)
                If (NumberExist(lCurrentValue) And NumberExist(lError) And lCategoryOfMonitoring >= 0) Then
                    Dim sm As SensorMonitorParNumbers = New SensorMonitorParNumbers
                    sm.lCategoryOfMonitoring = lCategoryOfMonitoring

                    'Monitoring variables
                    If NumberExist(lCurrentValue) Then sm.lCurrentValue = lCurrentValue
                    If NumberExist(lError) Then sm.lError = lError

                    'Parameter for monitoring function
                    lCurrentValue = GetNextNumber(sHelp)
                    If NumberExist(lCurrentValue) Then sm.lStartDelay = lCurrentValue
                    lCurrentValue = GetNextNumber(sHelp)
                    If NumberExist(lCurrentValue) Then sm.lHysteresis = lCurrentValue
                    lCurrentValue = GetNextNumber(sHelp)
                    ' sm(0) and sm(1) are the two limit entries. Each has its own limit, delay,
                    ' rise/fall, ecy/warn and curve number. A field that fails NumberExist keeps
                    ' sm's default.
                    If NumberExist(lCurrentValue) Then sm(0).lLimit = lCurrentValue
                    lCurrentValue = GetNextNumber(sHelp)
                    If NumberExist(lCurrentValue) Then sm(0).lDelay = lCurrentValue
                    lCurrentValue = GetNextNumber(sHelp)
                    If NumberExist(lCurrentValue) Then sm(1).lLimit = lCurrentValue
                    lCurrentValue = GetNextNumber(sHelp)
                    If NumberExist(lCurrentValue) Then sm(1).lDelay = lCurrentValue
                    lCurrentValue = GetNextNumber(sHelp)
                    If NumberExist(lCurrentValue) Then sm.lActivation = lCurrentValue
                    lCurrentValue = GetNextNumber(sHelp)
                    If NumberExist(lCurrentValue) Then sm(0).lLimRiseOrFall = lCurrentValue
                    lCurrentValue = GetNextNumber(sHelp)
                    If NumberExist(lCurrentValue) Then sm(0).lLimEcyOrWarn = lCurrentValue
                    lCurrentValue = GetNextNumber(sHelp)
                    If NumberExist(lCurrentValue) Then sm(1).lLimRiseOrFall = lCurrentValue
                    lCurrentValue = GetNextNumber(sHelp)
                    If NumberExist(lCurrentValue) Then sm(1).lLimEcyOrWarn = lCurrentValue
                    lCurrentValue = GetNextNumber(sHelp)
                    ' Unlike the other fields, the two limit curve numbers are stored without the
                    ' NumberExist check.
                    sm(0).lLimCurveNumber = lCurrentValue
                    lCurrentValue = GetNextNumber(sHelp)
                    sm(1).lLimCurveNumber = lCurrentValue
                    lCurrentValue = GetNextNumber(sHelp)
                    If NumberExist(lCurrentValue) Then sm.lWarnCurveOn = lCurrentValue
                    lCurrentValue = GetNextNumber(sHelp)
                    If NumberExist(lCurrentValue) Then sm.lEcyCurveOn = lCurrentValue

                    'add to list
                    oSensorMonitorNumber.Add(sm)
                End If

                iHelpIndex += 1
                sHelp = vParFile(iHelpIndex)
            End While

        End If

    End Sub

    ''' <summary>
    ''' Checks four fixed parameter numbers. A number is kept at its position only if it exists at
    ''' the current access level (wAktLevel) and its name contains "Meter"; otherwise that position
    ''' stays 0. paramInfo always receives all four slots. The result is True when the first two
    ''' slots are both filled.
    ''' </summary>
    Public Function GetEngineOpChangeList(ByRef paramInfo() As Integer) As Boolean
        Dim lEngineOpChangeList() As Integer = {3871, 3872, 3873, 3874}
        Dim result() As Integer = Enumerable.Repeat(0, lEngineOpChangeList.Count).ToArray()
        For index = 0 To lEngineOpChangeList.Length - 1
            Dim tempOpChangeList As Integer = lEngineOpChangeList(index)
            ' AndAlso keeps GetParamInfo from being called for numbers that do not exist.
            If NumberExist(tempOpChangeList, wAktLevel) AndAlso GetParamInfo(sParams, tempOpChangeList).sName.Contains("Meter") Then
                result(index) = tempOpChangeList
            End If
        Next
        paramInfo = result
        Return result(0) > 0 And result(1) > 0
    End Function

    ''' <summary>
    ''' Switches a metric parameter to its Anglo-American unit, choosing the case by the trimmed
    ''' sOriginalUnit, not by sUnit. Limits are recomputed from fOriginalParMin/fOriginalParMax, so
    ''' repeated calls do not compound. A parameter with an empty sUnit is left untouched.
    ''' bSetNewParamDescription reports whether any case applied.
    ''' </summary>
    Public Sub MakeNewUnit(ByRef p As Kommunikation.Parameter, ByRef bSetNewParamDescription As Boolean)
        bSetNewParamDescription = False
        If p.sUnit <> String.Empty Then
            Dim sParamUnitOld As String = p.sUnit
            sParamUnitOld = Trim(p.sOriginalUnit)

            'Temperature
            If bDoubleOrSingleCharacter = False And sParamUnitOld = "°C" Or sParamUnitOld = "'C" Then
                If bDoubleOrSingleCharacter = False Then
                    p.sUnit = "°F"
                Else
                    p.sUnit = "'F"
                End If

                ' Offline only: the raw value is recomputed from the original limits when both
                ' limits differ from the originals, or when the raw value is 0 while fValue is not
                ' at the minimum.
                If bOnline = False And (Not p.fParMin = p.fOriginalParMin And Not p.fParMax = p.fOriginalParMax Or (p.lUnValue = 0 And p.fValue <> p.fParMin)) Then
                    p.fParMin = p.fOriginalParMin
                    p.fParMax = p.fOriginalParMax
                    Kommunikation.UnnormValue(p)
                End If

                ' A minimum of 0 stays 0 and only the maximum is scaled by 1.8: 0..150 °C gives
                ' 0..270. Otherwise both limits take ×1.8 + 32: -40..150 gives -40..302.
                If p.fParMin = 0 Then
                    p.fParMax = p.fOriginalParMax * 1.8
                Else
                    p.fParMin = p.fOriginalParMin * 1.8 + 32
                    p.fParMax = p.fOriginalParMax * 1.8 + 32
                End If

                bSetNewParamDescription = True
            End If
            'rpm
            If sParamUnitOld = "1/min" Then
                p.sUnit = "rpm"

                Kommunikation.UnnormValue(p)

                bSetNewParamDescription = True
            End If
            If sParamUnitOld = "1/min/s" Then
                p.sUnit = "rpmps"

                Kommunikation.UnnormValue(p)

                bSetNewParamDescription = True
            End If

            'Druck
            If sParamUnitOld = "bar" Then
                p.sUnit = "psi"

                If bOnline = False And (Not p.fParMin = p.fOriginalParMin And Not p.fParMax = p.fOriginalParMax Or (p.lUnValue = 0 And p.fValue <> p.fParMin)) Then
                    p.fParMin = p.fOriginalParMin
                    p.fParMax = p.fOriginalParMax
                    Kommunikation.UnnormValue(p)
                End If

                ' Example: 10 bar becomes about 145.04 psi.
                p.fParMin = p.fOriginalParMin * 14.503773773
                p.fParMax = p.fOriginalParMax * 14.503773773

                bSetNewParamDescription = True
            End If

            'Distance
            If sParamUnitOld = "km" Then
                p.sUnit = "mi"

                If bOnline = False And (Not p.fParMin = p.fOriginalParMin And Not p.fParMax = p.fOriginalParMax Or (p.lUnValue = 0 And p.fValue <> p.fParMin)) Then
                    p.fParMin = p.fOriginalParMin
                    p.fParMax = p.fOriginalParMax
                    Kommunikation.UnnormValue(p)
                End If

                ' Example: 100 km becomes about 62.14 mi.
                p.fParMin = p.fOriginalParMin * 0.62137119224
                p.fParMax = p.fOriginalParMax * 0.62137119224

                bSetNewParamDescription = True
            End If
            If sParamUnitOld = "m" Then
                p.sUnit = "yd"

                If bOnline = False And (Not p.fParMin = p.fOriginalParMin And Not p.fParMax = p.fOriginalParMax Or (p.lUnValue = 0 And p.fValue <> p.fParMin)) Then
                    p.fParMin = p.fOriginalParMin
                    p.fParMax = p.fOriginalParMax
                    Kommunikation.UnnormValue(p)
                End If

                ' Example: 100 m becomes 109.361 yd.
                p.fParMin = p.fOriginalParMin * 1.09361
                p.fParMax = p.fOriginalParMax * 1.09361

                bSetNewParamDescription = True
            End If

            'Driving speed
            If sParamUnitOld = "km/h" Then
                p.sUnit = "mph"

                If bOnline = False And (Not p.fParMin = p.fOriginalParMin And Not p.fParMax = p.fOriginalParMax Or (p.lUnValue = 0 And p.fValue <> p.fParMin)) Then
                    p.fParMin = p.fOriginalParMin
                    p.fParMax = p.fOriginalParMax
                    Kommunikation.UnnormValue(p)
                End If

                ' km/h uses the same factor as km, so 100 km/h becomes about 62.14 mph.
                p.fParMin = p.fOriginalParMin * 0.62137119224
                p.fParMax = p.fOriginalParMax * 0.62137119224

                bSetNewParamDescription = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Check paramter whether it is variable to change its units.
    ''' </summary>
    ''' <param name="sUnit">all kind of units</param>
    ''' <param name="isValueChangedAfterUnitChanged">when the value of the parameter only can be changed after its unit
    ''' has been changed.</param>
    ''' <returns>true if the input sUnit is variable according to the isValueChangedAfterUnitChanged</returns>
    Public Function IsUnitVariable(ByVal sUnit As String, Optional ByVal isValueChangedAfterUnitChanged As Boolean = False) As Boolean
        If isValueChangedAfterUnitChanged Then
            Return {"bar", "°C", "'C", "km", "m", "km/h"}.Contains(sUnit)
        End If
        Return {"1/min", "1/min/s"}.Contains(sUnit)
    End Function

    ''' <summary>
    ''' Both arrays have the same order, so index i of the metric list pairs with index i of the
    ''' Anglo-American list, as in "bar" with "psi".
    ''' </summary>
    Public Function ChangeableUnits(ByVal isUnitAngloAmerican As Boolean) As String()
        If isUnitAngloAmerican Then
            Return {"°F", "'F", "rpm", "rpmps", "psi", "mi", "yd", "mph"}
        End If
        Return {"°C", "'C", "1/min", "1/min/s", "bar", "km", "m", "km/h"}
    End Function

    ''' <summary>
    ''' Donot call it for the Synchronisation
    ''' </summary>
    Public Function onUnnormValue(ByVal iParamNumber As Integer, ByVal fValue As Double) As Integer
        ' Looks the parameter up by number, sets fValue, converts it with UnnormValue and returns
        ' the resulting raw value lUnValue.
        Dim p As Kommunikation.Parameter = GetParamInfo(sParams, iParamNumber)
        p.fValue = fValue
        Kommunikation.UnnormValue(p)
        Return p.lUnValue
    End Function

    ''' <summary>
    ''' Donot call it for the Synchronisation
    ''' </summary>
    Public Function onNormValue(ByVal iParamNumber As Integer, ByVal iValue As Integer) As Double
        ' Inverse of onUnnormValue: sets the raw value, converts it with NormValue(p, False) and
        ' returns fValue.
        Dim p As Kommunikation.Parameter = GetParamInfo(sParams, iParamNumber)
        p.lUnValue = iValue
        Kommunikation.NormValue(p, False)
        Return p.fValue
    End Function

    ''' <summary>
    ''' When the in/output contains a json string, the returned parameter number must have the field parameter number.
    ''' </summary>
    ''' <param name="iParamNumber">The paramter number to be check whether it is the field parameter number</param>
    Public Sub FieldParameterAdjustment(ByRef iParamNumber As Integer)
        ' The lNumber comparison confirms that the lookup actually found the number. A field
        ' parameter whose lFieldRefNumber differs then has its number replaced in place by that
        ' reference.
        If (GetParamInfo(sParams, iParamNumber).lNumber = iParamNumber) Then
            With GetParamInfo(sParams, iParamNumber)
                If .bParamField And Not .lFieldRefNumber = iParamNumber Then
                    iParamNumber = .lFieldRefNumber
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Changes die Farben der Zeilen
    ''' </summary>
    Public Sub SetZebraColor(ByRef oGrid As C1.Win.C1FlexGrid.C1FlexGrid)
        ' Acts only if the grid defines "ZebraStyle". With no user data at cell (0,0), every
        ' non-fixed row gets Normal. Otherwise the visible rows alternate, starting with
        ' ZebraStyle.
        Dim bState As Boolean = True
        If oGrid.Styles.Contains("ZebraStyle") Then
            If oGrid.GetUserData(0, 0) Is Nothing Then
                For r = oGrid.Rows.Fixed To oGrid.Rows.Count - 1
                    oGrid.Rows(r).Style = oGrid.Styles.Normal
                Next
            Else
                'Zebrastyle: Bei sichtbaren Zeilen jede 2. Zeile farbig
                For r = oGrid.Rows.Fixed To oGrid.Rows.Count - 1
                    If oGrid.Rows(r).Visible Then
                        If bState Then
                            oGrid.Rows(r).Style = oGrid.Styles.Item("ZebraStyle")
                            bState = False
                        Else
                            oGrid.Rows(r).Style = oGrid.Styles.Normal
                            bState = True
                        End If
                    Else
                        ' A hidden row gets Normal and does not advance the alternation. Visible,
                        ' hidden, visible gives Zebra, Normal, Normal.
                        oGrid.Rows(r).Style = oGrid.Styles.Normal
                    End If
                Next

            End If
        End If
    End Sub

    Public Sub CancelChangesByEditGrid(ByRef oGrid As C1.Win.C1FlexGrid.C1FlexGrid)
        ' FinishEditing is called only while a cell editor is open.
        If Not oGrid.Editor Is Nothing Then
            oGrid.FinishEditing(True) 'Editierung abbrechen
        End If
    End Sub
    ''' <summary>
    ''' Anzeigen der Filterzeile/Parameterreihenfolge in Listengrid
    ''' </summary>
    Public Sub FilterInGridVisible(ByRef oGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal bVisible As Boolean)
        ' Row 1 is the filter row. BeginUpdate/EndUpdate batch the repaint. Hiding the row also
        ' clears its filter. The global bListFilterRow mirrors the new state.
        With oGrid
            .BeginUpdate()
            .Rows(1).Visible = bVisible
            If Not bVisible Then
                Call ClearFilterRow(oGrid)
            End If
            .EndUpdate()
        End With
        bListFilterRow = bVisible
    End Sub
End Module
