Imports C1.Win.C1FlexGrid

''' <summary>
''' Sensor monitoring (Regler > Konfiguration > Sensorueberwachung, or a "sensor" node of the
''' parametrizing tree): pick a monitored sensor of the .par section [SensorMonitoring]
''' (oSensorMonitorNumber) and see and edit its parameters: current value, error, start delay,
''' hysteresis, the two limits with their delays and the activation. SelectedSensorIndex selects
''' the sensor by its monitoring category, as the tree's "sensor n" tags give it.
''' </summary>
Friend Class frmSensorMonitoring

  ''' <summary>
  ''' Key under which Load restores and FormClosed saves the window position.
  ''' </summary>
  Private Const sSection As String = "SensorMonitoring"
  ''' <summary>
  ''' -1 means no category has been chosen yet. The combo box handler and the property setter both
  ''' overwrite it.
  ''' </summary>
  Private wSelectedCategory As Integer = -1

  Public Property SelectedSensorIndex() As Integer
    Get
      Return wSelectedCategory
    End Get
    Set(ByVal value As Integer)
      ' The category is stored even when no entry matches or the list is Nothing, so the getter
      ' returns whatever was last set.
      wSelectedCategory = value
      If oSensorMonitorNumber Is Nothing Then Exit Property
      ' The combo box index equals the list index because Load adds one item per entry, in list
      ' order. With duplicate categories, the first match wins.
      For i As Integer = 0 To oSensorMonitorNumber.Count - 1
        If oSensorMonitorNumber(i).lCategoryOfMonitoring = value Then
          ' If this runs before Load fills the combo box, nothing is selected here. Load then
          ' selects item 0, whose handler replaces the stored category.
          If i < cmbSensor.Items.Count Then cmbSensor.SelectedIndex = i
          Exit For
        End If
      Next
    End Set
  End Property

  Private Sub frmSensorMonitoring_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Tag = eChildForm.SensorMonitoring
    Cursor.Current = Cursors.WaitCursor
    InitConfigGrid(flxGrd)
    cmbSensor.Items.Clear()
    If oSensorMonitorNumber IsNot Nothing Then
      For i As Integer = 0 To oSensorMonitorNumber.Count - 1
        ' The caption is the name of the current-value parameter. If that parameter number is not
        ' found (index below 0), the category number is shown instead.
        Dim lIndex As Integer = GetParamIndexByNumber(oSensorMonitorNumber(i).lCurrentValue)
        If lIndex >= 0 Then
          cmbSensor.Items.Add(sParams(lIndex).sName)
        Else
          cmbSensor.Items.Add(CStr(oSensorMonitorNumber(i).lCategoryOfMonitoring))
        End If
      Next
    End If
    Files.IniLoadPos(Me, sSection)
    SetLanguageText()
    bSensorMonitoringActive = True
    ' Selecting an item raises SelectedIndexChanged, which fills the grid. This is skipped when
    ' the property setter has already made a selection.
    If cmbSensor.Items.Count > 0 And cmbSensor.SelectedIndex < 0 Then cmbSensor.SelectedIndex = 0
    ' The timer starts only after the grid may hold rows, so the first tick has rows to poll.
    tmrUpdate.Enabled = True
    Cursor.Current = Cursors.Default
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    If gfrmMain IsNot Nothing Then Me.Text = Replace(gfrmMain.MenuItemSensorMonitoring.Text, "&", "")
    cmdClose.Text = sLanguage(168)
    SetConfigGridCaptions(flxGrd)
  End Sub

  Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
    UpdateConfigGrid(flxGrd)
  End Sub

  ''' <summary>
  ''' Lists the parameters of the chosen sensor.
  ''' </summary>
  Private Sub cmbSensor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSensor.SelectedIndexChanged
    Dim i As Integer = cmbSensor.SelectedIndex
    ' Rows are cut back to the fixed rows before the early exit, so an invalid selection leaves an
    ' empty grid.
    flxGrd.Rows.Count = flxGrd.Rows.Fixed
    If i < 0 OrElse oSensorMonitorNumber Is Nothing Then Exit Sub
    With oSensorMonitorNumber(i)
      wSelectedCategory = .lCategoryOfMonitoring
      AddConfigGridRow(flxGrd, .lCurrentValue, sLanguage(550))
      AddConfigGridRow(flxGrd, .lError, "Error")
      AddConfigGridRow(flxGrd, .lActivation, "")
      AddConfigGridRow(flxGrd, .lStartDelay, "")
      AddConfigGridRow(flxGrd, .lHysteresis, "")
      ' Two limits with four rows each, plus the five rows above, give 13 rows per sensor.
      For wLimit As Integer = 0 To 1
        AddConfigGridRow(flxGrd, oSensorMonitorNumber(i)(wLimit).lLimit, "Limit " & CStr(wLimit + 1))
        AddConfigGridRow(flxGrd, oSensorMonitorNumber(i)(wLimit).lDelay, "Limit " & CStr(wLimit + 1))
        AddConfigGridRow(flxGrd, oSensorMonitorNumber(i)(wLimit).lLimRiseOrFall, "Limit " & CStr(wLimit + 1))
        AddConfigGridRow(flxGrd, oSensorMonitorNumber(i)(wLimit).lLimEcyOrWarn, "Limit " & CStr(wLimit + 1))
      Next
    End With
  End Sub

  Private Sub flxGrd_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxGrd.AfterEdit
    ConfigGridAfterEdit(flxGrd, e.Row, e.Col)
  End Sub

  Private Sub tmrUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick
    ' The shown values are read from the unit while online.
    If Not bOnline Then Exit Sub
    ' Only rows with UserData are polled. CInt converts it to the number passed to GetValue, and
    ' UpdateConfigGrid then redraws every row.
    For lRow As Integer = flxGrd.Rows.Fixed To flxGrd.Rows.Count - 1
      If flxGrd.Rows(lRow).UserData IsNot Nothing Then GetValue(CInt(flxGrd.Rows(lRow).UserData), False)
    Next
    UpdateConfigGrid(flxGrd)
  End Sub

  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

  Private Sub frmSensorMonitoring_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    GlobalKeyHandler(e, Me)
  End Sub

  Private Sub frmSensorMonitoring_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    ' The timer stops before the position is saved and the flag is cleared, so no tick polls a
    ' closing form.
    tmrUpdate.Enabled = False
    Files.IniSavePos(Me, sSection)
    bSensorMonitoringActive = False
  End Sub

End Class
