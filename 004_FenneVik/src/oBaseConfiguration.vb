''' <summary>
''' Holds, per device family, the indices of configuration parameters, with -1 marking an index that
''' was not supplied. The base class keeps the common indices and, through NumberExist, answers
''' whether enough are set for the full configuration or only the table page, and whether slave-unit
''' switching is offered. Sensor and dg-sensor indices count as configured only above zero, so the
''' full check looks at them only then. Three subclasses hand the common indices to the base
''' constructor first and then store their own, differing in which sensor, master-slave and routing
''' indices they supply.
''' </summary>
Friend Class oBaseConfiguration
    'in base ignition parameters
    Public Property NeedInternalReset As Boolean
    Public iParFirstOutput As Integer 'parameter is first output index 
    'parameters for common configuration 
    Public iParConfNumberOfCylinders As Integer  'IParamNumberOfCylinders parameter
    Public iParConfFirstTDCAngle As Integer  'IParamFirstTDCAngle parameter
    Public iParConfFirstSensor As Integer  'ConfFirstSensor parameter
    Public iParConfFirstDgSensor As Integer  'ConfFirstDgSensor parameter
    'parameters MasterSlave 
    Public iParMasterSlaveUnitNumber As Integer 'iMasterSlaveUnitNumber parameter

    ''' <summary>
    ''' Both sensor indices default to -1, which IsHaveConfSensor and IsHaveConfDgSensor read as not
    ''' configured, so callers without sensors can simply omit them.
    ''' </summary>
    Public Sub New(ByVal _ParameterFirstOutput As Integer _
                   , ByVal _ParamConfNumberOfCylinders As Integer _
                   , ByVal _iParMasterSlaveUnitNumber As Integer _
                   , ByVal _ParamConfFirstTDCAngle As Integer _
                   , Optional ByVal _ParamConfFirstSensor As Integer = -1 _
                   , Optional ByVal _ParamConfFirstDgSensor As Integer = -1)

        iParFirstOutput = _ParameterFirstOutput

        iParConfNumberOfCylinders = _ParamConfNumberOfCylinders

        iParConfFirstTDCAngle = _ParamConfFirstTDCAngle
        iParConfFirstSensor = _ParamConfFirstSensor
        iParConfFirstDgSensor = _ParamConfFirstDgSensor
        iParMasterSlaveUnitNumber = _iParMasterSlaveUnitNumber
    End Sub
    Public Sub New()
        ' Every index becomes -1; the subclasses' parameterless constructors reach the same base
        ' state, because their four -1 arguments leave the two optional sensors at their -1
        ' defaults.
        Me.New(-1, -1, -1, -1, -1, -1)
    End Sub
    ''' <summary>
    ''' And evaluates every operand, with no short circuit; a sensor term becomes True when that
    ''' sensor is not configured. Example: iParConfFirstSensor = -1 makes IsHaveConfSensor False, so
    ''' the result rests only on output, cylinders, TDC angle and the dg-sensor term.
    ''' </summary>
    Public ReadOnly Property IsExistAllRequiredParams As Boolean
        Get
            'IParFirstOutput         IParamNumberOfCylinders    'IParamFirstTDCAngle    ConfFirstSensor
            Return NumberExist(iParFirstOutput) _
                   And NumberExist(iParConfNumberOfCylinders) _
                   And NumberExist(iParConfFirstTDCAngle) _
                   And If(IsHaveConfSensor, NumberExist(iParConfFirstSensor), True) _
                   And If(IsHaveConfDgSensor, NumberExist(iParConfFirstDgSensor), True)
        End Get
    End Property
    ''' <summary>
    ''' Only the first output index is needed here, a weaker test than IsExistAllRequiredParams.
    ''' </summary>
    Public ReadOnly Property IsExistMinRequiredParams As Boolean
        Get
            'minimum for show table page
            Return NumberExist(iParFirstOutput)
        End Get
    End Property
    Public ReadOnly Property IsSupportSwitchSlaveUnit As Boolean
        Get
            Return NumberExist(iParMasterSlaveUnitNumber)
        End Get
    End Property
    Public ReadOnly Property IsHaveConfDgSensor As Boolean
        Get
            ' Uses > 0 rather than NumberExist, so both 0 and -1 mean no dg sensor.
            Return iParConfFirstDgSensor > 0
        End Get
    End Property
    Public ReadOnly Property IsHaveConfSensor As Boolean
        Get
            Return iParConfFirstSensor > 0
        End Get
    End Property
    ''' <summary>
    ''' Base answer is False; none of the classes here override it.
    ''' </summary>
    Public Overridable ReadOnly Property AvailableMasterSlaveState As Boolean
        Get
            Return False
        End Get
    End Property

End Class
Friend Class oPhloxConfiguration
    Inherits oBaseConfiguration

    Public Sub New()
        ' The optional sensor indices stay -1, so this instance reports no sensor and no dg
        ' sensor.
        MyBase.New(-1, -1, -1, -1)
    End Sub
    Public Sub New(ByVal _ParameterFirstOutput As Integer _
                   , ByVal _ParamConfNumberOfCylinders As Integer _
                   , ByVal _iParMasterSlaveUnitNumber As Integer _
                   , ByVal _ParamConfFirstTDCAngle As Integer _
                   , ByVal _ParamConfFirstSensor As Integer _
                   , ByVal _ParamPhloxA_B As Integer _
                   , ByVal _iParMasterSlaveState As Integer)

        ' The first sensor is forwarded but the dg sensor is not, so it stays -1 and the full
        ' check never requires it.
        MyBase.New(_ParameterFirstOutput, _ParamConfNumberOfCylinders, _iParMasterSlaveUnitNumber _
                   , _ParamConfFirstTDCAngle, _ParamConfFirstSensor _
                   )
        iParPhloxA_B = _ParamPhloxA_B
        iParMasterSlaveState = _iParMasterSlaveState
    End Sub
    Public ReadOnly Property IsSupportSwitchPhloxA_B As Boolean
        Get
            ' Checked against the shared parameter set Kommunikation.sParams under the name
            ' "PhloxBankBOrA", not through NumberExist like the other capability flags.
            Return Params.IsParameterExist(Kommunikation.sParams, iParPhloxA_B, "PhloxBankBOrA")
        End Get
    End Property
    Public ReadOnly iParPhloxA_B As Integer
    Public ReadOnly iParMasterSlaveState As Integer

End Class
Friend Class oAriadneConfiguration
    Inherits oBaseConfiguration

    Public Sub New()
        MyBase.New(-1, -1, -1, -1)
    End Sub
    Public Sub New(ByVal _ParameterFirstOutput As Integer _
                   , ByVal _ParamConfNumberOfCylinders As Integer _
                   , ByVal _iParMasterSlaveUnitNumber As Integer _
                   , ByVal _ParamConfFirstTDCAngle As Integer _
                   , ByVal _ParamConfFirstSensor As Integer _
                   , ByVal _ParamConfFirstDgSensor As Integer _
                   , ByVal _iParMasterSlaveState As Integer)

        ' Ariadne forwards both sensor indices, so the full check can require either one when it
        ' is above zero.
        MyBase.New(_ParameterFirstOutput, _ParamConfNumberOfCylinders, _iParMasterSlaveUnitNumber _
                   , _ParamConfFirstTDCAngle, _ParamConfFirstSensor, _ParamConfFirstDgSensor)

        iParMasterSlaveState = _iParMasterSlaveState
    End Sub

    Public ReadOnly iParMasterSlaveState As Integer

End Class
Friend Class oMVCConfiguration
    Inherits oBaseConfiguration
    Public Sub New()
        MyBase.New(-1, -1, -1, -1)
    End Sub
    Public Sub New(ByVal _ParameterFirstOutput As Integer _
                   , ByVal _ParamConfNumberOfCylinders As Integer _
                   , ByVal _ParamConfFirstTDCAngle As Integer _
                   , ByVal _iParMappingType As Integer _
                   , ByVal _iParCoAmpNumberOfCylinders As Integer _
                   , ByVal _iParCoAmpMappingType As Integer _
                   , ByVal _iParUnitedCoAmpMappingType As Integer)
        ' MVC passes -1 for the master-slave unit and no sensors, so IsSupportSwitchSlaveUnit sees
        ' -1 and the full check covers only output, cylinders and TDC angle.
        MyBase.New(_ParameterFirstOutput, _ParamConfNumberOfCylinders, -1 _
                   , _ParamConfFirstTDCAngle)
        iParMappingType = _iParMappingType
        iParCoAmpNumberOfCylinders = _iParCoAmpNumberOfCylinders
        iParCoAmpMappingType = _iParCoAmpMappingType
        iParUnitedCoAmpMappingType = _iParUnitedCoAmpMappingType
    End Sub

    Public ReadOnly Property IsSupportSwitchMappingType As Boolean
        Get
            Return NumberExist(iParMappingType)
        End Get
    End Property
    Public ReadOnly Property IsSupportCoAmp As Boolean
        Get
            Return NumberExist(iParCoAmpNumberOfCylinders)
        End Get
    End Property
    Public ReadOnly Property IsSupportUnitedCoAmp As Boolean
        Get
            ' United and separate co-amp are exclusive: if both indices pass NumberExist,
            ' IsSupportCoAmp is True and this returns False.
            Return NumberExist(iParUnitedCoAmpMappingType) AndAlso Not IsSupportCoAmp
        End Get
    End Property

    Public ReadOnly iParMappingType As Integer ' "IParamSignalRouting"

    Public ReadOnly iParCoAmpNumberOfCylinders As Integer  ' "IParamCurrentAmplifierNumberOfCylinders"
    Public ReadOnly iParCoAmpMappingType As Integer ' "IParamCurrentAmplifierSignalRouting"

    Public ReadOnly iParUnitedCoAmpMappingType As Integer ' "IParamUnitedSignalRouting"
End Class
