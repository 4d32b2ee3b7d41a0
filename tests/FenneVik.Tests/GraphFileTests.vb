Imports FenneVik

''' <summary>
''' Datei menu jobs of the main window through the program's code: the value file of each save mode,
''' the description PDF, the print report, the recent files and the input line.
''' </summary>
Public Class GraphFileTests

    Private Shared ReadOnly sParFile() As String = {
        "[Unit]", "Hardware=2", "",
        "[ParameterList]",
        "1;Engine speed;rpm;1;1;0;65535;0;6553.5;1;15000",
        "100;Rated speed;rpm;2;2;0;4000;0;4000;0;1500",
        "101;Idle speed;rpm;2;2;0;4000;0;4000;0;800", ""}

    Private Shared Function SavedLines(ByVal eMode As eSaveModes) As String()
        Dim sFile As String = Path.GetTempFileName()
        Try
            Assert.True(SaveParamsInFile(sFile, False, eMode, False))
            Return File.ReadAllLines(sFile)
        Finally
            File.Delete(sFile)
        End Try
    End Function

    ''' <summary>Testparameter speichern: every value with the chosen version; Auswahl: the mask only.</summary>
    <Fact>
    Public Sub TestParameterFileHoldsAllValuesWithTheChosenVersion()
        ModuleConfigTests.LoadDefinition(sParFile)
        sParams(GetParamIndexByNumber(101)).bParamInMask = True
        lGlobalHandOver = 11008
        Dim sTest() As String = SavedLines(eSaveModes.eSaveTestSW)
        Assert.Equal("11008", sTest(Array.IndexOf(sTest, "[SW]") + 1))
        Assert.Contains("100;0;Rated speed;rpm", sTest)
        Assert.Contains("101;0;Idle speed;rpm", sTest)
        Dim sSelection() As String = SavedLines(eSaveModes.eSaveSelection)
        Assert.DoesNotContain("100;0;Rated speed;rpm", sSelection)
        Assert.Contains("101;0;Idle speed;rpm", sSelection)
    End Sub

    ''' <summary>Alle Parameter mit Beschreibung speichern writes the PDF (the viewer it opens after may be missing here).</summary>
    <Fact>
    Public Sub DescriptionOfAllParametersIsWrittenAsPdf()
        ModuleConfigTests.LoadDefinition(sParFile)
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
        sProperties.sSystemName = "Pandaros"
        Try
            Params.SaveDescriptionOfParamsToFile(sFile, False)
            Assert.True(File.Exists(sFile) AndAlso New FileInfo(sFile).Length > 0)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>Drucken in functional order: lists 0 to 2 in one table, list 3 in its own.</summary>
    <Fact>
    Public Sub PrintReportInFunctionalOrderHoldsTheCheckedLists()
        ModuleConfigTests.LoadDefinition(sParFile)
        Using frm As New frmPrintParams()
            frm.Show()
            frm.chkFunctionalOrder.Checked = True
            Dim oDoc As New C1.C1Preview.C1PrintDocument
            GetType(frmPrintParams).GetMethod("RenderReport", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {New Drawing.Printing.PrinterSettings, oDoc})
            Dim oTables = oDoc.Body.Children.OfType(Of C1.C1Preview.RenderTable).ToList()
            Assert.Equal({4, 1}, oTables.Select(Function(t) t.Rows.Count).ToArray())
        End Using
    End Sub

    ''' <summary>A saved value file joins the recent files of the load button; the input line shows the unit.</summary>
    <Fact>
    Public Sub SavedFileGrowsTheRecentListAndTheInputLineShowsTheUnit()
        ModuleConfigTests.LoadDefinition(sParFile)
        Using oMain As New frmMain()
            gfrmMain = oMain
            sFileDlg(0).sPath = Path.GetTempPath()
            sFileDlg(0).sFileName = Guid.NewGuid().ToString("N") & ".norrolix"
            Dim sFile As String = Path.Combine(Path.GetTempPath(), sFileDlg(0).sFileName)
            Try
                ParamSave(eSaveModes.eSaveAll, True)
                Assert.EndsWith(sFileDlg(0).sFileName, oMain.btnLoadParam.DropDownItems(0).Text)
                Params.SetParamInInputLine(100)
                Assert.Equal("rpm", oMain.txtParaUnit.Text)
                Params.SetParamInInputLine(0)
                Assert.Equal("", oMain.txtParaUnit.Text)
            Finally
                gfrmMain = Nothing
                File.Delete(sFile)
            End Try
        End Using
    End Sub

    ''' <summary>Laden: a value file whose last line, the [UW] version, ends without a line break gives that version whole.</summary>
    <Fact>
    Public Sub VersionOnTheLastLineOfAValueFileIsReadWhole()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".norrolix")
        File.WriteAllText(sFile, "[HW]" & vbCrLf & "2" & vbCrLf & "[SW]" & vbCrLf & "11008" & vbCrLf & "[UW]" & vbCrLf & "3")
        Try
            Dim sText As String = ""
            Dim vVersions As Object = Nothing
            Assert.True(Params.LoadParamsToString(sFile, sText, vVersions))
            Assert.Equal({"2", "11008", "3"}, CType(vVersions, String()))
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>Laden: a coded value file whose length header does not match is not loaded.</summary>
    <Fact>
    Public Sub CodedValueFileWithAWrongLengthIsNotLoaded()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".hzc")
        File.WriteAllBytes(sFile, {9, 0, 0, 0, 0, 0, 65, 66})
        bInCommandMode = True
        Try
            Assert.False(Params.LoadParamsToString(sFile, ""))
        Finally
            bInCommandMode = False
            File.Delete(sFile)
        End Try
    End Sub

End Class
