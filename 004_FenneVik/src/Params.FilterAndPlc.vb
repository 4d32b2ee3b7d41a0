' Helpers for a parameter list shown in a C1FlexGrid and for the PLC data held in a parameter
' string. The grid helpers count visible data rows, clear or reapply column filters, and turn
' wildcard search text into filter objects. The PLC path runs from ExtractPLCCode through
' GetPLCInfo, which cuts the code block out of the string; the code is then checked, loaded and
' limited against the shared sCommonPLC. A group of small functions picks platform-dependent
' parameter numbers from sProperties.eHwPlatform and checks them with NumberExist and GetParamInfo
' against sParams. PLCParameter adapts a Kommunikation.Parameter to IPlcParameter for the PLC
' library.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util
Imports C1.Win.C1Sizer
Imports FenneVik.PLC
Imports System.Data.SQLite
Imports System.Management.ManagementScope
Imports System.Management.ObjectQuery
Imports System.Management.SelectQuery
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports HwParameters.Parameters
Imports PLC.Models
Imports System.Windows.Forms


Partial Module Params

    ''' <summary>
    ''' Counts visible rows below the fixed rows whose column 0 cell is not Nothing. With
    ''' bOneAtLeast the loop returns at the first such row, so the result is only 0 or 1 and serves
    ''' as a quick "any visible row" test. Example: Fixed = 2, rows 2 to 4 visible with data,
    ''' bOneAtLeast False gives 3.
    ''' </summary>
    Public Function VisibleRowCount(ByRef oGrid As C1FlexGrid,
                                 Optional ByVal bOneAtLeast As Boolean = False) As Integer
        Dim iCount As Integer = 0
        For Each pRow As C1.Win.C1FlexGrid.Row In oGrid.Rows
            If pRow.Visible Then
                ' An index greater than Fixed - 1 is the same as an index of at least Fixed, so
                ' header and filter rows are never counted.
                If pRow.Index > oGrid.Rows.Fixed - 1 AndAlso oGrid(pRow.Index, 0) IsNot Nothing Then
                    iCount += 1
                    If bOneAtLeast Then
                        Return iCount
                    End If
                End If
            End If
        Next pRow
        Return iCount
    End Function

    ''' <summary>
    ''' Resets the filter row and every column filter, then lets the owning form refresh. The top
    ''' row is saved on the form before the content is cleared.
    ''' </summary>
    Public Sub ClearFilterRow(ByRef oGrid As C1FlexGrid)
        With oGrid
            Dim f As Form = oGrid.FindForm
            If TypeOf f Is IFlexGridWithFilter Then
                CType(f, IFlexGridWithFilter).ListTopRow = .TopRow
            End If
            ' Row 1 holds the filter input, and it is cleared from column 0 through the last
            ' column.
            .Clear(ClearFlags.Content,
                                    .GetCellRange(1, 0, 1, .Cols.Count - 1))
            For Each oCol As Column In .Cols
                ' Column index 6 keeps its filter while bMaskOn or bParamFilterOn is set. It is
                ' dropped only when both are off. Every other column always loses its filter.
                If oCol.Index <> 6 Then
                    oCol.Filter = Nothing
                Else
                    If (Not bMaskOn And Not bParamFilterOn) Then
                        oCol.Filter = Nothing
                    End If
                End If
            Next
            ' ApplyFilters must run after the filters are reset so that hidden rows reappear.
            ' CheckVisibilityListRows and SetZebraColor both depend on the new row visibility, so
            ' they come after it.
            .ApplyFilters()
            If TypeOf f Is IFlexGridWithFilter Then
                CType(f, IFlexGridWithFilter).CheckVisibilityListRows(oGrid, False)
            End If
            SetZebraColor(oGrid)
        End With
    End Sub

    ''' <summary>
    ''' Returns True when the filter row at oMeForm.FilterRowIndex is hidden. Otherwise it returns
    ''' True only if every column except iCol has empty data in that row. Text in an open editor
    ''' counts as content whatever column the editor is in.
    ''' </summary>
    Public Function IsFilterRowCompletelyEmpty(ByVal oMeForm As IFlexGridWithFilter, ByRef sObj As C1FlexGrid, ByVal iCol As Integer) As Boolean
        With sObj
            If Not CType(.Rows(oMeForm.FilterRowIndex), Row).Visible Then
                Return True
            End If
            For Each oCol As Column In .Cols
                If oCol.Index <> iCol Then
                    ' Or evaluates both sides, so the editor text is tested for each column
                    ' checked.
                    If Not String.IsNullOrEmpty(.GetData(oMeForm.FilterRowIndex, oCol.Index)) _
                            Or (.Editor IsNot Nothing AndAlso Not String.IsNullOrEmpty(.Editor.Text)) Then
                        Return False
                    End If
                End If
            Next
            Return True
        End With
    End Function

    ''' <summary>
    ''' Takes a snapshot of each column's filter except column 6, writes back the ones that are not
    ''' Nothing, and reapplies them. The grid then evaluates the same filters again against its
    ''' current data. VB sizes the array by upper bound, so Cols.Count + 1 slots hold indices 0 to
    ''' Cols.Count - 1.
    ''' </summary>
    Public Sub ReUseFilter(ByVal oGrid As C1FlexGrid)
        Dim oFilter(oGrid.Cols.Count) As ConditionFilter
        For i = 0 To oGrid.Cols.Count - 1
            If i <> 6 Then
                oFilter(i) = oGrid.Cols(i).Filter
            End If
        Next
        For i = 0 To oGrid.Cols.Count - 1
            If i <> 6 And oFilter(i) IsNot Nothing Then
                oGrid.Cols(i).Filter = oFilter(i)
            End If
        Next
        oGrid.ApplyFilters()
    End Sub

    ''' <summary>
    ''' Only the listed hardware types can return a result other than eConfigCommon. If any number
    ''' in the 12 numbers from the TPDO assign or hysteresis base exists, the result is common.
    ''' Otherwise each of the six extended bases needs at least one existing number among its 3
    ''' consecutive numbers, or the result is eConfigError.
    ''' </summary>
    Public Function CheckValuesForExtendedCanConfig() As eTPDOExtendedConfig
        Dim iParaNumbers() As Integer = New Integer() {}
        Dim iParaNumbersExtended() As Integer
        If sVersion.lHardwareTyp = 7103 _
            Or sVersion.lHardwareTyp = 7111 _
            Or sVersion.lHardwareTyp = 7115 _
            Or sVersion.lHardwareTyp = 6400 Then
            With sInOutChannel
                iParaNumbers = New Integer() {.lCANopenTPDOAssign, .lCANopenTPDOHyst}
                'Hysteresis settings
                For i = 0 To iParaNumbers.Count() - 1
                    ' Enumerable.Range(start, 12) yields start through start + 11. Example: a base
                    ' of 100 checks 100 to 111.
                    Dim iCheck2() As Integer = Enumerable.Range(iParaNumbers(i), 12).ToArray()
                    If Array.Exists(iCheck2, Function(x) NumberExist(x, 7S)) Then
                        Return eTPDOExtendedConfig.eConfigCommon
                    End If
                Next i

                iParaNumbersExtended = New Integer() {.lCANopenTPDOID, .lCANopenTPDOTelLen, .lCANopenTPDOOn, _
                                               .lCANopenTPDOTxType, .lCANopenTPDOEvtTim, _
                                                .lCANopenTPDOInhTim}
                'Extended settings
                For i = 0 To iParaNumbersExtended.Count() - 1
                    ' Only three numbers per extended setting are checked, and a single existing
                    ' one satisfies that setting. Example: base N checks N, N + 1 and N + 2.
                    Dim iCheck() As Integer = Enumerable.Range(iParaNumbersExtended(i), 3).ToArray()
                    If Not Array.Exists(iCheck, Function(x) NumberExist(x, 7S)) Then
                        Return eTPDOExtendedConfig.eConfigError
                    End If
                Next i
            End With
            ' Reached only when no common-range number exists and every extended group had a hit.
            Return eTPDOExtendedConfig.eConfigExtended
        End If
        Return eTPDOExtendedConfig.eConfigCommon
    End Function

    ''' <summary>
    ''' For the list form selected by iListNumber, each selected row's UserData is used as an index
    ''' into sParams and mapped to its parameter number, in Rows.Selected order. CType throws if
    ''' iListNumber cannot be converted to Integer.
    ''' </summary>
    Private Function GetSelectedNumbers(ByVal iListNumber As Object) As Integer()
        Dim listOfNumbers As New List(Of Integer)
        For Each oRow As Row In frmLvwListe(CType(iListNumber, Integer))._sevList_0.Rows.Selected
            listOfNumbers.Add(sParams(CInt(CType(oRow, RowCol).UserData)).lNumber)
        Next
        Return listOfNumbers.ToArray
    End Function


    ''' <summary>
    ''' Create filter which satisfy search criteria
    ''' </summary>
    ''' <param name="sTextForSearch">[IN] The search criteria. Can contain wildcard characters(*)</param>
    ''' <returns>Filter in Flexgrid</returns>
    ''' <remarks>
    ''' USE CASES for search criteria:
    ''' XXX* - returns filter for the beginning of string: Condition1.Operator = ConditionOperator.BeginsWith, Condition1.Parameter = "XXX"
    ''' *XXX - returns filter for the end of string: Condition1.Operator = ConditionOperator.EndsWith, Condition1.Parameter = "XXX"
    ''' *XXX* - returns filter for the whole string: Condition1.Operator = ConditionOperator.Contains, Condition1.Parameter = "XXX"
    ''' *XXX*YYY* - returns filter for the whole string: CustomFilter
    ''' XXX - returns filter for the string XXX: Condition1.Operator = ConditionOperator.Contains, Condition1.Parameter = "XXX"
    ''' </remarks>
    Public Function CreateFilter(ByVal sTextForSearch As String) As ConditionFilter
        ' Text that is Nothing or made only of asterisks returns Nothing, so the caller gets no
        ' filter.
        Dim oFilter As ConditionFilter
        If sTextForSearch IsNot Nothing AndAlso Not String.IsNullOrEmpty(sTextForSearch.Trim("*")) Then
            ' A plain ConditionFilter is created first so the branches below can set its
            ' conditions. It is replaced by a CustomFilter when the text has an inner wildcard.
            oFilter = New ConditionFilter
            ' An asterisk still present after trimming the outer ones is an inner wildcard.
            ' Examples: "*ab*cd*" and "ab*cd" both become a CustomFilter built from the full text.
            If sTextForSearch.Trim("*").Contains("*") And _
                sTextForSearch.Trim("*").Count(Function(x) x = "*") > 0 Then
                oFilter = New CustomFilter(sTextForSearch)
            Else
                ' And binds tighter than Or, so this reads as (starts and ends with "*" and has no
                ' inner "*") Or (has no "*" at all). Examples: "*abc*" and "abc" both become
                ' Contains "abc".
                If sTextForSearch.StartsWith("*") And sTextForSearch.EndsWith("*") And _
                    Not sTextForSearch.Trim("*").Contains("*") Or Not sTextForSearch.Contains("*") Then
                    'Contains
                    oFilter.Condition1.Operator = ConditionOperator.Contains
                    ' Trim removes every leading and trailing asterisk. Example: "**abc*" gives
                    ' "abc".
                    oFilter.Condition1.Parameter = sTextForSearch.Trim("*")
                ElseIf sTextForSearch.StartsWith("*") And sTextForSearch.Trim("*").Contains("*") Then
                    'Contains and Ends
                    oFilter.Condition1.Operator = ConditionOperator.Contains
                    oFilter.Condition1.Parameter = sTextForSearch.Trim("*").Substring(0, sTextForSearch.Trim("*").IndexOf("*"))
                    oFilter.Condition2.Operator = ConditionOperator.EndsWith
                    oFilter.Condition2.Parameter = sTextForSearch.Trim("*").Substring(sTextForSearch.Trim("*").IndexOf("*") + 1)
                    oFilter.AndConditions = True
                ElseIf sTextForSearch.StartsWith("*") Then
                    'Ends
                    oFilter.Condition1.Operator = ConditionOperator.EndsWith
                    ' TrimStart removes all leading asterisks. Example: "**abc" becomes EndsWith
                    ' "abc".
                    oFilter.Condition1.Parameter = sTextForSearch.TrimStart("*")
                ElseIf sTextForSearch.Trim("*").Contains("*") Then
                    'Begins and Ends
                    oFilter.Condition1.Operator = ConditionOperator.BeginsWith
                    oFilter.Condition1.Parameter = sTextForSearch.Substring(0, sTextForSearch.IndexOf("*"))
                    oFilter.Condition2.Operator = ConditionOperator.EndsWith
                    oFilter.Condition2.Parameter = sTextForSearch.Substring(sTextForSearch.IndexOf("*") + 1)
                    oFilter.AndConditions = True
                ElseIf sTextForSearch.EndsWith("*") Then
                    'Begins
                    oFilter.Condition1.Operator = ConditionOperator.BeginsWith
                    ' Chr(&H2A) is the asterisk, so trailing wildcards are removed. Example:
                    ' "abc**" becomes BeginsWith "abc".
                    oFilter.Condition1.Parameter = sTextForSearch.TrimEnd(Chr(&H2A))
                End If
            End If
        Else
            Return Nothing
        End If
        Return oFilter
    End Function

    ''' <summary>
    ''' Extract PLC code
    ''' </summary>
    Public Function ExtractPLCCode(ByRef sParamString As String,
                                   Optional ByVal bReadPLCCode As Boolean = True,
                                   Optional ByVal bCheckLevel As Boolean = True) As PLCData
        ' The returned PLCData is always a fresh instance from sCommonPLC, even when nothing is
        ' loaded. A message is built from the first check that fails, in this order: checksum,
        ' load, compatibility.
        Dim sPLCCode As String
        Dim PLCCommon As PLCData = sCommonPLC.CreateInstance()
        ' The code size starts at 0 and is set to 0 again when a loaded code turns out to be
        ' incompatible.
        PLCCommon.CurrConfig.iCodeSize = 0
        Dim strMsg As String = ""
        ' Loading needs the parser flag, bReadPLCCode, and either no level check or a dongle level
        ' of at least 6. Or does not short-circuit, so GetMaxLevel is called even when bCheckLevel
        ' is False.
        If (sGovernor.bPLCParser And bReadPLCCode And (Not bCheckLevel Or Hardlock.GetMaxLevel(wDongleAccessMode) >= 6)) Then 'Code into file!
            sPLCCode = GetPLCInfo(sParamString)
            If String.IsNullOrEmpty(sPLCCode) Then
                Return PLCCommon
            End If
            If Not PLCCommon.VerifyChecksum(sPLCCode) Then
                ' The language texts carry placeholders such as xxx, yyy and zzz, which are
                ' replaced before display. sLanguage(2330) goes into zzz in every message here.
                strMsg = sLanguage(2308).Replace("xxx", Environment.NewLine).Replace("zzz", sLanguage(2330))
            ElseIf Not PLCCommon.LoadPlcCode(sPLCCode) Then
                strMsg = sLanguage(2309).Replace("yyy", "FenneVik") & Environment.NewLine & sLanguage(2352).Replace("zzz", sLanguage(2330))
            Else
                Dim errorCode As PLC.Global.CauseInCompatibility = sCommonPLC.CheckPLCCompatibility(PLCCommon, False)
                ' The enum converts to Boolean, so any nonzero cause counts as incompatible and
                ' zero means compatible.
                If errorCode Then
                    PLCCommon.CurrConfig.iCodeSize = 0
                    ' NotSupported picks one text and any other cause picks the other. Both are
                    ' followed by text 2312.
                    strMsg = If(errorCode = PLC.Global.CauseInCompatibility.NotSupported, sLanguage(2310).Replace("zzz", sLanguage(2330)), sLanguage(2311).Replace("zzz", sLanguage(2330)))
                    strMsg &= vbCrLf & sLanguage(2312).Replace("zzz", sLanguage(2330))
                Else
                    'determine max. config
                    If PLCCommon.MaxConfig.iNoOfParameters > sCommonPLC.MaxConfig.iNoOfParameters _
                        Then PLCCommon.MaxConfig.iNoOfParameters = sCommonPLC.MaxConfig.iNoOfParameters
                    ' Like the parameter count above, each MaxConfig limit is only lowered to
                    ' sCommonPLC's limit, never raised. Example: 300 variables requested against a
                    ' common limit of 256 becomes 256.
                    If PLCCommon.MaxConfig.iNoOfVariables > sCommonPLC.MaxConfig.iNoOfVariables _
                        Then PLCCommon.MaxConfig.iNoOfVariables = sCommonPLC.MaxConfig.iNoOfVariables
                    If PLCCommon.MaxConfig.iNoOfBinary > sCommonPLC.MaxConfig.iNoOfBinary _
                        Then PLCCommon.MaxConfig.iNoOfBinary = sCommonPLC.MaxConfig.iNoOfBinary
                    If PLCCommon.MaxConfig.iNoOfTimers > sCommonPLC.MaxConfig.iNoOfTimers _
                        Then PLCCommon.MaxConfig.iNoOfTimers = sCommonPLC.MaxConfig.iNoOfTimers
                    If PLCCommon.MaxConfig.iNoOfGovernors > sCommonPLC.MaxConfig.iNoOfGovernors _
                        Then PLCCommon.MaxConfig.iNoOfGovernors = sCommonPLC.MaxConfig.iNoOfGovernors
                    If PLCCommon.MaxConfig.iCodeSize > sCommonPLC.MaxConfig.iCodeSize _
                        Then PLCCommon.MaxConfig.iCodeSize = sCommonPLC.MaxConfig.iCodeSize
                    If PLCCommon.MaxConfig.iStackSize > sCommonPLC.MaxConfig.iStackSize _
                        Then PLCCommon.MaxConfig.iStackSize = sCommonPLC.MaxConfig.iStackSize
                End If
            End If
            ' The message box is skipped in command mode, but the PLCData is still returned either
            ' way.
            If Not (bInCommandMode) And strMsg <> "" Then
                NORROLIXMsgBox(strMsg, vbExclamation, sLanguage(2313).Replace("zzz", sLanguage(2330)), -1)
            End If
        End If
        Return PLCCommon
    End Function

    ''' <summary>
    ''' Get PLC code string for params 11000 or 11001 if possible.
    ''' </summary>
    ''' <param name="iCodeDataIndex">Index of parameter settings of script or configuration</param>
    Public Function GetPLCInfo(
                        ByVal sParamString As String,
                        Optional ByVal iCodeDataIndex As Integer = 0
                        ) As String
        ' InStr is 1-based. The block starts after the CRLF that follows "[PLC]", and the CRLF
        ' before "[PLCEnd]" is dropped. Example: "[PLC]", CRLF, "AB", CRLF, "[PLCEnd]" gives wPos
        ' 8 and wEndPos 10, so Substring(7, 2) returns "AB".
        Dim wPos As Integer = InStr(1, sParamString, "[PLC]")
        If Not wPos > 0 Then
            Return String.Empty
        End If
        ' The +2 skips CR and LF. If no CRLF follows the marker, InStr returns 0 and the search
        ' for the end marker starts at position 2.
        wPos = InStr(wPos, sParamString, vbCrLf) + 2
        Dim wEndPos As Integer = InStr(wPos, sParamString, "[PLCEnd]")
        If Not wEndPos > 0 Then
            Return String.Empty
        End If
        wEndPos -= 2
        ' Substring is 0-based, hence wPos - 1. Every CRLF inside the block is removed, so
        ' multi-line code becomes one string.
        Dim PLCCode As String = sParamString.Substring(wPos - 1, wEndPos - wPos).Replace(vbCrLf, "")
        ' With a "." separator, index 0 picks the code part and 1 picks the configuration part.
        ' Example: "AAA.BBB" with index 1 gives "BBB". An index past the parts gives an empty
        ' string.
        If PLCCode.Contains(".") Then 'Code in 11000 and config in 11001
            Dim plcInfo As String() = PLCCode.Split(New Char() {"."})
            If Not plcInfo.Length > iCodeDataIndex Then
                Return String.Empty
            End If
            Return plcInfo(iCodeDataIndex)
        Else '1x1 concept.With data in one param
            Return PLCCode
        End If
    End Function

    ''' <summary>
    ''' 3900&amp;3901 or 33900 for COAmp 1 settings. 33903 for COAmp 2
    ''' </summary>
    ''' <returns>par. Numbers of settings for cylinders count </returns>
    Public Function GetParNumCylCount(Optional ByVal iCoAMpConfIndex As Int32 = 0) As Integer
        ' On eMVC01_3G, 33903 is returned only when CoAmp mode is supported and iCoAMpConfIndex is
        ' above 0; otherwise 33900. Every other platform gets 3900.
        If sProperties.eHwPlatform = ePlatformTypes.eMVC01_3G Then
            If IsSupportCoAmpMode() And iCoAMpConfIndex > 0 Then
                Return 33903
            Else
                Return 33900
            End If
        Else
            Return 3900
        End If
    End Function

    ''' <summary>
    ''' Render parameter group "push to run, set current config, cylinder count..."
    ''' </summary>
    Public Function IsEngineConfigAccessible() As Boolean

        ' And does not short-circuit, so all three checks run. The cylinder-count number is taken
        ' for configuration index 0.
        Return sGovernor.bEngineConfigCommand And _
                    NumberExist(9) And _
                    NumberExist(GetParNumCylCount())
    End Function

    ''' <summary>
    ''' Flag to determine where we are sitting
    ''' </summary>
    Public Function IsUserConfigActive() As Boolean
        ' Parameter 2251 is preferred when it exists; otherwise the platform switch parameter is
        ' used. The support check still tests the platform switch parameter, and the value must be
        ' exactly 1.0.
        Dim iSwitchParNum As Integer = If(NumberExist(2251), 2251, GetParSwitchPreUserConf.Item1)
        Return IsSupportUserEngineConf() AndAlso GetParamInfo(sParams, iSwitchParNum).fValue = 1.0
    End Function

    ''' <summary>
    ''' Returns the par no and all corresponding enum values which show the actual state for User-Config
    ''' Differentiate between WG1 and WG4 platform
    ''' </summary>
    ''' <returns>par no, enum values</returns>
    Public Function GetParSwitchPreUserConf() As (Integer, String())
        ' Both eMVC01 and eMVC01_3G use 4009, and every other platform uses 4100. The second enum
        ' name is the same on all of them.
        If sProperties.eHwPlatform = ePlatformTypes.eMVC01_3G Or sProperties.eHwPlatform = ePlatformTypes.eMVC01 Then
            Return (4009, {"FreeOrFixEngineConf", "EngCfgUserOrPredef"})
        Else
            Return (4100, {"EngCfgManOrFix", "EngCfgUserOrPredef"})
        End If
    End Function

    ''' <summary>
    ''' Checks whether the user config switch parameter exists and shows one of the user config enum values
    ''' </summary>
    Public Function IsSupportUserEngineConf() As Boolean
        ' AndAlso makes GetParamInfo run only for an existing parameter. Its sName must equal one
        ' of the platform's enum names.
        Return NumberExist(GetParSwitchPreUserConf.Item1) _
            AndAlso GetParSwitchPreUserConf.Item2.Contains(GetParamInfo(sParams, GetParSwitchPreUserConf.Item1).sName)
    End Function

    ''' <summary>
    ''' Verify is error in configuration. Error happens if on Tenble we have configuration error which 
    ''' should be visible in popup and error mark on Xc display
    ''' </summary>
    Public Function IsErrorInConfig(ByVal iErrorIndex As Integer()) As Boolean
        ' CommGetConfigErrors gives the number of error codes, and each ReadWord reads one of
        ' them. The loop returns at the first code found in iErrorIndex without reading the rest.
        ' A count of 0 or less returns False without any read.
        Dim iErrIndex As Integer = CommGetConfigErrors()
        For ielem As Int32 = 1 To iErrIndex
            Dim iError As Integer = ReadWord()
            If iErrorIndex.Contains(iError) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Check in series parm. Number 11909 has minimum one enum value 'EngineConfigCoAmp'
    ''' Has to be changed if more enum values are supported
    ''' </summary>
    Public Function IsSupportCoAmpMode() As Boolean
        ' And binds tighter than AndAlso, so the first three checks always run together. The name
        ' comparison runs only when all three are True.
        Return sGovernor.bEngineConfigCommand And NumberExist(9) And NumberExist(GetParNumCoAmpMode.Item1) _
            AndAlso GetParNumCoAmpMode.Item2.Contains(GetParamInfo(sParams, GetParNumCoAmpMode.Item1).sName)
    End Function

    ''' <summary>
    ''' Parameter number needed to check is user enable coamphog mode
    ''' </summary>
    Public Function GetParNumCoAmpMode() As (Integer, String)
        ' Platforms other than eMVC01_3G get -1 and an empty name, so the name check in
        ' IsSupportCoAmpMode has nothing to match.
        If sProperties.eHwPlatform = ePlatformTypes.eMVC01_3G Then
            Return (11909, "EngineConfigCoAmp")
        Else
            Return (-1, String.Empty)
        End If
    End Function

    ''' <summary>
    ''' Parameter number needed to know wich is active configuartion 1,2,3 etc
    ''' </summary>
    Public Function GetParamForCurrConf(Optional ByVal iCoAMpConfIndex As Int32 = 0) As Object
        ' The number is returned boxed as Object. 2253 is returned only on eMVC01_3G with an index
        ' above 0.
        If sProperties.eHwPlatform = ePlatformTypes.eMVC01_3G Then
            If iCoAMpConfIndex > 0 Then
                Return 2253 '2253 for 2 config
            Else
                Return 2252
            End If
        Else
            Return 2252
        End If
    End Function

    ''' <summary>
    ''' Verify if we can read par number for current configuration in our platform
    ''' </summary>
    Public Function IsExistCurrConfIndex() As Boolean
        ' Uses configuration index 0, so 2252 is checked on every platform.
        Return sGovernor.bEngineConfigCommand And NumberExist(9) And NumberExist(GetParamForCurrConf())
    End Function

    ''' <summary>
    ''' <see cref="PLC.Models.IPlcParameter"/>
    ''' <see cref="Kommunikation.Parameter"/>
    ''' </summary>
    Public Class PLCParameter
        Implements PLC.Models.IPlcParameter

        ''' <summary>
        ''' Every IPlcParameter property reads and writes this field directly.
        ''' </summary>
        Private oCommonParameter As Kommunikation.Parameter
        ''' <summary>
        ''' Optional value source. When it is set, the fValue getter asks it for the value by
        ''' parameter number instead of using the stored value.
        ''' </summary>
        Private oCallGetParamValue As Func(Of Integer, Double)

        Sub New(ByRef param As Kommunikation.Parameter)
            ' Nothing (GetParamInfo of number 0, the editor's special parameters) gives an empty parameter.
            Me.oCommonParameter = If(param, New Kommunikation.Parameter)
            Me.oCallGetParamValue = Nothing
        End Sub

        ''' <summary>
        ''' Stores param as given, without the empty-parameter fallback of the other constructor.
        ''' </summary>
        Sub New(ByRef param As Kommunikation.Parameter, method As Func(Of Integer, Double))
            Me.oCommonParameter = param
            Me.oCallGetParamValue = method
        End Sub

        Public Property lNumber As Integer Implements IPlcParameter.lNumber
            Get
                Return oCommonParameter.lNumber
            End Get
            Set(value As Integer)
                oCommonParameter.lNumber = value
            End Set
        End Property

        Public Property sName As String Implements IPlcParameter.sName
            Get
                Return oCommonParameter.sName
            End Get
            Set(value As String)
                oCommonParameter.sName = value
            End Set
        End Property

        Public Property sUnit As String Implements IPlcParameter.sUnit
            Get
                Return oCommonParameter.sUnit
            End Get
            Set(value As String)
                oCommonParameter.sUnit = value
            End Set
        End Property

        Public Property wLevel As Short Implements IPlcParameter.wLevel
            Get
                Return oCommonParameter.wLevel
            End Get
            Set(value As Short)
                oCommonParameter.wLevel = value
            End Set
        End Property

        Public Property bHexValue As Boolean Implements IPlcParameter.bHexValue
            Get
                Return oCommonParameter.bHexValue
            End Get
            Set(value As Boolean)
                oCommonParameter.bHexValue = value
            End Set
        End Property

        Public Property bText As Boolean Implements IPlcParameter.bText
            Get
                Return oCommonParameter.bText
            End Get
            Set(value As Boolean)
                oCommonParameter.bText = value
            End Set
        End Property

        Public Property bBit As Boolean Implements IPlcParameter.bBit
            Get
                Return oCommonParameter.bBit
            End Get
            Set(value As Boolean)
                oCommonParameter.bBit = value
            End Set
        End Property

        Public Property bWordOrByte As Boolean Implements IPlcParameter.bWordOrByte
            Get
                Return oCommonParameter.bWordOrByte
            End Get
            Set(value As Boolean)
                oCommonParameter.bWordOrByte = value
            End Set
        End Property

        Public Property fNk As Double Implements IPlcParameter.fNk
            Get
                Return oCommonParameter.fNk
            End Get
            Set(value As Double)
                oCommonParameter.fNk = value
            End Set
        End Property

        Public Property sFormat As String Implements IPlcParameter.sFormat
            Get
                Return oCommonParameter.sFormat
            End Get
            Set(value As String)
                oCommonParameter.sFormat = value
            End Set
        End Property

        Public Property fParMin As Double Implements IPlcParameter.fParMin
            Get
                Return oCommonParameter.fParMin
            End Get
            Set(value As Double)
                oCommonParameter.fParMin = value
            End Set
        End Property

        Public Property fParMax As Double Implements IPlcParameter.fParMax
            Get
                Return oCommonParameter.fParMax
            End Get
            Set(value As Double)
                oCommonParameter.fParMax = value
            End Set
        End Property

        Public Property fIntMin As Double Implements IPlcParameter.fIntMin
            Get
                Return oCommonParameter.fIntMin
            End Get
            Set(value As Double)
                oCommonParameter.fIntMin = value
            End Set
        End Property

        Public Property fIntMax As Double Implements IPlcParameter.fIntMax
            Get
                Return oCommonParameter.fIntMax
            End Get
            Set(value As Double)
                oCommonParameter.fIntMax = value
            End Set
        End Property

        Public Property lUnValue As Integer Implements IPlcParameter.lUnValue
            Get
                Return oCommonParameter.lUnValue
            End Get
            Set(value As Integer)
                oCommonParameter.lUnValue = value
            End Set
        End Property

        Public Property fValue As Double Implements IPlcParameter.fValue
            Get
                ' Example: with a callback and lNumber 2252, the getter returns method(2252) and
                ' ignores the stored fValue.
                If Me.oCallGetParamValue IsNot Nothing Then
                    Return oCallGetParamValue(oCommonParameter.lNumber)
                End If
                Return oCommonParameter.fValue
            End Get
            Set(value As Double)
                ' The setter always writes the stored value, even when a callback exists. A later
                ' read through the callback can therefore return something other than what was
                ' written.
                oCommonParameter.fValue = value
            End Set
        End Property

        Public Property wListNumber As Short Implements IPlcParameter.wListNumber
            Get
                Return (oCommonParameter.wListNumber)
            End Get
            Set(value As Short)
                oCommonParameter.wListNumber = value
            End Set
        End Property
    End Class
End Module
