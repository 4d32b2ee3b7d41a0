Partial Friend Class frmSetClock

    ''' <summary>Clock chips of the unit (wRTCType): the two RTC types InitRTC lets through (date and time as fields, or seconds).</summary>
    Friend Enum eRTCTypes As Short
        e_M41T56 = RTCInfoStruct.RTCInfo_StringType
        e_DS1302 = RTCInfoStruct.RTCInfo_LongType
    End Enum

End Class
