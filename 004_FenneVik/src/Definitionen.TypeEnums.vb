Partial Module Definitionen

    ''' <summary>Window ids as frmConfigCANopen compares them with GetActivChildForm (the Tag each window sets).</summary>
    Public Enum FORMTYP As Short
        frmConfigSwitchFunctions = 25
    End Enum

    ''' <summary>
    ''' The level NumberExist checks against: CONFIGFILE asks whether the number stands in the loaded
    ''' definition at all, whatever the access level (7 is the highest level, as Params uses it).
    ''' </summary>
    Public Enum FILETYP As Short
        CONFIGFILE = 7
    End Enum

    ''' <summary>Bus types of wDefComm: eMoxa is the CAN wrap converter (BUS_TYPE_CAN_WRAP_CONV).</summary>
    Public Enum eBusTypes As Short
        eMoxa = 5
    End Enum

End Module

''' <summary>The window kind a form puts into its Tag (frmAdjustEngineOpTime).</summary>
Public Module WindowsEnums
    Public Enum WindowsType As Short
        ADJUST_ENGINE_OP_TIME = 57
    End Enum
End Module
