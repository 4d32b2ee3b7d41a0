Imports FenneVik

''' <summary>
''' What the program finds on a clean machine with nothing set by hand: the unit's definition in the
''' program folder, the data folder with its sub-folders and version files (InitPath), the offline
''' versions of Regler > Ohne Regler, and the serial ports of Options without WMI.
''' </summary>
Public Class CleanMachineTests
    Implements IClassFixture(Of DeviceFixture)

    Private ReadOnly oDevice As DeviceFixture

    Public Sub New(ByVal oFixture As DeviceFixture)
        oDevice = oFixture
    End Sub

    ''' <summary>The program folder as the README starts it: 004's build output.</summary>
    Private Shared Function ProgramFolder() As String
        Dim sRoot As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(sRoot, "FenneVik.sln"))
            sRoot = Path.GetDirectoryName(sRoot.TrimEnd("/"c, "\"c))
        Loop
        Return Path.GetDirectoryName(Directory.GetFiles(Path.Combine(sRoot, "004_FenneVik", "src", "bin"), "FenneVik.exe", SearchOption.AllDirectories)(0))
    End Function

    ''' <summary>Runs oTest in the program as the start has it (OnlineToolTests.RunInProgram), from the program folder.</summary>
    Private Shared Sub RunInProgram(ByVal oTest As Action)
        OnlineToolTests.RunInProgram(ProgramFolder(), oTest)
    End Sub

    ''' <summary>
    ''' Regler > UDP-Verbindung with no ParFilePath and an empty data folder: the unit's .par shipped
    ''' in the program folder gives the lists their names.
    ''' </summary>
    <Fact>
    Public Sub ConnectingFindsTheUnitFileInTheProgramFolder()
        RunInProgram(Sub()
                         sApplicationDataPathReadOnly = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
                         wDefComm = 6
                         bUDPComm_Remote = False
                         sUDPLocalIP = oDevice.sIP
                         sUDPRemoteIP = oDevice.sIP
                         Try
                             Assert.True(InitCommunication())
                             Assert.Equal(Path.Combine(sApplicationPath, "025803E9.par"), sOpenConfigFile.Replace("\", "/"))
                             Assert.Equal("Rated speed", sParams(GetParamIndexByNumber(100)).sName)
                         Finally
                             StopCommunication(True, False)
                             wDefComm = 0
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' The start's InitPath leaves the data folder as an install would: its sub-folders and the
    ''' shipped version file (Regler > Ohne Regler picking it: ConnectTests).
    ''' </summary>
    <Fact>
    Public Sub StartPreparesTheDataFolderWithTheShippedVersion()
        RunInProgram(Sub()
                         InitPath()
                         Dim sVersionFile As String = sApplicationDataPath & "\025803E9._pp"
                         File.Delete(sVersionFile)
                         For Each sFolder As String In {"\Record Sets", "\PLCEditor"}
                             If Directory.Exists(sApplicationDataPath & sFolder) AndAlso Not Directory.EnumerateFileSystemEntries(sApplicationDataPath & sFolder).Any() Then Directory.Delete(sApplicationDataPath & sFolder)
                         Next
                         InitPath()
                         Assert.True(Directory.Exists(sApplicationDataPath & "\Record Sets"))
                         Assert.True(Directory.Exists(sApplicationDataPath & "\PLCEditor"))
                         Assert.True(File.Exists(sVersionFile))
                     End Sub)
    End Sub

    ''' <summary>
    ''' Options on the serial link: the port query of WMI fails under Mono, its box is answered, and
    ''' the port list is left empty rather than missing.
    ''' </summary>
    <Fact>
    Public Sub PortCheckWithoutWmiLeavesAnEmptyPortList()
        sCommPort = Nothing
        OnlineToolTests.AnswerBoxes(Nothing, AddressOf CheckForPorts)
        Assert.Equal(0, sCommPort.GetUpperBound(0))
    End Sub

End Class
