Option Strict Off
Option Explicit On
Partial Friend Class frmInitEMR

    ''' <summary>
    ''' Initialises the unit's EEPROM behind the waiting window (eInitEEPROM) and reports the
    ''' result the way the other sends of this dialog do.
    ''' </summary>
    Private Sub InitEEPROM()
        ShowWaitingWindow(eWaitingRoutine.eInitEEPROM, Me.Text, sLanguage(73), eWaitingType.eMsgOnly, Nothing)
        Call CommRCMessage(sWaiting.wReturnValue)
    End Sub

End Class
