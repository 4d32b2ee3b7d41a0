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

    <Fact>
    Public Sub MainWindowLoadCreatesTheParameterWindows()
        Environment.SetEnvironmentVariable("MONO_IOMAP", "all")
        gfrmMain = New frmMain()
        gfrmMain.Name = "frmMain"
        Try
            gfrmMain.Show()
            Application.DoEvents()
            For i As Integer = 0 To 3
                Assert.NotNull(frmLvwListe(i))
                Assert.Same(gfrmMain, frmLvwListe(i).MdiParent)
            Next
        Finally
            gfrmMain.MainTimer.Stop()
            gfrmMain.Dispose()
        End Try
    End Sub

End Class
