' Keeps the CM send and receive grids of the configuration form localized and editable, shows the
' bus load, exports to a .sym or .dbc file, and opens the node-number dialog. SetCMTabText writes
' texts only into grids whose init flags (bCMSendInit, bCMRxInit) are set, and picks group labels
' by each row's UserData. The edit handlers look up CMSendParams by grid row index, so that array
' must have an entry for every row of flxSendCM. The export path runs from cmdExport_Click through
' GetFileForExport, which stores the chosen path in sFileDlg, to the exporter that matches the
' file extension.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmConfigHZMCAN
    Inherits HwParameters.BasicForm

    ''' <summary>
    ''' Column indexes of flxReceiveCM.
    ''' </summary>
    Private Enum CMRxColsName As Integer
        Group = 0
        Tel = 1
        TimeOut = 2
    End Enum

    ''' <summary>
    ''' Parameter numbers for one send-grid row; the edit handlers allow editing a column only when
    ''' its matching number is greater than zero.
    ''' </summary>
    Private Structure CMTXParamType
        Public wTelOnParam As Integer
        Public wSendRateParam As Integer
        Public wAssingSetParam As Integer
    End Structure

    ''' <summary>
    ''' Column indexes of flxSendCM, in the order listed at the top of SetCMTabText.
    ''' </summary>
    Private Enum CMTxColsName As Integer
        Group = 0
        Tel = 1
        Active = 2
        SendRate = 3
        Number = 4
        Name = 5
    End Enum

    Private Structure GroupTab
        Public wStart As Short
        Public wStop As Short
        Public bActiv As Boolean
    End Structure

    Friend Enum TabsWithErrors As Integer
        CMError = 0
    End Enum

    ''' <summary>
    ''' Row UserData chooses the group label: 1 to 3 on the send grid, 1 and 2 on the receive grid.
    ''' Any other value leaves the cell unchanged, and row 0 takes the header texts.
    ''' </summary>
    Private Sub SetCMTabText()
        ' grp, tel, active, sendRate, no of CAN-Code, Name
        Dim i As Short
        Dim uData As Object

        If bCMSendInit Then
            With flxSendCM
                ' Redraw stays suspended until EndUpdate, so all the cell changes are painted once
                ' by Refresh.
                .BeginUpdate()

                For i = 1 To .Rows.Count - 1
                    uData = flxSendCM.Rows(i).UserData
                    If uData = 1 Then
                        flxSendCM.Item(i, CMTxColsName.Group) = Definitionen.sLanguage(2009)
                    ElseIf uData = 2 Then
                        ' Splitting on spaces and joining with line breaks puts each word on its
                        ' own line, which keeps the Group column narrow before AutoSizeCols runs.
                        flxSendCM.Item(i, CMTxColsName.Group) = String.Join(Environment.NewLine, Definitionen.sLanguage(2008).Split(New Char() {" "c}))
                    ElseIf uData = 3 Then
                        flxSendCM.Item(i, CMTxColsName.Group) = String.Join(Environment.NewLine, Definitionen.sLanguage(2007).Split(New Char() {" "c}))
                    End If
                    ' A SendRate cell whose user data is "OnChange" shows a localized text instead
                    ' of a number.
                    If .GetUserData(i, CMTxColsName.SendRate) = "OnChange" Then
                        flxSendCM.Item(i, CMTxColsName.SendRate) = Definitionen.sLanguage(2028)
                    End If
                Next i
                flxSendCM.Item(0, CMTxColsName.Group) = Definitionen.sLanguage(2006)
                flxSendCM.Item(0, CMTxColsName.Number) = Definitionen.sLanguage(1665)
                flxSendCM.Item(0, CMTxColsName.SendRate) = Definitionen.sLanguage(2005) & ", " & "[s]"
                flxSendCM.Item(0, CMTxColsName.Active) = Definitionen.sLanguage(1602)
                .AutoSizeCols(0, flxSendCM.Cols.Count - 1, 5)

                .EndUpdate()
                .Refresh()
            End With
        End If

        If bCMRxInit Then
            With flxReceiveCM
                .BeginUpdate()

                For i = 1 To .Rows.Count - 1
                    uData = .Rows(i).UserData

                    If uData = 1 Then
                        flxReceiveCM.Item(i, CMRxColsName.Group) = Definitionen.sLanguage(2013)
                    ElseIf uData = 2 Then
                        flxReceiveCM.Item(i, CMRxColsName.Group) = Definitionen.sLanguage(2012)
                    End If

                Next i
                flxReceiveCM.Item(0, CMRxColsName.Group) = Definitionen.sLanguage(2006) 'Telegram
                flxReceiveCM.Item(0, CMRxColsName.TimeOut) = sLanguage(2014) & ", " & "[s]"

                ' The bus-load label is rebuilt here so its language text changes together with
                ' the grid.
                ShowBusLoad()

                .AutoSizeCols(0, .Cols.Count - 1, 5)
                .EndUpdate()
                .Refresh()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Double-click cancels by default. Only Number on group-3 rows with wAssingSetParam &gt; 0,
    ''' and SendRate on rows outside group 2 with wSendRateParam &gt; 0, start editing. VB's And
    ''' evaluates both sides, so CMSendParams(nRow) is read for every clicked row.
    ''' </summary>
    Private Sub flxSendCM_BeforeDoubleClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles flxSendCM.BeforeDoubleClick
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim nRow As Integer = grid.Row
        Dim nCol As Integer = grid.Col
        Dim bCancel As Boolean = True

        Select Case nCol
            Case CMTxColsName.Number
                If flxSendCM.Rows(nRow).UserData = 3 And CMSendParams(nRow).wAssingSetParam > 0 Then
                    bCancel = False
                    grid.StartEditing()
                End If

            Case CMTxColsName.SendRate

                If flxSendCM.Rows(nRow).UserData <> 2 And CMSendParams(nRow).wSendRateParam > 0 Then
                    bCancel = False
                    grid.StartEditing()
                End If

        End Select
        e.Cancel = bCancel
    End Sub

    ''' <summary>
    ''' Applies the same rules as the double-click handler, plus Active gated by wTelOnParam, so
    ''' every way of starting an edit follows them. A change to one rule must be made in both
    ''' handlers.
    ''' </summary>
    Private Sub flxSendCM_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSendCM.BeforeEdit

        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim nRow As Integer = grid.Row
        Dim nCol As Integer = grid.Col
        Dim bCancel As Boolean = True

        Select Case nCol
            Case CMTxColsName.Number
                If flxSendCM.Rows(nRow).UserData = 3 And CMSendParams(nRow).wAssingSetParam > 0 Then
                    bCancel = False
                End If

            Case CMTxColsName.SendRate
                If flxSendCM.Rows(nRow).UserData <> 2 And CMSendParams(nRow).wSendRateParam > 0 Then
                    bCancel = False
                End If

            Case CMTxColsName.Active

                If CMSendParams(nRow).wTelOnParam > 0 Then
                    bCancel = False
                End If

        End Select

        e.Cancel = bCancel

    End Sub

    ''' <summary>
    ''' A load of zero or less hides the label. Otherwise "xx" in the text is replaced by the
    ''' number, for example 35.
    ''' </summary>
    Private Sub ShowBusLoad()
        Dim nBusLoad As Integer = GetBusLoad(GetTelegramCount())

        If nBusLoad > 0 Then
            lblBusLoad.Visible = True
            lblBusLoad.Text = sLanguage(2027).Replace("xx", CStr(nBusLoad))
        Else
            lblBusLoad.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Only SendRate keystrokes are filtered, using the row's send-rate parameter number.
    ''' </summary>
    Private Sub flxSendCM_KeyPressEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles flxSendCM.KeyPressEdit
        Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)

        If e.Col = CMTxColsName.SendRate Then
            Params.KeyPressEditInGrid(grid, e, CMSendParams(e.Row).wSendRateParam, False)
        End If
    End Sub

    ''' <summary>
    ''' Returns the full chosen path, or an empty string when the user cancels.
    ''' </summary>
    Private Function GetFileForExport() As String

        ' call dlg
        Dim dummy As New DummyForm
        Dim dlg As New SaveFileDialog
        With dlg
            .InitialDirectory = sFileDlg(enumFileDlg.DBC_CAN_Codes_Export).sPath
            ' Preselects the stored name without its extension, for example "codes.dbc": InStrRev
            ' gives 6, so Left takes 5 characters, "codes".
            .FileName = Strings.Left(sFileDlg(enumFileDlg.DBC_CAN_Codes_Export).sFileName, InStrRev(sFileDlg(enumFileDlg.DBC_CAN_Codes_Export).sFileName, ".") - 1)
            .Filter = "PCAN Symbol File  (*.sym)|*.sym" & "|" & _
                      "CAN db Network File  (*.dbc)|*.dbc"
            ' A stored ".sym" name preselects the sym filter. Any other extension, including none,
            ' preselects dbc.
            If GetFileExtension(sFileDlg(enumFileDlg.DBC_CAN_Codes_Export).sFileName) = ".sym" Then 'based on extension
                .FilterIndex = 1
                .DefaultExt = "sym"
            Else
                .FilterIndex = 2
                .DefaultExt = "dbc"
            End If

            .Title = sLanguage(1881) ' "file selection for export"

            .AddExtension = True ' add an extension if user did not add one
            .CheckPathExists = True
            .CheckFileExists = False ' clound be open
            .OverwritePrompt = True ' ask if the file shall be overwritten


            ' The dummy form goes to LoadiniDialog as the owner, and SaveiniDialog gets the same
            ' form on both the OK and the cancel path.
            If .ShowDialog(LoadiniDialog(dummy, .Title)) = Windows.Forms.DialogResult.OK Then
                'If not cancel,
                SaveiniDialog(dummy)
                ' The folder and name are stored so the next export opens at the same place.
                sFileDlg(enumFileDlg.DBC_CAN_Codes_Export).sPath = GetPath(.FileName)
                sFileDlg(enumFileDlg.DBC_CAN_Codes_Export).sFileName = GetFilename(.FileName)
                Return GetPath(.FileName) & GetFilename(.FileName)
            Else 'user  canceled, so do nothing
                SaveiniDialog(dummy)
                Return ""
            End If

        End With
    End Function

    Private Sub cmdExport_Click(ByVal cmdExportEventSender As System.Object, ByVal cmdExportEventArgs As System.EventArgs) Handles cmdExport.Click
        Dim sFilename As String

        sFilename = GetFileForExport()

        If Not String.IsNullOrEmpty(sFilename) Then
            ' Only ".dbc" goes to the DBC exporter; every other extension is exported as sym.
            If GetFileExtension(sFilename) = ".dbc" Then
                ExportCustomerModuldDBC(sFilename)
            Else
                ExportCustomerModulSym(sFilename)
            End If
        End If
    End Sub

    Private Sub cmdSetNodeNumber_Click(ByVal cmdSetNodeNumberEventSender As System.Object, ByVal cmdSetNodeNumberEventArgs As System.EventArgs) Handles cmdSetNodeNumber.Click

        Dim frmSetCanNodeNumberForm As frmSetCanNodeNumber = Nothing

        ' The four-parameter list is used only when NumberExist accepts every entry with 7. All
        ' returns True for an empty list, so an empty list also selects it.
        If lNORROLIXCanNodeNoConfigWithFourParameters.All(Function(x) NumberExist(x, CShort(7))) Then
            frmSetCanNodeNumberForm = New frmSetCanNodeNumber(lNORROLIXCanNodeNoConfigWithFourParameters, True)
        Else
            frmSetCanNodeNumberForm = New frmSetCanNodeNumber(lNORROLIXCanNodeNoConfigWithTwoParameters, True)
        End If

        ShowModalWindow(frmSetCanNodeNumberForm)

    End Sub
End Class
