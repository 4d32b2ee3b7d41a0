' Drives the sensor page of the configuration form: it relabels channel-type combo entries, reacts
' to communication-status events, interpolates linear curves and handles the sensor grid. Status
' events set bInit before calling InitSensors, redraw the channel and sensor pictures, toggle the
' tab frames or close the form. Clicks and Up/Down keys in the grid read the row's Index column
' into wSensorListIndex and then call ShowSensor. Paint handlers pass each repaint's Graphics to
' the drawing routines.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class frmSensorConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values double as grid column numbers: Name=0, Typ=1, Number=2, Index=3; the Index column
    ''' holds the sensor's list position, read back on selection.
    ''' </summary>
    Public Enum ColsName
        Name
        Typ
        Number
        Index
    End Enum

    Private Structure SensorStructur
        Dim bChangedPE As Boolean
        Dim bSensorConfigAllowed As Boolean
        Dim bChangedChannelType As Boolean
        Dim wErrCode As Short
    End Structure

    Private Structure ChannelRangeStructur
        Dim wMinChannelNumber As Short
        Dim wMaxChannelNumber As Short
        Dim wOffsetChannelNumber As Short
        Dim wTempLinIndex As Integer
        Dim sTypeName As String
        Dim bChannelTypeAllowed As Boolean
    End Structure

    Private Structure LinearCurveValueStruct
        Dim X() As Double
        Dim Y() As Double
        Dim X_min As Double
        Dim Y_min As Double
        Dim X_max As Double
        Dim Y_max As Double
        Dim X_Unit As String
        Dim Y_Unit As String
    End Structure


    ''' <summary>
    ''' Each combo entry is copied into sCmbSelected, given new display text and written back to
    ''' Items(x); the entry equal to wTempChanType gets language text 933, every other entry gets
    ''' its text from GetChannelTypeText. Any exception is only shown in a message box.
    ''' </summary>
    Private Sub SetTypeLngText()
        Dim x As Short
        Dim sTDesc As String = ""

        Try
            ' sCmbSelected is a form field, so it is cleared first; after the loop it still holds
            ' the last entry.
            sCmbSelected.sListName = ""
            sCmbSelected.lItemdata = 0

            If cmbChanType.Items.Count > 0 Then
                For x = 0 To cmbChanType.Items.Count - 1 Step 1
                    sCmbSelected = CType(cmbChanType.Items(x), Comboboxstructur)

                    Select Case sCmbSelected.lItemdata
                        Case wTempChanType
                            sTDesc = sLanguage(933)

                        Case Else
                            sTDesc = GetChannelTypeText(CShort(sCmbSelected.lItemdata), True, 0)
                    End Select

                    sCmbSelected.sListName = sTDesc
                    cmbChanType.Items(x) = sCmbSelected
                Next x
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        Dim sTemp As String = ""

        Select Case eStatus
            Case eCommStatus.eParamAccessChange
                ' All three tab frames are enabled or disabled together, following bFullAccess.
                If bFullAccess = False Then
                    fraTab(0).Enabled = False
                    fraTab(1).Enabled = False
                    fraTab(2).Enabled = False
                Else
                    fraTab(0).Enabled = True
                    fraTab(1).Enabled = True
                    fraTab(2).Enabled = True
                End If

            Case eCommStatus.eParamsChanged
                bInit = True
                InitSensors()

            Case eCommStatus.eChangeToOnline
                bInit = True
                InitSensors()
                PicSensorChannel_Refresh()
                PicSensor_Refresh()

            Case eCommStatus.eChangeToOffline
                PicSensorChannel_Refresh()
                PicSensor_Refresh()

            Case eCommStatus.eChangeParDef
                Close()

            ' The key joins system name, hardware type and software version name with underscores,
            ' and nothing happens while it matches sMySystemName. On a mismatch the form closes if
            ' sensors cannot be assigned to channels or none are allowed; otherwise it reloads
            ' from the first sensor, shows the sensor tab, stores the key and sets bVersionChange.
            Case eCommStatus.eVersionChange
                bVersionChange = False
                sTemp = sProperties.sSystemName & "_" & sVersion.lHardwareTyp & "_" & sProperties.sSoftwareVersionName
                If sMySystemName <> sTemp Then
                    If Not sInOutChannel.bAssignChannelToSensor Or sInOutChannel.wMaxSensorCount = 0 Then
                        Close()
                    Else
                        bInit = True
                        fFilterFactor = GetFilterFactor()
                        wSensorListIndex = 0
                        InitSensors()

                        tabSensorConfig.SelectedIndex = tpSensor.TabIndex
                        sMySystemName = sTemp
                        bVersionChange = True
                    End If
                End If

            Case eCommStatus.eVersionChangeParamsLoaded
                ' Only a version change handled above arms this; the flag is cleared so
                ' InitSensors runs once per change.
                If bVersionChange Then
                    bVersionChange = False
                    InitSensors()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Piecewise linear interpolation, mapping X to Y, or Y to X when bYValue is set; the searched
    ''' array must rise. Input outside the range clamps to the first or last point, and a
    ''' single-point curve returns the other array's only value. Example: X={0,10,20},
    ''' Y={0,100,400}, fValue=15 stops the scan at index 1, so fKoeff=(15-10)/(20-10)=0.5 and the
    ''' result is (400-100)*0.5+100=250.
    ''' </summary>
    Private Function IntpolLinearCurve(ByVal fValue As Double, ByVal sLinValue As LinearCurveValueStruct, Optional ByVal bYValue As Boolean = False) As Double
        Dim wIndex As Long
        Dim fKoeff As Double
        Dim fTemp As Double = 0

        If bYValue Then
            wIndex = sLinValue.Y.GetUpperBound(0)
            If wIndex = 0 Then
                fTemp = sLinValue.X(wIndex)
            Else
                If fValue <= sLinValue.Y(0) Then
                    fKoeff = 0
                    wIndex = 0
                ElseIf fValue >= sLinValue.Y(wIndex) Then
                    fKoeff = 1
                    wIndex -= 1
                Else
                    ' The scan walks down from the top point until it finds a point strictly below
                    ' fValue. An exact hit such as fValue=10 passes index 1 and stops at 0, giving
                    ' fKoeff=1 and Y(1)=100.
                    Do
                        wIndex -= 1
                    Loop While fValue <= sLinValue.Y(wIndex)

                    fKoeff = (fValue - sLinValue.Y(wIndex)) / (sLinValue.Y(wIndex + 1) - sLinValue.Y(wIndex))
                End If
                fTemp = (sLinValue.X(wIndex + 1) - sLinValue.X(wIndex)) * fKoeff + sLinValue.X(wIndex)
            End If
            Return fTemp
        Else
            wIndex = sLinValue.X.GetUpperBound(0)
            If wIndex = 0 Then
                fTemp = sLinValue.Y(wIndex)
            Else
                If fValue <= sLinValue.X(0) Then
                    fKoeff = 0
                    wIndex = 0
                ElseIf fValue >= sLinValue.X(wIndex) Then
                    fKoeff = 1
                    wIndex -= 1
                Else
                    Do
                        wIndex -= 1
                    Loop While fValue <= sLinValue.X(wIndex)

                    fKoeff = (fValue - sLinValue.X(wIndex)) / (sLinValue.X(wIndex + 1) - sLinValue.X(wIndex))
                End If
                fTemp = (sLinValue.Y(wIndex + 1) - sLinValue.Y(wIndex)) * fKoeff + sLinValue.Y(wIndex)
            End If

            Return fTemp
        End If

    End Function

    ''' <summary>
    ''' True only when wCurve is within the upper bound of sCurve and that curve has a non-empty
    ''' name.
    ''' </summary>
    Private Function CheckLinCurveExist(ByVal wCurve As Short) As Boolean
        CheckLinCurveExist = False

        If Not wCurve > sCurve.GetUpperBound(0) Then
            If sCurve(wCurve).sName <> "" Then
                Return True
            End If
        End If

    End Function

    Private Sub picSensorChannel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picSensorChannel.Paint
        Dim DispGraphic As Graphics

        DispGraphic = e.Graphics

        InitPicChannel(DispGraphic)
    End Sub

    Private Sub picSensor_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picSensor.Paint
        Dim DispGraphic As Graphics

        DispGraphic = e.Graphics

        InitPicSensor(DispGraphic)
    End Sub

#Region "Grid Sensors"

    Private Sub flxSensors_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles flxSensors.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            ' The Index column is read instead of the row number because sorting reorders rows.
            wSensorListIndex = CShort(flxSensors(flxSensors.Row, ColsName.Index))

            ShowSensor()
        End If
    End Sub

    ''' <summary>
    ''' Hides the change-values notice once units are reset; it is not bound with Handles here.
    ''' </summary>
    Private Sub AfterResetUnit(ByVal sender As Object, ByVal e As EventArgs)
        If lblChangeValues.Visible Then
            lblChangeValues.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Name and Typ are auto-sized only until the user resizes any column, which sets the flag
    ''' below for the rest of the form's life.
    ''' </summary>
    Private Sub SetAutoWidthCols()
        If Not bCustomerWidthColsChange Then
            flxSensors.AutoSizeCol(ColsName.Name)
            flxSensors.AutoSizeCol(ColsName.Typ)
        End If
    End Sub

    Private Sub flxSensors_AfterResizeColumn(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxSensors.AfterResizeColumn
        bCustomerWidthColsChange = True
    End Sub

    Private Sub flxSensors_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles flxSensors.MouseClick
        Dim i As Integer
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If flxSensors.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell Then
                ' The row under the mouse is used, and ShowSensor runs only when the selected
                ' sensor actually changes.
                i = CInt(flxSensors(flxSensors.HitTest(e.X, e.Y).Row, ColsName.Index))

                If wSensorListIndex <> i Then
                    wSensorListIndex = CShort(i)

                    ShowSensor()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Remembers the last sorted column so a default order is forced only on the first sort of a
    ''' new column. Boolean columns start descending, others ascending; a repeat sort of the same
    ''' column keeps the grid's own order.
    ''' </summary>
    Private lLastSortCol As Integer
    Private Sub flxSensors_BeforeSort(ByVal sender As System.Object, ByVal e As SortColEventArgs) Handles flxSensors.BeforeSort
        If lLastSortCol <> e.Col Then
            lLastSortCol = e.Col
            If flxSensors.Cols(e.Col).DataType Is GetType(Boolean) Then
                e.Order = SortFlags.Descending
            Else
                e.Order = SortFlags.Ascending
            End If
        End If
    End Sub

    ''' <summary>
    ''' Once the form is loaded, every selection change clears the row highlight.
    ''' </summary>
    Private Sub flxSensors_SelChange(ByVal sender As Object, ByVal e As EventArgs) Handles flxSensors.SelChange
        If bFormIsLoaded Then
            For i As Integer = 0 To flxSensors.Rows.Count - 1
                flxSensors.Rows(i).Selected = False
            Next
        End If
    End Sub

#End Region

End Class
