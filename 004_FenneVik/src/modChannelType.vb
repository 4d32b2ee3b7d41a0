' Describes the I/O channels of several controller hardware platforms and answers which channel
' types each channel may take. Constants give per-platform configuration bases, channel counts and
' block offsets. Enums number each platform's channel types, and parallel string and integer
' arrays indexed by those enum values supply display labels and short category names.
' IsChannelType dispatches on the globally selected platform (sProperties.eHwPlatform), and for
' some platforms on the hardware type in sVersion, to a per-platform check. GetBasePoints hands
' out X/Y linearisation tables, and the GetChannelConfigs_ and GetModulConfigs_XIOS routines
' return the enum values a user may choose per channel or per XIOS module, some of them gated by
' board flags in sGovernor and sHWIdent.
Imports FenneVik.Definitionen.ePlatformTypes
Imports FenneVik.Definitionen.eIoType
Imports FenneVik.modChannelType.eIoHPCV_ChannelTypeEnum
Imports FenneVik.modChannelType.eIoDC11_II_ChannelTypeEnum
Imports FenneVik.modChannelType.eIoDC10_4Q_ChannelTypeEnum
Imports FenneVik.modChannelType.eIoeBike_ChannelTypeEnum
Imports FenneVik.modChannelType.eIoXIOS_ChannelTypeEnum

''' <summary>
''' As a Module, every member here is shared and reachable without qualification. Together with the
''' Imports above, which bring the members of five of the nested enums into scope, this lets the
''' config routines below use bare names such as eIoHPCV_BinaryOut.
''' </summary>
Module modChannelType

    ''' <summary>
    ''' Public mutable fields with no initialiser, so they start at 0 and are shared program-wide by
    ''' every caller of the module.
    ''' </summary>
    Public lPortConfigBase As Integer
    Public lPortConfigCount As Integer

    ' Kanaldefinitionen MVC01_3G
    Public Const kMVC01_3G_ConfigBase As Integer = 32000

    ''' <summary>
    ''' Channel counts per MVC01_3G block. Each count pairs with the offset constant of the same
    ''' suffix below, except the TDIIn count, which has no offset constant and does not enter the
    ''' totals.
    ''' </summary>
    Public Const kMVC01_3G_NoOf_CurrIn As Short = 8
    Public Const kMVC01_3G_NoOf_ISOIn As Short = 2
    Public Const kMVC01_3G_NoOf_TDIIn As Short = 10
    Public Const kMVC01_3G_NoOf_VTDIIn As Short = 24
    Public Const kMVC01_3G_NoOf_VTSIIn As Short = 6
    Public Const kMVC01_3G_NoOf_FIIn As Short = 2
    Public Const kMVC01_3G_NoOf_DIIn As Short = 8
    Public Const kMVC01_3G_NoOf_Term15 As Short = 1
    Public Const kMVC01_3G_NoOf_AnaOut As Short = 4
    Public Const kMVC01_3G_NoOf_HBOut As Short = 8
    Public Const kMVC01_3G_NoOf_PWMOut As Short = 4
    Public Const kMVC01_3G_NoOf_DigOut As Short = 8
    Public Const kMVC01_3G_NoOf_FOOut As Short = 2

    ''' <summary>
    ''' The offsets lay the blocks end to end: each offset is the previous offset plus that block's
    ''' count, e.g. ISOIn at 8 = 0 + 8 CurrIn, VTDIIn at 10 = 8 + 2, VTSIIn at 34 = 10 + 24. Inputs,
    ''' including Term15, fill positions 0 to 50. Outputs then follow in the order HB, PWM, Dig,
    ''' Ana, FO, which is not the order the output counts are declared in. Changing any count means
    ''' shifting every later offset.
    ''' </summary>
    Public Const kMVC01_3G_Offset_CurrIn As Short = 0
    Public Const kMVC01_3G_Offset_ISOIn As Short = 8
    Public Const kMVC01_3G_Offset_VTDIIn As Short = 10
    Public Const kMVC01_3G_Offset_VTSIIn As Short = 34
    Public Const kMVC01_3G_Offset_FIIn As Short = 40
    Public Const kMVC01_3G_Offset_DIIn As Short = 42
    Public Const kMVC01_3G_Offset_Term15 As Short = 50
    Public Const kMVC01_3G_Offset_HBOut As Short = 51
    Public Const kMVC01_3G_Offset_PWMOut As Short = 59
    Public Const kMVC01_3G_Offset_DigOut As Short = 63
    Public Const kMVC01_3G_Offset_AnaOut As Short = 71
    Public Const kMVC01_3G_Offset_FOOut As Short = 75

    ''' <summary>
    ''' Totals derived from the blocks: inputs 8+2+24+6+2+8+1 = 51, outputs 8+4+8+4+2 = 26, and 51 +
    ''' 26 = 77. The same 77 is FOOut's offset 75 plus its 2 channels.
    ''' </summary>
    Public Const kMVC01_3G_Max_IoChannels As Short = 77
    Public Const kMVC01_3G_Max_InChannels As Short = 51
    Public Const kMVC01_3G_Max_OutChannels As Short = 26

    ' Kanaldefinitionen XIOS
    Public Const kXIOS_ConfigBase As Integer = 22000
    ''' <summary>
    ''' The two slot bases lie 120 and 180 above kXIOS_ConfigBase and are 60 apart.
    ''' </summary>
    Public Const kXIOS_SlotBase1 As Integer = 22120
    Public Const kXIOS_SlotBase2 As Integer = 22180
    Public lXIOS_SlotBase As Integer

    Public Const kXIOS_Max_PortsModuleA As Integer = 88
    Public Const kXIOS_Max_PortsModuleC As Integer = 15
    Public Const kXIOS_Max_ModuleD As Short = 2
    Public Const kXIOS_Max_PortsModuleD1 As Integer = 14
    Public Const kXIOS_Max_PortsModuleD2 As Integer = 20
    ''' <summary>
    ''' Equals the larger of the two module D port counts (20 versus 14).
    ''' </summary>
    Public Const kXIOS_Max_PortsModuleD As Integer = 20

    ''' <summary>
    ''' Module C starts at 89, one past module A's 88 ports. Module D starts at 104 = 89 + 15,
    ''' directly after module C's ports.
    ''' </summary>
    Public Const kXIOS_Offset_ModuleC As Integer = 89
    Public Const kXIOS_Offset_ModuleD As Integer = 104

    Public Const kXIOS_Max_IoChannels As Integer = 123
    Public Const kXIOS_Max_Slots As Integer = 11

    ' Kanaldefinitionen DC10_4Q
    Public Const kDC10_4Q_ConfigBase As Integer = 22000
    ''' <summary>
    ''' XIOS, DC10_4Q, StG_EC, HPCV, GMCU_II, DC11_II and eBike all use the config base 22000, so a
    ''' base value alone does not identify the platform; only MVC01_3G uses 32000. The 7 here
    ''' matches the channel numbers 0 to 6 that GetChannelConfigs_DC10_4Q answers.
    ''' </summary>
    Public Const kDC10_4Q_Max_IoChannels As Integer = 7

    ' Kanaldefinitionen Stellglied EC_8/100, EC_15/30
    Public Const kStG_EC_ConfigBase As Integer = 22000
    Public Const kStG_EC_Max_IoChannels As Short = 8
    Public Const kHPCV_ConfigBase As Integer = 22000
    ''' <summary>
    ''' 17 HPCV channels, numbered 0 to 16 in GetChannelConfigs_HPCV.
    ''' </summary>
    Public Const kHPCV_Max_IoChannels As Short = 17
    ' Kanaldefinitionen GMCU II
    Public Const kGMCU_II_ConfigBase As Integer = 22000
    Public Const kGMCU_II_Max_IoChannels As Integer = 10

    ' Kanaldefinitionen DC11 II
    Public Const kDC11_II_ConfigBase As Integer = 22000
    ''' <summary>
    ''' 7 DC11_II channels, matching channel numbers 0 to 6 in GetChannelConfigs_DC11_II.
    ''' </summary>
    Public Const kDC11_II_Max_IoChannels As Short = 7
    ' Kanaldefinitionen eBike
    Public Const keBike_ConfigBase As Integer = 22000
    ''' <summary>
    ''' 8 eBike channels, matching channel numbers 0 to 7 in GetChannelConfigs_eBike.
    ''' </summary>
    Public Const keBike_Max_IoChannels As Integer = 8

    ''' <summary>
    ''' Values run 0 to 40 without gaps and index sMVC01_3G_ChannelTypes directly, e.g.
    ''' eIoMVC01_3G_TempInUserNTC4 = 12 maps to "Temperature Input (User 4)". A member inserted in
    ''' the middle shifts every later value and needs a label at the same position in that array.
    ''' </summary>
    Public Enum eIoMVC01_3G_ChannelTypeEnum
        eIoMVC01_3G_NotAvailable = 0
        eIoMVC01_3G_AnalogIn5V
        eIoMVC01_3G_AnalogIn36V
        eIoMVC01_3G_AnalogIn25mA
        eIoMVC01_3G_TempInPT100
        eIoMVC01_3G_TempInPT200
        eIoMVC01_3G_TempInPT1000
        eIoMVC01_3G_TempInNi1000
        eIoMVC01_3G_TempInNTC
        eIoMVC01_3G_TempInUser1
        eIoMVC01_3G_TempInUser2
        eIoMVC01_3G_TempInUser3
        eIoMVC01_3G_TempInUserNTC4
        eIoMVC01_3G_TempInUserNTC5
        eIoMVC01_3G_ThermoTypeJ
        eIoMVC01_3G_ThermoTypeK
        eIoMVC01_3G_BinaryIn
        eIoMVC01_3G_BinaryIn_BWD
        eIoMVC01_3G_FrequencyIn
        eIoMVC01_3G_PWMIn
        eIoMVC01_3G_FeedbackIn
        eIoMVC01_3G_ElysionIn
        eIoMVC01_3G_AnalogOut5V
        eIoMVC01_3G_AnalogOut25mA
        eIoMVC01_3G_BinaryOutHalfBridge
        eIoMVC01_3G_BinaryOutLowSide
        eIoMVC01_3G_BinaryOutHighSide
        eIoMVC01_3G_PWMOut
        eIoMVC01_3G_PWMOutHalfBridge
        eIoMVC01_3G_PWMOutHalfBridgeSD
        eIoMVC01_3G_ActuatorOut4Q
        eIoMVC01_3G_ActuatorOutQuasi4Q
        eIoMVC01_3G_FreqOutSpeed1
        eIoMVC01_3G_FreqOutSpeed2
        eIoMVC01_3G_FreqOutIndex
        eIoMVC01_3G_FreqOutFreq1
        eIoMVC01_3G_FreqOutFreq2
        eIoMVC01_3G_FreqOutSpecial
        eIoMVC01_3G_FreqOutSPI
        eIoMVC01_3G_BinaryIn_BWD_SC
        eIoMVC01_3G_CrankIndex
        eIoMVC01_3G_MaxTypes = 40
    End Enum

    ''' <summary>
    ''' eIoDC10_4Q_SpeedIn is pinned to 13, so value 12 has no member, although
    ''' sDC10_4Q_ChannelTypes keeps a label at index 12. Members after SpeedIn count on from 13 up
    ''' to BinaryInLowSide = 22, which matches the last of the 23 labels.
    ''' </summary>
    Public Enum eIoDC10_4Q_ChannelTypeEnum
        eIoDC10_4Q_NotAvailable = 0
        eIoDC10_4Q_AnalogIn5V
        eIoDC10_4Q_AnalogIn10V
        eIoDC10_4Q_AnalogIn25mA
        eIoDC10_4Q_TempInPT100
        eIoDC10_4Q_TempInPT200
        eIoDC10_4Q_TempInPT1000
        eIoDC10_4Q_TempInNi1000
        eIoDC10_4Q_TempInNTC
        eIoDC10_4Q_TempInUser1
        eIoDC10_4Q_BinaryInHighSide
        eIoDC10_4Q_BinaryIn_BWD
        eIoDC10_4Q_SpeedIn = 13
        eIoDC10_4Q_FrequencyIn
        eIoDC10_4Q_PWMIn
        eIoDC10_4Q_AnalogFeedbackIn
        eIoDC10_4Q_ElysionIn
        eIoDC10_4Q_CANBus
        eIoDC10_4Q_AnalogOut5V
        eIoDC10_4Q_AnalogIn36V
        eIoDC10_4Q_BinaryOut
        eIoDC10_4Q_BinaryInLowSide
        eIoDC10_4Q_MaxTypes = 22
    End Enum

    ' Kanaltypen XIOS
    Public Enum eIoXIOS_ChannelTypeEnum
        ''' <summary>
        ''' Values 0 to 42 follow sXiosChannelTypes position by position, e.g. eIoXIOS_ThermoInTypeK
        ''' = 5 labels "Thermocouple Input (Type K)". The thermocouple order here (K, J, N, R, B, T,
        ''' E) is not the order of the XIOS linearisation indexes in GetBasePoints (B = 0, E = 1, J
        ''' = 2, K = 3), so an enum value cannot be passed as a wLinIndex.
        ''' </summary>
        eIoXIOS_NotAvailable = 0
        eIoXIOS_AnalogIn5V
        eIoXIOS_AnalogIn10V
        eIoXIOS_AnalogIn36V
        eIoXIOS_AnalogIn25mA
        eIoXIOS_ThermoInTypeK
        eIoXIOS_ThermoInTypeJ
        eIoXIOS_ThermoInTypeN
        eIoXIOS_ThermoInTypeR
        eIoXIOS_ThermoInTypeB
        eIoXIOS_ThermoInTypeT
        eIoXIOS_ThermoInTypeE
        eIoXIOS_TempInPT100
        eIoXIOS_TempInPT200
        eIoXIOS_TempInPT1000
        eIoXIOS_TempInNi1000
        eIoXIOS_TempInNTC
        eIoXIOS_TempInUser1
        eIoXIOS_TempInUser2
        eIoXIOS_TempInUser3
        eIoXIOS_TempInUser4
        eIoXIOS_TempInUser5
        eIoXIOS_BinaryIn
        eIoXIOS_BinaryInPullup
        eIoXIOS_PWMIn
        eIoXIOS_SpeedInFalling
        eIoXIOS_SpeedInRising
        eIoXIOS_FreqInFalling
        eIoXIOS_FreqInRising
        eIoXIOS_AnalogOut5V
        eIoXIOS_AnalogOut24mA
        eIoXIOS_BinaryOutHighSide
        eIoXIOS_BinaryOutLowSide
        eIoXIOS_PWMOutHighSide
        eIoXIOS_PWMOutLowSide
        eIoXIOS_CurrentOutHighSide
        eIoXIOS_ActuatorOut
        eIoXIOS_ElysionIn
        eIoXIOS_AnalogIn5VPullup
        eIoXIOS_ActuatorCurrOut
        eIoXIOS_AnalogOutx8_4V
        eIoXIOS_InjectorOut
        eIoXIOS_CurrentOutLowSide
        eIoXIOS_MaxTypes = 42
    End Enum

    ''' <summary>
    ''' Values 0 to 11 index both sStG_EC_ChannelTypes, which holds the long label, and
    ''' lStG_EC_ChannelTypes, which holds the category index into sStG_EC_ChannelTypeName.
    ''' </summary>
    Public Enum eIoStG_EC_ChannelTypeEnum
        eIoStG_EC_NotAvailable = 0
        eIOStG_EC_AnalogIn5V
        eIOStG_EC_AnalogIn25mA
        eIOStG_EC_BinaryInHighSide
        eIOStG_EC_BinaryIn_BWDPullUp
        eIoStG_EC_FrequencyIn
        eIOStG_EC_PWMIn
        eIOStG_EC_AnalogOut5V
        eIoStG_EC_AnalogOut25mA
        eIOStG_EC_BinaryOut
        eIOStG_EC_BinaryIn_LowSide
        eIOStG_EC_BinaryIn_BWD
        eIoStG_EC_MaxTypes = 11
    End Enum

    ''' <summary>
    ''' Explicit values are mixed in, so the members are not declared in numeric order: BinaryIn 1,
    ''' CANBus 2, BinaryOut 3, DigitalPedal 4, HallPositionIn 5. seBike_ChannelTypes follows the
    ''' numeric values, not the declaration order, e.g. value 3 gives "Binary Output".
    ''' </summary>
    Public Enum eIoeBike_ChannelTypeEnum
        eIoeBike_NotAvailable = 0
        eIoeBike_BinaryIn
        eIoeBike_CANBus
        eIoeBike_DigitalPedal = 4
        eIoeBike_HallPositionIn = 5
        eIoeBike_BinaryOut = 3
        eIoeBike_MaxTypes = 5
    End Enum

    ''' <summary>
    ''' eIoHPCV_MaxTypes has no explicit value, so it takes 18, one past eIoHPCV_TempInUser1 = 17.
    ''' The 18 members 0 to 17 line up with sHPCV_ChannelTypes and lHPCV_ChannelTypes.
    ''' </summary>
    Public Enum eIoHPCV_ChannelTypeEnum
        eIoHPCV_NotAvailable = 0
        eIoHPCV_AnalogIn5V
        eIoHPCV_AnalogIn25mA
        eIoHPCV_BinaryIn_HighSide
        eIoHPCV_BinaryIn_BWD_SC
        eIoHPCV_FrequencyIn
        eIoHPCV_PWMIn
        eIoHPCV_AnalogOut5V
        eIoHPCV_AnalogOut25mA
        eIoHPCV_BinaryOut
        eIoHPCV_BinaryIn_LowSide
        eIoHPCV_BinaryIn_BWD
        eIoHPCV_TempInPT100
        eIoHPCV_TempInPT200
        eIoHPCV_TempInPT1000
        eIoHPCV_TempInNi1000
        eIoHPCV_TempInNTC
        eIoHPCV_TempInUser1
        eIoHPCV_MaxTypes
    End Enum

    ''' <summary>
    ''' Values 0 to 8 line up with sDC11_II_ChannelTypes and lDC11_II_ChannelTypes. The mixed
    ''' eIO/eIo capitals in the member names do not matter, because VB identifiers are
    ''' case-insensitive.
    ''' </summary>
    Public Enum eIoDC11_II_ChannelTypeEnum
        eIoDC11_II_NotAvailable = 0
        eIODC11_II_AnalogIn5V
        eIODC11_II_AnalogIn25mA
        eIODC11_II_BinaryIn_HighSide
        eIODC11_II_BinaryIn_LowSide
        eIODC11_II_BinaryIn_BWDPullUp
        eIODC11_II_BinaryIn_BWD
        eIoDC11_II_AnalogOut25mA
        eIODC11_II_BinaryOut
        eIoDC11_II_MaxTypes = 8
    End Enum


    ''' <summary>
    ''' Values 0 to 17 line up with sGMCU_II_ChannelTypes and lGMCU_II_ChannelTypes.
    ''' eIOGMCU_II_AnalogIn5V sits last at 17 rather than beside the other analogue inputs, so its
    ''' label is the last array entry.
    ''' </summary>
    Public Enum eIoGMCU_II_ChannelTypeEnum
        eIOGMCU_II_NotAvailable = 0
        eIOGMCU_II_AnalogIn10V
        eIOGMCU_II_AnalogIn25mA
        eIoGMCU_II_TempInPT100
        eIoGMCU_II_TempInPT200
        eIoGMCU_II_TempInPT1000
        eIoGMCU_II_TempInNi1000
        eIoGMCU_II_TempInNTC
        eIoGMCU_II_TempInUser1
        eIOGMCU_II_BinaryIn_HighSide
        eIOGMCU_II_BinaryIn_LowSide
        eIOGMCU_II_BinaryIn_BWD
        eIOGMCU_II_BinaryIn_BWDPullUp
        eIOGMCU_II_FrequencyIn
        eIOGMCU_II_PWMIn
        eIOGMCU_II_AnalogOut5V
        eIOGMCU_II_BinaryOut
        eIOGMCU_II_AnalogIn5V
        eIoGMCU_II_MaxTypes = 17
    End Enum

    ''' <summary>
    ''' One label per eIoMVC01_3G_ChannelTypeEnum value, 41 entries for values 0 to 40, so the enum
    ''' value is used directly as the index.
    ''' </summary>
    Public sMVC01_3G_ChannelTypes() As String = {"Disabled", "Analogue Input (0..5 V)", "Analogue Input (0..36 V)", "Analogue Input (4..20 mA)", "Temperature Input (PT100)", "Temperature Input (PT200)", "Temperature Input (PT1000)", "Temperature Input (Ni1000)", "Temperature Input (NTC)", "Temperature Input (User 1)", "Temperature Input (User 2)", "Temperature Input (User 3)", "Temperature Input (User 4)", "Temperature Input (User 5)", "Thermocouple Input (Type J)", "Thermocouple Input (Type K)", "Binary Input", "Binary Input with Broken Wire Detection", "Frequency Input", "PWM Input", "Analogue Feedback Input", "Elysion Feedback Input", "Analogue Output (0..5 V)", "Analogue Output (4..20 mA)", "Binary Output (Half Bridge)", "Binary Output (Low Side)", "Binary Output (High Side)", "PWM Output", "Current Output (Half Bridge)", "Current Output (Half Bridge with Shut Down)", "Full Bridge (4Q)", "Full Bridge (Quasi-4Q)", "Frequency Output (Speed Input 1)", "Frequency Output (Speed Input 2)", "Frequency Output (Index Input)", "Frequency Output (Frequency Input 1)", "Frequency Output (Frequency Input 2)", "Frequency Output (Special Output)", "Frequency Output (SPI Output)", "Binary Input with Broken Wire and Short Circuit Detection", "Crank Index Input"}
    Public sXiosChannelTypes() As String = {"Not Available", "Analogue Input (0..5 V)", "Analogue Input (0..10 V)", "Analogue Input (0..36 V)", "Analogue Input (4..20 mA)", "Thermocouple Input (Type K)", "Thermocouple Input (Type J)" _
        , "Thermocouple Input (Type N)", "Thermocouple Input (Type R)", "Thermocouple Input (Type B)", "Thermocouple Input (Type T)", "Thermocouple Input (Type E)", "Temperature Input (PT100)", "Temperature Input (PT200)", "Temperature Input (PT1000)", "Temperature Input (Ni1000)", "Temperature Input (NTC)", "Temperature Input (User 1)" _
        , "Temperature Input (User 2)", "Temperature Input (User 3)", "Temperature Input (User 4)", "Temperature Input (User 5)", "Binary Input", "Binary Input (Pullup)", "PWM Input", "Speed Input (Falling)", "Speed Input (Rising)", "Frequency Input (Falling)", "Frequency Input (Rising)", "Analogue Output (0..5 V)" _
        , "Analogue Output (4..20 mA)", "Binary Output (HighSide)", "Binary Output (LowSide)", "PWM Output (HighSide)", "PWM Output (LowSide)", "Current Output (HighSide)", "Actuator Output", "Elysion PWM Feedback", "Analogue Input (0..5 V, Pullup)", "Current Output", "Analogue Output (-8.4..8.4 V)", "Injector Output", "Current Output (LowSide)"}
    ''' <summary>
    ''' Indexed by XIOS module type number. 0 is "Empty", and 1 to 9 name the modules whose configs
    ''' GetModulConfigs_XIOS lists, e.g. 7 "MA7 - Digital Input" matches module 7's eight
    ''' BinaryIn-only channels. The array covers numbers 0 to 16.
    ''' </summary>
    Public sXiosModulTypes() As String = {"Empty", "MA1 - Thermocouple Input", "MA2 - Analogue/Digital Output", "MA3 - Analogue/Digital Input", "MA4 - Isolated Analogue/Digital Input", "MA5 - Isolated Analogue/Digital Output", "MA6 - Analogue Output", "MA7 - Digital Input", "MA8 - Power Output", "MA9 - Actuator Output", "MA10 - Unknown", "MA11 - Unknown", "MA12 - Unknown", "MA13 - Unknown", "MA14 - Unknown", "MA15 - Unknown", "MA16 - Unknown"}

    ''' <summary>
    ''' One label per eIoDC10_4Q_ChannelTypeEnum value, 23 entries for values 0 to 22.
    ''' </summary>
    Public sDC10_4Q_ChannelTypes() As String = {"Not Available", "Analogue Input (0..5 V)", "Analogue Input (0..10 V)", "Analogue Input (4..20 mA)", "Temperature Input (PT100)", "Temperature Input (PT200)", "Temperature Input (PT1000)", "Temperature Input (Ni1000)", "Temperature Input (NTC)", "Temperature Input (User 1)", "Binary Input (High Side)", "Binary Input with Broken Wire Detection", "Binary Input with Broken Wire and Short Circuit Detection", "Speed Input", "Frequency Input", "PWM Input", "Analogue Feedback Input", "Elysion Feedback Input", "CAN Bus", "Analogue Output (0..5 V)", "Analogue Input (0..36 V)", "Binary Output", "Binary Input (Low Side)"}

    Public sStG_EC_ChannelTypes() As String = {"Not Available", "Analogue Input (0..5 V)", "Analogue Input (4..20 mA)", "Binary Input (High Side)", "Binary Input with Broken Wire and Short To Ground Detection", "Frequency Input", "PWM Input", "Analogue Output (0..5 V)", "Analogue Output (4..20 mA)", "Binary Output", "Binary Input (Low Side)", "Binary Input with Broken Wire Detection"}
    ''' <summary>
    ''' Category index per StG_EC enum value into sStG_EC_ChannelTypeName, with -1 for NotAvailable,
    ''' which has no category, so callers must skip -1 before indexing the name array. Example:
    ''' eIoStG_EC_FrequencyIn = 5 gives lStG_EC_ChannelTypes(5) = 2, which is "FI";
    ''' eIOStG_EC_BinaryIn_BWD = 11 gives 1, which is "DI".
    ''' </summary>
    Public lStG_EC_ChannelTypes() As Integer = {-1, 0, 0, 1, 1, 2, 3, 4, 4, 5, 1, 1}
    Public sStG_EC_ChannelTypeName() As String = {"AI", "DI", "FI", "PWM-I", "AO", "DO"}

    Public sHPCV_ChannelTypes() As String = {"Not Available", "Analogue Input (0..5 V)", "Analogue Input (4..20 mA)", "Binary Input (High Side)", "Binary Input with Broken Wire and Short To Ground Detection", "Frequency Input", "PWM Input", "Analogue Output (0..5 V)", "Analogue Output (4..20 mA)", "Binary Output", "Binary Input (Low Side)", "Binary Input with Broken Wire Detection", "Temperature Input (PT100)", "Temperature Input (PT200)", "Temperature Input (PT1000)", "Temperature Input (Ni1000)", "Temperature Input (NTC)", "Temperature Input (User 1)"}
    ''' <summary>
    ''' Same scheme as the StG_EC arrays. The six temperature inputs 12 to 17 map to 0 and so show
    ''' as "AI", e.g. eIoHPCV_TempInNTC = 16 gives 0, which is "AI".
    ''' </summary>
    Public lHPCV_ChannelTypes() As Integer = {-1, 0, 0, 1, 1, 2, 3, 4, 4, 5, 1, 1, 0, 0, 0, 0, 0, 0}
    Public sHPCV_ChannelTypeName() As String = {"AI", "DI", "FI", "PWM-I", "AO", "DO"}

    Public sGMCU_II_ChannelTypes() As String = {"Not Available", "Analogue Input (0..10 V)", "Analogue Input (4..20 mA)", "Temperature Input (PT100)", "Temperature Input (PT200)", "Temperature Input (PT1000)", "Temperature Input (Ni1000)", "Temperature Input (NTC)", "Temperature Input (User 1)", "Binary Input (High Side)", "Binary Input (Low Side)", "Binary Input with Broken Wire Detection", "Binary Input with Broken Wire and Short Circuit Detection", "Frequency Input", "PWM Input", "Analogue Output (0..5 V)", "Binary Output", "Analogue Input (0..5 V)"}
    ''' <summary>Same scheme for GMCU II (sHPCV_ChannelTypeName): the temperature and 0..5 V inputs show as "AI".</summary>
    Public lGMCU_II_ChannelTypes() As Integer = {-1, 0, 0, 0, 0, 0, 0, 0, 0, 1, 1, 1, 1, 2, 3, 4, 5, 0}
    Public sDC11_II_ChannelTypes() As String = {"Not Available", "Analogue Input (0..5 V)", "Analogue Input (4..20 mA)", "Binary Input (High Side)", "Binary Input (Low Side)", "Binary Input with Broken Wire and Short To Ground Detection", "Binary Input with Broken Wire Detection", "Analogue Output (4..20 mA)", "Binary Output"}
    ''' <summary>
    ''' DC11_II uses a four-name scheme, so its category indices differ from the six-name tables.
    ''' Here AO is 2 and DO is 3, e.g. eIoDC11_II_AnalogOut25mA = 7 gives 2, which is "AO", whereas
    ''' AO is 4 in the StG_EC and HPCV schemes.
    ''' </summary>
    Public lDC11_II_ChannelTypes() As Integer = {-1, 0, 0, 1, 1, 1, 1, 2, 3}
    Public sDC11_II_ChannelTypeName() As String = {"AI", "DI", "AO", "DO"}

    Public seBike_ChannelTypes() As String = {"Not Available", "Binary Input", "CAN Bus", "Binary Output", "Digital Pedal", "Hall Position Sensor"}

    ''' <summary>
    ''' GetChannelConfigs_HPCV, _DC11_II, _DC10_4Q and _eBike all share this signature, so any of
    ''' them can be held as this delegate and called the same way. GetModulConfigs_XIOS has an extra
    ''' channel-count parameter and does not fit it.
    ''' </summary>
    Public Delegate Sub GetChannelConfigsDelegate(ByVal lChannelNo As Integer, ByRef lConfigs() As Integer)

    ''' <summary>
    ''' Channel 0 returns True before any platform is consulted, whatever eType is. Otherwise the
    ''' answer comes from the checker for sProperties.eHwPlatform. Only the DC10_4Q, MVC01_3G and
    ''' XIOS checkers receive wTempLinIndex, which is ByRef and defaults to -1 when omitted. eBike
    ''' and any platform without a Case return True, so such a platform permits every type on every
    ''' channel.
    ''' </summary>
    Function IsChannelType(ByVal wChannelNo As Integer, ByVal eType As eIoType, Optional ByRef wTempLinIndex As Integer = -1) As Boolean
        Dim bReturn As Boolean
        If wChannelNo = 0 Then
            Return True
        End If
        Select Case sProperties.eHwPlatform
            Case Is = eDC103
                bReturn = IsChannelTypeDC1(wChannelNo, eType)
            Case Is = eDC201
                bReturn = IsChannelTypeDC2(wChannelNo, eType)
            Case Is = eDC5
                bReturn = IsChannelTypeDC5(wChannelNo, eType)
            Case Is = eDC6
                bReturn = IsChannelTypeDC6Platform(wChannelNo, eType)
            Case Is = eEMR2
                bReturn = IsChannelTypeDC7(wChannelNo, eType)
            Case Is = eDC8
                bReturn = IsChannelTypeDC8(wChannelNo, eType)
            Case Is = eDC9
                bReturn = IsChannelTypeDC9(wChannelNo, eType)
            Case Is = eDC10
                bReturn = IsChannelTypeDC10(wChannelNo, eType)
            Case Is = eDC10_4Q
                bReturn = IsChannelTypeDC10_4Q(wChannelNo, eType, wTempLinIndex)
            Case Is = eDC11_integriert, eDC11_separat
                bReturn = IsChannelTypeDC11(wChannelNo, eType)
            Case Is = eDC12
                bReturn = IsChannelTypeDC12(wChannelNo, eType)
            Case Is = eDC14
                bReturn = IsChannelTypeDC14(wChannelNo, eType)
            Case Is = eMVC01
                bReturn = IsChannelTypeMVC01(wChannelNo, eType)
            Case Is = eMVC01_3G
                bReturn = IsChannelTypeMVC01_3G(wChannelNo, eType, wTempLinIndex)
            Case Is = eMVC03
                bReturn = IsChannelTypeMVC03(wChannelNo, eType)
            Case Is = eMVC03_01
                bReturn = IsChannelTypeMVC03_01(wChannelNo, eType)
            Case Is = eMVC04
                bReturn = IsChannelTypeMVC04(wChannelNo, eType)
            Case Is = eAriadne
                bReturn = IsChannelTypeAriadne(wChannelNo, eType)
            Case Is = ePhlox
                bReturn = IsChannelTypePhlox(wChannelNo, eType)
            ' The four SMC-family platforms share one checker, as do the two DC11 variants above.
            Case Is = eSMC, eE_LES_SMC, eGMA_SMC, eElektra_SMC2
                bReturn = IsChannelTypeSMC(wChannelNo, eType)
            Case Is = eXIOS
                bReturn = IsChannelTypeXIOS(wChannelNo, eType, wTempLinIndex)
            Case Is = eSTG_EC_8_100
                bReturn = IsChannelTypeSTG_EC_8_100(wChannelNo, eType)
            Case Is = eSTG_EC_15_30
                bReturn = IsChannelTypeSTG_EC_15_30(wChannelNo, eType)
            Case Is = eSTG_3
                bReturn = IsChannelTypeStG3_PD(wChannelNo, eType)
            Case Is = eSTG_180
                bReturn = IsChannelTypeStG180_PD(wChannelNo, eType)
            Case Is = eBike
                bReturn = True
            Case Is = eGMCU_II
                bReturn = IsChannelTypeGMCU_II(wChannelNo, eType)
            Case Is = eHPCV
                bReturn = IsChannelTypeHPCV(wChannelNo, eType)
            Case Is = eDC11_II
                bReturn = IsChannelTypeDC11_II(wChannelNo, eType)
            Case Else
                bReturn = True
        End Select

        IsChannelType = bReturn
    End Function

    ''' <summary>
    ''' Picks a checker by sVersion.lHardwareTyp: the listed 6xx and 71xx types go to the plain DC6
    ''' checker, 7101 goes to the Pos variant, and 7103, 7105 and 7110 go to the Elektra one. A
    ''' hardware type that is not listed falls out of the Select and gets True, so every channel
    ''' type is allowed for it.
    ''' </summary>
    Private Function IsChannelTypeDC6Platform(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Select Case sVersion.lHardwareTyp
            Case Is = 600, 601, 602, 610, 611, 630, 7100, 7102, 7104, 7106, 7108, 7109
                Return IsChannelTypeDC6(wChannelNo, eType)
            Case Is = 7101
                Return IsChannelTypeDC6Pos(wChannelNo, eType)
            Case Is = 7103, 7105, 7110
                Return IsChannelTypeElektra(wChannelNo, eType)
        End Select
        Return True
    End Function

    ''' <summary>
    ''' IsChannelType has already answered channel 0, and only upper bounds are tested here.
    ''' Analogue inputs are channels up to 6 and temperature inputs exactly 7 and 8, so channel 7
    ''' answers False for eIoAnalogIn but True for eIoTempIn, while binary inputs cover 1 to 8. A
    ''' hardware type that is not listed, or a type with no Case such as eIoCurrOut, gives False,
    ''' the opposite default from IsChannelTypeDC6Platform.
    ''' </summary>
    Private Function IsChannelTypeDC8(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Dim bReturn As Boolean

        bReturn = False
        Select Case sVersion.lHardwareTyp
            Case Is = 800, 801, 802, 803, 7620, 7621, 7622, 7624, 7625, 7627
                Select Case eType
                    Case Is = eIoAnalogIn
                        If wChannelNo <= 6 Then
                            bReturn = True
                        End If
                    Case Is = eIoTempIn
                        If wChannelNo > 6 And wChannelNo <= 8 Then
                            bReturn = True
                        End If
                    Case Is = eIoPWMIn
                        If wChannelNo <= 2 Then
                            bReturn = True
                        End If
                    Case Is = eIoBinaryIn
                        If wChannelNo <= 8 Then
                            bReturn = True
                        End If

                    Case Is = eIoAnalogOut
                        If wChannelNo <= 1 Then
                            bReturn = True
                        End If
                    Case Is = eIoPWMOut
                        If wChannelNo <= 1 Then
                            bReturn = True
                        End If
                    Case Is = eIoBinaryOut
                        ' Hardware type 802 has 11 binary outputs and every other listed type has
                        ' 5, e.g. channel 8 is True on 802 and False on 800.
                        If sVersion.lHardwareTyp = 802 Then
                            If wChannelNo <= 11 Then
                                bReturn = True
                            End If
                        Else
                            If wChannelNo <= 5 Then
                                bReturn = True
                            End If
                        End If
                End Select
        End Select

        IsChannelTypeDC8 = bReturn
    End Function

    ''' <summary>
    ''' Only hardware type 1400 is known. Any other type gives False, and so do eIoTempIn and
    ''' eIoPWMOut on 1400. Limits on 1400: 4 analogue inputs, 1 PWM input, 7 binary inputs, 1
    ''' analogue output, 2 binary outputs and 1 current output.
    ''' </summary>
    Private Function IsChannelTypeDC14(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Dim bReturn As Boolean

        bReturn = False
        Select Case sVersion.lHardwareTyp
            Case Is = 1400
                Select Case eType
                    Case Is = eIoAnalogIn
                        If wChannelNo <= 4 Then
                            bReturn = True
                        End If
                    Case Is = eIoPWMIn
                        If wChannelNo <= 1 Then
                            bReturn = True
                        End If
                    Case Is = eIoBinaryIn
                        If wChannelNo <= 7 Then
                            bReturn = True
                        End If
                    Case Is = eIoAnalogOut
                        If wChannelNo <= 1 Then
                            bReturn = True
                        End If
                    Case Is = eIoBinaryOut
                        If wChannelNo <= 2 Then
                            bReturn = True
                        End If
                    Case Is = eIoCurrOut
                        If wChannelNo <= 1 Then
                            bReturn = True
                        End If
                End Select
        End Select
        IsChannelTypeDC14 = bReturn
    End Function

    Private Function IsChannelTypeMVC05(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean
        Select Case eType
            Case Is = eIoAnalogIn
            Case Is = eIoTempIn
            Case Is = eIoBinaryIn
            Case Is = eIoPWMIn
            Case Is = eIoAnalogOut
            Case Is = eIoBinaryOut
            Case Is = eIoPWMOut
        End Select
        IsChannelTypeMVC05 = True
    End Function

    ''' <summary>
    ''' Each Case returns directly. When a branch's bound is not met, or eType has no Case, control
    ''' reaches End Function and the result is False, the default Boolean value. So analogue in, PWM
    ''' in, analogue out and binary out allow only channel 1, binary inputs allow 1 to 5, and
    ''' temperature inputs and PWM outputs are never allowed.
    ''' </summary>
    Private Function IsChannelTypeStG3_PD(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean

        Select Case eType
            Case Is = eIoAnalogIn
                If wChannelNo <= 1 Then
                    Return True
                End If
            Case Is = eIoTempIn
                Return False
            Case Is = eIoPWMIn
                If wChannelNo <= 1 Then
                    Return True
                End If
            Case Is = eIoBinaryIn
                If wChannelNo <= 5 Then
                    If wChannelNo = 4 Then
                        Return True
                    Else
                        Return True
                    End If
                Else
                    Return False
                End If
            Case Is = eIoAnalogOut
                If wChannelNo <= 1 Then
                    Return True
                End If
            Case Is = eIoPWMOut
                Return False
            Case Is = eIoBinaryOut
                If wChannelNo <= 1 Then
                    Return True
                End If
        End Select
    End Function

    ''' <summary>
    ''' Follows the same fall-through-to-False pattern as IsChannelTypeStG3_PD. Binary inputs are
    ''' allowed up to channel 6, PWM inputs up to 2 and binary outputs up to 3, while eIoBinaryInBWD
    ''' is allowed on channel 5 alone. For example, channel 4 is True as eIoBinaryIn but False as
    ''' eIoBinaryInBWD.
    ''' </summary>
    Private Function IsChannelTypeStG180_PD(ByVal wChannelNo As Integer, ByVal eType As eIoType) As Boolean

        Select Case eType
            Case Is = eIoAnalogIn
                If wChannelNo <= 1 Then
                    Return True
                End If
            Case Is = eIoTempIn
                Return False
            Case Is = eIoPWMIn
                If wChannelNo <= 2 Then
                    Return True
                End If
            Case Is = eIoBinaryIn
                If wChannelNo <= 4 Then
                    Return True
                ElseIf wChannelNo <= 6 Then
                    Return True
                End If
            Case Is = eIoBinaryInBWD
                If wChannelNo = 5 Then
                    Return True
                End If
            Case Is = eIoAnalogOut
                If wChannelNo <= 1 Then
                    Return True
                End If
            Case Is = eIoPWMOut
                Return False
            Case Is = eIoBinaryOut
                If wChannelNo <= 3 Then
                    Return True
                End If
        End Select
    End Function

    ''' <summary>
    ''' Hands back the linearisation table for wLinIndex on the current platform: X points as a
    ''' Double array in fXBasePoints and Y points as an Integer array in fYBasePoints, both passed
    ''' as ByRef Object, so callers must cast them. In every table the two arrays have the same
    ''' length and both ascend, so a caller can interpolate between neighbouring pairs. New arrays
    ''' are built on each call. An unknown index, or any platform other than MVC01_3G, XIOS and
    ''' DC10_4Q, returns False and leaves both arguments unchanged.
    ''' </summary>
    Public Function GetBasePoints(ByVal wLinIndex As Integer, ByRef fXBasePoints As Object, ByRef fYBasePoints As Object) As Boolean

        Dim bRet As Boolean = True

        Select Case sProperties.eHwPlatform
            Case ePlatformTypes.eMVC01_3G
                Select Case wLinIndex
                    Case 0
                        'PressVtdi
                        fXBasePoints = New Double() {80.31, 90.19, 100.0, 109.73, 119.4, 128.99, 138.51, 157.33, 185.01, 212.05, 247.09, 280.98, 329.64, 375.7, 433.08}
                        ' Y points pair with X points by position, e.g. 100.0 gives 0 and 138.51
                        ' gives 100. The three pressure tables share these Y points, so a Y of 50
                        ' sits at X 119.4, 238.79 or 1193.97 depending on the table.
                        fYBasePoints = New Integer() {-50, -25, 0, 25, 50, 75, 100, 150, 225, 300, 400, 500, 650, 800, 1000}
                    Case 1
                        'PressFastCal
                        fXBasePoints = New Double() {160.6, 180.38, 200.0, 219.47, 238.79, 257.97, 277.01, 314.65, 370.03, 424.1, 494.18, 561.96, 659.28, 751.41, 866.16}
                        fYBasePoints = New Integer() {-50, -25, 0, 25, 50, 75, 100, 150, 225, 300, 400, 500, 650, 800, 1000}
                    Case 2
                        'Press12V
                        fXBasePoints = New Double() {802.59, 901.86, 1000.0, 1097.35, 1193.97, 1289.87, 1385.06, 1573.25, 1850.13, 2120.92, 2470.92, 2809.78, 3296.4, 3757.04, 4330.8}
                        fYBasePoints = New Integer() {-50, -25, 0, 25, 50, 75, 100, 150, 225, 300, 400, 500, 650, 800, 1000}
                    Case 3
                        'FlowHA
                        fXBasePoints = New Double() {742.6, 841.5, 919.2, 1000.0, 1055.5, 1112.4, 1170.6, 1230.1, 1291.1, 1353.4, 1449.7, 1549.4, 1652.7, 1759.8, 1986.6}
                        ' FlowHA's Y points are unevenly spaced (-50, -30, -15, 0, then steps of
                        ' 10 and later 15), so interpolation has to use each segment's own width.
                        fYBasePoints = New Integer() {-50, -30, -15, 0, 10, 20, 30, 40, 50, 60, 75, 90, 105, 120, 150}
                    ' MVC01_3G numbers its tables 0 to 3 and 10 to 11, so indices 4 to 9 fall to
                    ' Case Else and return False.
                    Case 10
                        'ThermoB
                        fXBasePoints = New Double() {-4.13, -3.959, -3.165, -2.244, -1.19, 0.0, 1.381, 3.062, 5.106, 7.9, 18.538, 25.553, 28.572, 31.017, 33.278, 35.41, 37.59, 39.88, 41.265}
                        ' The MVC01_3G ThermoB table has 19 points, unlike the 16-point XIOS
                        ' Thermo B table, so tables of the same name cannot be swapped between
                        ' platforms.
                        fYBasePoints = New Integer() {-88, -84, -66, -46, -24, 0, 27, 59, 97, 148, 340, 467, 521, 564, 603, 639, 675, 712, 734}
                    Case 11
                        'ThermoA
                        fXBasePoints = New Double() {-3.554, -3.083, -2.553, -1.961, -1.268, -0.47, 0.517, 1.776, 5.002, 6.54, 9.464, 11.259, 13.54, 16.439, 20.261, 26.009, 29.003, 31.586, 33.971, 36.282, 38.522, 40.69, 41.276}
                        fYBasePoints = New Integer() {-100, -85, -69, -52, -33, -12, 13, 44, 122, 160, 233, 277, 332, 401, 491, 626, 697, 759, 817, 874, 930, 985, 1000}
                    Case Else
                        bRet = False
                End Select
            Case ePlatformTypes.eXIOS
                ' XIOS numbers the same kinds of table differently: PressVtdi, PressFastCal,
                ' Press12V and FlowHA are 7 to 10 here but 0 to 3 on MVC01_3G and DC10_4Q, so a
                ' wLinIndex only has meaning together with the platform. The thermocouple Cases
                ' are not in numeric order (6 comes before 5 and 4), so the label comment under
                ' each Case, not its position, tells which table a number selects.
                Select Case wLinIndex
                    Case 0 'Thermo B
                        fXBasePoints = New Double() {-3.554, -2.553, -1.527, -0.431, 1.122, 5.124, 9.95, 12.873, 17.328, 27.616, 30.257, 32.783, 36.202, 39.274, 41.276, 45.119}
                        fYBasePoints = New Integer() {-100, -69, -40, -11, 28, 125, 245, 316, 422, 664, 727, 788, 872, 949, 1000, 1100}
                    Case 1
                        'Thermo E
                        fXBasePoints = New Double() {-4.633, -3.61, -2.478, -0.995, 0.66, 2.797, 5.323, 9.115, 16.383, 25.608, 29.363, 32.403, 35.051, 37.773, 40.57, 43.559, 49.29, 52.314, 55.077, 57.953}
                        fYBasePoints = New Integer() {-100, -76, -51, -20, 13, 54, 101, 170, 301, 468, 535, 588, 633, 678, 723, 770, 859, 907, 952, 1000}
                    Case 2
                        'Thermo J
                        fXBasePoints = New Double() {-2.407, -1.438, -0.364, 1.147, 2.48, 3.927, 5.487, 6.983, 8.918, 10.955, 12.937, 14.884, 17.208, 21.628, 31.512, 36.256}
                        fYBasePoints = New Integer() {-100, -57, -14, 43, 90, 138, 187, 232, 288, 345, 399, 451, 512, 626, 878, 1000}
                    Case 3
                        'Thermo K
                        fXBasePoints = New Double() {0.0, 0.214, 0.376, 0.603, 0.847, 1.141, 1.486, 2.236, 3.13, 4.222, 5.335, 6.648, 7.766, 8.798, 10.046, 11.146, 12.356, 13.604, 17.437, 18.849}
                        fYBasePoints = New Integer() {0, 37, 62, 94, 126, 162, 202, 283, 373, 477, 578, 692, 785, 868, 965, 1048, 1137, 1227, 1499, 1600}
                    Case 6
                        'Thermo N
                        fXBasePoints = New Double() {-5.237, -3.51, -1.765, 0.235, 2.42, 4.919, 7.478, 10.575, 13.644, 16.42, 19.33, 25.916, 32.481, 48.795, 59.682, 68.863, 76.373}
                        fYBasePoints = New Integer() {-100, -64, -31, 4, 40, 79, 117, 161, 203, 240, 278, 362, 444, 646, 783, 901, 1000}
                    Case 5
                        'Thermo R
                        fXBasePoints = New Double() {-3.379, -2.539, -1.648, -0.608, 0.352, 1.528, 2.732, 4.185, 5.616, 7.361, 8.97, 10.798, 12.518, 16.387, 20.872}
                        fYBasePoints = New Integer() {-100, -72, -45, -16, 9, 38, 66, 98, 128, 163, 194, 228, 259, 326, 400}
                    Case 4
                        'Thermo S
                        fXBasePoints = New Double() {0.033, 0.081, 0.153, 0.241, 0.363, 0.654, 1.002, 1.288, 1.478, 2.006, 2.336, 2.696, 3.394, 4.204, 5.102, 6.065, 7.205, 8.298, 9.41, 13.591}
                        ' Thermo S is the only table whose Y points start above zero (100), and it
                        ' reaches the highest Y value, 1800.
                        fYBasePoints = New Integer() {100, 142, 187, 229, 277, 366, 450, 509, 545, 635, 686, 738, 831, 929, 1029, 1129, 1240, 1341, 1440, 1800}
                    Case 7
                        'PressVtdi
                        fXBasePoints = New Double() {80.31, 90.19, 100.0, 109.73, 119.4, 128.99, 138.51, 157.33, 185.01, 212.05, 247.09, 280.98, 329.64, 375.7, 433.08}
                        fYBasePoints = New Integer() {-50, -25, 0, 25, 50, 75, 100, 150, 225, 300, 400, 500, 650, 800, 1000}
                    Case 8
                        'PressFastCal
                        fXBasePoints = New Double() {160.6, 180.38, 200.0, 219.47, 238.79, 257.97, 277.01, 314.65, 370.03, 424.1, 494.18, 561.96, 659.28, 751.41, 866.16}
                        fYBasePoints = New Integer() {-50, -25, 0, 25, 50, 75, 100, 150, 225, 300, 400, 500, 650, 800, 1000}
                    Case 9
                        'Press12V
                        fXBasePoints = New Double() {802.59, 901.86, 1000.0, 1097.35, 1193.97, 1289.87, 1385.06, 1573.25, 1850.13, 2120.92, 2470.92, 2809.78, 3296.4, 3757.04, 4330.8}
                        fYBasePoints = New Integer() {-50, -25, 0, 25, 50, 75, 100, 150, 225, 300, 400, 500, 650, 800, 1000}
                    Case 10
                        'FlowHA
                        fXBasePoints = New Double() {742.6, 841.5, 919.2, 1000.0, 1055.5, 1112.4, 1170.6, 1230.1, 1291.1, 1353.4, 1449.7, 1549.4, 1652.7, 1759.8, 1986.6}
                        fYBasePoints = New Integer() {-50, -30, -15, 0, 10, 20, 30, 40, 50, 60, 75, 90, 105, 120, 150}
                    Case Else
                        bRet = False
                End Select

            ' DC10_4Q uses the same four pressure and flow tables under the same numbers 0 to 3 as
            ' MVC01_3G, and offers no thermocouple tables.
            Case ePlatformTypes.eDC10_4Q
                Select Case wLinIndex
                    Case 0 'PressVtdi
                        fXBasePoints = New Double() {80.31, 90.19, 100.0, 109.73, 119.4, 128.99, 138.51, 157.33, 185.01, 212.05, 247.09, 280.98, 329.64, 375.7, 433.08}
                        fYBasePoints = New Integer() {-50, -25, 0, 25, 50, 75, 100, 150, 225, 300, 400, 500, 650, 800, 1000}
                    Case 1
                        'PressFastCal
                        fXBasePoints = New Double() {160.6, 180.38, 200.0, 219.47, 238.79, 257.97, 277.01, 314.65, 370.03, 424.1, 494.18, 561.96, 659.28, 751.41, 866.16}
                        fYBasePoints = New Integer() {-50, -25, 0, 25, 50, 75, 100, 150, 225, 300, 400, 500, 650, 800, 1000}
                    Case 2
                        'Press12V
                        fXBasePoints = New Double() {802.59, 901.86, 1000.0, 1097.35, 1193.97, 1289.87, 1385.06, 1573.25, 1850.13, 2120.92, 2470.92, 2809.78, 3296.4, 3757.04, 4330.8}
                        fYBasePoints = New Integer() {-50, -25, 0, 25, 50, 75, 100, 150, 225, 300, 400, 500, 650, 800, 1000}
                    Case 3
                        'FlowHA
                        fXBasePoints = New Double() {742.6, 841.5, 919.2, 1000.0, 1055.5, 1112.4, 1170.6, 1230.1, 1291.1, 1353.4, 1449.7, 1549.4, 1652.7, 1759.8, 1986.6}
                        fYBasePoints = New Integer() {-50, -30, -15, 0, 10, 20, 30, 40, 50, 60, 75, 90, 105, 120, 150}
                    Case Else
                        bRet = False
                End Select
            Case Else
                bRet = False
        End Select

        GetBasePoints = bRet

    End Function

    ''' <summary>
    ''' Returns in lConfigs the HPCV enum values allowed on lChannelNo, with NotAvailable first.
    ''' Channel numbers outside 0 to 16 give Nothing, so callers must test for Nothing before using
    ''' the array.
    ''' </summary>
    Sub GetChannelConfigs_HPCV(ByVal lChannelNo As Integer, ByRef lConfigs() As Integer)
        Select Case lChannelNo
            Case 0 To 3
                lConfigs = New Integer() {eIoHPCV_NotAvailable, eIoHPCV_BinaryIn_HighSide, eIoHPCV_AnalogIn5V, eIoHPCV_AnalogIn25mA}
            Case Is = 4
                ' Channel 4 is the only HPCV channel that offers temperature inputs.
                lConfigs = New Integer() {eIoHPCV_NotAvailable, eIoHPCV_BinaryIn_LowSide, eIoHPCV_TempInPT100, eIoHPCV_TempInPT200, eIoHPCV_TempInPT1000, eIoHPCV_TempInNi1000, eIoHPCV_TempInNTC, eIoHPCV_TempInUser1}
            Case Is = 5
                lConfigs = New Integer() {eIoHPCV_NotAvailable, eIoHPCV_BinaryIn_HighSide, eIoHPCV_PWMIn}
            Case 6 To 13
                ' Broken-wire types appear only when sGovernor.bBrokenWireDetectionOnBoard is set,
                ' and then the even channels 6, 8, 10 and 12 also offer BWD_SC. Example: with the
                ' flag set, channel 8 yields {0, 3, 10, 11, 4} and channel 9 yields {0, 3, 10,
                ' 11}; without it, both yield {0, 3, 10}.
                If sGovernor.bBrokenWireDetectionOnBoard Then
                    If lChannelNo Mod 2 = 0 Then
                        lConfigs = New Integer() {eIoHPCV_NotAvailable, eIoHPCV_BinaryIn_HighSide, eIoHPCV_BinaryIn_LowSide, eIoHPCV_BinaryIn_BWD, eIoHPCV_BinaryIn_BWD_SC}
                    Else
                        lConfigs = New Integer() {eIoHPCV_NotAvailable, eIoHPCV_BinaryIn_HighSide, eIoHPCV_BinaryIn_LowSide, eIoHPCV_BinaryIn_BWD}
                    End If
                Else
                    lConfigs = New Integer() {eIoHPCV_NotAvailable, eIoHPCV_BinaryIn_HighSide, eIoHPCV_BinaryIn_LowSide}
                End If
            Case Is = 14
                lConfigs = New Integer() {eIoHPCV_NotAvailable, eIoHPCV_AnalogOut5V, eIoHPCV_AnalogOut25mA}
            Case 15 To 16
                lConfigs = New Integer() {eIoHPCV_NotAvailable, eIoHPCV_BinaryOut}
            Case Else
                lConfigs = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Follows the same contract for DC11_II: allowed values for channels 0 to 6, Nothing
    ''' otherwise. Only channel 0 offers analogue inputs. Channels 1 to 3 add the two broken-wire
    ''' types when sGovernor.bBrokenWireDetectionOnBoard is set, giving {0, 3, 4, 5, 6} with the
    ''' flag and {0, 3, 4} without it.
    ''' </summary>
    Sub GetChannelConfigs_DC11_II(ByVal lChannelNo As Integer, ByRef lConfigs() As Integer)
        Select Case lChannelNo
            Case 0
                lConfigs = New Integer() {eIoDC11_II_NotAvailable, eIODC11_II_AnalogIn5V, eIODC11_II_AnalogIn25mA, eIODC11_II_BinaryIn_HighSide}
            Case 1, 2, 3
                If sGovernor.bBrokenWireDetectionOnBoard Then
                    lConfigs = New Integer() {eIoDC11_II_NotAvailable, eIODC11_II_BinaryIn_HighSide, eIODC11_II_BinaryIn_LowSide, eIODC11_II_BinaryIn_BWDPullUp, eIODC11_II_BinaryIn_BWD}
                Else
                    lConfigs = New Integer() {eIoDC11_II_NotAvailable, eIODC11_II_BinaryIn_HighSide, eIODC11_II_BinaryIn_LowSide}
                End If
            Case 4, 5
                lConfigs = New Integer() {eIoDC11_II_NotAvailable, eIODC11_II_BinaryOut}
            Case 6
                lConfigs = New Integer() {eIoDC11_II_NotAvailable, eIoDC11_II_AnalogOut25mA}
            Case Else
                lConfigs = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Returns the allowed DC10_4Q values for channels 0 to 6, Nothing otherwise. Channels 2 to 4
    ''' depend on bits of sHWIdent.sHWConfigResList.lValueList(0), so that list must already hold at
    ''' least one value when those channels are queried.
    ''' </summary>
    Public Sub GetChannelConfigs_DC10_4Q(ByVal lChannelNo As Integer, ByRef lConfigs() As Integer)
        Select Case lChannelNo
            Case 0
                lConfigs = New Integer() {eIoDC10_4Q_NotAvailable, eIoDC10_4Q_BinaryInHighSide, eIoDC10_4Q_AnalogIn5V, eIoDC10_4Q_AnalogIn25mA}
            Case 1
                lConfigs = New Integer() {eIoDC10_4Q_NotAvailable, eIoDC10_4Q_BinaryInHighSide, eIoDC10_4Q_AnalogIn10V, eIoDC10_4Q_AnalogOut5V}
            Case 2
                ' When bit 0 is clear, channels 2 and 3 offer only CANBus, a one-element list
                ' without NotAvailable, so the channel cannot be switched off. When bit 0 is set,
                ' they get the usual binary/analogue choice. Example: lValueList(0) = 5 has bit 0
                ' set, so channel 2 gets {0, 10, 1}.
                If (sHWIdent.sHWConfigResList.lValueList(0) And &H1) = 0 Then
                    lConfigs = New Integer() {eIoDC10_4Q_CANBus}
                Else
                    lConfigs = New Integer() {eIoDC10_4Q_NotAvailable, eIoDC10_4Q_BinaryInHighSide, eIoDC10_4Q_AnalogIn5V}
                End If
            Case 3
                If (sHWIdent.sHWConfigResList.lValueList(0) And &H1) = 0 Then
                    lConfigs = New Integer() {eIoDC10_4Q_CANBus}
                Else
                    lConfigs = New Integer() {eIoDC10_4Q_NotAvailable, eIoDC10_4Q_BinaryInHighSide, eIoDC10_4Q_AnalogIn5V}
                End If
            Case 4
                ' When bit 2 (&H4) is set, channel 4 is fixed to AnalogFeedbackIn alone; with
                ' lValueList(0) = 5 that is the case. When bit 2 is clear, channel 4 offers the
                ' widest list of any DC10_4Q channel, and the broken-wire flag inserts
                ' BinaryIn_BWD as the third entry, giving 13 choices instead of 12.
                If (sHWIdent.sHWConfigResList.lValueList(0) And &H4) = 0 Then
                    If sGovernor.bBrokenWireDetectionOnBoard Then
                        lConfigs = New Integer() {eIoDC10_4Q_NotAvailable, eIoDC10_4Q_BinaryInHighSide, eIoDC10_4Q_BinaryIn_BWD, eIoDC10_4Q_AnalogIn5V, eIoDC10_4Q_TempInPT100, eIoDC10_4Q_TempInPT200, eIoDC10_4Q_TempInPT1000, eIoDC10_4Q_TempInNi1000, eIoDC10_4Q_TempInNTC, eIoDC10_4Q_TempInUser1, eIoDC10_4Q_SpeedIn, eIoDC10_4Q_PWMIn, eIoDC10_4Q_BinaryInLowSide}
                    Else
                        lConfigs = New Integer() {eIoDC10_4Q_NotAvailable, eIoDC10_4Q_BinaryInHighSide, eIoDC10_4Q_AnalogIn5V, eIoDC10_4Q_TempInPT100, eIoDC10_4Q_TempInPT200, eIoDC10_4Q_TempInPT1000, eIoDC10_4Q_TempInNi1000, eIoDC10_4Q_TempInNTC, eIoDC10_4Q_TempInUser1, eIoDC10_4Q_SpeedIn, eIoDC10_4Q_PWMIn, eIoDC10_4Q_BinaryInLowSide}
                    End If
                Else
                    lConfigs = New Integer() {eIoDC10_4Q_AnalogFeedbackIn}
                End If
            Case 5
                lConfigs = New Integer() {eIoDC10_4Q_NotAvailable, eIoDC10_4Q_BinaryInHighSide, eIoDC10_4Q_AnalogIn5V, eIoDC10_4Q_SpeedIn}
            Case 6
                ' Channel 6 is the only DC10_4Q channel that offers a binary output.
                lConfigs = New Integer() {eIoDC10_4Q_NotAvailable, eIoDC10_4Q_BinaryInHighSide, eIoDC10_4Q_AnalogIn36V, eIoDC10_4Q_BinaryOut}
            Case Else
                lConfigs = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Returns the allowed eBike values for channels 0 to 7, Nothing otherwise. The lists hold
    ''' numeric enum values, e.g. channel 4 gives {0, 1, 3, 5}. Channels 0 to 6 all offer BinaryIn,
    ''' channel 7 is output-only, channel 2 is the only one with CANBus, and DigitalPedal appears on
    ''' channels 3 and 5.
    ''' </summary>
    Sub GetChannelConfigs_eBike(ByVal lChannelNo As Integer, ByRef lConfigs() As Integer)
        Select Case lChannelNo
            Case 0
                lConfigs = New Integer() {eIoeBike_NotAvailable, eIoeBike_BinaryIn}
            Case 1
                lConfigs = New Integer() {eIoeBike_NotAvailable, eIoeBike_BinaryIn}
            Case 2
                lConfigs = New Integer() {eIoeBike_NotAvailable, eIoeBike_BinaryIn, eIoeBike_CANBus}
            Case 3
                lConfigs = New Integer() {eIoeBike_NotAvailable, eIoeBike_BinaryIn, eIoeBike_DigitalPedal}
            Case 4
                lConfigs = New Integer() {eIoeBike_NotAvailable, eIoeBike_BinaryIn, eIoeBike_BinaryOut, eIoeBike_HallPositionIn}
            Case 5
                lConfigs = New Integer() {eIoeBike_NotAvailable, eIoeBike_BinaryIn, eIoeBike_DigitalPedal}
            Case 6
                lConfigs = New Integer() {eIoeBike_NotAvailable, eIoeBike_BinaryIn}

            Case 7
                lConfigs = New Integer() {eIoeBike_NotAvailable, eIoeBike_BinaryOut}
            Case Else
                lConfigs = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Looks up an XIOS module type number. lNoOfChannels is reset to 0 first and then set to the
    ''' module's channel count, and lConfigs gets the values allowed on each of its channels. Unlike
    ''' the per-channel routines, it never returns Nothing: module 0, -6 and any unknown number get
    ''' New Integer(0) {}, a one-element array holding 0 (eIoXIOS_NotAvailable), with a channel
    ''' count of 0.
    ''' </summary>
    Sub GetModulConfigs_XIOS(ByVal lModulNo As Integer, ByRef lNoOfChannels As Integer, ByRef lConfigs() As Integer)
        lNoOfChannels = 0
        Select Case lModulNo
            Case -6, 0
                lConfigs = New Integer(0) {}
            Case Is = 1
                lNoOfChannels = 2
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_ThermoInTypeK, eIoXIOS_ThermoInTypeJ, eIoXIOS_ThermoInTypeN, eIoXIOS_ThermoInTypeR, eIoXIOS_ThermoInTypeB, eIoXIOS_ThermoInTypeT, eIoXIOS_ThermoInTypeE}
            Case Is = 2
                lNoOfChannels = 4
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_AnalogOut5V, eIoXIOS_AnalogOut24mA, eIoXIOS_BinaryOutHighSide, eIoXIOS_BinaryOutLowSide, eIoXIOS_PWMOutHighSide, eIoXIOS_PWMOutLowSide}
            Case Is = 3
                lNoOfChannels = 4
                ' Module 3 differs from module 4 only by the extra AnalogIn5VPullup option and by
                ' having 4 channels instead of 2.
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_AnalogIn5V, eIoXIOS_AnalogIn5VPullup, eIoXIOS_AnalogIn10V, eIoXIOS_AnalogIn36V, eIoXIOS_AnalogIn25mA, eIoXIOS_BinaryIn, eIoXIOS_BinaryInPullup, eIoXIOS_TempInPT100, eIoXIOS_TempInPT200, eIoXIOS_TempInPT1000, eIoXIOS_TempInNi1000, eIoXIOS_TempInNTC, eIoXIOS_TempInUser1, eIoXIOS_TempInUser2, eIoXIOS_TempInUser3, eIoXIOS_TempInUser4, eIoXIOS_TempInUser5}
            Case Is = 4
                lNoOfChannels = 2
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_AnalogIn5V, eIoXIOS_AnalogIn10V, eIoXIOS_AnalogIn36V, eIoXIOS_AnalogIn25mA, eIoXIOS_BinaryIn, eIoXIOS_BinaryInPullup, eIoXIOS_TempInPT100, eIoXIOS_TempInPT200, eIoXIOS_TempInPT1000, eIoXIOS_TempInNi1000, eIoXIOS_TempInNTC, eIoXIOS_TempInUser1, eIoXIOS_TempInUser2, eIoXIOS_TempInUser3, eIoXIOS_TempInUser4, eIoXIOS_TempInUser5}
            Case Is = 5
                lNoOfChannels = 4
                ' Modules 5 and 6 offer the same analogue outputs and differ only in channel
                ' count, 4 versus 2.
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_AnalogOut5V, eIoXIOS_AnalogOut24mA}
            Case Is = 6
                lNoOfChannels = 2
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_AnalogOut5V, eIoXIOS_AnalogOut24mA}
            Case Is = 7
                lNoOfChannels = 8
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_BinaryIn}
            Case Is = 8
                lNoOfChannels = 2
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_PWMOutHighSide, eIoXIOS_PWMOutLowSide, eIoXIOS_CurrentOutHighSide, eIoXIOS_CurrentOutLowSide, eIoXIOS_InjectorOut}
            Case Is = 9
                ' Module 9's shape depends on the last two decimal digits of sVersion.lHardware,
                ' not the lHardwareTyp field used by the DC6, DC8 and DC14 checks. Below 7 it has
                ' 1 channel with ActuatorOut only; from 7 on it has 2 channels and adds
                ' ActuatorCurrOut. Example: 1206 Mod 100 = 6 gives 1 channel, and 1207 Mod 100 = 7
                ' gives 2.
                If sVersion.lHardware Mod 100 < 7 Then
                    lNoOfChannels = 1
                    lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_ActuatorOut}
                Else
                    lNoOfChannels = 2
                    lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_ActuatorOut, eIoXIOS_ActuatorCurrOut}
                End If
            ' Numbers 17 to 26 continue past the nine MA modules. 17 and 22 are the only ones
            ' offering speed and frequency inputs, and 22 also adds PWMIn.
            Case Is = 17
                lNoOfChannels = 1
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_BinaryIn, eIoXIOS_SpeedInFalling, eIoXIOS_SpeedInRising, eIoXIOS_FreqInFalling, eIoXIOS_FreqInRising}
                'FourBoardGpio
            Case Is = 18
                lNoOfChannels = 4
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_BinaryIn}
                'SixBoardInj
            Case Is = 19
                lNoOfChannels = 2
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_BinaryOutLowSide}
                'seven board gpio
            Case Is = 20
                lNoOfChannels = 11
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_AnalogIn5V, eIoXIOS_AnalogIn10V, eIoXIOS_BinaryIn}
                'eight board gpio
            Case Is = 21
                lNoOfChannels = 8
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_AnalogIn10V, eIoXIOS_BinaryIn}
                'nine board gpio
            Case Is = 22
                lNoOfChannels = 1
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_BinaryIn, eIoXIOS_SpeedInFalling, eIoXIOS_SpeedInRising, eIoXIOS_FreqInFalling, eIoXIOS_FreqInRising, eIoXIOS_PWMIn}
            Case Is = 23
                'FourBoardInj
                lNoOfChannels = 4
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_BinaryOutLowSide}
            Case Is = 24
                'One Board Can
                lNoOfChannels = 1
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_ElysionIn}
            ' 24 and 25 are the only numbers offering ElysionIn; 25 also adds AnalogIn5VPullup on
            ' its two channels.
            Case Is = 25
                'Two Board Can
                lNoOfChannels = 2
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_AnalogIn5VPullup, eIoXIOS_ElysionIn}
            Case Is = 26
                'One Board EnhancedGpio
                lNoOfChannels = 1
                lConfigs = New Integer() {eIoXIOS_NotAvailable, eIoXIOS_AnalogOutx8_4V}
            ' Any other number, including 10 to 16, ends here with no channels and the single
            ' NotAvailable entry.
            Case Else
                lConfigs = New Integer(0) {}
        End Select
    End Sub

End Module
