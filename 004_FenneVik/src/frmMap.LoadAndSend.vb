' Loads the map form, edits map values and sends them to the device. At load time the mode flag
' bMeasOrEditMap (measure or edit) is set first, because help topic, Tag, registry section names
' and the active flag all depend on it. Map values per index are held in fMapValue, and sMap gives
' each map's parameter lists, counts and change permissions. ReloadData and DeleteLine change
' values and then either send them at once through SendData when bValuesDirectToGov is set, or
' mark them changed and enable cmdSendData. SendAllData later sends every map marked changed, and
' per-map display settings and the last index are kept in the registry under the system name.
#Region "Imports"
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart3D
Imports C1.Win.C1Command
Imports C1.Win.C1SplitContainer
#End Region

Partial Friend Class frmMap
  Inherits HwParameters.BasicForm

#Region "--- Lokale Variablen ... ---------------------------------------------------------------"
#End Region

#Region "--- Lokale Funktionen... ---------------------------------------------------------------"
#Region "--- Form Loading ... -------------------------------------------------------------------"
  ''' <summary>
  ''' Load order matters: the mode comes first, then the control arrays and language texts, then the
  ''' map index, the drawing factors and the chart view, and only then InitAllMaps. bMapFormInit
  ''' stays True during setup and is cleared only when InitAllMaps succeeds. On failure the form is
  ''' disabled and ResizeForm is skipped.
  ''' </summary>
  Private Sub frmMap_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    Cursor.Current = Cursors.WaitCursor
    ' System identifier is the system name, hardware type and software version name joined by
    ' underscores.
    sMySystemName = sProperties.sSystemName & "_" & sVersion.lHardwareTyp & "_" & sProperties.sSoftwareVersionName

    ' A wGlobalHandOver of -1 selects measurement mode, and any other value selects edit mode.
    If wGlobalHandOver = -1 Then
      bMeasOrEditMap = True ' True = Messen-Kennlinien
      '------------------------------------------ F1-Help setzen --------------------------------------
      HelpProvider1.SetHelpKeyword(Me, "24000")
      HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
      '------------------------------------------------------------------------------------------------
      Me.Tag = k3DMeasMapNumber
    Else
      bMeasOrEditMap = False ' False = Editieren-Kennlinie
      '------------------------------------------ F1-Help setzen --------------------------------------
      HelpProvider1.SetHelpKeyword(Me, "22000")
      HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
      '------------------------------------------------------------------------------------------------
      Me.Tag = k3DMapNumber
    End If
    ' Controls dynamisch einbinden
    ' -- Array laden
    Dim i As Integer = 0
    ' Each control array is rebuilt by name with suffixes 0, 1, 2 and so on, and stops at the
    ' first missing name. A gap in the numbering therefore hides every later control. SetIndex
    ' lets the shared handlers tell which element raised the event.
    Dim lbl As Label
    Do
      lbl = CType(GetControlByName("_lblColor_" & i, Me), Label)
      If IsNothing(lbl) Then Exit Do
      lblColor.SetIndex(lbl, i)
      AddHandler lbl.DoubleClick, AddressOf lblColor_DoubleClick

      i = i + 1
    Loop
    ' -- Array laden
    i = 0
    Dim txtbox As TextBox
    Do
      txtbox = CType(GetControlByName("_txtMin_" & i, Me), TextBox)
      If IsNothing(txtbox) Then Exit Do
      txtMin.SetIndex(txtbox, i)
      ' °Change
      ' -- Code repariert >> kein Abturz mehr
      txtbox.ContextMenu = New ContextMenu
      AddHandler txtbox.Enter, AddressOf txtMin_Enter
      AddHandler txtbox.KeyPress, AddressOf txtMin_KeyPress
      AddHandler txtbox.KeyDown, AddressOf txtMin_KeyDown
      AddHandler txtbox.Leave, AddressOf txtMin_Leave

      i = i + 1
    Loop
    ' -- Array laden
    i = 0
    Dim oTxtMax As TextBox
    Do
      oTxtMax = CType(GetControlByName("_txtMax_" & i, Me), TextBox)
      If IsNothing(oTxtMax) Then Exit Do
      txtMax.SetIndex(oTxtMax, i)
      ' -- Code repariert >> kein Abturz mehr
      oTxtMax.ContextMenu = New ContextMenu
      AddHandler oTxtMax.Enter, AddressOf txtMax_Enter
      AddHandler oTxtMax.KeyPress, AddressOf txtMax_KeyPress
      AddHandler oTxtMax.KeyDown, AddressOf txtMax_KeyDown
      AddHandler oTxtMax.Leave, AddressOf txtMax_Leave
      ' °Change ENDE

      i = i + 1
    Loop
    ' -- Array laden
    i = 0
    Dim cmdbtn As Button
    Do
      cmdbtn = CType(GetControlByName("_cmdParam_" & i, Me), Button)
      If IsNothing(cmdbtn) Then Exit Do
      cmdParam.SetIndex(cmdbtn, i)
      AddHandler cmdbtn.Click, AddressOf cmdParam_Click

      i = i + 1
    Loop
    ' -- Array laden
    i = 0
    Dim pic As PictureBox
    Do
      pic = CType(GetControlByName("_picDisplay_" & i, Me), PictureBox)
      If IsNothing(pic) Then Exit Do

      picDisplay.SetIndex(pic, i)
      AddHandler pic.DoubleClick, AddressOf picDisplay_DoubleClick
      AddHandler pic.Paint, AddressOf picDisplay_Paint

      i = i + 1
    Loop
    ' -- Array laden
    i = 0
    Dim cmd As RadioButton
    Do
      cmd = CType(GetControlByName("_optMeasureParamNo_" & i, Me), RadioButton)
      If IsNothing(cmd) Then Exit Do
      optMeasureParamNo.SetIndex(cmd, i)
      AddHandler cmd.CheckedChanged, AddressOf optMeasureParamNo_CheckedChanged

      i = i + 1
    Loop
    ' Cleared again only on the success path below, so a failed map init leaves it True.
    bMapFormInit = True
    Call SetLanguageText()
    bPrint = False
    bEditValues = False
    bShowCurrentPoint = False
    ' Send button starts disabled and is enabled only where edits are left pending (ReloadData,
    ' DeleteLine).
    cmdSendData.Enabled = False

    ' A value of 0 restores the last index from the registry. Any other value is used directly as
    ' the map index, and CShort throws if it lies outside the Short range.
    If lGlobalHandOver = 0 Then
      Call LoadIniMapIndex()
    Else
      wMapIndex = CShort(lGlobalHandOver)
    End If


    ' ------------- PrintMAP-Routine -------------------------------
    fMapConvScreen = 1     '® Umrechnungsfaktor Bildschirm-Zeichen
    fMapConvPrinter = 0.75    ' Umrechnungsfaktor Drucker-Zeichen
    fZeroXOffsetScreen = 0.5
    fZeroYOffsetScreen = 0.5
    fZeroXOffsetPrinter = 0.5
    fZeroYOffsetPrinter = 0.42

    ' Screen factors are active at start, and the printer values (0.75 conversion, Y offset 0.42)
    ' are kept alongside them.
    fMapConv = fMapConvScreen
    fZeroXOffset = fZeroXOffsetScreen   '® 1/10 Abstand als Platz für YAchse
    fZeroYOffset = fZeroYOffsetScreen   '® 0.25 Abstand als Platz für den Nullpunkt
    fRotateAngle = 0

    ' --------- Bedieungsoberfläche: --------------------
    Chrt3D.ChartArea.View.RotationX = 79
    Chrt3D.ChartArea.View.RotationY = 0
    Chrt3D.ChartArea.View.RotationZ = 148
    Chrt3D.ChartGroups.ContourStyles.ColorSet = C1.Win.C1Chart3D.ColorSetEnum.GrayScale
    Chrt3D.ChartGroups.ContourStyles.ColorSet = C1.Win.C1Chart3D.ColorSetEnum.Rainbow
    cmContour.MenuItems.Item(2).Checked = True
    ' rotx and rotz are read after the view is set, so they start at 79 and 148.
    rotx = Chrt3D.ChartArea.View.RotationX
    rotz = Chrt3D.ChartArea.View.RotationZ
    Chrt3D.ChartArea.View.TextRotation = C1.Win.C1Chart3D.TextRotationEnum.FaceXY

    ' Starts with no instrument active, and the instrument settings are read only for hardware
    ' type 610.
    wInstrumentActiv = -1
    If sVersion.lHardwareTyp = 610 Then
      Call LoadIniInstrument()
    End If

    ' Upper bound wMaxMapCount gives indices 0 to wMaxMapCount, the same bounds LoadIniMapIndex
    ' checks against.
    ReDim fMapValue(wMaxMapCount)
    Dim bRead As Boolean = False
    ' Only on success is the map built, access checked, the window position restored and the
    ' mode's active flag set. Otherwise the whole form is disabled.
    If InitAllMaps(bRead) Then
      NewMap()
      If bFullAccess = False Then
        Call CheckAccess()
      End If

      ' PLATZ Aus der Registry holen.
      bIniLoadPos = IniLoadPos(Me, CStr(IIf(bMeasOrEditMap, "3DMeasMap", "3DMap")))
      If bMeasOrEditMap Then
        bMeasMapActive = True
      Else
        bEditMapActive = True
      End If
      bMapFormInit = False
    Else
      Me.Enabled = False
    End If
    bFormIsLoaded = True
    Me.BringToFront()
    If Me.Enabled Then Call ResizeForm()
    Cursor.Current = Cursors.Default
    bFormIsLoaded = True
  End Sub
#End Region
#Region "--- viele verschiedene Funktionen ... --------------------------------------------------"
  Public Sub ActualizeMap()
    Call GetMap()
    Call PaintMapNew()
  End Sub
  ''' <summary>
  ''' The same index returns at once without saving. Otherwise the old map's limits and check boxes
  ''' are saved under its index before wMapIndex changes. The combo entry whose lItemdata matches is
  ''' then selected, or the selection stays unchanged if none matches. A minimized window is
  ''' restored before NewMap builds the new map.
  ''' </summary>
  Public Sub SetNewMap(ByVal lIndex As Integer)
    If lIndex = wMapIndex Then Exit Sub
    'Alte Kennlinie speichern...
    Call SaveIniMap()
    wMapIndex = CShort(lIndex)
    Dim wIndex As Short
    For wIndex = 0 To CShort(cmbMap.Items.Count - 1)
      sCmbSelected = CType(cmbMap.Items.Item(wIndex), Comboboxstructur)
      If sCmbSelected.lItemdata = wMapIndex Then
        cmbMap.SelectedIndex = wIndex
        Exit For
      End If
    Next wIndex
    If Me.WindowState = Windows.Forms.FormWindowState.Minimized Then
      Me.WindowState = Windows.Forms.FormWindowState.Normal
    End If
    Call NewMap()
  End Sub
  Private Sub ReloadData(Optional ByVal bUseClipboardValues As Boolean = False, Optional ByVal wAxis As Short = -1)
    Cursor.Current = Cursors.WaitCursor
    ' Measurement mode reads fresh measurements and leaves the pending flags untouched. Edit mode
    ' marks the map changed and enables Send only for clipboard values that are not sent directly,
    ' and otherwise clears both.
    If bMeasOrEditMap Then
      Call GetMeasurements()
    Else
      If bUseClipboardValues And fMapValue(wMapIndex).bValuesDirectToGov = False Then
        ' direkte Daten übernahme deaktivert
        cmdSendData.Enabled = True
        fMapValue(wMapIndex).bValuesChanged = True
      Else
        ' direkte Daten übernahme aktivert
        cmdSendData.Enabled = False
        fMapValue(wMapIndex).bValuesChanged = False
      End If
    End If
    ' Values must be loaded before the redraw and before SendData, so that the new values are the
    ' ones drawn and sent.
    Call LoadMapData(wMapIndex, bUseClipboardValues, wAxis)
    Call ActualizeMap()
    bChangeEditValues = True
    Call ResizeForm()
    ' Clipboard values with direct sending go to the device right after loading, which is why the
    ' flags above were left cleared.
    If bUseClipboardValues And fMapValue(wMapIndex).bValuesDirectToGov = True Then
      Call SendData()
    End If
    Cursor.Current = Cursors.Default
  End Sub
  ''' <summary>
  ''' Writes the current map's editable axes to the device, one SetValue call per point, each axis
  ''' only if its bChange flag is set. The loops include sMaxParCount, so a count of 3 sends four
  ''' values (0 to 3). The pending flag and Send button are cleared before sending.
  ''' </summary>
  Public Sub SendData()
    ' sendet die Daten für wIndex Kennlinie
    Dim x, y As Short
    fMapValue(wMapIndex).bValuesChanged = False
    cmdSendData.Enabled = False
    Cursor.Current = Cursors.WaitCursor
    If sMap(wMapIndex).bChangeXAllowed Then
      For x = 0 To CShort(sMap(wMapIndex).sMaxParCount.X)
        Call SetValue(sMap(wMapIndex).sParam.X(x), fMapValue(wMapIndex).X(x), Me.Handle.ToInt32)
      Next x
    End If
    If sMap(wMapIndex).bChangeYAllowed Then
      For y = 0 To CShort(sMap(wMapIndex).sMaxParCount.Y)
        Call SetValue(sMap(wMapIndex).sParam.Y(y), fMapValue(wMapIndex).Y(y), Me.Handle.ToInt32)
      Next y
    End If
    If sMap(wMapIndex).bChangeZAllowed Then
      For y = 0 To CShort(sMap(wMapIndex).sMaxParCount.Y)
        For x = 0 To CShort(sMap(wMapIndex).sMaxParCount.X)
          ' Z parameters form one flat list, row by row: index = y * (max X + 1) + x. With max X =
          ' 3, point x = 2, y = 1 maps to 1 * 4 + 2 = 6.
          Call SetValue(sMap(wMapIndex).sParam.Z(y * (sMap(wMapIndex).sMaxParCount.X + 1) + x), fMapValue(wMapIndex).Z(x, y), Me.Handle.ToInt32)
        Next x
      Next y
    End If
    Cursor.Current = Cursors.Default
  End Sub
  ''' <summary>
  ''' Same writes as SendData, but for every map from 1 to wMaxMapCount that has a name and is
  ''' marked changed. Index 0 is not visited, and unchanged maps send nothing.
  ''' </summary>
  Public Sub SendAllData()
    ' Schickt alle Kennlinien an die Messanlage
    Dim w, x, y As Short
    Cursor.Current = Cursors.WaitCursor
    For w = 1 To wMaxMapCount
      If (sMap(w).sName <> "") And fMapValue(w).bValuesChanged = True Then
        fMapValue(w).bValuesChanged = False
        If sMap(w).bChangeXAllowed Then
          For x = 0 To CShort(sMap(w).sMaxParCount.X)
            Call SetValue(sMap(w).sParam.X(x), fMapValue(w).X(x), Me.Handle.ToInt32)
          Next x
        End If
        If sMap(w).bChangeYAllowed Then
          For y = 0 To CShort(sMap(w).sMaxParCount.Y)
            Call SetValue(sMap(w).sParam.Y(y), fMapValue(w).Y(y), Me.Handle.ToInt32)
          Next y
        End If
        If sMap(w).bChangeZAllowed Then
          For y = 0 To CShort(sMap(w).sMaxParCount.Y)
            For x = 0 To CShort(sMap(w).sMaxParCount.X)
              Call SetValue(sMap(w).sParam.Z(y * (sMap(w).sMaxParCount.X + 1) + x), fMapValue(w).Z(x, y), Me.Handle.ToInt32)
            Next x
          Next y
        End If
      End If
    Next w
    Cursor.Current = Cursors.Default
  End Sub
  ''' <summary>
  ''' Section is "MeasMap" or "Map", then "\Recent\", the system name and "\Index" with the map
  ''' number. Graph(0), Graph(1) and Graph(2) give the X, Y and Z limits, and each check box is
  ''' stored as the integer of its CheckState.
  ''' </summary>
  Public Sub SaveIniMap()
    ' speichert alle MerkerVariablen in Section (sMapName & Index-Nr.)
    Dim sSection As String = ""
    sSection = CStr((IIf(bMeasOrEditMap = True, "MeasMap", "Map")) & "\Recent\" & sProperties.sSystemName & "\Index" & Trim(CStr(wMapIndex)))
    With Graph(0)
      SetRegistry(sSection, "LimitXMin", .g_min)
      SetRegistry(sSection, "LimitXMax", .g_max)
    End With
    With Graph(1)
      SetRegistry(sSection, "LimitYMin", .g_min)
      SetRegistry(sSection, "LimitYMax", .g_max)
    End With
    With Graph(2)
      SetRegistry(sSection, "LimitZMin", .g_min)
      SetRegistry(sSection, "LimitZMax", .g_max)
    End With
    SetRegistry(sSection, "Grid", CInt(chkGridMode.CheckState))
    SetRegistry(sSection, "Points", CInt(chkCornerPoints.CheckState))
    SetRegistry(sSection, "Intpol", CInt(chkInterpol.CheckState))
  End Sub
  ''' <summary>
  ''' LastIndex sits one level above the per-index sections and is shared by all maps of the mode.
  ''' </summary>
  Private Sub SaveIniMapIndex()
    Dim sSection As String = ""
    sSection = CStr((IIf(bMeasOrEditMap = True, "MeasMap", "Map")) & "\Recent\" & sProperties.sSystemName)
    With Me
      SetRegistry(sSection, "LastIndex", .wMapIndex)
    End With
  End Sub
  Private Sub LoadIniMapIndex()
    ' lädt den zuletzt gewählten Kennlinien-Index
    Dim sSection As String = ""
    sSection = CStr((IIf(bMeasOrEditMap = True, "MeasMap", "Map")) & "\Recent\" & sProperties.sSystemName)
    With Me
      ' Defaults to 0 when no entry exists and is range-checked against 0 to wMaxMapCount.
      .wMapIndex = CShort(GetRegistry(sSection, "LastIndex", 0))
      Call HwParameters.Parameters.ValueRangeChecking(Me.wMapIndex, 0, wMaxMapCount, Nothing, Nothing)
    End With
  End Sub
  Public Sub PaintMapNew()

    ' Used points of both axes are gathered before CalculateMap runs.
    GetUsedPointsX()
    GetUsedPointsY()
    CalculateMap()
  End Sub
  ''' <summary>
  ''' Deletes the X column (bSelectXorY True) or Y row (False) at wSelectIndex by shifting later
  ''' entries down one place and filling the last slot with defaults. For example, X = [10,20,30,40]
  ''' with max 3 and wSelectIndex 1 becomes [10,30,40,default]. Linked maps are listed in a prompt
  ''' first and, unless declined, are shifted the same way.
  ''' </summary>
  Private Sub DeleteLine()
    Dim x, y As Integer
    Dim wIndex, wCount As Short
    Dim sErrorMsg As String = ""
    Dim sMsgBoxText As String = ""
    For wIndex = 0 To CShort(UBound(sMap))
      If (sMap(wIndex).sName <> "" And wIndex <> wMapIndex) Then
        ' A named other map counts as linked when its first parameter of the chosen axis, or its
        ' first Z parameter, equals the current map's. wCount chooses the singular or plural text.
        If (bSelectXorY And (sMap(wIndex).sParam.X(0) = sMap(wMapIndex).sParam.X(0))) Or _
           (Not bSelectXorY And (sMap(wIndex).sParam.Y(0) = sMap(wMapIndex).sParam.Y(0))) Or _
           (sMap(wIndex).sParam.Z(0) = sMap(wMapIndex).sParam.Z(0)) Then
          sErrorMsg = sErrorMsg & vbNewLine & "   - " & sMap(wIndex).sName : wCount = wCount + 1S
        End If
      End If
    Next wIndex
    If sErrorMsg <> "" Then
      ' Placeholders xxx, yyy and zzz in the language text are replaced with entries chosen by
      ' axis and by link count.
      sMsgBoxText = Replace(sLanguage(948), "xxx", sLanguage(951), , -1)
      If bSelectXorY Then
        sMsgBoxText = Replace(sMsgBoxText, "yyy", sLanguage(949), , -1)
      Else
        sMsgBoxText = Replace(sMsgBoxText, "yyy", sLanguage(950), , -1)
      End If
      If wCount > 1 Then
        sMsgBoxText = Replace(sMsgBoxText, "zzz", sLanguage(956), , -1)
      Else
        sMsgBoxText = Replace(sMsgBoxText, "zzz", sLanguage(954), , -1)
      End If
      ' A return value of IDNO leaves the map untouched. Any other answer goes on to delete in the
      ' current map and all linked maps.
      If (NORROLIXMsgBox((sMsgBoxText & sErrorMsg & vbNewLine & vbNewLine & sLanguage(957)), 52, sMsgBoxTitle, -1) = IDNO) Then
        Exit Sub
      End If
    End If
    If bSelectXorY Then
      For x = wSelectIndex To (sMap(wMapIndex).sMaxParCount.X - 1)
        fMapValue(wMapIndex).X(x) = fMapValue(wMapIndex).X(x + 1)
        If sMap(wMapIndex).bChangeZAllowed Then
          For y = 0 To sMap(wMapIndex).sMaxParCount.Y
            fMapValue(wMapIndex).Z(x, y) = fMapValue(wMapIndex).Z(x + 1, y)
          Next y
        End If
      Next x
      fMapValue(wMapIndex).X(sMap(wMapIndex).sMaxParCount.X) = fMapValue(wMapIndex).fXDefaultValue
      If sMap(wMapIndex).bChangeZAllowed Then
        For y = 0 To sMap(wMapIndex).sMaxParCount.Y
          fMapValue(wMapIndex).Z(sMap(wMapIndex).sMaxParCount.X, y) = sMap(wMapIndex).fDefault
        Next y
      End If
      ' Grid points and the drawing are rebuilt from the shifted values before the grid re-enters
      ' edit mode at its current cell.
      Call SetMapPoints()
      Call PaintMapNew()
      FlxGrd.StartEditing(FlxGrd.Row, FlxGrd.Col)
      For wIndex = 0 To CShort(UBound(sMap))
        If (sMap(wIndex).sName <> "") And (wIndex <> wMapIndex) Then
          If (sMap(wIndex).sParam.X(0) = sMap(wMapIndex).sParam.X(0)) Or _
             (sMap(wIndex).sParam.Z(0) = sMap(wMapIndex).sParam.Z(0)) Then
            ' A map linked only through Z keeps its axis values and shifts only its Z columns, and
            ' only when bChangeZAllowed is set. Each linked map uses its own count as the loop
            ' bound.
            For x = wSelectIndex To (sMap(wIndex).sMaxParCount.X - 1)
              If (sMap(wIndex).sParam.X(0) = sMap(wMapIndex).sParam.X(0)) Then
                fMapValue(wIndex).X(x) = fMapValue(wIndex).X(x + 1)
              End If
              If sMap(wIndex).bChangeZAllowed Then
                For y = 0 To sMap(wIndex).sMaxParCount.Y
                  fMapValue(wIndex).Z(x, y) = fMapValue(wIndex).Z(x + 1, y)
                Next y
              End If
            Next x
            If (sMap(wIndex).sParam.X(0) = sMap(wMapIndex).sParam.X(0)) Then
              fMapValue(wIndex).X(sMap(wIndex).sMaxParCount.X) = fMapValue(wIndex).fXDefaultValue
            End If
            If sMap(wIndex).bChangeZAllowed Then
              For y = 0 To sMap(wIndex).sMaxParCount.Y
                fMapValue(wIndex).Z(sMap(wIndex).sMaxParCount.X, y) = sMap(wIndex).fDefault
              Next y
            End If
            ' Linked maps are only marked changed and are not sent here, which leaves them for
            ' SendAllData.
            fMapValue(wIndex).bValuesChanged = True
          End If
        End If
      Next wIndex
    Else
      For y = wSelectIndex To (sMap(wMapIndex).sMaxParCount.Y - 1)
        fMapValue(wMapIndex).Y(y) = fMapValue(wMapIndex).Y(y + 1)
        If sMap(wMapIndex).bChangeZAllowed Then
          For x = 0 To sMap(wMapIndex).sMaxParCount.X
            fMapValue(wMapIndex).Z(x, y) = fMapValue(wMapIndex).Z(x, y + 1)
          Next x
        End If
      Next y
      ' In the Y branch, the last Y value is reset to its default, and the last Z row only when Z may be changed.
      fMapValue(wMapIndex).Y(sMap(wMapIndex).sMaxParCount.Y) = fMapValue(wMapIndex).fYDefaultValue
      If sMap(wMapIndex).bChangeZAllowed Then
        For x = 0 To sMap(wMapIndex).sMaxParCount.X
          fMapValue(wMapIndex).Z(x, sMap(wMapIndex).sMaxParCount.Y) = sMap(wMapIndex).fDefault
        Next x
      End If
      Call SetMapPoints()
      Call PaintMapNew()
      FlxGrd.StartEditing(FlxGrd.Row, FlxGrd.Col)
      For wIndex = 0 To CShort(UBound(sMap))
        If (sMap(wIndex).sName <> "") And (wIndex <> wMapIndex) Then
          If (sMap(wIndex).sParam.Y(0) = sMap(wMapIndex).sParam.Y(0)) Or _
             (sMap(wIndex).sParam.Z(0) = sMap(wMapIndex).sParam.Z(0)) Then
            ' Mirrors the X case: axis values shift only when the first Y parameter matches, and
            ' the Z rows shift when Z may be changed.
            For y = wSelectIndex To (sMap(wIndex).sMaxParCount.Y - 1)
              If (sMap(wIndex).sParam.Y(0) = sMap(wMapIndex).sParam.Y(0)) Then
                fMapValue(wIndex).Y(y) = fMapValue(wIndex).Y(y + 1)
              End If
              If sMap(wIndex).bChangeZAllowed Then
                For x = 0 To sMap(wIndex).sMaxParCount.X
                  fMapValue(wIndex).Z(x, y) = fMapValue(wIndex).Z(x, y + 1)
                Next x
              End If
            Next y
            If (sMap(wIndex).sParam.Y(0) = sMap(wMapIndex).sParam.Y(0)) Then
              fMapValue(wIndex).Y(sMap(wIndex).sMaxParCount.Y) = fMapValue(wIndex).fYDefaultValue
            End If
            If sMap(wIndex).bChangeZAllowed Then
              For x = 0 To sMap(wIndex).sMaxParCount.X
                fMapValue(wIndex).Z(x, sMap(wIndex).sMaxParCount.Y) = sMap(wIndex).fDefault
              Next x
            End If
            fMapValue(wIndex).bValuesChanged = True
          End If
        End If
      Next wIndex
    End If
    ' The current map is then either sent at once or left pending with Send enabled. GetNextIndex
    ' runs in both cases.
    If fMapValue(wMapIndex).bValuesDirectToGov Then
      Call SendData()
    Else
      fMapValue(wMapIndex).bValuesChanged = True
      cmdSendData.Enabled = True
    End If
    Call GetNextIndex()
  End Sub
#End Region
#Region "--- Frische ... ------------------------------------------------------------------------"
  ''' <summary>
  ''' Current point display is possible only when both X and Y measurement parameters are nonzero.
  ''' Without a Z measurement parameter, or when offline, interpolation is forced on and locked, and
  ''' otherwise the user may toggle it. When display is not possible, chkInterpol is left as it is.
  ''' </summary>
  Private Sub CheckShowCurrentPoint()
    If (sMap(wMapIndex).sMeasParam.X <> 0) AndAlso (sMap(wMapIndex).sMeasParam.Y <> 0) Then
      bShowCurrentPointPossible = True
      If sMap(wMapIndex).sMeasParam.Z = 0 Or bOnline = False Then
        chkInterpol.CheckState = CheckState.Checked
        chkInterpol.Enabled = False
      Else
        chkInterpol.Enabled = True
      End If
    Else
      bShowCurrentPointPossible = False
    End If
  End Sub
#End Region
#End Region
End Class
