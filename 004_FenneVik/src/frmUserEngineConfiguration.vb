' Lets the user edit an engine's cylinder configuration in a grid and write it to device
' parameters. The constructor stores the configuration object, the view and the configuration
' index. Load derives the cylinder count range from parameter info and builds the grid columns for
' the view with InitSevList. It then fills the grid and stores its state as a snapshot string.
' Each cell edit, mapping-type change or count change rebuilds that string with GetState, and Back
' and Send stay enabled only while it differs from the snapshot. Send checks the rows, asks for
' confirmation, writes count, mapping type where supported, angles and sensors through
' Kommunikation.SetValue, sets unused cylinders to their minimum and flags an internal reset.
Imports C1.Win.C1FlexGrid

Friend Class frmUserEngineConfiguration

    ''' <summary>
    ''' Number of live cylinder rows: grid rows 1 to this value take part in state, clearing,
    ''' verification and sending, and rows below it stay in the grid.
    ''' </summary>
    Public ReadOnly Property CurrentCylsCount As Integer
        Get
            Return CInt(upDownCylsCount.Value)
        End Get
    End Property

    ''' <summary>
    ''' Upper bound of the count control; InitSevList sizes the grid to this many data rows, so
    ''' Maximum must be set before the grid is built.
    ''' </summary>
    Public ReadOnly Property MaxCylsCount As Integer
        Get
            Return CInt(upDownCylsCount.Maximum)
        End Get
    End Property

    Dim isMappingTypeSupport As Boolean
    ''' <summary>
    ''' The configuration being edited, passed in by the caller; Send writes into the device
    ''' parameters its numbers point to and sets its NeedInternalReset flag.
    ''' </summary>
    Private oDeviceMotorConfiguration As oBaseConfiguration

    ''' <summary>
    ''' Chooses the grid layout: MVC has an angle column, Phlox adds a sensor column, Ariadne adds a
    ''' sensor and a DG sensor column.
    ''' </summary>
    Private oCurrView As frmEngineConfig.eView
    ''' <summary>
    ''' Snapshot of GetState taken at the end of Load; while it is empty, SetButtonsState keeps Back
    ''' and Send disabled.
    ''' </summary>
    Private sStartState As String
    ''' <summary>
    ''' A value of 1 selects the CoAmp parameters on MVC configurations and shifts each angle
    ''' parameter number by 12 when sending.
    ''' </summary>
    Private iConfIndex As Integer = 0
    Private bIsFormLoaded As Boolean

    Public Sub New(ByRef _oDeviceMotorConfiguration As oBaseConfiguration, ByVal _CurrView As frmEngineConfig.eView, ByVal _iConfIndex As Integer)
        MyBase.New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        Me.oDeviceMotorConfiguration = _oDeviceMotorConfiguration
        Me.oCurrView = _CurrView
        Me.iConfIndex = _iConfIndex

        ' These handlers are attached before Load runs, so setting the count in Load already calls
        ' SetButtonsState; the empty snapshot keeps the buttons disabled there.
        AddHandler upDownCylsCount.ValueChanged, AddressOf upDownCylsCount_ValueChanged
        AddHandler flxNewConfig.AfterEdit, AddressOf flxNewConfig_AfterEdit
    End Sub


    Private Sub cmdClose_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdClose.Click
        Close()
    End Sub

    Private Sub optMappingTypeAngle_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles optMappingTypeAngle.CheckedChanged
        SetButtonsState()
    End Sub

    Private Sub optMappingTypeNumber_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles optMappingTypeNumber.CheckedChanged
        SetButtonsState()
    End Sub

    Private Sub frmSetUserEngineConfiguration_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    Private Sub frmSetUserEngineConfiguration_Load(eventSender As Object, eventArgs As EventArgs) Handles Me.Load
        Dim bOldSoftCorrection As Boolean = False

        ' The order matters: Maximum first, then InitSevList, which reads MaxCylsCount for the row
        ' count, then Value, which must lie inside the new range.
        If TypeOf oDeviceMotorConfiguration Is oMVCConfiguration Then

            Dim _oMVCConfig As oMVCConfiguration = oDeviceMotorConfiguration

            ' For the second configuration, the CoAmp count parameter is used; without CoAmp
            ' support this branch sets neither the range nor the grid.
            If iConfIndex = 1 Then
                If IsSupportCoAmpMode() Then
                    upDownCylsCount.Maximum = CDec(GetParamInfo(sParams, _oMVCConfig.iParCoAmpNumberOfCylinders).fParMax)
                    InitSevList(oCurrView)
                    'ensure to set configuration for parameters existed only!
                    upDownCylsCount.Value = CDec(CInt(GetParamInfo(sParams, _oMVCConfig.iParCoAmpNumberOfCylinders).fValue))
                End If

            Else
                ' The upper bound is the smaller of the parameter maximum and the limit from
                ' GetMaxCylCountForOldSoftware.
                upDownCylsCount.Maximum = CDec(Math.Min(GetParamInfo(sParams, _oMVCConfig.iParConfNumberOfCylinders).fParMax, GetMaxCylCountForOldSoftware(False)))
                InitSevList(oCurrView)
                ' A stored count above that bound is cut down and flagged. Example: stored 10 with
                ' bound 8 sets the count to 8, and the snapshot then records 9.
                If (upDownCylsCount.Maximum < CDec(CInt(GetParamInfo(sParams, _oMVCConfig.iParConfNumberOfCylinders).fValue))) Then
                    upDownCylsCount.Value = upDownCylsCount.Maximum
                    bOldSoftCorrection = True
                Else
                    upDownCylsCount.Value = CDec(CInt(GetParamInfo(sParams, _oMVCConfig.iParConfNumberOfCylinders).fValue))
                End If
            End If

        Else
            ' Same range and clamping as the MVC case, using the base configuration's count
            ' parameter.
            upDownCylsCount.Maximum = CDec(Math.Min(GetParamInfo(sParams, oDeviceMotorConfiguration.iParConfNumberOfCylinders).fParMax, GetMaxCylCountForOldSoftware(False)))
            InitSevList(oCurrView)
            If (upDownCylsCount.Maximum < CDec(CInt(GetParamInfo(sParams, oDeviceMotorConfiguration.iParConfNumberOfCylinders).fValue))) Then
                upDownCylsCount.Value = upDownCylsCount.Maximum
                bOldSoftCorrection = True
            Else
                upDownCylsCount.Value = CDec(CInt(GetParamInfo(sParams, oDeviceMotorConfiguration.iParConfNumberOfCylinders).fValue))
            End If

        End If

        'set minimum to 3, since engines with 1 or 2 cylinders does not exists
        upDownCylsCount.Minimum = 3

        ' SetMappingType and FillList run after the count and grid exist, and before the snapshot,
        ' so the snapshot holds the loaded values.
        SetMappingType()

        FillList()

        SetLanguageText()

        AdjustSize()

        ' With the correction flag, the snapshot's count is one higher than the shown count, so it
        ' can never equal the current state until the count is changed.
        sStartState = GetState(bOldSoftCorrection)

        ' Enables Back and Send at once when the count was cut down, so the corrected count can be
        ' sent.
        If (bOldSoftCorrection) Then
            SetButtonsState()
        End If


    End Sub

    ''' <summary>
    ''' Builds a comparison string: both mapping radio states, the count, then the cells of each
    ''' live row appended one after another.
    ''' </summary>
    Private Function GetState(bOldSoftCorrection As Boolean) As String

        Dim _state As New Text.StringBuilder

        If (bOldSoftCorrection) Then
            ' Adding 1 makes this snapshot differ from any later GetState(False) taken at the same
            ' count; see the Load correction above.
            _state.Append(String.Format("{0} {1} {2}", optMappingTypeAngle.Checked, optMappingTypeNumber.Checked, CurrentCylsCount + 1))
        Else
            _state.Append(String.Format("{0} {1} {2}", optMappingTypeAngle.Checked, optMappingTypeNumber.Checked, CurrentCylsCount))
        End If

        'check with 1, since first column '0' is row number - not 'real' column
        For i = 1 To CurrentCylsCount
            ' Only rows up to the current count are read, so edits in rows below it never enable
            ' the buttons.
            ReadRowList(_state, i)
        Next

        Return _state.ToString

    End Function

    ''' <summary>
    ''' Appends the editable cells of one row for the current view; other views append nothing.
    ''' </summary>
    Private Sub ReadRowList(ByVal sOutput As Text.StringBuilder, ByVal i As Integer)

        Select Case oCurrView
            Case frmEngineConfig.eView.MVC
                sOutput.Append(String.Format("{0}", flxNewConfig.GetData(i, 1)))

            Case frmEngineConfig.eView.Phlox
                sOutput.Append(String.Format("{0} {1}", flxNewConfig.GetData(i, 1), flxNewConfig.GetData(i, 2)))

            Case frmEngineConfig.eView.Ariadne
                sOutput.Append(String.Format("{0} {1} {2}", flxNewConfig.GetData(i, 1), flxNewConfig.GetData(i, 2), flxNewConfig.GetData(i, 3)))
        End Select

    End Sub

    Private Sub AdjustSize()
        With flxNewConfig
            ' Assumes every row is as tall as the header. Example: 20-pixel rows and 13 rows give
            ' a height of 262.
            .Height = .Rows(0).HeightDisplay * .Rows.Count + 2
        End With
    End Sub

    Public Sub SetLanguageText()

        Dim slanguageText As String = ""
        Dim styFont As FontStyle = FontStyle.Regular

        SetFormFont(Me, "")
        ' Captions come from the language table by index; the unit suffix of the angle column
        ' depends on whether wLanguageIndex is above 0.
        Me.Text = sLanguage(2128)    'set user configuration

        styFont = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
        lblCylsCount.Text = sLanguage(1107)
        cmdClose.Text = sLanguage(168) '"Schließen"
        cmdClear.Text = sLanguage(263)        'clear
        cmdBack.Text = sLanguage(235) '"Zurück
        cmdSendConf.Text = sLanguage(234) 'senden

        fraMappingType.Text = sLanguage(2129) 'Aktuelle Art der Mappings: 
        optMappingTypeAngle.Text = sLanguage(2134)  'Höchster Einspritzwinkel 
        optMappingTypeNumber.Text = sLanguage(2133) 'Figurnummer des niedrigsten Verstärkers 

        With flxNewConfig
            .Font = New Font(sFont.sName, sFont.wSize, styFont, GraphicsUnit.Point)
            ' The trailing colon of the shared text is trimmed to fit a column header.
            .Cols(0).Caption = sLanguage(1111).Trim(New Char() {":"}) 'cylnumber
            .Cols(1).Caption = sLanguage(2131) & If(wLanguageIndex > 0, " [°crank]", " [°KW]")
            ' Column captions are set only for the columns InitSevList created for the view.
            If .Cols.Count > 2 Then
                If oCurrView = frmEngineConfig.eView.Phlox Then
                    .Cols(2).Caption = sLanguage(466)   'headlineSENSOR
                Else
                    .Cols(2).Caption = sLanguage(308)   '1 wire bus
                End If
            End If
            If .Cols.Count > 3 Then
                .Cols(3).Caption = sLanguage(2132) 'CoDG-Sensor
            End If
        End With

    End Sub

    Private Sub SetButtonsState()
        ' Both buttons depend on one rule: enabled only after Load stored a snapshot and the
        ' current state differs from it.
        If (Not String.IsNullOrEmpty(sStartState) AndAlso Not sStartState.Equals(GetState(False))) Then
            cmdBack.Enabled = True
            cmdSendConf.Enabled = True
        Else
            cmdBack.Enabled = False
            cmdSendConf.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch: one fixed header row and column, one data row per possible
    ''' cylinder, and the view's columns and combo lists.
    ''' </summary>
    Private Sub InitSevList(ByVal oView As frmEngineConfig.eView)
        Dim _param As Parameter

        With flxNewConfig

            .BeginUpdate()
            'Clear flexgrid
            .Clear()
            .Rows.Fixed = 1
            .Cols.Fixed = 1
            .Cols(0).Width = 150

            Select Case oView
                Case frmEngineConfig.eView.MVC
                    ' One extra row holds the headers, so data row i is cylinder i. Example: a
                    ' maximum of 12 gives 13 rows.
                    .Rows.Count = MaxCylsCount + 1
                    .Cols.Count = 2

                Case frmEngineConfig.eView.Phlox
                    .Rows.Count = MaxCylsCount + 1
                    .Cols.Count = 3

                    .Cols(1).Width = 150

                    _param = GetParamInfo(sParams, oDeviceMotorConfiguration.iParConfFirstSensor)

                    ' Enumerable.Range takes a start and a count. Example: fParMin 0 and fParMax 7
                    ' give the choices 0|1|2|3|4|5|6|7.
                    DirectCast(.Cols(2), Column).ComboList = String.Join("|", Enumerable.Range(CInt(_param.fParMin), CInt(_param.fParMax + 1)).ToArray())

                Case frmEngineConfig.eView.Ariadne
                    .Rows.Count = MaxCylsCount + 1
                    .Cols.Count = 4

                    .Cols(1).Width = 150
                    .Cols(2).Width = 100

                    _param = GetParamInfo(sParams, oDeviceMotorConfiguration.iParConfFirstSensor)

                    DirectCast(.Cols(2), Column).ComboList = String.Join("|", Enumerable.Range(CInt(_param.fParMin), CInt(_param.fParMax + 1)).ToArray())

                    ' The DG sensor column gets its own value range from the first DG sensor
                    ' parameter.
                    _param = GetParamInfo(sParams, oDeviceMotorConfiguration.iParConfFirstDgSensor)

                    DirectCast(.Cols(3), Column).ComboList = String.Join("|", Enumerable.Range(CInt(_param.fParMin), CInt(_param.fParMax + 1)).ToArray())

                Case Else
                    ' Views not listed fall back to three data rows and one value column.
                    .Rows.Count = 4
                    .Cols.Count = 2
            End Select

            .KeyActionEnter = KeyActionEnum.MoveAcross
            .SelectionMode = SelectionModeEnum.Cell
            .FocusRect = FocusRectEnum.None
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle

            ' disable resizing
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None

            ' disable dragging
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None

            'Einstellungen Schriftfarbe, -art und -position
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Styles.Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
            .Styles.Fixed.Border.Color = System.Drawing.Color.LightGray
            .Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
            .Styles.Normal.Border.Color = System.Drawing.Color.LightGray
            .Styles.Normal.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus

            ' disable sorting
            .AllowSorting = AllowSortingEnum.None
            .ShowSortPosition = ShowSortPositionEnum.None

            ' This later assignment is the one that stays in effect; Enter during editing is
            ' handled in flxNewConfig_KeyDownEdit.
            .KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
            .ExtendLastCol = True
            .AllowEditing = True

            .ScrollBars = ScrollBars.Vertical
            .ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.None
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always

            .AllowFiltering = False

            'Einstellung:
            'Cols(0) und Row(0) mit incrementierenden/
            'decrementierenden Zahlen (1,2,3...) füllen
            For i As Integer = 1 To .Rows.Count - 1
                ' Column 0 shows the cylinder number equal to the row index.
                .SetData(i, 0, i)
            Next

            .EndUpdate()

        End With

    End Sub
    ''' <summary>
    ''' A double click on a data cell in the sensor columns starts editing and opens the drop-down
    ''' straight away. It uses the grid's current cell, not the clicked position.
    ''' </summary>
    Private Sub flxNewConfig_BeforeDoubleClick(sender As Object, e As BeforeMouseDownEventArgs) Handles flxNewConfig.BeforeDoubleClick
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim _Row, _Col As Integer

        _Row = oGrid.Row
        _Col = oGrid.Col

        If oGrid.HitTest(e.X, e.Y).Type <> C1.Win.C1FlexGrid.HitTestTypeEnum.ColumnHeader Then
            If _Col > 1 Then
                If oGrid.AllowEditing Then
                    flxNewConfig.StartEditing()
                    If CType(oGrid.Editor, ComboBox) IsNot Nothing Then
                        CType(oGrid.Editor, ComboBox).DroppedDown = True
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub flxNewConfig_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flxNewConfig.BeforeRowColChange
        ' Moves into rows past the current cylinder count are refused, so only live rows can be
        ' edited.
        If e.NewRange.r1 > CurrentCylsCount Then e.Cancel = True

        'no change in first concerning row/col, cancel
        If e.NewRange.r1 = 1 AndAlso e.NewRange.c1 = 1 Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Sets every value cell of the live rows to 0, row 1 included; rows past the count keep their
    ''' values.
    ''' </summary>
    Private Sub cmdClear_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdClear.Click

        With flxNewConfig
            For i = 1 To CurrentCylsCount
                .SetData(i, 1, 0)

                If .Cols.Count > 2 Then
                    flxNewConfig.SetData(i, 2, 0)    'cali point
                End If

                If .Cols.Count > 3 Then
                    flxNewConfig.SetData(i, 3, 0)
                End If
            Next
        End With

        SetButtonsState()
    End Sub

    Private Sub cmdBack_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdBack.Click
        ' The count is reset as Load sets it: from iParCoAmpNumberOfCylinders in the second
        ' configuration with CoAmp mode, else from iParConfNumberOfCylinders, kept within
        ' Minimum..Maximum.
        Dim lNumber As Integer = oDeviceMotorConfiguration.iParConfNumberOfCylinders
        If TypeOf oDeviceMotorConfiguration Is oMVCConfiguration AndAlso iConfIndex = 1 AndAlso IsSupportCoAmpMode() Then lNumber = DirectCast(oDeviceMotorConfiguration, oMVCConfiguration).iParCoAmpNumberOfCylinders
        ' Clamping keeps the assignment inside the control's range, because NumericUpDown rejects
        ' a Value outside Minimum..Maximum.
        upDownCylsCount.Value = Math.Max(upDownCylsCount.Minimum, Math.Min(upDownCylsCount.Maximum, CInt(GetParamInfo(sParams, lNumber).fValue)))
        ' Mapping type and grid are reloaded the same way Load does it.
        SetMappingType()
        FillList()
    End Sub

    Private Sub cmdSendConf_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdSendConf.Click
        If (VerifyEnteredConf()) Then
            ' The write happens only after a Yes answer; otherwise the form stays open with the
            ' entries unchanged.
            Dim _result = NORROLIXMsgBox(sLanguage(1109) + vbNewLine + sLanguage(591), vbYesNo Or vbExclamation, sLanguage(1105), -1)
            If _result = vbYes Then
                ' Defaults to the base count parameter; its fParMax bounds the loop that resets
                ' unused cylinders.
                Dim _maxCylinder As Integer = oDeviceMotorConfiguration.iParConfNumberOfCylinders
                With oDeviceMotorConfiguration

                    If oCurrView = frmEngineConfig.eView.MVC Then

                        Dim _oMVCConfig As oMVCConfiguration = oDeviceMotorConfiguration

                        ' The mapping type is written only when the configuration supports
                        ' switching it: 1 for the angle option, 0 for the number option.
                        If (_oMVCConfig.IsSupportSwitchMappingType) Then
                            If IsSupportCoAmpMode AndAlso iConfIndex = 1 Then
                                Kommunikation.SetValue(_oMVCConfig.iParCoAmpMappingType, If(optMappingTypeAngle.Checked, 1, 0), Me.Handle.ToInt32)
                            Else
                                Kommunikation.SetValue(_oMVCConfig.iParMappingType, If(optMappingTypeAngle.Checked, 1, 0), Me.Handle.ToInt32)
                            End If
                        End If

                        If IsSupportCoAmpMode AndAlso iConfIndex = 1 Then
                            _maxCylinder = _oMVCConfig.iParCoAmpNumberOfCylinders
                            Kommunikation.SetValue(_oMVCConfig.iParCoAmpNumberOfCylinders, CurrentCylsCount, Me.Handle.ToInt32)
                        Else
                            _maxCylinder = _oMVCConfig.iParConfNumberOfCylinders
                            Kommunikation.SetValue(_oMVCConfig.iParConfNumberOfCylinders, CurrentCylsCount, Me.Handle.ToInt32)
                        End If

                    Else
                        Kommunikation.SetValue(.iParConfNumberOfCylinders, CurrentCylsCount, Me.Handle.ToInt32)
                    End If


                    ' Row 1 supplies the first sensor values; the loop below writes the rest with
                    ' offsets from these parameters.
                    If {frmEngineConfig.eView.Phlox, frmEngineConfig.eView.Ariadne}.Contains(oCurrView) Then
                        If flxNewConfig.Cols.Count > 1 Then Kommunikation.SetValue(.iParConfFirstSensor, CDbl(flxNewConfig.GetData(1, 2)), Me.Handle.ToInt32)
                    End If

                    If oCurrView = frmEngineConfig.eView.Ariadne Then
                        If flxNewConfig.Cols.Count > 2 Then Kommunikation.SetValue(.iParConfFirstDgSensor, CDbl(flxNewConfig.GetData(1, 3)), Me.Handle.ToInt32)
                    End If

                    ' Row i+1 goes to parameter FirstTDCAngle+i (+12 for iConfIndex 1). Example:
                    ' count 6 and iConfIndex 1 write rows 2..6 to offsets 13..17. Sensor offsets
                    ' get no 12 shift.
                    For i As Integer = 1 To CurrentCylsCount - 1
                        'Es werden schreibend auf die Geräteparameter zugegriffen
                        Kommunikation.SetValue(.iParConfFirstTDCAngle + i + 12 * iConfIndex, CDbl(flxNewConfig.GetData(i + 1, 1)), Me.Handle.ToInt32)
                        If {frmEngineConfig.eView.Phlox, frmEngineConfig.eView.Ariadne}.Contains(oCurrView) Then
                            If flxNewConfig.Cols.Count > 1 Then Kommunikation.SetValue(.iParConfFirstSensor + i, CDbl(flxNewConfig.GetData(i + 1, 2)), Me.Handle.ToInt32)
                        End If

                        If oCurrView = frmEngineConfig.eView.Ariadne Then
                            If flxNewConfig.Cols.Count > 2 Then Kommunikation.SetValue(.iParConfFirstDgSensor + i, CDbl(flxNewConfig.GetData(i + 1, 3)), Me.Handle.ToInt32)
                        End If
                    Next

                    'Set parameters for not used cylinders
                    For i As Integer = CurrentCylsCount To CInt(GetParamInfo(sParams, _maxCylinder).fParMax)
                        ' A unit holds angles only for the cylinders it can configure (GetMaxCylCountForOldSoftware).
                        If Not NumberExist(.iParConfFirstTDCAngle + i) Then Exit For
                        ' Existence and the minimum are looked up on the unshifted angle
                        ' parameter, while the write uses the shifted number.
                        Kommunikation.SetValue(.iParConfFirstTDCAngle + i + 12 * iConfIndex, GetParamInfo(sParams, .iParConfFirstTDCAngle + i).fParMin, Me.Handle.ToInt32)
                        If {frmEngineConfig.eView.Phlox, frmEngineConfig.eView.Ariadne}.Contains(oCurrView) Then
                            If flxNewConfig.Cols.Count > 1 Then Kommunikation.SetValue(.iParConfFirstSensor + i, GetParamInfo(sParams, .iParConfFirstSensor + i).fParMin, Me.Handle.ToInt32)
                        End If

                        If oCurrView = frmEngineConfig.eView.Ariadne Then
                            If flxNewConfig.Cols.Count > 2 Then Kommunikation.SetValue(.iParConfFirstDgSensor + i, GetParamInfo(sParams, .iParConfFirstDgSensor + i).fParMin, Me.Handle.ToInt32)
                        End If

                    Next

                End With

                ' Set only after every write has been issued, so the owner of the configuration
                ' can act on the new values.
                oDeviceMotorConfiguration.NeedInternalReset = True

                Close()
            End If

        Else
            NORROLIXMsgBox(sLanguage(2130), vbExclamation, "FenneVik", -1)
        End If

    End Sub

    ''' <summary>
    ''' A value equal to its parameter's minimum counts as unselected. If that minimum is 0, rows
    ''' emptied by cmdClear fail here. The DG sensor column is not checked.
    ''' </summary>
    Private Function VerifyEnteredConf() As Boolean

        With oDeviceMotorConfiguration
            If {frmEngineConfig.eView.Phlox, frmEngineConfig.eView.Ariadne}.Contains(oCurrView) AndAlso flxNewConfig.Cols.Count > 1 Then
                If (flxNewConfig.GetData(1, 2) = GetParamInfo(sParams, .iParConfFirstSensor).fParMin) Then
                    Return False 'If no value selected return false 
                End If
            End If

            ' Checks angles of rows 2..count against their own parameter minimum. Example: count 4
            ' checks offsets 1, 2 and 3.
            For i As Integer = 1 To CurrentCylsCount - 1
                If (flxNewConfig.GetData(i + 1, 1) = GetParamInfo(sParams, .iParConfFirstTDCAngle + i).fParMin) Then
                    Return False 'If no value selected return false 
                End If

                If {frmEngineConfig.eView.Phlox, frmEngineConfig.eView.Ariadne}.Contains(oCurrView) AndAlso flxNewConfig.Cols.Count > 1 Then
                    If (flxNewConfig.GetData(i + 1, 2) = GetParamInfo(sParams, .iParConfFirstSensor + i).fParMin) Then
                        Return False 'If no value selected return false 
                    End If
                End If

            Next
        End With

        Return True

    End Function

    ''' <summary>
    ''' update the current connection status
    ''' </summary>
    ''' <param name="eStatus">the current connection status</param>
    ''' <param name="lParamChangeNumber"></param>
    ''' <param name="bParamChangeApply"></param>
    ''' <remarks></remarks>
    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)

    End Sub

    Private Sub upDownCylsCount_Enter(eventSender As Object, eventArgs As EventArgs) Handles upDownCylsCount.Enter
        ' BeginInvoke posts the selection to run after the focus change is processed. It selects
        ' the first two characters, enough for a two-digit count.
        Me.BeginInvoke(New Action(Sub()
                                      upDownCylsCount.Select(0, 2)
                                  End Sub))
    End Sub

    Private Sub flxNewConfig_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles flxNewConfig.KeyDownEdit
        ' KeyCode 13 is Enter. It moves editing to the next row, and from the grid's last row, row
        ' MaxCylsCount, it wraps back to row 2.
        If (e.KeyCode = 13) Then

            Select Case oCurrView
                Case frmEngineConfig.eView.MVC
                    If (e.Row = flxNewConfig.Rows.Count - 1) Then
                        flxNewConfig.Row = 2
                    Else
                        flxNewConfig.Row += 1
                    End If

                Case frmEngineConfig.eView.Phlox, frmEngineConfig.eView.Ariadne
                    If (e.Row = flxNewConfig.Rows.Count - 1) Then
                        flxNewConfig.Row = 2
                    Else
                        flxNewConfig.Row += 1
                    End If
            End Select

            ' Marking the key handled keeps the grid from applying its own Enter action after the
            ' row change.
            e.Handled = True

        End If
    End Sub

    Private Sub flxNewConfig_KeyPressEdit(sender As Object, e As KeyPressEditEventArgs) Handles flxNewConfig.KeyPressEdit
        Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = DirectCast(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        ' The parameter number follows the row mapping used by Send, without the iConfIndex shift:
        ' row 2 gives FirstTDCAngle+1.
        KeyPressEditInGrid(flx, e, oDeviceMotorConfiguration.iParConfFirstTDCAngle + e.Row - 1, False)
    End Sub

    ''' <summary>
    ''' A changed cylinder count takes effect in the rows that can be chosen and in the
    ''' Send/Back buttons, which compare the whole state with the one at opening.
    ''' </summary>
    Private Sub upDownCylsCount_ValueChanged(sender As Object, e As EventArgs)
        flxNewConfig.Invalidate()
        SetButtonsState()
    End Sub

    ''' <summary>
    ''' An edited cell changes the state that Send writes, so the buttons are set again.
    ''' </summary>
    Private Sub flxNewConfig_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)
        SetButtonsState()
    End Sub

End Class
