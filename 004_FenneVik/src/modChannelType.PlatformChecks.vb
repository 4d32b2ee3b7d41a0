Imports FenneVik.Definitionen.eIoType

Partial Module modChannelType

    ''' <summary>
    ''' Channel checks of the single platforms. Each platform accepts a channel of a type when its
    ''' number lies within the channel count the control unit reports for that type
    ''' (sInOutChannel, read by the Kommunikation module). With a fixed port configuration the
    ''' temperature channels are numbered after the analog ones (see GetInputNumber).
    ''' </summary>
    Private Function IsChannelTypeByCount(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        ' The counts are the ones the control unit last reported, so the result can change after a
        ' new connection. Only the upper bound is compared: every number up to the reported count
        ' passes.
        With Definitionen.sInOutChannel
            Select Case eType
                ' With eight analog inputs reported, channel 8 passes and channel 9 is refused.
                Case Is = eIoAnalogIn
                    Return wChannelNo <= .wMaxAnalogIn
                Case Is = eIoTempIn
                    ' With a variable port configuration the temperature channels have their own
                    ' numbering, checked against wMaxTempIn alone. Otherwise they follow the
                    ' analog ones: with wMaxAnalogIn = 8 and wMaxTempIn = 4, temperature channel
                    ' 12 passes and 13 is refused.
                    If sProperties.bPortConfigurationVariable Then Return wChannelNo <= .wMaxTempIn
                    Return wChannelNo <= .wMaxAnalogIn + .wMaxTempIn
                Case Is = eIoPWMIn
                    Return wChannelNo <= .wMaxPWMIn
                ' Frequency and speed inputs share one count, so a speed channel is valid wherever
                ' a frequency channel of the same number is.
                Case Is = eIoFreqIn, eIoSpeedIn
                    Return wChannelNo <= .wMaxFreqIn
                ' Both binary input kinds are limited by the same digital input count.
                Case Is = eIoBinaryIn, eIoBinaryInBWD
                    Return wChannelNo <= .wMaxDigitalIn
                Case Is = eIoAnalogOut
                    Return wChannelNo <= .wMaxAnalogOut
                Case Is = eIoPWMOut
                    Return wChannelNo <= .wMaxPWMOut
                Case Is = eIoBinaryOut
                    Return wChannelNo <= .wMaxDigitalOut
                ' Current and actuator outputs share the current output count.
                Case Is = eIoCurrOut, eIoActOut
                    Return wChannelNo <= .wMaxCurrentOut
            End Select
        End With
        ' A type not listed above is accepted for any channel number.
        Return True
    End Function

    ''' <summary>
    ''' Every platform function below only forwards to IsChannelTypeByCount. The platforms therefore
    ''' differ only in the counts their unit reports, and a per-platform rule has to be written into
    ''' its own function here.
    ''' </summary>
    Private Function IsChannelTypeDC1(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeDC2(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeDC5(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeDC7(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeDC9(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeDC10(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeDC11(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeDC12(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeMVC01(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeMVC03(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeMVC03_01(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeMVC04(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeAriadne(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypePhlox(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeSMC(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeSTG_EC_8_100(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeSTG_EC_15_30(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeGMCU_II(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeHPCV(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeDC11_II(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeDC6(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeDC6Pos(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeElektra(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    ''' <summary>
    ''' The result depends only on wChannelNo and eType read against the reported counts.
    ''' wTempLinIndex plays no part in deciding it.
    ''' </summary>
    Private Function IsChannelTypeDC10_4Q(ByVal wChannelNo As Integer, ByVal eType As eIoType, ByRef wTempLinIndex As Integer) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    Private Function IsChannelTypeMVC01_3G(ByVal wChannelNo As Integer, ByVal eType As eIoType, ByRef wTempLinIndex As Integer) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

    ''' <summary>
    ''' The XIOS channel limit also comes from sInOutChannel, as for the other platforms, and not
    ''' from kXIOS_Max_IoChannels.
    ''' </summary>
    Private Function IsChannelTypeXIOS(ByVal wChannelNo As Integer, ByVal eType As eIoType, ByRef wTempLinIndex As Integer) As Boolean
        Return IsChannelTypeByCount(wChannelNo, eType)
    End Function

End Module
