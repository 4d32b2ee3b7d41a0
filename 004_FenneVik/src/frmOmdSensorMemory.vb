Imports System.IO
Imports C1.Win.C1FlexGrid

''' <summary>
''' OMD sensor memory (Regler > Konfiguration, menu text sLanguage(1875)): the sensor's event and
''' configuration parameters of the loaded .par definition (name holds "OMD" or "Event"). Read
''' fetches their values from the sensor through the waiting window (eGetDataOMDEvent, which calls
''' GetOMDEventsData); Save writes the list as a text file (GetOMDDataFilename); values are edited
''' in place and written to the sensor.
''' </summary>
Friend Class frmOmdSensorMemory

  Private Const sSection As String = "OmdSensorMemory"

  Private Sub frmOmdSensorMemory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Tag = eChildForm.OmdSensor
    InitConfigGrid(flxGrd)
    AddConfigGridRowsByName(flxGrd, "OMD|Event")
    Files.IniLoadPos(Me, sSection)
    SetLanguageText()
    bOmdSensorMemoryActive = True
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    Me.Text = Replace(sLanguage(1875), "&", "")
    cmdClose.Text = sLanguage(168)
    SetConfigGridCaptions(flxGrd)
  End Sub

  Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
    cmdRead.Enabled = bOnline
    UpdateConfigGrid(flxGrd)
  End Sub

  ''' <summary>
  ''' Run by modWait.ExecSubRoutine (eGetDataOMDEvent): reads every listed parameter from the sensor,
  ''' advancing the waiting window's bar.
  ''' </summary>
  Public Sub GetOMDEventsData()
    Dim lRows As Integer = flxGrd.Rows.Count - flxGrd.Rows.Fixed
    sWaiting.lBytesForProgressBar = Math.Max(1, lRows)
    sWaiting.lProgressBytesCount = 0
    For lRow As Integer = flxGrd.Rows.Fixed To flxGrd.Rows.Count - 1
      If flxGrd.Rows(lRow).UserData IsNot Nothing Then
        If Not GetValue(CInt(flxGrd.Rows(lRow).UserData), False) Then Exit For
      End If
      sWaiting.lProgressBytesCount = lRow - flxGrd.Rows.Fixed + 1
    Next
  End Sub

  Private Sub cmdRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRead.Click
    If Not bOnline Then Exit Sub
    ShowWaitingWindow(eWaitingRoutine.eGetDataOMDEvent, Me.Text, sLanguage(73), eWaitingType.eMsgAndProgBar, Nothing)
    UpdateConfigGrid(flxGrd)
  End Sub

  Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
    If Not GetOMDDataFilename(Me.Text) Then Exit Sub
    Dim sLines As New List(Of String)
    For lRow As Integer = 0 To flxGrd.Rows.Count - 1
      Dim sCells As New List(Of String)
      For lCol As Integer = 0 To flxGrd.Cols.Count - 1
        sCells.Add(If(lRow = 0, flxGrd.Cols(lCol).Caption, CStr(flxGrd.Item(lRow, lCol))))
      Next
      sLines.Add(String.Join(vbTab, sCells))
    Next
    File.WriteAllLines(sFileDlg(22).sPath & sFileDlg(22).sFileName, sLines)
  End Sub

  Private Sub flxGrd_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxGrd.AfterEdit
    ConfigGridAfterEdit(flxGrd, e.Row, e.Col)
  End Sub

  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

  Private Sub frmOmdSensorMemory_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    GlobalKeyHandler(e, Me)
  End Sub

  Private Sub frmOmdSensorMemory_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    Files.IniSavePos(Me, sSection)
    bOmdSensorMemoryActive = False
  End Sub

End Class
