''' <summary>
''' Enums, constants and helpers that the program's files use and no other file declares.
''' Their values follow from how the callers use them.
''' </summary>
Partial Module Definitionen

    ''' <summary>Form ids: the Tag each MDI child sets, read back by GetActivChildForm.</summary>
    Public Enum eForms As Short
        frmParameterTab = 0     ' parameter lists 0 to 3 (frmSevList, Tag = list number)
        frmGraphT = 4
        frmGraphX = 5
        frmParametrizing = 14
        frmClickTest = 32
    End Enum

    ''' <summary>Tag of frmGraphT (frmGraphT.FormEvents.vb).</summary>
    Public Const eID_GRAPH_T As Short = eForms.frmGraphT

    ''' <summary>Dongle levels named by the code (GetMaxLevel gives 1 to 7).</summary>
    Public Enum eAccessMode As Short
        eLPK = 6
    End Enum

    ''' <summary>wGlobalHandOver after a control unit reset (ResetControlUnit).</summary>
    Public Enum eHandOver As Short
        _none = 0
        _onAutoreset = 1
    End Enum

    ''' <summary>Exit codes beside the kCmdLine_Err* constants of MainModule.</summary>
    Public Enum eCommandErrorCodes As Integer
        eErrNoDrivers = 2029
    End Enum

    ''' <summary>Icon style codes of NORROLIXMsgBox (the Windows message box flags).</summary>
    Public Enum eMsgBoxStyle As Integer
        Critical = &H10
        Question = &H20
        Exclamation = &H30
        Information = &H40
    End Enum

    Public Const MB_ICONWARNING As Integer = &H30

    ''' <summary>wGlobalReturnValue of modal dialogs that end with Cancel (frmScanNet).</summary>
    Public Enum eModalResults As Short
        Cancel = 0
        OK = 1
    End Enum

    ''' <summary>Slots of sFileDlg (see the defaults in Files.LoadIniFile).</summary>
    Public Enum FiledlgIndices As Short
        Config = 1              ' *.cfg
    End Enum

    Public Enum eFileDialogModes As Short
        eNorrolixFile = 0       ' *.norrolix
    End Enum

    ''' <summary>Language text numbers of the configuration file dialogs (Params.ConfigLoadMenu/ConfigSaveMenu).</summary>
    Public Enum LangTxt As Short
        Config = 2409
    End Enum

    Public Enum LangMenu As Short
        LoadConfig = 190        ' the texts of Datei > Auswahl laden / speichern (SetMenu)
        SaveConfig = 191
    End Enum

    ''' <summary>A device mode owns the parameter numbers from wBaseNumber on (Params.SaveDescription print).</summary>
    Public Structure DeviceModeStruct
        Dim wBaseNumber As Integer
    End Structure

    ''' <summary>One mode per parameter list: the list bases of GetListNumber.</summary>
    Public sDeviceMode() As DeviceModeStruct = {New DeviceModeStruct With {.wBaseNumber = 0},
                                                 New DeviceModeStruct With {.wBaseNumber = 2000},
                                                 New DeviceModeStruct With {.wBaseNumber = 4000},
                                                 New DeviceModeStruct With {.wBaseNumber = 6000}}

    ''' <summary>
    ''' True when the dotted version sVersion is older than sCompareTo ("2.57.1.100" is older
    ''' than "2.57.1.126"); missing parts count as 0, non-numeric parts by their digits.
    ''' </summary>
    Public Function IsOlderVersion(ByVal sVersion As String, ByVal sCompareTo As String) As Boolean
        Dim sPart1() As String = (sVersion & "").Trim.Split("."c, ","c)
        Dim sPart2() As String = (sCompareTo & "").Trim.Split("."c, ","c)
        For i As Integer = 0 To Math.Max(sPart1.Length, sPart2.Length) - 1
            Dim lValue1 As Long = If(i < sPart1.Length, CLng(Val(sPart1(i).Trim)), 0)
            Dim lValue2 As Long = If(i < sPart2.Length, CLng(Val(sPart2(i).Trim)), 0)
            If lValue1 < lValue2 Then Return True
            If lValue1 > lValue2 Then Return False
        Next
        Return False
    End Function

End Module
