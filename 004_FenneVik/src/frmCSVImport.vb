' A dialog that previews a CSV file in a grid so the user can choose an import format before
' conversion. On load it restores the window position and the saved format, fills the format list,
' takes the file path from entry 34 of sFileDlg, parses the file with the chosen format and shows
' the result. Picking another format parses and redraws again. The decision goes back to the
' caller through vGlobalHandOver: slot 1 says whether to convert, and slot 2 holds the format.
' Closing saves the position and the format.
Imports C1.Win.C1FlexGrid

Friend Class frmCSVImport
    Private Const sSection As String = "CsvImport"
    '--------------------------------------------------------------------------------------------------------------------------------------
    Dim sCsvImport As modCsvImport.sCsvImportStruct
    Dim sFileName As String
    ''' <summary>
    ''' True only while Load sets the saved index, so the change handler skips parsing and Load
    ''' parses the file once itself.
    ''' </summary>
    Dim bInit As Boolean
    '--------------------------------------------------------------------------------------------------------------------------------------
    Private Sub frmCSVImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dt As New DataTable
        '--------------------------------------------------------------------
        Files.IniLoadPos(Me, sSection)
        LoadIniValues()
        SetLanguageText()
        bInit = True

        cmbFormat.Items.Add("Default")
        cmbFormat.Items.Add("Electric Drives Motor Testbench")
        cmbFormat.Items.Add("Temperature Data Logger")
        cmbFormat.Items.Add("CAT")

        ' The stored mode is used directly as the list index, so the enum values must match the
        ' item order 0–3 that cmbFormat_SelectedIndexChanged maps back.
        cmbFormat.SelectedIndex = CInt(sCsvImport.eCsvImportMode)
        bInit = False

        sFileName = sFileDlg(34).sPath & sFileDlg(34).sFileName

        InitCsvFormat(sCsvImport)
        dt = AnalyzeCSVFile(sCsvImport, sFileName)
        ' An empty parse result closes the dialog without writing vGlobalHandOver.
        If dt.Rows.Count = 0 Then
            Me.Close()
            Exit Sub
        End If

        ShowGrid(dt)

        ' This reads the first cell of the loaded data. If the file holds that header, the dialog
        ' points the user to the converter menu and closes.
        If flxCSV.Item(1, 1) = "TimestampEpoch" Then
            NORROLIXMsgBox("The selected file is a CSS data logger file which needs a special conversion by menu point """ & _
                      gfrmMain.MenuItemCSSDataloggerConverter.Text & """", vbExclamation, "CSV Import")

            Me.Close()
        End If
    End Sub

    Private Sub ShowGrid(ByVal dt As DataTable)
        Dim i As Integer

        With flxCSV
            .BeginUpdate()
            .Clear()
            .DataSource = dt
            .ExtendLastCol = True
            For i = 1 To (.Cols.Count - 1)
                If i > 26 Then
                    ' This builds spreadsheet-style two-letter names: for i=27, Fix(26/26)=1 gives
                    ' "A" and 26 Mod 26=0 gives "A", so "AA"; for i=52 the name is "AZ".
                    .Cols(i).Caption = Chr(64 + Fix((i - 1) / 26)) & Chr(65 + (i - 1) Mod 26)
                Else
                    .Cols(i).Caption = Chr(65 + i - 1)
                End If
            Next
            For i = 1 To .Rows.Count - 1
                .Rows(i).Caption = i.ToString
            Next
            ' These labels replace the row numbers on the name, unit and data rows. A unit row of
            ' -1 means the file has no unit row.
            .Rows(sCsvImport.lNameRow).Caption = "Name:"
            If sCsvImport.lUnitRow <> -1 Then .Rows(sCsvImport.lUnitRow).Caption = "Unit:"
            .Rows(sCsvImport.lDataRow).Caption = "Data:"

            .AutoSizeCols()

            .EndUpdate()
        End With

        lblRecordingTime.Text = sCsvImport.cRecordDate
        lblTimeOffset.Text = sCsvImport.fStartTime.ToString("0.000") & " s"
        lblFile.Text = sFileName

    End Sub

    Public Sub SetLanguageText()
        SetFormFont(Me, "")
        lblRecordingTimeCapt.Text = sLanguage(2098) & ":"
        lblTimeOffsetCapt.Text = "Time Offset:"
    End Sub

    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)


    End Sub


    Private Sub cmbFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFormat.SelectedIndexChanged
        If bInit Then Exit Sub
        Select Case cmbFormat.SelectedIndex
            Case 0
                sCsvImport.eCsvImportMode = eCsvImportModes.eDefault
            Case 1
                sCsvImport.eCsvImportMode = eCsvImportModes.eEDMotorTestBench
            Case 2
                sCsvImport.eCsvImportMode = eCsvImportModes.eNiemetzDataLogger
            Case 3
                sCsvImport.eCsvImportMode = eCsvImportModes.eCAT

        End Select

        ' The file is parsed again with the new mode, and an empty result closes the dialog just
        ' as in Load.
        InitCsvFormat(sCsvImport)
        Dim dt As DataTable = AnalyzeCSVFile(sCsvImport, sFileName)
        If dt.Rows.Count = 0 Then
            Me.Close()
            Exit Sub
        End If
        ShowGrid(dt)
    End Sub

    Private Sub cmdConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConvert.Click
        vGlobalHandOver(1) = True
        vGlobalHandOver(2) = sCsvImport.eCsvImportMode
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Only slot 1 is set here, so slot 2 keeps whatever value it held before.
        vGlobalHandOver(1) = False
        Me.Close()
    End Sub

    Private Sub frmCSVImport_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' This runs on every close, including the early closes from Load, so the format is saved
        ' even when nothing is converted.
        IniSavePos(Me, sSection)
        SaveIniValues()
    End Sub

    Private Sub LoadIniValues()
        Try
            ' If reading or casting fails, the error is ignored and the mode keeps its current
            ' value.
            sCsvImport.eCsvImportMode = CType(GetRegistry(sSection, "CSVFormat", 0), eCsvImportModes)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SaveIniValues()
        Try
            SetRegistry(sSection, "CSVFormat", sCsvImport.eCsvImportMode)
        Catch ex As Exception
        End Try
    End Sub

End Class
