''' <summary>
''' Ids of the MDI windows: the number each window puts into its Tag, which GetActivChildForm gives
''' back for the active one. Where a window sets a number itself (frmCurve 7/20, frmMap 6/15,
''' frmCurrentErrors 8, frmTheseus 12, frmVCPNew 13, frmSessionInfo 29, frmRecorder 30,
''' frmConfigBitCollection 23, frmConfigDigOutputs 26, frmConfigCANopen 36, frmConfigHZMCAN 37,
''' frmPLC_Editor 48, frmDBViewer 54) the enums name that number; the others have numbers of their
''' own that no window uses otherwise.
''' </summary>
Partial Module Definitionen

    Public Enum ChildForms As Short
        GraphForm = 4
        MapForm = 6
        CurveForm = 7
        MvcForm = 11
        TheseusForm = 12
        ValueControlParamForm = 13
        MeasMapForm = 15
        CrankSpeedForm = 17
        MeasCurveForm = 20
        frmSessionInfo = 29
        frmRecorder = 30
    End Enum

    Public Enum eChildForm As Short
        GraphT = 4
        CurrentErrors = 8
        StoredErrors = 9
        ConfigInputs = 21
        CylinderClass = 22
        ConfigBitColl = 23
        EngineConfig = 24
        frmConfigDigOutputs = 26
        OmdSensor = 27
        SensorMonitoring = 28
        frmConfigAnalogOut = 31
        frmConfigPWMOut = 33
        ConfigCanOpen = 36
        ConfigNORROLIXCan = 37
    End Enum

    Public Enum eFormIDs As Short
        eFormStoredErrors = eChildForm.StoredErrors
    End Enum

    Public Enum eParamGroups As Short
        eInput = eChildForm.ConfigInputs
    End Enum

    Public Enum eWindows As Short
        eIgnitionCoils = 34
        ePickup_Oszi_gl = 35
        eeBike_Command = 38
        eDBViewer = 54
    End Enum

    Public Enum PanelIndex As Short
        PLC_EDITOR_FORM = 48
    End Enum

    Public Enum DateiTyp As Short
        dbViewer = eWindows.eDBViewer
    End Enum

    ''' <summary>Slots of sFileDlg (defaults in Files.LoadIniFile).</summary>
    Public Enum eFileDlg As Short
        eLoadParam = 0              ' *.norrolix
        DcfgDatei = 24              ' Datalogger.dcfg
        eConvertRecoderDat = 31     ' *.recdb of the Rec to DB conversion (the viewer's file)
    End Enum

    ''' <summary>Output kind frmConfigOutputs is opened for (wGlobalHandOver).</summary>
    Public Enum eOutputsOn As Short
        eAnalogOut = 0
        ePWMOut = 1
    End Enum

    ''' <summary>The parameter list windows frmLvwListe(0..3).</summary>
    Public Enum enumFormLvwListe As Short
        F_FW_Parameter = 0
    End Enum

    ''' <summary>Programs CommProgrammToGovernor loads (wMode 0 program, 2 user program).</summary>
    Public Enum eProgrammTypes As Short
        eProgram = 0
        ePlcProgram = 1
        eUserProgram = 2
    End Enum

    ''' <summary>frmSelectActuator: number of choices and the language texts of title and choices.</summary>
    Public Enum eSelectType As Short
        eSelectParams = 2
    End Enum

    Public Enum eUnsignedParam As Integer
        eLBfrmFahrdrehzahlanzeige = 2412
        eLBfrmGaspedal_Poti = 2413
        eLBfrmDrehzahl = 2414
    End Enum

    ''' <summary>Key codes under the names the key handlers use (the System.Windows.Forms.Keys values).</summary>
    Public Const vbKeyTab As Integer = Keys.Tab
    Public Const vbKeyReturn As Integer = Keys.Return
    Public Const vbKeyShift As Integer = Keys.ShiftKey
    Public Const vbKey0 As Integer = Keys.D0
    Public Const vbKey9 As Integer = Keys.D9

End Module
