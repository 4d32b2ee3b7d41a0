Imports FenneVik

Public Class StartTests

    <Fact>
    Public Sub LanguageFileGivesTheCaptions()
        sApplicationPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        wLanguageIndex = 1
        Files.GetLanguageText()
        ' Datei > Parameterwerte laden and the status line texts of SetMenu / SetStatus
        Assert.Equal("Parameterwerte laden", sLanguage(187))
        Assert.Equal("Offline", sLanguage(132))
        Assert.True(UBound(sLanguage) >= 2408)
    End Sub

    ''' <summary>
    ''' The start's instance check (GetInstanceNum, before the language texts) reads the name of
    ''' every process; one that ends meanwhile must not stop the start (Mono reads names late).
    ''' </summary>
    <Fact>
    Public Sub InstanceCheckSkipsProcessesThatEnd()
        Using oChurn As Diagnostics.Process = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("sh", "-c ""while :; do /bin/true; done""") With {.UseShellExecute = False})
            Try
                For i As Integer = 1 To 50
                    AppPrevInstance()
                Next
            Finally
                oChurn.Kill()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Main as the program runs it, in an application domain of its own, so that the program
    ''' folder is the test output folder with FenneVik.exe and its language files: frmMain's Load
    ''' creates the four parameter list windows as its MDI children.
    ''' </summary>
    <Fact>
    Public Sub MainWindowLoadCreatesTheParameterWindows()
        Dim sDir As String = AppDomain.CurrentDomain.BaseDirectory
        Dim oSetup As New AppDomainSetup With {.ApplicationBase = sDir, .ConfigurationFile = Path.Combine(sDir, "FenneVik.exe.config")}
        Dim oDomain As AppDomain = AppDomain.CreateDomain("FenneVik", Nothing, oSetup)
        Dim oProbe As StartProbe = CType(oDomain.CreateInstanceAndUnwrap(GetType(StartProbe).Assembly.FullName, GetType(StartProbe).FullName), StartProbe)
        Dim oMain As New Threading.Thread(Sub() oDomain.ExecuteAssembly(Path.Combine(sDir, "FenneVik.exe")))
        oMain.SetApartmentState(Threading.ApartmentState.STA)
        oMain.IsBackground = True
        oMain.Start()
        Dim wWindows As Integer = 0
        For i As Integer = 1 To 600
            wWindows = oProbe.ParameterWindowCount()
            If wWindows = 4 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        oProbe.CloseMainWindow()
        Assert.Equal(4, wWindows)
        Assert.True(oMain.Join(30000))
    End Sub

End Class

''' <summary>Looks into the program's application domain from the test.</summary>
Public Class StartProbe
    Inherits MarshalByRefObject

    ''' <summary>Parameter list windows that stand as MDI children of the main window.</summary>
    Public Function ParameterWindowCount() As Integer
        If gfrmMain Is Nothing OrElse frmLvwListe Is Nothing Then Return 0
        Return Enumerable.Range(0, 4).Count(Function(i) frmLvwListe(i) IsNot Nothing AndAlso frmLvwListe(i).MdiParent Is gfrmMain)
    End Function

    Public Sub CloseMainWindow()
        If gfrmMain IsNot Nothing AndAlso gfrmMain.IsHandleCreated Then gfrmMain.Invoke(New Action(AddressOf gfrmMain.Close))
    End Sub

End Class
