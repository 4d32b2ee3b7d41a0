Partial Friend Class frmSensorConfig

    ''' <summary>Language text numbers of the sensor configuration's captions (SetLanguageText, SetTypeLngText).</summary>
    Friend Enum eLngText As Integer
        ''' <summary>
        ''' The numbers run without gaps from 2415 to 2470, one per member, so a new caption added
        ''' inside the block moves every number after it and each caption below would then look up a
        ''' different language text.
        ''' </summary>
        eActualValue = 2415
        eAuto = 2416
        ebar = 2417
        eChannel = 2418
        eChannelValue = 2419
        eClear = 2420
        eClose = 2421
        eCurve = 2422
        eErrList = 2423
        eError = 2424
        eErrorHandl = 2425
        eErrorHandlClear = 2426
        eErrorLimits = 2427
        eErrorMin = 2428
        eErrorValue = 2429
        eFilter = 2430
        eFilterConst = 2431
        eFilterValue = 2432
        eFreqSimAdjValue = 2433
        eFrequencyConfig = 2434
        eGen = 2435
        eHold = 2436
        eIstToCHannelVal = 2437
        eIstToStellVal = 2438
        eLinear = 2439
        eLinearNumber = 2440
        eLinOrRefCurve = 2441
        emA = 2442
        eName = 2443
        eNoActivePEModule = 2444
        eNodeNr = 2445
        eNumber = 2446
        eOffset = 2447
        ePecent = 2448
        ePEConfig = 2449
        ePedal = 2450
        eRange = 2451
        eRangeMax = 2452
        eRangeMin = 2453
        ''' <summary>
        ''' eRefCurve and eRefKurve are separate members with separate numbers (2454 and 2455), so
        ''' each can carry its own text.
        ''' </summary>
        eRefCurve = 2454
        eRefKurve = 2455
        eRefMax = 2456
        eRefMin = 2457
        eSensor = 2458
        eSensorConfig = 2459
        eSensorLin = 2460
        eStartFrequency = 2461
        eSubstituteValue = 2462
        eTeethNumber = 2463
        eTemp = 2464
        eTyp = 2465
        eType = 2466
        eUnit = 2467
        eValue = 2468
        eValuesExchanged = 2469
        eVolt = 2470
    End Enum

End Class
