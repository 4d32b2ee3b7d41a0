''' <summary>
''' Enumerations for a message box's icon, its button set and its auto-close delay, each numbered
''' from zero.
''' </summary>
Public Enum norrolixMsgBtnStyle
    mb_Information
    mb_Critical
    mb_Exclamation
    mb_Question
End Enum

Public Enum norrolixMsgboxStyle
    Inf_OK
    Inf_YesNo
    Inf_Retry
    Inf_OKCancel
    Inf_RetryCancel
    Inf_YesNoCancel
End Enum

Public Enum norrolixAutoCloseTimer
    ac_0Sec
    ac_10Secs
    ac_20Secs
    ac_30Secs
    ac_40Secs
End Enum
