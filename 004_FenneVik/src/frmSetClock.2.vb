Partial Friend Class frmSetClock

    ''' <summary>Clock chips of the unit (wRTCType): these two give date and time as fields (RTCInfo_StringType).</summary>
    Friend Enum eRTCTypes As Short
        e_M41T56 = RTCInfoStruct.RTCInfo_StringType
        e_DS1302 = 3
    End Enum

End Class
