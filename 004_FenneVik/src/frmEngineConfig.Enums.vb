Partial Friend Class frmEngineConfig

    ''' <summary>Rows of flxCurrConfig: the header and the active configuration.</summary>
    Friend Enum eCurrConfRows As Integer
        CurrGridHeader = 0
        CurrConfig = 1
    End Enum

    ''' <summary>Columns of flxCurrConfig and flxNewConfig (four: state, number, cylinders, firing order).</summary>
    Friend Enum eCurrConfListCols As Integer
        Configured = 0
        ConfNums = 1
        CylsCount = 2
        Operation = 3
    End Enum

    ''' <summary>
    ''' Columns of flxConfigDetails: four base columns; MVC with CoAmp adds columns 4 and 5,
    ''' Ariadne with master/slave state adds column 4 (pin of the consumer).
    ''' </summary>
    Friend Enum eConfListCols As Integer
        iGridColEngIgnOrder = 0
        enginIgnAngle = 1
        TerminalBlock = 2
        PinTerminal = 3
        PinConsum = 4
        TerminalBlockSlaveUnitCoAmpMVC = 4
        PinTerminalCoAmpMVC = 5
    End Enum

    ''' <summary>Pictures of the state column (oBitmapCollection), drawn from a radio button.</summary>
    Friend Enum eImessageState As Integer
        ConfiguredActiveOnline = 0
        ConfiguredActiveOnlineEdit
        ConfiguredActiveDisabledOnline
        ConfiguredDisabledOnline
    End Enum

End Class

Partial Friend Class frmEngineConfig

    ''' <summary>
    ''' Phlox view: a unit that works as master/slave pair (AvailableMasterSlaveState) has the
    ''' terminals of both units (24) and an extra column for the unit of each output, a single unit
    ''' the 16 terminals of one.
    ''' </summary>
    Private Sub PhloxCheckMasterSlaveState(ByRef oDeviceExtMotorConfiguration As oPhloxConfiguration)

        oDeviceExtMotorConfiguration = CType(oDeviceMotorConfiguration, oPhloxConfiguration)

        If Not oDeviceExtMotorConfiguration.AvailableMasterSlaveState Then
            sTerminalBlockPhlox = sTerminalBlockPhlox16
        Else
            sTerminalBlockPhlox = sTerminalBlockPhlox24
            With flxConfigDetails
                ' One extra column, only once, for the Phlox unit of each output.
                If .Cols.Count < 5 Then
                    .Cols.Add()
                    .Cols(.Cols.Count - 1).Caption = "Phlox"
                End If
            End With
        End If
    End Sub

End Class
