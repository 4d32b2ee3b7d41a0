''' <summary>
''' Jobs of the main window's menus that no other file holds: saving parameter values, loading
''' and erasing the unit's program, the mask from the selection and the helpers of
''' the parameter input line.
''' </summary>
Partial Module MainModule

    ''' <summary>Name of the customer message file; "FenneVik" is the program's own.</summary>
    Public CustomerMessageFile As String = "FenneVik"

    ''' <summary>
    ''' Datei > Alle Parameterwerte / Auswahl / Testparameter speichern: asks for the file
    ''' (sFileDlg(0); *.hzc is written coded) and saves the values (SaveParamsInFile).
    ''' </summary>
    Public Sub ParamSave(ByVal eSaveMode As eSaveModes, ByVal bNoDialog As Boolean)
        Dim dlg As New DummyForm
        Dim sFileName As String = sFileDlg(0).sPath & sFileDlg(0).sFileName
        Try
            If Not bNoDialog Or sFileDlg(0).sFileName.Contains("*") Then
                Using oDialog As New SaveFileDialog()
                    With oDialog
                        .FileName = If(sFileDlg(0).sFileName.Contains("*"), "", sFileDlg(0).sFileName)
                        .InitialDirectory = sFileDlg(0).sPath
                        .Filter = "*.norrolix|*.norrolix|*.hzc|*.hzc"
                        .FilterIndex = If(eSaveMode = eSaveModes.eSaveTestSW, 2, 1)
                        .DefaultExt = "norrolix"
                        .AddExtension = True
                        .OverwritePrompt = True
                        .Title = sLanguage(If(eSaveMode = eSaveModes.eSaveSelection, 189, If(eSaveMode = eSaveModes.eSaveTestSW, 663, 188)))
                        If .ShowDialog(CMDialog.LoadiniDialog(dlg, .Title)) <> DialogResult.OK Then
                            CMDialog.SaveiniDialog(dlg)
                            Exit Sub
                        End If
                        CMDialog.SaveiniDialog(dlg)
                        sFileName = .FileName
                    End With
                End Using
            End If
            sFileDlg(0).sPath = Files.GetPath(sFileName)
            sFileDlg(0).sFileName = Files.GetFilename(sFileName)
            Cursor.Current = Cursors.WaitCursor
            If SaveParamsInFile(sFileName, IO.Path.GetExtension(sFileName).ToLower = ".hzc", eSaveMode, True) Then
                AddToRecentNorrolixFileList(sFileDlg(0).sPath & sFileDlg(0).sFileName)
                gfrmMain.RecentFilesToButton()
            End If
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Datei > Programm / Anwenderprogramm laden: asks for the program file (sFileDlg(2)) and
    ''' loads it into the unit in the waiting window; a failure is shown with its code.
    ''' </summary>
    Public Sub DownloadProgram(ByVal eType As eProgrammTypes, ByVal bAskForFile As Boolean)
        Dim dlg As New DummyForm
        Dim sTitle As String = sLanguage(If(eType = eProgrammTypes.eUserProgram, 193, 192))
        Try
            If Not bOnline Then
                NORROLIXMsgBox(sLanguage(2), 48, sTitle, -1)
                Exit Sub
            End If
            If bAskForFile Or sFileDlg(2).sFileName.Contains("*") Then
                Using oDialog As New OpenFileDialog()
                    With oDialog
                        .FileName = If(sFileDlg(2).sFileName.Contains("*"), "", sFileDlg(2).sFileName)
                        .InitialDirectory = sFileDlg(2).sPath
                        .Filter = "*.dwn|*.dwn|*.*|*.*"
                        .CheckFileExists = True
                        .Title = sTitle
                        If .ShowDialog(CMDialog.LoadiniDialog(dlg, .Title)) <> DialogResult.OK Then
                            CMDialog.SaveiniDialog(dlg)
                            Exit Sub
                        End If
                        CMDialog.SaveiniDialog(dlg)
                        sFileDlg(2).sPath = Files.GetPath(.FileName)
                        sFileDlg(2).sFileName = Files.GetFilename(.FileName)
                    End With
                End Using
            End If
            SetAllGrafikOffline()
            ShowWaitingWindow(If(eType = eProgrammTypes.eUserProgram, eWaitingRoutine.eUserProgrammToGovernor, eWaitingRoutine.eProgrammToGovernor), sTitle, sLanguage(46), eWaitingType.eMsgOnly, Nothing)
            If sWaiting.wReturnValue <> 0 Then
                NORROLIXMsgBox(sTitle & ": " & CStr(sWaiting.wReturnValue), 48, sTitle, -1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>Datei > Programm im Regler loeschen (after the question of the menu).</summary>
    Public Sub EraseProgrammInGov()
        If Not bOnline Then Exit Sub
        ShowWaitingWindow(eWaitingRoutine.eEraseProgrammInGov, sLanguage(1046), sLanguage(46), eWaitingType.eMsgOnly, Nothing)
        If sWaiting.wReturnValue <> 0 Then
            NORROLIXMsgBox(sLanguage(1046) & ": " & CStr(sWaiting.wReturnValue), 48, sLanguage(1046), -1)
        End If
    End Sub

    ''' <summary>Regler > Maske ein: the rows selected in the parameter windows go into the mask, which the lists then show.</summary>
    Public Sub SetSelectedParamsToMask()
        Dim oGrids As New List(Of C1.Win.C1FlexGrid.C1FlexGrid)
        For i As Integer = 0 To 3
            If frmLvwListe(i) IsNot Nothing Then oGrids.Add(frmLvwListe(i)._sevList_0)
        Next
        If bParametrizingActive AndAlso gfrmParametrizing IsNot Nothing Then oGrids.Add(gfrmParametrizing._sevList_0)
        For Each oGrid As C1.Win.C1FlexGrid.C1FlexGrid In oGrids
            For lRow As Integer = oGrid.Rows.Fixed To oGrid.Rows.Count - 1
                If oGrid.Rows(lRow).Selected AndAlso oGrid.Rows(lRow).UserData IsNot Nothing Then
                    Dim lIndex As Integer = CInt(oGrid.Rows(lRow).UserData)
                    If lIndex > 0 And lIndex <= UBound(sParams) Then sParams(lIndex).bParamInMask = True : bMaskSelect = True
                End If
            Next
        Next
        SetParamsToMask()
    End Sub

    ''' <summary>Characters the value of the parameter can take in the input line.</summary>
    Public Function GetMaxLengthParameterValue(ByVal lNumber As Integer) As Integer
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Return 32767
        Return HwParameters.Parameters.MaxLengthParametersValue(sParams(lIndex))
    End Function

    ''' <summary>The unit configuration of the bootloaders needs the unit and its definition.</summary>
    Public Function GetUnitConfigInit() As Boolean
        Return bOnline And bVersionInit
    End Function

    ''' <summary>The bit collection can be configured when the definition is loaded and the unit has the bit collection.</summary>
    Public Function CheckBitCollAssign() As Boolean
        Return bVersionInit And sGovernor.bBitCollectionAllPar
    End Function

    ''' <summary>Removes the packager PIN frmPIN stored (registry section "Packager").</summary>
    Public Function ClearPackagerSecurePIN() As Boolean
        Try
            DelRegistryValue("Packager", "SecurePIN")
            bPackagerSecurePIN = False
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Module

Partial Module Params

    ''' <summary>GetParamFormat for the PLC editor, which names a parameter by its number.</summary>
    Public Function GetParamFormatByNumber(ByVal lNumber As Integer, ByVal fValue As Double, Optional ByVal bClearText As Boolean = True) As String
        Return GetParamFormat(GetParamIndexOfNumber(lNumber), fValue, bClearText)
    End Function

End Module
