' Shows one curve from the shared sCurve table as a chart (chaCurve) with an optional point grid
' (FlxGrd), either as a measurement curve (wGlobalHandOver = -1) or as an editable curve. Load
' picks the curve index, and InitCurve and NewCurve fill the state. Every redraw runs
' PaintGraphNew, then PaintScalaX/PaintScalaY, then PaintCurve, then PaintGraphik, reading axis
' limits from sGraphOut and points from fCurveValue(wCurveIndex). Grid edits, the limit boxes,
' insert/delete and a chart double click change fCurveValue and set bValuesChanged. SendData or
' SendAllData then writes the values with SetValue, at once when bValuesDirectToGov is set.
' Closing asks whether to send pending changes and stores limits, style and curve index in the
' registry.
#Region "Imports"
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports HwParameters.Parameters
#End Region

Friend Class frmCurve
    Inherits HwParameters.BasicForm

#Region "Declarations"
  ''' <summary>
  ''' Axis indices into sGraph, into sGraphOut.fGraphMin/fGraphMax and into the txtMin/txtMax
  ''' control arrays: 0 is the X axis and 1 is the Y axis. The limit handlers use the text box index
  ''' directly as the axis index, so these values must match the control order.
  ''' </summary>
  Const kAxisX As Short = 0
  Const kAxisY As Short = 1
  Const kAxisAll As Short = 3

  ''' <summary>
  ''' Gates frmCurve_Resize and FlxGrd_RowColChange. ResizeForm clears it while it assigns
  ''' MinimumSize and ClientSize, so the Resize events those assignments raise do not run the layout
  ''' again from inside itself.
  ''' </summary>
  Private bFormLoadOK As Boolean = False
  ''' <summary>
  ''' Two entries, X (kAxisX) and Y (kAxisY). sFormat formats limit boxes and polar labels, and
  ''' fParMin/fParMax give the X range used in polar mode with fixed limits.
  ''' </summary>
  Dim sGraph(1) As Graph_struct
  ''' <summary>
  ''' Axis limits currently shown: fGraphMin/fGraphMax index 0 is X and 1 is Y. fXMin/fXMax keep the
  ''' user's X limits while polar mode with fixed limits replaces index 0, so switching style back
  ''' restores them.
  ''' </summary>
  Dim sGraphOut As sGraphConvert_struct
  ''' <summary>
  ''' Set number from GetNewSetNumber at load. GetSet, StartSet and ReadSet use it for the
  ''' measurement curve, and FormClosed releases it with ClearSet.
  ''' </summary>
  Dim wMeasCurveSetNumber As Short
  ''' <summary>
  ''' Load sets both flags to False. When either is True, MainLoop and StartStop first call
  ''' GetFieldValues for the curve's first X or Y parameter.
  ''' </summary>
  Dim bXValuesByFieldCommand As Boolean
  Dim bYValuesByFieldCommand As Boolean
  Dim bFormResize As Boolean
  ''' <summary>
  ''' Becomes True only after InitCurve succeeds in Load. PromptBevoreCloseForm returns it, and
  ''' closing prompts, ResizeForm layout and the language refresh of the curve all depend on it.
  ''' </summary>
  Dim bInitForm As Boolean
  Dim fMouseOldX As Double
  Dim fMouseOldY As Double
  Dim bMouseMoveInit As Boolean
  Dim bMouseChange As Boolean
  Dim bMouseOverChangeValue As Boolean
  Dim bFormResizeActive As Boolean
  Dim fCaptureMouseX As Double
  Dim fCaptureMouseY As Double
  Dim bLastPictureUpdate As Boolean
  Dim bPaintCurve As Boolean
  Dim bGotFirstSample As Boolean
  Dim bFormIsLoaded As Boolean = False
  ''' <summary>
  ''' Set by SetLanguageText while it rebuilds the style combo and restores its selection, so
  ''' cmbGraphikStyle_SelectedIndexChanged returns at once instead of repainting for each
  ''' intermediate selection.
  ''' </summary>
  Dim bDisableChange As Boolean = False
  ''' <summary>
  ''' True for the measurement view and False for the edit view. It selects the help keyword, the
  ''' registry section name ("MeasCurve" or "Curve"), the window texts and which curves ReloadData
  ''' accepts.
  ''' </summary>
  Dim bMeasOrEditCurve As Boolean
  ''' <summary>
  ''' One entry per curve index, sized 0..wMaxCurveCount in Load. Each entry holds the point values,
  ''' the default X/Y that mark unused points, the changed flag and the direct-send flag.
  ''' </summary>
  Dim fCurveValue() As CurveValueStruct
  Dim fClipCurveValue As CurveValueStruct
  Dim bFirstResizeDone As Boolean
  ''' <summary>
  ''' Set while cmbCurve_SelectedIndexChanged runs NewCurve, so a selection change raised during
  ''' that call is not handled a second time.
  ''' </summary>
  Dim bCurveFormActualize As Boolean
  ''' <summary>
  ''' Index of the shown curve into sCurve and fCurveValue. It comes from the registry or
  ''' lGlobalHandOver at load, and SetNewCurve changes it.
  ''' </summary>
  Dim wCurveIndex As Short
  Dim fGraphWindowSize As Point
  Dim fPrintWindowMin As Point
  Dim fPrintWindowMax As Point
  Dim fGridDelta As Point
  ''' <summary>
  ''' Last used point index, recomputed by GetMaxIndex. Series 1 shows wMaxIndex + 1 points, and
  ''' grid cells more than one column past it are locked.
  ''' </summary>
  Dim wMaxIndex As Short
  ''' <summary>
  ''' True while the point grid panel is shown. bChangeEditValues is True only while that panel is
  ''' being toggled, so ResizeForm treats the call as a show/hide of the panel and not as a user
  ''' resize.
  ''' </summary>
  Dim bEditValues As Boolean
  Dim bChangeEditValues As Boolean
  ''' <summary>
  ''' Zero-based index of the selected grid column, used as the insert position. In polar mode
  ''' FlxGrd_RowColChange remaps it to the position of that X value within the in-range points,
  ''' which is what PaintBasePoint highlights.
  ''' </summary>
  Dim wSelectIndex As Short
  Dim wOldIndex As Short
  Dim bPointMove As Boolean
  Dim bPointMoveInit As Boolean
  Dim bStart As Boolean
  Dim bMeasParam As Boolean
  Dim bMouseClick As Boolean
  Dim bMouseDblClick As Boolean
  Dim sObj As Object
  Dim bIniLoadPos As Boolean
  ''' <summary>
  ''' Current chart style. It is stored as the lItemdata of the style combo items and written to the
  ''' registry value "StyleNet".
  ''' </summary>
  Dim wGraphStyle As GraphikStyle
  ''' <summary>
  ''' Point values that the insert button passes to InsertLine. A chart double click passes its own
  ''' mouse coordinates instead.
  ''' </summary>
  Dim fXNewValue As Double
  Dim fYNewValue As Double
  Dim sMsgBoxTitle As String = ""
  Dim sCmbSelected As Comboboxstructur
  Dim iPointIndex As Integer
  ''' <summary>
  ''' One flag per point column telling whether the X (row 1) or Y (row 2) cell may be edited.
  ''' GetMaxIndex and CheckAccess size and fill them, and FlxGrd_BeforeMouseDown cancels clicks on
  ''' cells whose flag is False.
  ''' </summary>
  Dim CellStatusX() As Boolean
  Dim CellStatusY() As Boolean
  Dim iIndexOld As Integer = 0
  ''' <summary>
  ''' False after a key was typed into the grid editor, meaning a value is pending. FlxGrd_LeaveEdit
  ''' takes the value only while it is False, and the Enter/Escape handler sets it True, so a value
  ''' is not applied twice.
  ''' </summary>
  Dim bLeaveEdit As Boolean = True
  Dim bStartMove As Boolean = False
  ''' <summary>
  ''' Chart position of the last mouse press, compared in chaCurve_MouseUp to tell a click from a
  ''' drag.
  ''' </summary>
  Dim pMousePos As POINTAPI
  ''' <summary>
  ''' Chart state saved as a string by PrintCurve before the print chart is styled.
  ''' </summary>
  Dim sCloneChart As String
  ''' <summary>
  ''' True while CurveMsgBox shows a box. MainLoop does nothing during that time, so repeated runs
  ''' cannot stack further boxes.
  ''' </summary>
  Dim bMsgBox As Boolean

  ''' <summary>
  ''' Übergabewert des Konstruktors.
  ''' </summary>
  Private bLoadFromDB As Boolean = False

  ''' <summary>
  ''' The getter reports bInitForm, so only a fully initialised form asks before closing. The setter
  ''' discards the value.
  ''' </summary>
  Public Overrides Property PromptBevoreCloseForm() As Boolean
    Get
      Return bInitForm
    End Get
    Set(ByVal newValue As Boolean)

    End Set
  End Property

#Region "Enumerations"
  Private Enum GraphicPaintIn
    ePictureBox
    ePrinter
    eBild
  End Enum
#End Region

#Region "Structures"
  ''' <summary>
  ''' Point data of one curve. Initialize allocates indices 0..100 for X and Y. fXDefaultValue marks
  ''' an unused point: GetMaxIndex skips trailing X values equal to it, and DeleteLine writes the
  ''' defaults into the freed last slot.
  ''' </summary>
  Private Structure CurveValueStruct
    Dim bValuesChanged As Boolean
    Dim fXDefaultValue As Double
    Dim fYDefaultValue As Double
    Dim X() As Double
    Dim Y() As Double
    Dim bValuesDirectToGov As Boolean
    Public Sub Initialize()
      ReDim X(100)
      ReDim Y(100)
    End Sub
  End Structure

  ''' <summary>
  ''' Per-axis settings. In the shown code sFormat formats the limit boxes and polar labels, and
  ''' fParMin/fParMax serve as the X range in polar mode with fixed limits.
  ''' </summary>
  Private Structure Graph_struct
    Dim fGraphMin As Double
    Dim fGraphMax As Double
    Dim fParMin As Double
    Dim fParMax As Double
    Dim fGridDelta As Double
    Dim sFormat As String
    Dim fMessRelativOffset As Double
  End Structure

  ''' <summary>
  ''' The values are stored in combo items and in the registry. eStandart and eSpline set line or
  ''' spline fits on an XY plot, eStep gives a step chart, e2D and e3D give bar charts (e3D with 3D
  ''' on), and ePolar switches both chart groups to polar.
  ''' </summary>
  Private Enum GraphikStyle
    eStandart
    e2D
    e3D
    eSpline
    eStep
    ePolar
  End Enum
#End Region
#End Region

  ''' <summary>
  ''' Konstruktor mit Übergabe des Werts <see cref="bLoadFromDB"/>.
  ''' </summary>
  ''' <param name="bLoadFromDB">Wert für <see cref="bLoadFromDB"/>.</param>
  Public Sub New(ByVal bLoadFromDB As Boolean)
    ' Handlers for the save button, activation box, chart mouse up/move/double click and grid
    ' KeyDownEdit are attached here with AddHandler. The other controls use Handles clauses.
    MyBase.New()

    ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
    InitializeComponent()

    Me.bLoadFromDB = bLoadFromDB
    AddHandler cmdSaveData.Click, AddressOf cmdSaveData_Click
    AddHandler chkActivateCurve.CheckStateChanged, AddressOf chkActivateCurve_CheckStateChanged
    AddHandler chaCurve.MouseUp, AddressOf chaCurve_MouseUp
    AddHandler chaCurve.MouseMove, AddressOf chaCurve_MouseMove
    AddHandler chaCurve.MouseDoubleClick, AddressOf chaCurve_MouseDoubleClick
    AddHandler FlxGrd.KeyDownEdit, AddressOf FlxGrd_KeyDownEdit
  End Sub

  ''' <summary>
  ''' Bei Änderung der Variable <see cref="Definitionen.sHelpFile"/> ist die 
  ''' Hilfe neu zuzuweisen. Der Zugriff auf <see cref="Definitionen.sHelpFile"/>
  ''' ist daher von der Property <see cref="HelpProvider1"/> zu lösen und 
  ''' immer bei der Visible Eigenschaft zu laden. Die Eigenschaft "HelpKeyword"
  ''' kann damit nach wie vor im Windows Form-Designer verwendet werden.
  ''' </summary>
  Private Sub thisForm_VisibleChanged(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) _
  Handles Me.VisibleChanged
    If Me.Visible = True Then '<-- Bei Änderung der Visible Eigenschaft,
      HelpProvider1.HelpNamespace = sHelpFile '    ist die Hilfe neu zuzuweisen
    End If
  End Sub

  ''' <summary>
  ''' Each run is skipped until StartStop sets bStart, and while a message box is open. For a
  ''' measurement curve it refreshes field values, calls StartSet, reloads the curve with
  ''' bDelayedMsgBox True and calls ReadSet. Only then does it show any message returned by
  ''' ReloadData, so the set is read before a modal box blocks further runs through bMsgBox.
  ''' </summary>
  Public Sub MainLoop()
    Try
      If bStart = True And bMsgBox = False Then
        If bMeasOrEditCurve = True Then
          If bXValuesByFieldCommand = True Then
            Call GetFieldValues(sCurve(wCurveIndex).sParam(0).X)
          End If
          If bYValuesByFieldCommand = True Then
            Call GetFieldValues(sCurve(wCurveIndex).sParam(0).Y)
          End If
          StartSet(wMeasCurveSetNumber)
          Dim sMsg As String = ReloadData(False, -1, True)
          ReadSet(wMeasCurveSetNumber)
          If sMsg <> "" Then
            CurveMsgBox(sMsg, vbExclamation, sMsgBoxTitle)
          End If
        End If
        ' The actual operating point is drawn only when bMeasParam is set. Load and StartStop
        ' leave it unchanged, so it depends on whatever sets that flag.
        If bMeasParam = True Then
          PaintActualPoint()
        End If
      End If
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Applies the style picked in the combo. Axis limit handling comes first because the polar
  ''' branch changes the X limits that the limit boxes and PaintGraphik then use.
  ''' </summary>
  Private Sub cmbGraphikStyle_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbGraphikStyle.SelectedIndexChanged
    Try
      If bDisableChange = True Then
        Exit Sub
      End If

      ' Combo items are Comboboxstructur values, and lItemdata carries the GraphikStyle number.
      sCmbSelected = cmbGraphikStyle.Items(cmbGraphikStyle.SelectedIndex)
      wGraphStyle = CType(sCmbSelected.lItemdata, GraphikStyle)
      ' Bar width and 3D are reset before every style switch, so a previous 2D/3D bar setting does
      ' not carry over to line, step or polar styles.
      chaCurve.ChartGroups(1).Bar.ClusterWidth = 100
      chaCurve.ChartGroups(1).Use3D = False

      ' In polar mode with bFixCurveLimits, the user's X limits are parked in fXMin/fXMax, the X
      ' axis takes sGraph(0).fParMin/fParMax and both X limit boxes are locked. Any other case
      ' copies fXMin/fXMax back, so leaving polar mode restores the earlier limits.
      If wGraphStyle = frmCurve.GraphikStyle.ePolar And sCurve(wCurveIndex).bFixCurveLimits = True Then
        sGraphOut.fXMin = sGraphOut.fGraphMin(0)
        sGraphOut.fXMax = sGraphOut.fGraphMax(0)
        sGraphOut.fGraphMin(0) = sGraph(0).fParMin
        sGraphOut.fGraphMax(0) = sGraph(0).fParMax
        txtMin(0).Enabled = False
        txtMax(0).Enabled = False
      Else
        sGraphOut.fGraphMin(0) = sGraphOut.fXMin
        sGraphOut.fGraphMax(0) = sGraphOut.fXMax
        txtMin(0).Enabled = True
        txtMax(0).Enabled = True
      End If
      ' With bXIndexOrValue True the X axis counts point indices, and the stored limits are one
      ' wider on each side than the values shown. For example, fGraphMin(0) = -1 and fGraphMax(0)
      ' = 11 display as 0 and 10, and PaintGraphik keeps only points in 0..10.
      If sCurve(wCurveIndex).bXIndexOrValue = True Then
        txtMin(0).Text = Format(sGraphOut.fGraphMin(0) + 1, sGraph(kAxisX).sFormat)
        txtMax(0).Text = Format(sGraphOut.fGraphMax(0) - 1, sGraph(kAxisX).sFormat)
      Else
        txtMin(0).Text = Format(sGraphOut.fGraphMin(0), sGraph(kAxisX).sFormat)
        txtMax(0).Text = Format(sGraphOut.fGraphMax(0), sGraph(kAxisX).sFormat)
      End If


      ' SetGraphStyle_Default resets both chart groups and the axis settings that polar mode
      ' changes. The Select below then only sets what differs for the chosen style.
      SetGraphStyle_Default()
      Select Case wGraphStyle
        Case frmCurve.GraphikStyle.eStandart
          chaCurve.ChartGroups(1).ChartData.SeriesList(0).FitType = FitTypeEnum.Line
          chaCurve.ChartGroups(1).ChartData.SeriesList(1).FitType = FitTypeEnum.Line
          chaCurve.ChartGroups(1).ChartType = Chart2DTypeEnum.XYPlot

        Case frmCurve.GraphikStyle.eSpline
          chaCurve.ChartGroups(1).ChartData.SeriesList(0).FitType = FitTypeEnum.Spline
          chaCurve.ChartGroups(1).ChartData.SeriesList(1).FitType = FitTypeEnum.Spline
          chaCurve.ChartGroups(1).ChartType = Chart2DTypeEnum.XYPlot

        Case frmCurve.GraphikStyle.eStep
          chaCurve.ChartGroups(1).ChartType = Chart2DTypeEnum.Step
        Case frmCurve.GraphikStyle.e2D
          chaCurve.ChartGroups(1).ChartType = Chart2DTypeEnum.Bar
        Case frmCurve.GraphikStyle.e3D
          chaCurve.ChartArea.PlotArea.View3D.Depth = 1
          chaCurve.ChartGroups(1).Use3D = True
          chaCurve.ChartGroups(1).ChartType = Chart2DTypeEnum.Bar
        Case frmCurve.GraphikStyle.ePolar
          Call SetGraphStyle_Polar()
      End Select
      ' False skips CheckGraphikStyle, which would rebuild the combo and set SelectedIndex,
      ' raising this handler again.
      PaintGraphNew(False)
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Undoes everything SetGraphStyle_Polar changes (chart types, Y axis side, X reversal,
  ''' anti-aliasing) and clears custom X value labels so X is annotated by value.
  ''' </summary>
  Private Sub SetGraphStyle_Default()
    chaCurve.ChartGroups(0).ChartType = Chart2DTypeEnum.XYPlot
    chaCurve.ChartGroups(1).ChartType = Chart2DTypeEnum.XYPlot
    chaCurve.ChartArea.AxisX.ValueLabels.Clear()
    chaCurve.ChartArea.AxisX.AnnoMethod = AnnotationMethodEnum.Values
    chaCurve.UseAntiAliasedGraphics = False
    chaCurve.ChartArea.AxisY.Compass = CompassEnum.West
    chaCurve.ChartArea.AxisX.Reversed = False
  End Sub
  ''' <summary>
  ''' Switches both groups to polar in degrees. Group 0 (crosshair) also gets a start angle of 270
  ''' and anti-aliasing, the Y axis moves to the east side and the X direction is reversed.
  ''' </summary>
  Private Sub SetGraphStyle_Polar()
    chaCurve.ChartGroups(0).ChartType = Chart2DTypeEnum.Polar
    CType(chaCurve.ChartGroups(0).Polar, C1.Win.C1Chart.Circular).Degrees = True
    CType(chaCurve.ChartGroups(0).Polar, C1.Win.C1Chart.Circular).SetStartDegrees(270)
    chaCurve.UseAntiAliasedGraphics = True
    chaCurve.ChartArea.AxisY.Compass = CompassEnum.East
    chaCurve.ChartArea.AxisX.Reversed = True

    chaCurve.ChartGroups(1).ChartType = Chart2DTypeEnum.Polar
    CType(chaCurve.ChartGroups(1).Polar, C1.Win.C1Chart.Circular).Degrees = True
  End Sub

  ''' <summary>
  ''' This and the other Enter/GotFocus handlers disable insert and delete. Only FlxGrd_RowColChange
  ''' enables them again, so they apply only while a grid cell is selected.
  ''' </summary>
  Private Sub cmbGraphikStyle_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbGraphikStyle.Enter
    cmdInsert.Enabled = False
    cmdDelete.Enabled = False
  End Sub

  ''' <summary>
  ''' Resets all state flags, builds the txtMax/txtMin control arrays, decides the view mode from
  ''' wGlobalHandOver and the curve index from the registry or lGlobalHandOver, then initialises the
  ''' curve. Any exception is reported in a message box, and the form stays open.
  ''' </summary>
  Private Sub frmCurve_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Dim wCount As Short = 0

    Try
      Cursor.Current = Cursors.WaitCursor
      bInitForm = False  'Werder initialisiert
      bFormResize = False  'Resiz-Variablen auf False
      bPaintCurve = False  'Zeichenvariable auf False
      bLastPictureUpdate = False
      bMouseOverChangeValue = False
      bMouseChange = False
      bGotFirstSample = False
      bFirstResizeDone = False
      bEditValues = False
      bPointMove = False
      bStart = False
      bMeasParam = False
      bMouseMoveInit = False
      bMsgBox = False
      bXValuesByFieldCommand = False
      bYValuesByFieldCommand = False

      wCount = 0

      'Liste der Kontroll-Objekte erzeugen
      Dim sTextBox As TextBox = Nothing
      ' Controls named _txtMax_0, _txtMax_1, … are looked up in turn. The first missing number
      ' ends the loop, so the array index equals the axis index only if the names have no gaps.
      Do
        sTextBox = ReflectionInfo.GetControlByName("_txtMax_" & wCount, Me)
        If Not IsNothing(sTextBox) Then
          txtMax.SetIndex(sTextBox, wCount)
          ' An empty ContextMenu replaces the standard text box menu on each limit box.
          sTextBox.ContextMenu = New ContextMenu
          AddHandler sTextBox.Enter, AddressOf txtMax_Enter
          AddHandler sTextBox.KeyPress, AddressOf txtMax_KeyPress
          AddHandler sTextBox.KeyDown, AddressOf txtMax_KeyDown
          AddHandler sTextBox.Leave, AddressOf txtMax_Leave
          wCount = wCount + 1
        Else
          Exit Do
        End If
      Loop

      wCount = 0
      Dim sTextBoxMin As TextBox = Nothing
      Do
        sTextBoxMin = ReflectionInfo.GetControlByName("_txtMin_" & wCount, Me)
        If Not IsNothing(sTextBoxMin) Then
          txtMin.SetIndex(sTextBoxMin, wCount)
          sTextBoxMin.ContextMenu = New ContextMenu
          AddHandler sTextBoxMin.Enter, AddressOf txtMin_Enter
          AddHandler sTextBoxMin.KeyPress, AddressOf txtMin_KeyPress
          AddHandler sTextBoxMin.KeyDown, AddressOf txtMin_KeyDown
          AddHandler sTextBoxMin.Leave, AddressOf txtMin_Leave
          wCount = wCount + 1
        Else
          Exit Do
        End If
      Loop
      ' The measurement set number is taken in both modes, and FormClosed always clears it.
      wMeasCurveSetNumber = GetNewSetNumber()

      chaCurve.MinimumSize = New System.Drawing.Size(0, 200)

      ' wGlobalHandOver = -1 opens the measurement curve, and any other value opens the edit
      ' curve. The help topic and the Tag constant follow the same choice.
      If wGlobalHandOver = -1 Then
        'Messkurve
        bMeasOrEditCurve = True
        HelpProvider1.SetHelpKeyword(Me, "23000")
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
        Me.Tag = kMeasCurveNumber
        GetMeasurements()
      Else
        'Editkurve
        bMeasOrEditCurve = False
        HelpProvider1.SetHelpKeyword(Me, "21000")
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
        Me.Tag = kCurveNumber
      End If


      SetLanguageText()
      ' The result of IniLoadPos is kept, and ResizeForm later uses bIniLoadPos to choose between
      ' moving the form to the top (no stored position) and only shifting it up when the point
      ' panel does not fit.
      bIniLoadPos = IniLoadPos(Me, IIf(bMeasOrEditCurve = True, "MeasCurve", "Curve"))
      ' fGraphMin and fGraphMax get two entries each, index 0 for X and 1 for Y.
      sGraphOut.Initialize()
      ReDim sGraphOut.fGraphMin(1)
      ReDim sGraphOut.fGraphMax(1)

      ' Entscheidung, welche Kennlinie geöffnet wird.
      ' Wenn die Kommandozeilen gesetzt sind, wird dieser Parameter so 
      ' threatet, als wäre er in der Registry gespeichert.

      If lGlobalHandOver = 0 Then
        ' altes Verhalten. Wenn nicht über die Commandozeile aufgrufen, sprich
        '                 wenn beim Aufruf der GlobaleÜbergabeparameter nicht
        '                 gesetzt ist, wird in den letzten Kurvenindex geladen.

        Call LoadIniCurveIndex()
      Else
        ' neues Verhalten. Kommandozeilenaufruf, bzw. setze von lGlobalHandOver
        '                 ausschlaggebend für Verhalten.

        wCurveIndex = lGlobalHandOver
      End If

      ' fCurveValue gets indices 0..wMaxCurveCount. The closing prompt and SendAllData check
      ' 1..wMaxCurveCount.
      ReDim fCurveValue(wMaxCurveCount)
      Dim bParFileChanged As Boolean = False
      ' If InitCurve fails, the form is disabled and bFormIsLoaded stays False, so handlers that
      ' check it do nothing.
      If InitCurve(bParFileChanged) = True Then   'Kennlinien-Parameter im Speicher
        NewCurve()
        If bOnline = True Then
          ConnectionStatusChange(eCommStatus.eChangeToOnline, 0, False)
        Else
          ConnectionStatusChange(eCommStatus.eChangeToOffline, 0, False)
        End If
        ' bInitForm must be True before ResizeForm, because ResizeForm only lays out controls
        ' after initialisation.
        bInitForm = True
        bFormLoadOK = True
        ResizeForm()
        If bFullAccess = False Then CheckAccess()
        If bMeasOrEditCurve = True Then
          bMeasCurveActive = True
          Me.Tag = kMeasCurveNumber
        Else
          bEditCurveActive = True
          Me.Tag = kCurveNumber
        End If

        bFormIsLoaded = True
      Else
        Enabled = False
        bFormIsLoaded = False
      End If
      Cursor.Current = Cursors.Default
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub '<-- Sub Form_Load

  ''' <summary>
  ''' Checking the box sets direct sending for the shown curve. If edits are pending, a Yes sends
  ''' them now and a No reloads the curve, discarding them. Unchecking only clears the flag. The
  ''' bFormIsLoaded test keeps the box from acting while it is set during loading.
  ''' </summary>
  Private Sub chkDirectToGovernor_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDirectToGovernor.CheckStateChanged

    If bFormIsLoaded Then
      Try
        If chkDirectToGovernor.Checked = True Then
          fCurveValue(wCurveIndex).bValuesDirectToGov = True
          ' The question appears only when fCurveValue(wCurveIndex).bValuesChanged is set, so
          ' checking the box with nothing pending just turns on sending on each later change.
          If fCurveValue(wCurveIndex).bValuesChanged = True Then
            Dim w As Short = CShort(CurveMsgBox(sLanguage(704), vbExclamation + vbYesNo, sMsgBoxTitle)) 'Kurvendaten übertragen ?
            If w = vbYes Then
              SendData()
            Else
              ReloadData()
            End If
          End If
        Else
          fCurveValue(wCurveIndex).bValuesDirectToGov = False
        End If
      Catch ex As Exception
        MessageBox.Show(ex.ToString)
      End Try

    End If
  End Sub

  Private Sub chkDirectToGovernor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDirectToGovernor.Enter
    cmdInsert.Enabled = False
    cmdDelete.Enabled = False
  End Sub

  ''' <summary>
  ''' Removes the actual point first, then switches only when the chosen item names a different
  ''' curve than wCurveIndex, which keeps a selection set by SetNewCurve from loading the curve
  ''' again.
  ''' </summary>
  Private Sub cmbCurve_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCurve.SelectedIndexChanged
    Try

      If bFormIsLoaded = True Then
        Call PaintActualPoint(True)

        If bInitForm = True And bCurveFormActualize = False Then
          sCmbSelected = cmbCurve.Items(cmbCurve.SelectedIndex)
          If wCurveIndex <> sCmbSelected.lItemdata Then
            iPointIndex = 0
            bCurveFormActualize = True
            ' SaveIniCurve runs before NewCurve, while wCurveIndex still names the curve shown so
            ' far, so its limits and style are stored under its own registry key.
            SaveIniCurve()
            NewCurve()
            bCurveFormActualize = False
            If bEditValues = True Then
            End If
          End If
        End If
      End If
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub
  ''' <summary>
  ''' Public way to show another curve. It stores the current curve's settings, sets wCurveIndex and
  ''' selects the matching combo item. That selection raises cmbCurve_SelectedIndexChanged, which
  ''' then finds the index unchanged and skips NewCurve, so NewCurve runs only once, here.
  ''' </summary>
  Public Sub SetNewCurve(ByVal lIndex As Integer)
    Dim wCount As Short

    Try
      If lIndex <> wCurveIndex Then
        SaveIniCurve()
        wCurveIndex = lIndex
        For wCount = 0 To cmbCurve.Items.Count - 1
          sCmbSelected = cmbCurve.Items(wCount)
          If sCmbSelected.lItemdata = wCurveIndex Then
            ' No combo item may carry lIndex. The loop then ends without a selection change, and
            ' NewCurve still runs with the new wCurveIndex.
            cmbCurve.SelectedIndex = wCount
            Exit For
          End If
        Next
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
        NewCurve() 'Kennliniennname neu einlesen
      End If
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  Private Sub cmbCurve_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCurve.Enter
    cmdInsert.Enabled = False
    cmdDelete.Enabled = False
  End Sub

  Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

  Private Sub cmdClose_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Enter
    cmdInsert.Enabled = False
    cmdDelete.Enabled = False
  End Sub

  Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
    DeleteLine()
  End Sub


  ' Controls editierbar einstellen
  Private Sub EditValuesShow()
    Try
      ' The edit buttons appear only in the edit view with full access. Insert/delete need
      ' bChangeXAllowed. Send/reload become enabled when edits are pending or when X or Y is not
      ' changeable, and are disabled otherwise.
      If bEditValues = True And bFullAccess = True Then
        cmdReload.Visible = True
        cmdSaveData.Visible = True
        If sCurve(wCurveIndex).bChangeXAllowed = True Or sCurve(wCurveIndex).bChangeYAllowed = True Then
          cmdSendData.Visible = True
        End If
        If sCurve(wCurveIndex).bChangeXAllowed = True Then
          cmdInsert.Visible = True
          cmdDelete.Visible = True
        Else
          cmdInsert.Visible = False
          cmdDelete.Visible = False
        End If
        If sCurve(wCurveIndex).bChangeXAllowed = True Or sCurve(wCurveIndex).bChangeYAllowed = True Then
          chkDirectToGovernor.Visible = True
        End If
        If fCurveValue(wCurveIndex).bValuesChanged = True Or sCurve(wCurveIndex).bChangeXAllowed = False Or sCurve(wCurveIndex).bChangeYAllowed = False Then
          cmdSendData.Enabled = True
          cmdReload.Enabled = True
        Else
          cmdSendData.Enabled = False
          cmdReload.Enabled = False
        End If
      Else
        cmdReload.Visible = False
        cmdSendData.Visible = False
        cmdInsert.Visible = False
        cmdDelete.Visible = False
        cmdSaveData.Visible = False
        chkDirectToGovernor.Visible = False
      End If
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub
  ' Editierbare Werte ein- bzw. ausblenden 
  Private Sub cmdEditValues_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditValues.Click
    ' Toggles the point grid panel. Closing it hides crosshair series 0 and removes the
    ' highlighted point style. Opening it shows series 0 and fills the grid. bChangeEditValues is
    ' True throughout, so ResizeForm treats the call as a panel change.
    Try
      bChangeEditValues = True
      If bEditValues = True Then
        'Werte nicht editierbar ----------
        bEditValues = False
        iIndexOld = -1
        iPointIndex = 0
        ' Series 0 of group 0 is the crosshair, and it is shown only while the grid panel is open.
        chaCurve.ChartGroups(0).ChartData(0).Display = SeriesDisplayEnum.Hide
        cmdEditValues.Text = If(bMeasOrEditCurve = True, sLanguage(788), sLanguage(232)) & " >>"
        If chaCurve.ChartGroups(1).ChartData.PointStylesList.Count > 0 Then
          chaCurve.ChartGroups(1).ChartData.PointStylesList.RemoveAt(0)
        End If
      Else
        'Werte editierbar----------------
        bEditValues = True
        cmdEditValues.Text = If(bMeasOrEditCurve = True, sLanguage(788), sLanguage(232)) & " <<"
        chaCurve.ChartGroups(0).ChartData(0).Display = SeriesDisplayEnum.Show
      End If
      EditValuesShow()

      If bEditValues = True Then

        ' ShowValues fills the grid before GetMaxIndex sets cell flags and styles. CheckAccess
        ' then runs for limited access and marks every cell read-only again.
        ShowValues()
        GetMaxIndex()
        'Prüfen, welche Parameter laut ParID bearbeitet werden können
        If bFullAccess = False Then CheckAccess()
      Else
        PaintCurve()
      End If

      ResizeForm()
      ' With full access, focus goes straight to the first editable grid cell.
      If bEditValues = True And bFullAccess = True Then NextFocus()
      bChangeEditValues = False

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  Private Sub cmdEditValues_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditValues.Enter
    cmdInsert.Enabled = False
    cmdDelete.Enabled = False
  End Sub

  ''' <summary>
  ''' Lists every other named curve whose first X parameter equals that of the shown curve, because
  ''' InsertLine shifts their X values too. If any exist, the user must confirm before the point is
  ''' inserted at wSelectIndex.
  ''' </summary>
  Private Sub cmdInsert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInsert.Click
    Dim wCount As Short, wDependCount As Short
    Dim lNewSelectIndex As Integer
    Dim sDepDefinedCurve As String = ""
    Dim sMsgTitle As String = ""

    Try
      lNewSelectIndex = wSelectIndex
      For wCount = 0 To UBound(sCurve)
        If sCurve(wCount).sName <> "" And wCount <> wCurveIndex Then
          If sCurve(wCount).sParam(0).X = sCurve(wCurveIndex).sParam(0).X Then
            sDepDefinedCurve = sDepDefinedCurve & vbNewLine & "   - " & sCurve(wCount).sName
            wDependCount = wDependCount + 1
          End If
        End If
      Next

      If sDepDefinedCurve <> "" Then
        ' Language text 948 holds placeholders xxx, yyy and zzz. zzz gets text 955 when more than
        ' one curve depends on this one and text 953 for exactly one. Insert uses text 952 for
        ' xxx, and DeleteLine uses 951.
        sMsgTitle = Replace(Replace(sLanguage(948), "xxx", sLanguage(952), , , vbBinaryCompare), "yyy", sLanguage(949), , , vbBinaryCompare)
        If wDependCount > 1 Then
          sMsgTitle = Replace(sMsgTitle, "zzz", sLanguage(955), , , vbBinaryCompare)
        Else
          sMsgTitle = Replace(sMsgTitle, "zzz", sLanguage(953), , , vbBinaryCompare)
        End If
        If CurveMsgBox(sMsgTitle & sDepDefinedCurve & vbNewLine & vbNewLine & _
          sLanguage(957), vbExclamation + vbYesNo, sMsgBoxTitle) = vbNo Then
          Exit Sub
        End If
      End If

      Call InsertLine(fXNewValue, fYNewValue)
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
    Cursor.Current = Cursors.WaitCursor
    PrintCurve()
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub cmdPrint_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Enter
    cmdInsert.Enabled = False
    cmdDelete.Enabled = False
  End Sub

  Private Sub cmdReload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReload.Click
    ReloadData()
  End Sub

  Private Sub cmdReload_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReload.Enter
    cmdInsert.Enabled = False
    cmdDelete.Enabled = False
  End Sub

  Private Sub cmdSendData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSendData.Click
    SendData()
  End Sub

  Private Sub cmdSendData_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSendData.Enter
    cmdInsert.Enabled = False
    cmdDelete.Enabled = False
  End Sub

  Private Sub cmdStartStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartStop.Click
    StartStop()
  End Sub

  ''' <summary>
  ''' Toggles bStart, which MainLoop checks. Stopping removes the actual point. Starting in the
  ''' measurement view while online refreshes field values and calls GetSet for the measurement set.
  ''' Both directions end with ShowActualValue.
  ''' </summary>
  Private Sub StartStop()
    Try
      If bStart = True Then
        bStart = False
        PaintActualPoint(True)
        cmdStartStop.Text = sLanguage(13)
      Else
        bStart = True
        cmdStartStop.Text = sLanguage(14)
        cmdInsert.Enabled = False
        cmdDelete.Enabled = False

        ' GetSet runs only online, so starting offline just changes the button text and the flag.
        If bMeasOrEditCurve = True Then
          If bOnline = True Then
            If bXValuesByFieldCommand = True Then
              Call GetFieldValues(sCurve(wCurveIndex).sParam(0).X)
            End If
            If bYValuesByFieldCommand = True Then
              Call GetFieldValues(sCurve(wCurveIndex).sParam(0).Y)
            End If
            GetSet(wMeasCurveSetNumber)
          End If
        End If
      End If
      ShowActualValue()
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  Private Sub frmCurve_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.GotFocus
    cmdInsert.Enabled = False
    cmdDelete.Enabled = False
  End Sub

#Region "Language"
  ''' <summary>
  ''' Sets all texts from the language table, then, once initialised, rebuilds the style combo and
  ''' reruns InitCurve. It is called both during load and later, for example after a language
  ''' change.
  ''' </summary>
  Sub SetLanguageText()

    Try
      SetFormFont(Me, "")

      ' If reading the curve name throws (wCurveIndex outside sCurve), the title is set without
      ' the name.
      Try
        Me.Text = If(bMeasOrEditCurve = True, sLanguage(809), sLanguage(251)) & " - " & Trim(sCurve(wCurveIndex).sName)
      Catch ex As Exception
        Me.Text = If(bMeasOrEditCurve = True, sLanguage(809), sLanguage(251))
      End Try

      sMsgBoxTitle = sLanguage(237) & ": " & If(bMeasOrEditCurve = True, sLanguage(809), sLanguage(251))

      frameOptions.Text = sLanguage(228)
      frameBorders.Text = sLanguage(250)
      fraEditCurve.Text = sLanguage(253)
      chkActivateCurve.Text = sLanguage(257)
      chkDirectToGovernor.Text = sLanguage(244)
      chkInterpol.Text = sLanguage(1053)
      cmdStartStop.Text = sLanguage(13)
      cmdPrint.Text = sLanguage(157)

      cmdClose.Text = sLanguage(168)
      If bEditValues = True Then
        cmdEditValues.Text = IIf(bMeasOrEditCurve = True, sLanguage(788), sLanguage(232)) & " <<"
      Else
        cmdEditValues.Text = IIf(bMeasOrEditCurve = True, sLanguage(788), sLanguage(232)) & " >>"
      End If
      cmdSendData.Text = sLanguage(234)
      cmdReload.Text = IIf(bMeasOrEditCurve = True, sLanguage(264), sLanguage(235))
      cmdDelete.Text = sLanguage(258)
      cmdInsert.Text = sLanguage(233)
      cmdSaveData.Text = sLanguage(813)
      lblStyle.Text = sLanguage(659)
      ' The combo is rebuilt so its item texts follow the language, with bDisableChange set and
      ' the previous selected position restored, so the style and chart stay unchanged.
      If cmbGraphikStyle.Visible = True And bInitForm = True Then
        bDisableChange = True
        Dim wActIndex As Integer = cmbGraphikStyle.SelectedIndex
        CheckGraphikStyle()
        cmbGraphikStyle.SelectedIndex = wActIndex
        bDisableChange = False
      End If
      If bInitForm = True Then
        ' InitCurve receives the negation of sParFileChanged.bChangedParFile, and NewCurve runs
        ' only when the parameter file did change.
        Dim bParFileChanged As Boolean = Not (sParFileChanged.bChangedParFile)
        InitCurve(bParFileChanged)
        If sParFileChanged.bChangedParFile = True Then
          NewCurve()
        End If
      End If

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub
#End Region

#Region "Functions"
  ' Kurvenparameter in Ini-Filé speichern
  Private Sub SaveIniCurve()
    ' Writes the shown curve's limits and style under Curve or MeasCurve\Recent\<system
    ' name>\Index<n>. Each curve index therefore keeps its own stored view.
    Dim sSectionString As String = ""
    Try
      sSectionString = (If(bMeasOrEditCurve = False, "Curve", "MeasCurve")) & "\Recent\" & sProperties.sSystemName & "\Index" & Trim(CStr(wCurveIndex))

      ' Limits
      If sCurve(wCurveIndex).bXIndexOrValue = True Then
        ' In index mode the stored limits are the displayed ones, undoing the one-step widening.
        ' For example, fGraphMin(0) = -1 is saved as LimitXMin 0.
        SetRegistry(sSectionString, "LimitXMin", sGraphOut.fGraphMin(0) + 1)
        SetRegistry(sSectionString, "LimitXMax", sGraphOut.fGraphMax(0) - 1)
      Else
        SetRegistry(sSectionString, "LimitXMin", sGraphOut.fGraphMin(0))
        SetRegistry(sSectionString, "LimitXMax", sGraphOut.fGraphMax(0))
      End If

      SetRegistry(sSectionString, "LimitYMin", sGraphOut.fGraphMin(1))
      SetRegistry(sSectionString, "LimitYMax", sGraphOut.fGraphMax(1))
      ' NetzStil
      SetRegistry(sSectionString, "StyleNet", wGraphStyle)

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Stores the shown curve index as LastIndex one level above the per-curve keys, where
  ''' LoadIniCurveIndex reads it.
  ''' </summary>
  Private Sub SaveIniCurveIndex()
    Dim sSectionString As String = ""
    Try
      sSectionString = (If(bMeasOrEditCurve = False, "Curve", "MeasCurve")) & "\Recent\" & sProperties.sSystemName
      SetRegistry(sSectionString, "LastIndex", wCurveIndex)

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  ' Letzten-Kurven-Index aus der Registry lesen
  Private Sub LoadIniCurveIndex()
    Dim sSectionString As String = ""
    Try
      sSectionString = (If(bMeasOrEditCurve = False, "Curve", "MeasCurve")) & "\Recent\" & sProperties.sSystemName
      ' A missing value gives 0, and ValueRangeChecking keeps the index in 0..wMaxCurveCount
      ' before it is used with sCurve and fCurveValue.
      wCurveIndex = CShort(GetRegistry(sSectionString, "LastIndex", 0))
      ValueRangeChecking(wCurveIndex, 0, wMaxCurveCount, Nothing, Nothing)

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

#End Region

#Region "Sub Routines"
  ' Controls anordnen
  Public Sub ResizeForm()
    ' Lays out chart, options strip and point panel. lMaxParCount is the number of value columns
    ' that fit in the client width, at most wMaxParCount + 1. For example, width 800 and column
    ' width 60 give Int(13.3) - 2 = 11 columns.
    Dim lTop As Integer
    Dim lMaxParCount As Short
    Try
      ' Without a measured value column width the full column count is used, so no horizontal
      ' scroll bar is chosen.
      If FlxGrd.Cols.Count > 1 And FlxGrd.Cols(1).Width > 0 Then
        lMaxParCount = CShort(Math.Min((Int((ClientSize.Width) / (FlxGrd.Cols(1).Width)) - 2), (sCurve(wCurveIndex).wMaxParCount + 1)))
      Else
        lMaxParCount = sCurve(wCurveIndex).wMaxParCount + 1
      End If
      lTop = picOptions.Top
      ' Layout runs only after initialisation and while neither this form nor the main form is
      ' minimised. Otherwise only the chart size at the end is adjusted.
      If bInitForm = True And gfrmMain.WindowState <> FormWindowState.Minimized And WindowState <> FormWindowState.Minimized Then
        bFormResizeActive = True
        ' A non-maximised form is kept from starting above the main form's top edge.
        If Me.Top < gfrmMain.Top And WindowState <> FormWindowState.Maximized Then Me.Top = gfrmMain.Top
        ' Three cases. A panel toggle while maximised rearranges controls inside the fixed height.
        ' A panel toggle in a normal window changes the form height. Any other resize keeps the
        ' form size and anchors panel and options to the bottom.
        If bChangeEditValues = True Then
          'nur die Größe anpassen, wird bei der Anzeigen/Ausblendung der Parametergruppe aufgerufen
          If Me.WindowState = FormWindowState.Maximized Then
            ' LockWindowUpdate stops drawing while the controls move, and LockWindowUpdate(False)
            ' at the end of this branch releases it.
            LockWindowUpdate(Me.Handle.ToInt32)
            If bEditValues = True Then
              Dim wFlxGrdRowCount As Short
              ' The grid shows 3 rows when row 1 (X values) is visible and 2 when it is hidden,
              ' and the grid height follows that count.
              If FlxGrd.Rows(1).Visible = True Then
                wFlxGrdRowCount = 3
              Else
                wFlxGrdRowCount = 2
              End If
              ' A horizontal scroll bar is used only for more than 10 points when not all columns
              ' fit, and the grid is made taller by the scroll bar height.
              If sCurve(wCurveIndex).wMaxParCount > 10 And lMaxParCount <> sCurve(wCurveIndex).wMaxParCount + 1 Then
                FlxGrd.ScrollBars = ScrollBars.Horizontal
                FlxGrd.Height = FlxGrd.Rows(0).HeightDisplay * wFlxGrdRowCount + SystemInformation.HorizontalScrollBarHeight + wFlxGrdRowCount - 1
              Else
                FlxGrd.Height = FlxGrd.Rows(0).HeightDisplay * wFlxGrdRowCount + wFlxGrdRowCount - 1
                FlxGrd.ScrollBars = ScrollBars.None
              End If
              ' The width first covers the header column plus all wMaxParCount + 1 value columns.
              ' For more than 10 points it is narrowed to the lMaxParCount columns that fit.
              FlxGrd.Width = FlxGrd.Cols(0).Width + (FlxGrd.Cols(1).Width * (sCurve(wCurveIndex).wMaxParCount + 1)) + 2

              If sCurve(wCurveIndex).wMaxParCount > 10 Then FlxGrd.Width = FlxGrd.Cols(0).Width + (FlxGrd.Cols(1).Width * lMaxParCount) + 2
              fraEditCurve.Width = 2 * FlxGrd.Left + FlxGrd.Width
              fraEditCurve.Height = FlxGrd.Height + FlxGrd.Location.Y + 5
              ' In a maximised window the panel sits at the bottom, the options strip directly
              ' above it, and the chart takes the remaining height.
              fraEditCurve.Top = Me.Height - fraEditCurve.Height - wWndHeadingHeight
              picOptions.Top = fraEditCurve.Top - picOptions.Height
              fraEditCurve.Visible = True

              ' The chart height is whatever lies between its top and the options strip.
              chaCurve.Height = picOptions.Top - chaCurve.Top
            Else
              picOptions.Top = Me.Height - picOptions.Height - wWndHeadingHeight
              chaCurve.Height = picOptions.Top - chaCurve.Top
              fraEditCurve.Visible = False
            End If
            LockWindowUpdate(False)
          Else
            'Die Form soll die Grösse ändern
            If bEditValues = True Then
              'Kurvenwerte-Form anzeigen
              Dim wFlxGrdRowCount As Short
              If FlxGrd.Rows(1).Visible = True Then
                wFlxGrdRowCount = 3
              Else
                wFlxGrdRowCount = 2
              End If
              '------------------Datengrid auf Sichtbare breite und Höhe anpassen----------------
              If sCurve(wCurveIndex).wMaxParCount > 10 And lMaxParCount <> sCurve(wCurveIndex).wMaxParCount + 1 Then
                FlxGrd.ScrollBars = ScrollBars.Horizontal
                FlxGrd.Height = FlxGrd.Rows(0).HeightDisplay * wFlxGrdRowCount + SystemInformation.HorizontalScrollBarHeight + wFlxGrdRowCount - 1
              Else
                FlxGrd.ScrollBars = ScrollBars.None
                FlxGrd.Height = FlxGrd.Rows(0).HeightDisplay * wFlxGrdRowCount + wFlxGrdRowCount - 1
              End If
              FlxGrd.Width = FlxGrd.Cols(0).Width + (FlxGrd.Cols(1).Width * (sCurve(wCurveIndex).wMaxParCount + 1)) + 2

              If sCurve(wCurveIndex).wMaxParCount > 10 Then FlxGrd.Width = FlxGrd.Cols(0).Width + (FlxGrd.Cols(1).Width * lMaxParCount) + 2
              Dim gridSize As New Size
              gridSize.Width = 2 * FlxGrd.Left + FlxGrd.Width

              gridSize.Height = FlxGrd.Height + FlxGrd.Location.Y + 10
              fraEditCurve.ClientSize = gridSize
              fraEditCurve.Top = picOptions.Top + picOptions.Height  'Position Kurvenwerte-Form

              fraEditCurve.Visible = True
              bChangeEditValues = False
              ' The new client height ends 5 pixels below the point panel, which is placed under
              ' the options strip.
              Dim wFormHeight As Integer = fraEditCurve.Top + fraEditCurve.Height + 5
              ' bFormLoadOK is cleared while MinimumSize and ClientSize change, so the resulting
              ' Resize events do not call ResizeForm again.
              bFormLoadOK = False
              Me.MinimumSize = New Size(2 * picOptions.Left + picOptions.Width + SystemInformation.FrameBorderSize.Width * 2, _
                                        picOptions.Height + chaCurve.MinimumSize().Height + fraEditCurve.Height + 5 + wWndHeadingHeight)

              Me.ClientSize = New Size(Me.ClientSize.Width, wFormHeight)

              bFormLoadOK = True
              ' If the taller form would run past the main form's client area minus Panel1, then
              ' without a stored position it moves to the top with its height capped to that area.
              ' With a stored position it is shifted up just enough that its bottom fits, leaving
              ' a 14-pixel margin.
              If wFormHeight > gfrmMain.ClientRectangle.Bottom - Me.Top - gfrmMain.Panel1.Height Then
                If bIniLoadPos = False Then
                  Me.Top = 0
                  Me.MinimumSize = New Size(Me.Width, gfrmMain.ClientRectangle.Bottom - gfrmMain.Panel1.Height - 14)
                  Me.Height = gfrmMain.ClientRectangle.Bottom - gfrmMain.Panel1.Height - 14
                  bIniLoadPos = True
                Else
                  Me.Top = gfrmMain.ClientRectangle.Bottom - wFormHeight - gfrmMain.Panel1.Height - 14
                End If
              End If
            Else

              ' Hiding the panel clamps Top at 0 and shrinks the form to options strip, chart and
              ' caption.
              If Me.Top < 0 Then
                Me.Top = 0
              End If

              fraEditCurve.Visible = False

              Me.MinimumSize = New Size(2 * picOptions.Left + picOptions.Width + SystemInformation.FrameBorderSize.Width * 2, _
                                     picOptions.Height + chaCurve.MinimumSize().Height + wWndHeadingHeight)
              'Kurvendaten-Form nicht anzeigen
              Me.Height = picOptions.Height + chaCurve.Height + wWndHeadingHeight
            End If
          End If
        Else
          'Die Form hat schon die gewünschte Grösse
          If bEditValues = True Then
            LockWindowUpdate(Me.Handle.ToInt32)
            Dim wFlxGrdRowCount As Short
            If FlxGrd.Rows(1).Visible = True Then
              wFlxGrdRowCount = 3
            Else
              wFlxGrdRowCount = 2
            End If
            fraEditCurve.Visible = True
            ' In a maximised window the minimum size is left as is, so it cannot force the form
            ' out of the maximised bounds.
            If Me.WindowState <> FormWindowState.Maximized Then   'Change MinSize only in normal Window
              Me.MinimumSize = New Size(2 * picOptions.Left + picOptions.Width + SystemInformation.FrameBorderSize.Width * 2, _
                                        picOptions.Height + chaCurve.MinimumSize().Height + fraEditCurve.Height + wWndHeadingHeight + 5)
            End If

            '------------------Datengrid auf Sichtbare breite und Höhe anpassen----------------
            If sCurve(wCurveIndex).wMaxParCount > 10 And lMaxParCount <> sCurve(wCurveIndex).wMaxParCount + 1 Then
              FlxGrd.ScrollBars = ScrollBars.Horizontal
              FlxGrd.Height = FlxGrd.Rows(0).HeightDisplay * wFlxGrdRowCount + SystemInformation.HorizontalScrollBarHeight + 2
            Else
              FlxGrd.ScrollBars = ScrollBars.None
              FlxGrd.Height = FlxGrd.Rows(0).HeightDisplay * wFlxGrdRowCount + 2
            End If
            FlxGrd.Width = FlxGrd.Cols(0).Width + (FlxGrd.Cols(1).Width * (sCurve(wCurveIndex).wMaxParCount + 1)) + 2

            If sCurve(wCurveIndex).wMaxParCount > 10 Then FlxGrd.Width = FlxGrd.Cols(0).Width + (FlxGrd.Cols(1).Width * lMaxParCount) + 2
            fraEditCurve.Width = 2 * FlxGrd.Left + FlxGrd.Width
            fraEditCurve.ClientSize = New Size(2 * FlxGrd.Left + FlxGrd.Width, FlxGrd.Height + FlxGrd.Location.Y + 5)
            ' For an ordinary resize the panel is pinned 5 pixels above the bottom and the options
            ' strip moves with it, so extra height goes to the chart.
            fraEditCurve.Top = Me.Height - fraEditCurve.Height - wWndHeadingHeight - 5
            picOptions.Top = fraEditCurve.Top - picOptions.Height
            LockWindowUpdate(False)
          Else
            fraEditCurve.Visible = False
            If Me.WindowState <> FormWindowState.Maximized Then   'Change MinSize only in normal Window
              Me.MinimumSize = New Size(2 * picOptions.Left + picOptions.Width + SystemInformation.FrameBorderSize.Width * 2, _
                                        picOptions.Height + chaCurve.MinimumSize().Height + wWndHeadingHeight)
            End If
            picOptions.Top = Me.Height - picOptions.Height - wWndHeadingHeight
          End If
        End If
        bFormResizeActive = False
      End If   'Bereits initalisiert

      ' Runs in every case. The chart fills the space above the options strip, with equal margins
      ' on left and right.
      chaCurve.Height = picOptions.Top - chaCurve.Top
      chaCurve.Width = ClientSize.Width - (chaCurve.Left * 2)

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try


  End Sub

  ''' <summary>
  ''' Runs only when the graphic menu flag for this view is set. With full access it asks once, on
  ''' the first curve with unsent changes. Yes sends all changed curves, No closes without sending,
  ''' and Cancel keeps the form open and returns before the registry is written. bCloseCanceling
  ''' reports the final Cancel value in every path.
  ''' </summary>
  Private Sub frmCurve_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    Dim wCount As Short
    Dim wAnswer As Integer

    Try

      eventArgs.Cancel = False
      If bInitForm = True Then
        ' The active flag for this view is cleared before the question and set again when the user
        ' cancels, so it stays True only while the form remains open.
        If (bMeasOrEditCurve = False And bGraphikMenuCurve = True) Or (bMeasOrEditCurve = True And bGraphikMenuMeasCurve = True) Then
          If bMeasOrEditCurve = True Then
            bMeasCurveActive = False
          Else
            bEditCurveActive = False
          End If
          If bFullAccess = True Then
            ' The question is asked once, at the first changed curve found, and Exit For then ends
            ' the search.
            For wCount = 1 To wMaxCurveCount
              If fCurveValue(wCount).bValuesChanged = True Then
                'Kurvendaten für alle geänderten Kurven übertragen ?
                wAnswer = CurveMsgBox(sLanguage(704), vbExclamation + vbYesNoCancel, sMsgBoxTitle)
                If wAnswer = vbYes Then
                  SendAllData()
                ElseIf wAnswer = vbCancel Then
                  eventArgs.Cancel = True
                  If bMeasOrEditCurve = True Then
                    bMeasCurveActive = True
                  Else
                    bEditCurveActive = True
                  End If
                  If Me.Visible = False Then
                    Me.Show()
                  End If
                  Exit Sub 'Anbieten
                End If
                Exit For
              End If
            Next wCount
          End If
          ' The settings of the shown curve and its index are stored only when closing was not
          ' cancelled.
          Call SaveIniCurve()
          Call SaveIniCurveIndex()
        End If
      End If

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    Finally
      Me.bCloseCanceling = eventArgs.Cancel
    End Try

  End Sub

  Private Sub frmCurve_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
    Try
      ' Resize events before bFormLoadOK, including those that ResizeForm raises itself, are
      ' ignored.
      If bFormLoadOK = True Then
        If bInitForm = True And Me.WindowState <> FormWindowState.Minimized Then
          ' The first non-maximised Resize after load only sets bFirstResizeDone and skips layout.
          ' Later ones, and any maximised one, run ResizeForm.
          If bFirstResizeDone = True Or Me.WindowState = FormWindowState.Maximized Then
            ResizeForm()
            bFirstResizeDone = True
          Else
            bFirstResizeDone = True
          End If
        End If
      End If

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  Private Sub frmCurve_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    ' ClearSet runs first and outside the Try, so the measurement set is released even when the
    ' form never finished loading.
    Call ClearSet(wMeasCurveSetNumber, True)
    Try
      If bInitForm = True Then
        If bFormWaitingActive = False Then
          Me.Visible = False
        End If
        ' An open point panel is collapsed through the panel-toggle path of ResizeForm before
        ' IniSavePos, so the stored size is that of the form without the panel.
        If bEditValues = True Then
          bEditValues = False
          bChangeEditValues = True
          ResizeForm()
          bChangeEditValues = False
        End If
        IniSavePos(Me, If(bMeasOrEditCurve = True, "MeasCurve", "Curve"))
        If bMeasOrEditCurve = True Then
          bMeasCurveActive = False

        Else
          bEditCurveActive = False
        End If
      End If

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Repaints the whole chart. When asked, CheckGraphikStyle first rebuilds the style combo and may
  ''' change wGraphStyle. Then the scales are drawn and series 0 to 2 of group 1 are emptied, so
  ''' series that the current style does not refill show no old points.
  ''' </summary>
  Private Sub PaintGraphNew(Optional ByVal bEnableGraphikStyleCheck As Boolean = True)
    Try
      If bEnableGraphikStyleCheck Then
        CheckGraphikStyle()
      End If
      PaintScalaX()
      PaintScalaY()
      ' Series 1 is the curve, series 0 the line extension to the axis ends, and series 2 the
      ' polar index markers.
      chaCurve.ChartGroups(1).ChartData(0).X.Clear()
      chaCurve.ChartGroups(1).ChartData(0).Y.Clear()
      chaCurve.ChartGroups(1).ChartData(1).X.Clear()
      chaCurve.ChartGroups(1).ChartData(1).Y.Clear()
      chaCurve.ChartGroups(1).ChartData(2).X.Clear()
      chaCurve.ChartGroups(1).ChartData(2).Y.Clear()

      PaintCurve()

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  Private Sub picCurveEdit_GotFocus()
    cmdInsert.Enabled = False
    cmdDelete.Enabled = False
  End Sub

  ''' <summary>
  ''' Keys pressed on the form go to the common GlobalKeyHandler together with this form.
  ''' </summary>
  Private Sub frmCurve_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    Try
      GlobalKeyHandler(eventArgs, Me)

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Applies access rights to the edit controls. With limited access every X and Y cell is
  ''' read-only and grey, direct sending is turned off and the activation box is locked. With full
  ''' access GetMaxIndex rebuilds the cell flags, and the activation box is enabled only when the
  ''' curve has an activation parameter.
  ''' </summary>
  Private Sub CheckAccess()
    Dim wCount As Short
    Dim aStyle As CellStyle = FlxGrd.Styles.Add("Textstyle", FlxGrd.Styles.Normal)

    Try
      EditValuesShow()
      ' EditValuesShow runs first, so button visibility follows the access level before the cells
      ' are locked.
      If bFullAccess = False Then
        'Clients Nur-Lesen oder Lese-Schreibzugriff-----------------------------------------------------------------

        aStyle.ForeColor = Color.Gray
        aStyle.TextAlign = TextAlignEnum.RightCenter

        For wCount = 0 To sCurve(wCurveIndex).wMaxParCount
          CellStatusX(wCount) = False
          FlxGrd.SetCellStyle(1, wCount + 1, aStyle)
          CellStatusY(wCount) = False
          FlxGrd.SetCellStyle(2, wCount + 1, aStyle)
        Next wCount

        chkDirectToGovernor.CheckState = CheckState.Unchecked
        chkActivateCurve.Enabled = False
      Else
        ' GetMaxIndex resets every cell to Normal before it greys the locked ones, so it also
        ' undoes an earlier read-only marking.
        GetMaxIndex()  ' Access auf Spannungswerte checken

        If sCurve(wCurveIndex).lActivateParam <> 0 Then
          chkActivateCurve.Enabled = True
        Else
          chkActivateCurve.Enabled = False
        End If

      End If

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' SelectAllText is queued with BeginInvoke, so it runs after the current focus handling finishes
  ''' and the whole limit text ends up selected.
  ''' </summary>
  Private Sub txtMax_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Try
      Dim Index As Short = txtMax.GetIndex(CType(eventSender, TextBox))
      BeginInvoke(New Action(Sub() AS_module.SelectAllText(txtMax(Index))))
      cmdInsert.Enabled = False
      cmdDelete.Enabled = False
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Leaving a limit box applies its text as if Enter had been pressed. Tab without Shift out of
  ''' the last box moves focus into the grid when the panel is open. A negative GetKeyState result
  ''' means the key is down.
  ''' </summary>
  Private Sub txtMax_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Try
      Dim Index As Short = txtMax.GetIndex(CType(eventSender, TextBox))
      txtMax_KeyPress(txtMax(Index), New KeyPressEventArgs(Chr(13)))
      If GetKeyState(vbKeyTab) < 0 And GetKeyState(vbKeyShift) >= 0 Then
        If Index = txtMax.Count - 1 Then
          If bEditValues = True Then
            NextFocus()
          End If
        End If
      End If
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  Private Sub txtMin_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Dim Index As Short = txtMin.GetIndex(CType(eventSender, TextBox))

    BeginInvoke(New Action(Sub() AS_module.SelectAllText(txtMin(Index))))
    cmdInsert.Enabled = False
    cmdDelete.Enabled = False

  End Sub

  ''' <summary>
  ''' Leaving a minimum box applies its text in the same way, through txtMin_KeyPress with Enter.
  ''' </summary>
  Private Sub txtMin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Try
      Dim Index As Short = txtMin.GetIndex(CType(eventSender, TextBox))
      txtMin_KeyPress(txtMin(Index), New KeyPressEventArgs(Chr(13)))
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Removes the highlight point, stores the chart as a string in sCloneChart, gives the print
  ''' chart a transparent background and solid border, and renders a report into a new
  ''' C1PrintDocument. frmPrint then shows that document modally.
  ''' </summary>
  Private Sub PrintCurve()
    Dim doc As New C1.C1Preview.C1PrintDocument
    Dim wOldTimeOutInit As Integer = 0

    If chaCurve.ChartGroups(1).ChartData.PointStylesList.Count > 0 Then
      chaCurve.ChartGroups(1).ChartData.PointStylesList.RemoveAt(0)
    End If

    ' The highlight style is removed before the chart is saved, so the marked point does not
    ' appear in sCloneChart.
    sCloneChart = chaCurve.SaveChartToString

    chaCurvePrint.ChartGroups(0).ChartData(0).Display = SeriesDisplayEnum.Hide
    chaCurvePrint.ChartArea.PlotArea.BackColor = Color.Transparent
    chaCurvePrint.ChartArea.PlotArea.BackColor2 = Color.Transparent
    chaCurvePrint.ChartArea.Style.BackColor = Color.Transparent
    chaCurvePrint.ChartArea.Style.BackColor2 = Color.Transparent
    chaCurvePrint.ChartArea.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.Solid
    chaCurvePrint.BorderStyle = BorderStyle.None
    chaCurvePrint.BackColor = Color.Transparent

    ' CommChangeTimeOut(False) before rendering and CommChangeTimeOut(True) after bracket the
    ' report creation. If RenderReport throws, the second call is skipped and the error leaves
    ' this method.
    Call CommChangeTimeOut(False)

    RenderReport(New System.Drawing.Printing.PrinterSettings, doc)

    Call CommChangeTimeOut(True)

    Dim gfrmPrint As New frmPrint(doc, 1, 2)
    ShowModalWindow(gfrmPrint)
  End Sub

  ''' <summary>
  ''' Finds the last used point and sets per-cell edit flags and styles. Grid row 1 holds X and row
  ''' 2 holds Y, and column n + 1 holds point n.
  ''' </summary>
  Private Sub GetMaxIndex()
    Dim wCount As Short
    Dim aStyle As CellStyle = FlxGrd.Styles.Add("Textstyle", FlxGrd.Styles.Normal)

    Try
      aStyle.ForeColor = Color.Gray
      aStyle.TextAlign = TextAlignEnum.RightCenter

      'Maxindex (Last Value-Block) suchen-------------------------------------------------------------------------
      wMaxIndex = sCurve(wCurveIndex).wMaxParCount
      ReDim CellStatusX(wMaxIndex)
      ReDim CellStatusY(wMaxIndex)
      ' Trailing points whose X equals the default are skipped. For example, wMaxParCount 5 with X
      ' = {0, 10, 20, d, d, d} gives wMaxIndex 2. If all are default the loop stops at 0, so index
      ' 0 always counts as used.
      While wMaxIndex > 0 And fCurveValue(wCurveIndex).X(wMaxIndex) = fCurveValue(wCurveIndex).fXDefaultValue
        wMaxIndex = wMaxIndex - 1
      End While

      ' Style für den Index erstellen, abhängig vom X-Wert

      For wCount = 0 To sCurve(wCurveIndex).wMaxParCount
        ' Each cell starts from Normal and is greyed when its axis may not be changed.
        FlxGrd.SetCellStyle(1, wCount + 1, FlxGrd.Styles.Normal)
        FlxGrd.SetCellStyle(2, wCount + 1, FlxGrd.Styles.Normal)
        If sCurve(wCurveIndex).bChangeXAllowed = True Then
          CellStatusX(wCount) = True
        Else
          CellStatusX(wCount) = False
          FlxGrd.SetCellStyle(1, wCount + 1, aStyle)
        End If

        If sCurve(wCurveIndex).bChangeYAllowed = True Then
          CellStatusY(wCount) = True
        Else
          CellStatusY(wCount) = False
          FlxGrd.SetCellStyle(2, wCount + 1, aStyle)
        End If
        ' Cells more than one column past the last used point are locked. With wMaxIndex 2, points
        ' 0 to 3 stay editable (3 is the first free slot for a new point), and 4 and up are grey.
        If wCount > wMaxIndex + 1 Then
          CellStatusX(wCount) = False
          CellStatusY(wCount) = False
          FlxGrd.SetCellStyle(1, wCount + 1, aStyle)
          FlxGrd.SetCellStyle(2, wCount + 1, aStyle)
        End If
      Next wCount

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub


  ''' <summary>
  ''' Reloads the shown curve and returns LoadAndCheckCurve's message text, or "" when nothing was
  ''' loaded. The bDelayedMsgBox argument is passed through unchanged, and MainLoop shows the
  ''' returned text itself.
  ''' </summary>
  Private Function ReloadData(Optional ByVal bUseClipboardValues As Boolean = False, _
                            Optional ByVal wAxis As Integer = -1, _
                            Optional ByVal bDelayedMsgBox As Boolean = False) As String
    ' Liest die Werte der Kennlinie neu ein (Reload).
    ReloadData = ""
    ' A curve without a name, or one belonging to the other view (bShowMeasurements differs from
    ' bMeasOrEditCurve), is left untouched and "" is returned.
    If sCurve(wCurveIndex).sName = "" Then Exit Function
    If sCurve(wCurveIndex).bShowMeasurements <> bMeasOrEditCurve Then Exit Function

    ReloadData = LoadAndCheckCurve(wCurveIndex, _
                                   bUseClipboardValues, _
                                   wAxis, _
                                   bDelayedMsgBox)
    If bEditValues = True Then
      ShowValues()
      GetMaxIndex()
    End If

    PaintCurve()
    ' Values taken from the clipboard go out at once when direct sending is on for this curve.
    If bUseClipboardValues And fCurveValue(wCurveIndex).bValuesDirectToGov Then
      SendData()
    End If

  End Function
  ' Basispunkt zeichnen
  Private Sub PaintBasePoint(ByVal lIndex As Integer)
    ' Marks point lIndex of series 1 with a red line and an orange-red symbol. This style is the
    ' only entry this form adds to PointStylesList, so removing entry 0 first keeps at most one
    ' highlighted point.
    Try

      Dim PointInfo As New PointStyle

      If chaCurve.ChartGroups(1).ChartData.PointStylesList.Count > 0 Then
        chaCurve.ChartGroups(1).ChartData.PointStylesList.RemoveAt(0)
      End If

      PointInfo.Selection = PointStyleSelectionEnum.PointIndex
      PointInfo.LineStyle.Color = Color.Red
      PointInfo.SymbolStyle.Color = Color.OrangeRed
      PointInfo.SymbolStyle.OutlineColor = Color.Black
      PointInfo.SymbolStyle.OutlineWidth = 1
      PointInfo.SeriesIndex = 1
      PointInfo.PointIndex = lIndex

      chaCurve.ChartGroups(1).ChartData.PointStylesList.Add(PointInfo)

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub
  ' Kurvendaten Senden
  Public Sub SendData()
    ' Clears the changed flag and disables the send button, then writes every point of the shown
    ' curve. X is written only when changeable, and Y is always written. Other named curves that
    ' share the first X parameter are written as well, because InsertLine and DeleteLine changed
    ' them alongside.
    Dim lSelIdx As Short
    Dim lCurveIndex As Short

    Try
      Cursor.Current = Cursors.WaitCursor
      ' The changed flag is cleared before any SetValue. If a write throws, the flag stays cleared
      ' and the error is shown.
      fCurveValue(wCurveIndex).bValuesChanged = False
      cmdSendData.Enabled = False
      For lSelIdx = 0 To sCurve(wCurveIndex).wMaxParCount
        If sCurve(wCurveIndex).bChangeXAllowed = True Then
          SetValue(sCurve(wCurveIndex).sParam(lSelIdx).X, fCurveValue(wCurveIndex).X(lSelIdx), Me.Handle.ToInt32)
        End If
        SetValue(sCurve(wCurveIndex).sParam(lSelIdx).Y, fCurveValue(wCurveIndex).Y(lSelIdx), Me.Handle.ToInt32)
      Next lSelIdx
      'find curves with the same X-Parameter
      For lSelIdx = 0 To UBound(sCurve)
        ' For these dependent curves both X and Y are written only when changeable, and their
        ' changed flags are cleared too.
        If sCurve(lSelIdx).sName <> "" And lSelIdx <> wCurveIndex Then
          If sCurve(lSelIdx).sParam(0).X = sCurve(wCurveIndex).sParam(0).X Then
            For lCurveIndex = 0 To sCurve(lSelIdx).wMaxParCount
              If sCurve(lSelIdx).bChangeXAllowed = True Then
                SetValue(sCurve(lSelIdx).sParam(lCurveIndex).X, fCurveValue(lSelIdx).X(lCurveIndex), Me.Handle.ToInt32)
              End If
              If sCurve(lSelIdx).bChangeYAllowed = True Then
                SetValue(sCurve(lSelIdx).sParam(lCurveIndex).Y, fCurveValue(lSelIdx).Y(lCurveIndex), Me.Handle.ToInt32)
              End If
            Next lCurveIndex
            fCurveValue(lSelIdx).bValuesChanged = False
          End If
        End If
      Next lSelIdx

      Cursor.Current = Cursors.Default
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub
  ' Alle Kurvendaten senden
  Public Sub SendAllData()
    ' Sends every named curve 1..wMaxCurveCount with pending changes, using the same
    ' X-only-if-allowed rule as SendData. Each flag is cleared before that curve's values are
    ' written.
    Dim lCurveIndex As Short
    Dim lSelIdx As Short

    Try
      Cursor.Current = Cursors.WaitCursor
      ' Curve index 0 is not part of this loop.
      For lSelIdx = 1 To wMaxCurveCount
        If sCurve(lSelIdx).sName <> "" And fCurveValue(lSelIdx).bValuesChanged = True Then
          fCurveValue(lSelIdx).bValuesChanged = False
          For lCurveIndex = 0 To sCurve(lSelIdx).wMaxParCount
            If sCurve(lSelIdx).bChangeXAllowed = True Then
              SetValue(sCurve(lSelIdx).sParam(lCurveIndex).X, fCurveValue(lSelIdx).X(lCurveIndex), Me.Handle.ToInt32)
            End If
            SetValue(sCurve(lSelIdx).sParam(lCurveIndex).Y, fCurveValue(lSelIdx).Y(lCurveIndex), Me.Handle.ToInt32)
          Next lCurveIndex
        End If
      Next lSelIdx
      Cursor.Current = Cursors.Default
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  Private Sub InsertLine(ByVal X As Double, ByVal Y As Double)
    Dim wCurveIdx As Short
    Dim sRes As MsgBoxResult

    Try

      ' The insert position is wSelectIndex, the grid column or the polar-remapped point index,
      ' and not the X value.
      Dim lInsertIndex As Integer = wSelectIndex
      'If not at least one free
      If fCurveValue(wCurveIndex).X(sCurve(wCurveIndex).wMaxParCount) <> fCurveValue(wCurveIndex).fXDefaultValue Then
        ' When the last slot already holds a used point, that point is lost by the shift, so the
        ' user must confirm.
        sRes = CurveMsgBox(sLanguage(252), vbExclamation + vbYesNo, sMsgBoxTitle) 'Daten gehen verloren, fortfahren?
        If sRes = vbNo Then Exit Sub
      End If
      'create free position
      For wCurveIdx = sCurve(wCurveIndex).wMaxParCount To lInsertIndex + 1 Step -1
        ' Moving from the end toward the insert index copies each value one slot up without
        ' overwriting values not yet moved. For example, wMaxParCount 4, X = {0, 10, 20, d, d},
        ' inserting 5 at index 1 gives {0, 5, 10, 20, d}.
        fCurveValue(wCurveIndex).X(wCurveIdx) = fCurveValue(wCurveIndex).X(wCurveIdx - 1)
        fCurveValue(wCurveIndex).Y(wCurveIdx) = fCurveValue(wCurveIndex).Y(wCurveIdx - 1)
      Next wCurveIdx
      'now set new point
      fCurveValue(wCurveIndex).X(lInsertIndex) = X
      fCurveValue(wCurveIndex).Y(lInsertIndex) = Y
      'Maxindex neu bestimmen
      GetMaxIndex()

      'find curves with the same X-Parameter
      Dim lCurveIndex As Short
      ' Every other named curve with the same first X parameter gets the same X shift. Its Y
      ' shifts only when changeable, and the new Y comes from YBetweenValue. Each such curve is
      ' marked changed.
      For wCurveIdx = 0 To UBound(sCurve)
        If sCurve(wCurveIdx).sName <> "" And wCurveIdx <> wCurveIndex Then
          If sCurve(wCurveIdx).sParam(0).X = sCurve(wCurveIndex).sParam(0).X Then
            For lCurveIndex = sCurve(wCurveIdx).wMaxParCount To lInsertIndex + 1 Step -1
              fCurveValue(wCurveIdx).X(lCurveIndex) = fCurveValue(wCurveIdx).X(lCurveIndex - 1)
              If sCurve(wCurveIdx).bChangeYAllowed = True Then
                fCurveValue(wCurveIdx).Y(lCurveIndex) = fCurveValue(wCurveIdx).Y(lCurveIndex - 1)
              End If
            Next lCurveIndex
            fCurveValue(wCurveIdx).X(lInsertIndex) = X
            If sCurve(wCurveIdx).bChangeYAllowed = True Then
              fCurveValue(wCurveIdx).Y(lInsertIndex) = YBetweenValue(wCurveIdx)
            End If
            fCurveValue(wCurveIdx).bValuesChanged = True
          End If
        End If
      Next wCurveIdx
      ShowValues()
      GetMaxIndex()

      PaintGraphNew(False)

      ' With full access the grid row is set, X preferred here, and RowColChange is called
      ' directly so editing restarts and insert/delete states are recomputed.
      If bFullAccess = True Then
        If sCurve(wCurveIndex).bChangeXAllowed = True Then
          FlxGrd.Row = 1
        ElseIf sCurve(wCurveIndex).bChangeYAllowed = True Then
          FlxGrd.Row = 2
        End If
        Call FlxGrd_RowColChange(FlxGrd, New EventArgs())
      End If
      'Send all data to BL on automatic send on every change
      If fCurveValue(wCurveIndex).bValuesDirectToGov = True Then
        ' With direct sending the change is written at once. Otherwise it stays pending and
        ' send/reload become enabled.
        SendData()
      Else
        fCurveValue(wCurveIndex).bValuesChanged = True
        cmdSendData.Enabled = True
        cmdReload.Enabled = True
      End If
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  Private Sub DeleteLine()
    Dim wCurveIdx As Short
    Dim wCurveIdxY As Short
    Dim wDependCount As Short
    Dim sDepDefinedCurve As String = ""
    Dim sMsgTitle As String = ""

    ' Deletes the point in the current grid column from the shown curve and from every curve
    ' sharing its first X parameter, after the user confirms when such curves exist. Later points
    ' move down one slot and the last slot is reset to the defaults.
    Try
      'variables

      Dim lDeleteIndex As Integer = FlxGrd.Col - 1
      'get all depending curves with the same X-Paramter
      For wCurveIdx = 0 To UBound(sCurve)
        If sCurve(wCurveIdx).sName <> "" And wCurveIdx <> wCurveIndex Then
          If sCurve(wCurveIdx).sParam(0).X = sCurve(wCurveIndex).sParam(0).X Then
            sDepDefinedCurve = sDepDefinedCurve & vbNewLine & "   - " & sCurve(wCurveIdx).sName
            wDependCount = wDependCount + 1
          End If
        End If
      Next wCurveIdx

      If sDepDefinedCurve <> "" Then
        ' The same message as for insertion, with text 951 in place of xxx.
        sMsgTitle = Replace(Replace(sLanguage(948), "xxx", sLanguage(951), , , vbBinaryCompare), "yyy", sLanguage(949), , , vbBinaryCompare)
        If wDependCount > 1 Then
          sMsgTitle = Replace(sMsgTitle, "zzz", sLanguage(955), , , vbBinaryCompare)
        Else
          sMsgTitle = Replace(sMsgTitle, "zzz", sLanguage(953), , , vbBinaryCompare)
        End If
        If CurveMsgBox(sMsgTitle & sDepDefinedCurve & vbNewLine & vbNewLine & _
          sLanguage(957), vbExclamation + vbYesNo, sMsgBoxTitle) = vbNo Then
          Exit Sub
        End If
      End If
      'remove the point
      For wCurveIdx = lDeleteIndex To sCurve(wCurveIndex).wMaxParCount - 1
        ' For example, X = {0, 10, 20, 30, d}, deleting index 1 gives {0, 20, 30, d, d}. The loop
        ' runs upward, so each slot is read before being overwritten.
        fCurveValue(wCurveIndex).X(wCurveIdx) = fCurveValue(wCurveIndex).X(wCurveIdx + 1)
        fCurveValue(wCurveIndex).Y(wCurveIdx) = fCurveValue(wCurveIndex).Y(wCurveIdx + 1)
      Next wCurveIdx
      ' The vacated last slot receives the default X/Y, which GetMaxIndex treats as unused.
      fCurveValue(wCurveIndex).X(sCurve(wCurveIndex).wMaxParCount) = fCurveValue(wCurveIndex).fXDefaultValue
      fCurveValue(wCurveIndex).Y(sCurve(wCurveIndex).wMaxParCount) = fCurveValue(wCurveIndex).fYDefaultValue

      ' Dependent curves lose the same X position. Their Y moves, and the last Y is reset, only
      ' when their Y is changeable.
      For wCurveIdx = 0 To UBound(sCurve)
        If sCurve(wCurveIdx).sName <> "" And wCurveIdx <> wCurveIndex Then
          If sCurve(wCurveIdx).sParam(0).X = sCurve(wCurveIndex).sParam(0).X Then
            For wCurveIdxY = lDeleteIndex To sCurve(wCurveIdx).wMaxParCount - 1
              fCurveValue(wCurveIdx).X(wCurveIdxY) = fCurveValue(wCurveIdx).X(wCurveIdxY + 1)
              If sCurve(wCurveIdx).bChangeYAllowed = True Then
                fCurveValue(wCurveIdx).Y(wCurveIdxY) = fCurveValue(wCurveIdx).Y(wCurveIdxY + 1)
              End If
            Next wCurveIdxY
            fCurveValue(wCurveIdx).X(sCurve(wCurveIdx).wMaxParCount) = fCurveValue(wCurveIdx).fXDefaultValue
            If sCurve(wCurveIdx).bChangeYAllowed = True Then
              fCurveValue(wCurveIdx).Y(sCurve(wCurveIdx).wMaxParCount) = fCurveValue(wCurveIdx).fYDefaultValue
            End If
            fCurveValue(wCurveIdx).bValuesChanged = True
          End If
        End If
      Next wCurveIdx

      'Show values
      ShowValues()
      'check number of last values
      GetMaxIndex()

      'paint graph
      PaintGraphNew(False)
      'set FlxGrd row and col

      If bFullAccess = True Then
        ' The cursor stays on the deleted column, now holding the next point, with the Y row
        ' preferred.
        FlxGrd.Col = lDeleteIndex + 1
        If sCurve(wCurveIndex).bChangeYAllowed = True Then
          FlxGrd.Row = 2
        ElseIf sCurve(wCurveIndex).bChangeXAllowed = True Then
          FlxGrd.Row = 1
        End If
        Call FlxGrd_RowColChange(FlxGrd, New EventArgs())
      End If
      ' Pending or immediate sending, as in InsertLine.
      If fCurveValue(wCurveIndex).bValuesDirectToGov = True Then
        SendData()
      Else
        fCurveValue(wCurveIndex).bValuesChanged = True
        cmdSendData.Enabled = True
        cmdReload.Enabled = True
      End If

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub


  ''' <summary>
  ''' PaintGraphik draws with the current limits in sGraphOut.
  ''' </summary>
  Private Sub PaintCurve()
    Try

      PaintGraphik(sGraphOut)

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try


  End Sub

  ''' <summary>
  ''' Sets the axes from the given limits and loads curve series 1 (and in polar mode marker series
  ''' 2). For non-polar value-mode line, spline and step styles it also fills series 0 with the
  ''' curve extended to both axis ends.
  ''' </summary>
  Private Sub PaintGraphik(ByVal sGraphCurveOut As sGraphConvert_struct)
    Try

      With chaCurve.ChartArea
        .AxisX.Min = sGraphCurveOut.fGraphMin(0)
        .AxisX.Max = sGraphCurveOut.fGraphMax(0)
        .AxisY.Min = sGraphCurveOut.fGraphMin(1)
        .AxisY.Max = sGraphCurveOut.fGraphMax(1)
        ' The secondary Y axis always mirrors the primary one.
        .AxisY2.Min = sGraphCurveOut.fGraphMin(1)
        .AxisY2.Max = sGraphCurveOut.fGraphMax(1)
      End With

      Dim wCount As Short
      Dim fYValue() As Double
      ' Polar X values are angles. Each in-range X is mapped to 360 * (x - min) / (max - min). For
      ' example, limits 0 and 100 turn x = 25 into 90 degrees. Points outside the limits are left
      ' out, so this series can hold fewer points than the Y series.
      If wGraphStyle = frmCurve.GraphikStyle.ePolar Then
        Dim fXValue() As Double
        If sCurve(wCurveIndex).bXIndexOrValue = True Then
          ' In index mode the mapping uses the displayed range min + 1 .. max - 1.
          fXValue = (From y In fCurveValue(wCurveIndex).X Where (y >= sGraphCurveOut.fGraphMin(0) + 1) And (y <= sGraphCurveOut.fGraphMax(0) - 1) _
                         Select CDbl(360 * ((y - (sGraphCurveOut.fGraphMin(0) + 1)) / ((sGraphCurveOut.fGraphMax(0) - 1) - (sGraphCurveOut.fGraphMin(0) + 1))))).ToArray
        Else
          fXValue = (From y In fCurveValue(wCurveIndex).X Where (y >= sGraphCurveOut.fGraphMin(0)) And (y <= sGraphCurveOut.fGraphMax(0)) _
                         Select CDbl(360 * ((y - sGraphCurveOut.fGraphMin(0)) / (sGraphCurveOut.fGraphMax(0) - sGraphCurveOut.fGraphMin(0))))).ToArray
        End If
        chaCurve.ChartGroups(1).ChartData(1).X.CopyDataIn(fXValue)
        ' In index mode 16 black box markers are placed on a circle at the Y maximum, one every
        ' 360 / 16 = 22.5 degrees. The arrays have 17 slots, and PointData.Length limits the
        ' series to 16.
        If sCurve(wCurveIndex).bXIndexOrValue = True Then
          Dim fXValue_Circle(16) As Double
          Dim fYValue_Circle(16) As Double
          For wCount = 0 To 15
            fXValue_Circle(wCount) = (CDbl(wCount * 360)) / 16

            fYValue_Circle(wCount) = sGraphCurveOut.fGraphMax(1)
          Next wCount
          chaCurve.ChartGroups(1).ChartData(2).SymbolStyle.Shape = SymbolShapeEnum.Box
          chaCurve.ChartGroups(1).ChartData(2).SymbolStyle.Color = Color.Black
          chaCurve.ChartGroups(1).ChartData(2).X.CopyDataIn(fXValue_Circle)
          chaCurve.ChartGroups(1).ChartData(2).Y.CopyDataIn(fYValue_Circle)
          chaCurve.ChartGroups(1).ChartData(2).PointData.Length = 16
          chaCurve.ChartGroups(1).ChartData(2).Display = SeriesDisplayEnum.Show

        End If
      Else
        ' The full X array is copied. In index mode points outside min + 1 .. max - 1 are then
        ' removed.
        chaCurve.ChartGroups(1).ChartData(1).X.CopyDataIn(fCurveValue(wCurveIndex).X)
        If sCurve(wCurveIndex).bXIndexOrValue = True Then
          ' Removing from the highest index down keeps the lower indices still to be checked in
          ' place after each RemoveAt.
          For wCount = wMaxIndex To 0 Step -1
            If wCount < sGraphCurveOut.fGraphMin(0) + 1 Or wCount > sGraphCurveOut.fGraphMax(0) - 1 Then
              chaCurve.ChartGroups(1).ChartData(1).X.RemoveAt(wCount) 'Index zu gross, Punkt löschen
            End If
          Next wCount
        End If
      End If

      ' Y is copied into a new array, so clamping below does not change fCurveValue.
      fYValue = fCurveValue(wCurveIndex).Y.Select(Function(y As Double) y).ToArray
      ' In polar mode Y values below the Y minimum are raised to it.
      If wGraphStyle = frmCurve.GraphikStyle.ePolar Then
        For wYIndex As Integer = 0 To fCurveValue(wCurveIndex).Y.Length - 1
          If fCurveValue(wCurveIndex).Y(wYIndex) < sGraphCurveOut.fGraphMin(1) Then
            fYValue(wYIndex) = sGraphCurveOut.fGraphMin(1)
          End If
        Next
      End If
      chaCurve.ChartGroups(1).ChartData(1).Y.CopyDataIn(fYValue)

      ' Only points 0..wMaxIndex are drawn, so trailing default slots stay hidden.
      chaCurve.ChartGroups(1).ChartData(1).PointData.Length = wMaxIndex + 1
      ' For X values (not indices) with line, spline or step style, series 0 repeats the curve
      ' with an extra first point (AxisX.Min, Y(0)) and last point (AxisX.Max, Y(wMaxIndex)),
      ' showing the end values continuing to the axis ends. Polar returns early with series 0
      ' still empty from PaintGraphNew.
      If sCurve(wCurveIndex).bXIndexOrValue = False And (wGraphStyle = GraphikStyle.eStandart Or wGraphStyle = GraphikStyle.eSpline Or wGraphStyle = GraphikStyle.eStep Or wGraphStyle = GraphikStyle.ePolar) Then
        If wGraphStyle = frmCurve.GraphikStyle.ePolar Then
          Exit Sub
        End If
        chaCurve.ChartGroups(1).ChartData(0).X.CopyDataIn(fCurveValue(wCurveIndex).X)

        chaCurve.ChartGroups(1).ChartData(0).Y.CopyDataIn(fCurveValue(wCurveIndex).Y)
        chaCurve.ChartGroups(1).ChartData(0).PointData.Length = wMaxIndex + 1

        chaCurve.ChartGroups(1).ChartData(0).X.Insert(0, chaCurve.ChartArea.AxisX.Min)
        chaCurve.ChartGroups(1).ChartData(0).Y.Insert(0, fCurveValue(wCurveIndex).Y(0)) 'wir die über die Linie hochgebogen oder über Min-Wert in Koordinaten-Syst.

        chaCurve.ChartGroups(1).ChartData(0).X.Add(chaCurve.ChartArea.AxisX.Max)
        chaCurve.ChartGroups(1).ChartData(0).Y.Add(fCurveValue(wCurveIndex).Y(wMaxIndex))

      Else
        ' Bar styles and index mode have no extension line.
        chaCurve.ChartGroups(1).ChartData(0).X.Clear()
        chaCurve.ChartGroups(1).ChartData(0).Y.Clear()

      End If

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try


  End Sub
  ' Grafikstil comboBox überprüfen
  Private Sub CheckGraphikStyle()
    ' Rebuilds the style list for the shown curve and keeps wGraphStyle in it. The first entry is
    ' standard or, for curves without bGraphikStyle, step. Polar is added when allowed. Value-mode
    ' curves with bGraphikStyle keep only standard or polar, and all others add spline (index
    ' mode) and 2D/3D bars.
    Dim wCount As Short
    Try
      ' Clearing the items also clears the selection. The SelectedIndex set at the end raises
      ' SelectedIndexChanged, whose handler repaints unless bDisableChange is set.
      cmbGraphikStyle.Items.Clear()
      If sCurve(wCurveIndex).bGraphikStyle = True Then
        sCmbSelected.lItemdata = GraphikStyle.eStandart
        sCmbSelected.sListName = sLanguage(658)
        cmbGraphikStyle.Items.Add((sCmbSelected))
      Else
        sCmbSelected.lItemdata = GraphikStyle.eStep
        sCmbSelected.sListName = sLanguage(657)
        cmbGraphikStyle.Items.Add((sCmbSelected))
      End If

      ' A curve that does not allow polar falls back from polar to standard.
      If sCurve(wCurveIndex).bPolarCurveAllowed = True Then
        sCmbSelected.lItemdata = GraphikStyle.ePolar
        sCmbSelected.sListName = sLanguage(1972)
        cmbGraphikStyle.Items.Add((sCmbSelected))
      Else
        If wGraphStyle = GraphikStyle.ePolar Then
          wGraphStyle = GraphikStyle.eStandart

        End If


      End If
      If sCurve(wCurveIndex).bXIndexOrValue = False And sCurve(wCurveIndex).bGraphikStyle = True Then
        If wGraphStyle <> frmCurve.GraphikStyle.eStandart And wGraphStyle <> frmCurve.GraphikStyle.ePolar Then
          wGraphStyle = GraphikStyle.eStandart

        End If
        cmbGraphikStyle.Enabled = True
        cmbGraphikStyle.Visible = True
        lblStyle.Visible = True
      Else
        ' Spline is offered only for index-mode curves with bGraphikStyle, and a stored spline
        ' style falls back to standard otherwise.
        If sCurve(wCurveIndex).bXIndexOrValue = True Then
          If sCurve(wCurveIndex).bGraphikStyle = True Then
            sCmbSelected.lItemdata = GraphikStyle.eSpline
            sCmbSelected.sListName = sLanguage(656)
            cmbGraphikStyle.Items.Add((sCmbSelected))
          Else
            If wGraphStyle = frmCurve.GraphikStyle.eSpline Then
              wGraphStyle = frmCurve.GraphikStyle.eStandart

            End If
          End If
        End If
        ' For these curves both bar styles are always offered.
        sCmbSelected.lItemdata = GraphikStyle.e2D
        sCmbSelected.sListName = sLanguage(655)

        cmbGraphikStyle.Items.Add((sCmbSelected))
        sCmbSelected.lItemdata = GraphikStyle.e3D
        sCmbSelected.sListName = sLanguage(654)
        cmbGraphikStyle.Items.Add((sCmbSelected))
        lblStyle.Visible = True
        cmbGraphikStyle.Visible = True
        cmbGraphikStyle.Enabled = True
      End If

      ' If the stored style is not among the items, the first item is selected, while wGraphStyle
      ' itself keeps its value.
      For wCount = 0 To cmbGraphikStyle.Items.Count - 1
        sCmbSelected = cmbGraphikStyle.Items(wCount)
        If sCmbSelected.lItemdata = wGraphStyle Then
          cmbGraphikStyle.SelectedIndex = wCount
          Exit Sub
        End If
      Next wCount
      cmbGraphikStyle.SelectedIndex = 0 'Index löschen

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  ' Focus on next Point
  Private Sub NextFocus(Optional ByVal bcmdEdit As Boolean = False)
    ' Moves the grid cursor. Without bcmdEdit it goes to column 1, and with it to the column after
    ' the last used point (the first free slot), or to the last column when all are used. The Y
    ' row is preferred over X. A curve with no changeable axis moves focus to a button or limit
    ' box instead.
    Try
      With sCurve(wCurveIndex)
        If bcmdEdit = False Then
          'change from not editable to editable
          If .bChangeYAllowed = True Or .bChangeXAllowed = True Then
            If .bChangeYAllowed = True Then
              FlxGrd.Row = 2
            Else
              FlxGrd.Row = 1
            End If
            ' Setting Col to its current value raises no RowColChange, so the handler is called
            ' directly to start editing.
            If FlxGrd.Col <> 1 Then
              FlxGrd.Col = 1
            Else
              Call FlxGrd_RowColChange(FlxGrd, New EventArgs())
              FlxGrd.Editor.ContextMenu = New ContextMenu
            End If
          Else
            cmdEditValues.Focus()
          End If
        Else
          'focus moves to next box
          If .bChangeYAllowed = True Or .bChangeXAllowed = True Then
            If .bChangeYAllowed = True Then
              FlxGrd.Row = 2
            Else
              FlxGrd.Row = 1
            End If
            ' With wMaxIndex 2 and wMaxParCount 5, column 4 (point 3, the first free slot) is
            ' chosen. When wMaxIndex equals wMaxParCount, the last column is used.
            If wMaxIndex <> sCurve(wCurveIndex).wMaxParCount Then
              FlxGrd.Col = wMaxIndex + 2
            Else
              FlxGrd.Col = wMaxIndex + 1
            End If
            Call FlxGrd_RowColChange(FlxGrd, New EventArgs())
            FlxGrd.Editor.ContextMenu = New ContextMenu
          Else
            ' Without an editable axis focus goes to txtMax(1), the Y maximum box.
            txtMax(1).Focus()
          End If
        End If
      End With

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub


  ''' <summary>
  ''' Stores the press position for chaCurve_MouseUp.
  ''' </summary>
  Private Sub chaCurve_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chaCurve.MouseDown
    pMousePos.X = e.X
    pMousePos.Y = e.Y
  End Sub

#Region "Methods - private"

  ''' <summary>
  ''' Sets points 0, 1, 3 and 4 of the crosshair series to the origin, so both crosshair lines
  ''' collapse to zero length. chaCurve_MouseMove sets the same points again.
  ''' </summary>
  Private Sub CrossHairHide()
    chaCurve.ChartGroups(0).ChartData(0).X(0) = 0
    chaCurve.ChartGroups(0).ChartData(0).Y(0) = 0
    chaCurve.ChartGroups(0).ChartData(0).X(1) = 0
    chaCurve.ChartGroups(0).ChartData(0).Y(1) = 0
    chaCurve.ChartGroups(0).ChartData(0).X(3) = 0
    chaCurve.ChartGroups(0).ChartData(0).Y(3) = 0
    chaCurve.ChartGroups(0).ChartData(0).X(4) = 0
    chaCurve.ChartGroups(0).ChartData(0).Y(4) = 0
  End Sub
#End Region


  ''' <summary>
  ''' Runs only after load and while the panel is open. In the edit view the editor opens at once.
  ''' wSelectIndex becomes the point of the column, and the matching point is highlighted.
  ''' </summary>
  Private Sub FlxGrd_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxGrd.RowColChange
    If bFormLoadOK = True And bEditValues = True Then
      If bMeasOrEditCurve = False Then
        FlxGrd.StartEditing(FlxGrd.Row, FlxGrd.Col)
      End If

      cmdDelete.Enabled = True
      wSelectIndex = FlxGrd.Col - 1 'kleinster Index = 0
      ' Insert is offered unless the column is the last slot and that slot holds a used point,
      ' because inserting there has no room to shift into. CheckInsert decides the remaining
      ' cases.
      If ((FlxGrd.Col - 1 <> sCurve(wCurveIndex).wMaxParCount) Or (fCurveValue(wCurveIndex).X(FlxGrd.Col - 1) = fCurveValue(wCurveIndex).fXDefaultValue)) Then
        cmdInsert.Enabled = CheckInsert()
      Else
        cmdInsert.Enabled = False
      End If
      ' In polar mode series 1 holds only the in-range points, so the index is remapped to the
      ' position of the grid's X value within that filtered list. If it is not found, the first
      ' point is highlighted.
      If wGraphStyle = GraphikStyle.ePolar Then
        If sCurve(wCurveIndex).bXIndexOrValue = True Then
          wSelectIndex = System.Array.FindIndex(fCurveValue(wCurveIndex).X.Where(Function(y) y >= sGraphOut.fGraphMin(0) + 1 And y <= sGraphOut.fGraphMax(0) - 1).ToArray, Function(m) m = FlxGrd(1, FlxGrd.Col))
        Else
          wSelectIndex = System.Array.FindIndex(fCurveValue(wCurveIndex).X.Where(Function(y) y >= sGraphOut.fGraphMin(0) And y <= sGraphOut.fGraphMax(0)).ToArray, Function(m) m = FlxGrd(1, FlxGrd.Col))
        End If

        If wSelectIndex < 0 Then wSelectIndex = 0
      End If
      PaintBasePoint(wSelectIndex)
    End If
  End Sub


  ' ''' <summary>
  ' '''       Wird ausgelöst, bevor der Benutzer mit der linken Maustaste klickt.
  ' '''   Der Standardvorgang ist, einfach innerhalb einer Zelle zu klicken, 
  ' '''   wodurch sie markiert wird.
  ' '''       Durch Setzen des Parameters cancel auf true kann die Standard-
  ' '''   Mausaktion unterdrückt werden, so dass der Benutzer z.B. keine 
  ' '''   Zellen auswählen kann.
  ' '''       Durch Umwandeln des Senders in CellRange und Überprüfen des 
  ' '''   Parameters hitTestInfo für HitTestTypeEnum kann überprüft werden, 
  ' '''   wo die Maustaste geklickt wurde.
  ' ''' </summary>
  Private Sub FlxGrd_BeforeMouseDown(ByVal sender As Object, ByVal e As BeforeMouseDownEventArgs) Handles FlxGrd.BeforeMouseDown
    ' Sender in Grid konvertieren
    Dim grid As C1FlexGrid = CType(sender, C1FlexGrid)

    ' Zeile und Spalte ermitteln
    Dim row As Integer = grid.HitTest(e.X, e.Y).Row
    ' Clicks on the header row or column are cancelled, as are row resizes, column headers and
    ' cells whose CellStatusX/CellStatusY flag is False. The column index minus 1 is the point
    ' index into those arrays.
    Dim col As Integer = grid.HitTest(e.X, e.Y).Column

    ' Roll-Over-Effekt deaktivieren bei Merkmalen
    If row > 0 And col > 0 Then
      If (grid.HitTest(e.X, e.Y).Type = HitTestTypeEnum.RowResize _
       Or grid.HitTest(e.X, e.Y).Type = HitTestTypeEnum.ColumnHeader) Then
        e.Cancel = True
      End If

      If (grid.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell AndAlso row = 2) And _
      CellStatusY(col - 1) = False Then
        e.Cancel = True
      End If

      If (grid.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell AndAlso row = 1) And _
        CellStatusX(col - 1) = False Then
        e.Cancel = True
      End If
    Else ' nicht (col = 0, Status der Zeile fest (Parametername und Einheit))
      e.Cancel = True
    End If

    ' Zeile in Edit-Modus bringen
    If e.Cancel = False Then
      ' A click on the cell that is already current would raise no RowColChange, so the handler
      ' runs directly to reopen the editor and the default click is cancelled.
      If (
         grid.HitTest(e.X, e.Y).Column = FlxGrd.Col And _
         grid.HitTest(e.X, e.Y).Row = FlxGrd.Row) Then
        Call FlxGrd_RowColChange(FlxGrd, New EventArgs())
        e.Cancel = True
      End If
    End If
  End Sub

  Private Sub FlxGrd_KeyPressEdit(ByVal sender As Object, ByVal e As KeyPressEditEventArgs) Handles FlxGrd.KeyPressEdit
    ' Löst aus und erlaubt zu Prüfen, welche Taste der Anwender beim
    ' Editieren der Zelle gedrückt hat.

    ' Verweis des Sender-Objekt in Grid übertragen
    Dim grid As C1FlexGrid = CType(sender, C1FlexGrid)

    ' Zellen-Editor-Objekt in Control übertragen
    Dim control As Control = grid.Editor

    ' Typkonvertierung in Textbox
    Dim editor As TextBox = CType(control, TextBox)

    ' Variable zur temporären Aufnahme der Werte
    Dim wKeyPressed As Short

    ' Abweisen der Zulassung einer weiteren Eingabe bei Überschreitung der definierten Grenzwerte
    If FlxGrd.Row = 1 Then
      ' GetKeyParValue checks the key against the editor text and selection using the curve's
      ' first X or Y parameter. Marking bLeaveEdit False records that a value is pending for
      ' FlxGrd_LeaveEdit.
      wKeyPressed = GetKeyParValue(Asc(e.KeyChar), editor.Text, editor.SelectionStart, editor.SelectionLength, sCurve(wCurveIndex).sParam(0).X)
      bLeaveEdit = False
    ElseIf FlxGrd.Row = 2 Then
      wKeyPressed = GetKeyParValue(Asc(e.KeyChar), editor.Text, editor.SelectionStart, editor.SelectionLength, sCurve(wCurveIndex).sParam(0).Y)
      bLeaveEdit = False
    End If

    ' Prüfung auf über- bzw. unterschrittenem Wert
    If wKeyPressed = 0 Then
      e.Handled = True ' <-- Eingabe wird ignoriert,    
    End If             '     unabdingbar für die Richtungstasten
  End Sub

  '' wenn eine Eingabe verlassen wird. z.B. mit Enter.
  Private Sub FlxGrd_LeaveEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxGrd.LeaveEdit
    ' Verweis des Sender-Objekt in Grid übertragen
    Dim grid As C1FlexGrid = CType(sender, C1FlexGrid)

    Dim control As Control = grid.Editor

    ' Applies the editor text only when something was typed since the last Enter or Escape. The
    ' point index is the column minus 1. bFlxGrdOut is set in every case, and FlxGrd_LostFocus
    ' clears it.
    If bLeaveEdit = False Then
      ' Typkonvertierung in Textbox
      Dim editor As TextBox = CType(control, TextBox)
      editor.ContextMenu = New ContextMenu

      Select Case FlxGrd.Row
        Case 1
          EnterValueX(editor, FlxGrd.Col - 1)

        Case 2
          EnterValueY(editor, FlxGrd.Col - 1)

      End Select
      bLeaveEdit = True
    End If
    bFlxGrdOut = True
  End Sub

  ''' <summary>
  ''' Wraps the common message box with bMsgBox set, so MainLoop pauses while the box is open, and
  ''' returns the user's answer.
  ''' </summary>
  Private Function CurveMsgBox(ByVal sText1 As String, ByVal lCode As Long, ByVal sText2 As String) As Long
    bMsgBox = True

    CurveMsgBox = (NORROLIXMsgBox(sText1, lCode, sText2, -1))

    bMsgBox = False
  End Function

  ''' <summary>
  ''' The selection highlight stays visible only while the grid has focus after an edit.
  ''' </summary>
  Private Sub FlxGrd_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxGrd.AfterEdit
    Dim grid As C1FlexGrid = CType(sender, C1FlexGrid)

    If grid.Focused Then
      grid.HighLight = HighLightEnum.Always
    Else
      grid.HighLight = HighLightEnum.Never
    End If
  End Sub

  ''' <summary>
  ''' Polar scales depend on the chart size, so they are redrawn when the chart is resized.
  ''' </summary>
  Private Sub chaCurve_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles chaCurve.Resize
    If chaCurve.ChartGroups(0).ChartType = Chart2DTypeEnum.Polar Then
      PaintScalaX()
      PaintScalaY()
    End If
    chaCurve.Refresh()
  End Sub
  Private Sub FlxGrd_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxGrd.LostFocus
    bFlxGrdOut = False
  End Sub

  ''' <summary>
  ''' Shift+Tab out of the edit button moves back into the grid at the first free point, through
  ''' NextFocus(True).
  ''' </summary>
  Private Sub cmdEditValues_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEditValues.Leave
    If GetKeyState(vbKeyTab) < 0 And GetKeyState(vbKeyShift) < 0 Then
      'in grid move to prev position
      If bEditValues = True Then NextFocus(True)
    End If
  End Sub

  ''' <summary>
  ''' Characters typed with Ctrl held are dropped in the curve combo.
  ''' </summary>
  Private Sub cmbCurve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbCurve.KeyPress
    If (Control.ModifierKeys And Keys.Control) = Keys.Control Then e.Handled = True
  End Sub

  ''' <summary>
  ''' Draws Y value labels for polar charts only, removing all chart labels first. Labels go at four
  ''' X positions a quarter of the X range apart. Positions 0 and 2 anchor south-east and hide the
  ''' label at the Y minimum, while positions 1 and 3 anchor north-east and show every label.
  ''' </summary>
  Private Sub PaintScalaYLabels()
    Dim pIndex As Integer = 0
    Dim lVerMax As Double
    Dim lVerMin As Double
    Dim lHorMax As Double
    Dim lHorMin As Double
    Dim lUnitMajor As Double
    Dim lUnitHorMajor As Double
    With chaCurve
      .ChartLabels.LabelsCollection.Clear()
      If wGraphStyle = frmCurve.GraphikStyle.ePolar Then
        lHorMin = chaCurve.ChartArea.AxisX.Min
        ' With X limits 0 and 100 the positions are 0, 25, 50 and 75, and the end 75 is reached
        ' exactly.
        lHorMax = lHorMin + 3 * (chaCurve.ChartArea.AxisX.Max - chaCurve.ChartArea.AxisX.Min) / 4
        lUnitMajor = (chaCurve.ChartArea.AxisX.Max - chaCurve.ChartArea.AxisX.Min) / 4

        ' The loop step is evaluated once when the For starts, so reusing lUnitMajor for the Y
        ' tick step inside does not change the X spacing.
        For lUnitHorMajor = lHorMin To lHorMax Step lUnitMajor
          .Refresh()

          lVerMin = .ChartArea.AxisY.Min
          lVerMax = .ChartArea.AxisY.Max
          ' Refresh runs before reading AxisY.Min, Max and UnitMajor, and one label is added for
          ' each Y tick from minimum to maximum.
          lUnitMajor = .ChartArea.AxisY.UnitMajor

          For lVerticalAxis = lVerMin To lVerMax Step lUnitMajor

            Dim Label As C1.Win.C1Chart.Label = .ChartLabels.LabelsCollection.AddNewLabel()
            Label.AttachMethod = AttachMethodEnum.DataCoordinate

            Label.AttachMethodData.GroupIndex = 0
            Label.AttachMethodData.PointIndex = 0
            Label.AttachMethodData.SeriesIndex = 0

            Label.Style.Autowrap = False

            Label.Style.ForeColor = Color.Black
            Label.Style.Font = chaCurve.Font
            If pIndex = 0 Or pIndex = 2 Then
              ' Rechts
              Label.Compass = LabelCompassEnum.SouthEast
              Label.Offset = 5
            Else
              Label.Compass = LabelCompassEnum.NorthEast
              Label.Offset = 5
            End If

            Label.AttachMethodData.X = lUnitHorMajor
            Label.AttachMethodData.Y = lVerticalAxis
            Label.Text = Format(lVerticalAxis, sGraph(kAxisY).sFormat)
            If pIndex = 0 Or pIndex = 2 Then
              If lVerticalAxis = .ChartArea.AxisY.Min Then
                Label.Visible = False
              Else
                Label.Visible = True
              End If
            Else
              Label.Visible = True
            End If
          Next
          pIndex = pIndex + 1
        Next
      End If
    End With

  End Sub
#End Region

#Region "Handlers: table entry, limits, activation, save, chart mouse"
  ''' <summary>
  ''' Takes the editor's text as X (row 1) or Y (row 2) of point wPoint of the shown curve, marks
  ''' the curve changed and sends it at once when direct sending is on.
  ''' </summary>
  Private Sub EnterValueX(ByVal editor As TextBox, ByVal wPoint As Integer)
    EnterValue(editor, wPoint, True)
  End Sub

  Private Sub EnterValueY(ByVal editor As TextBox, ByVal wPoint As Integer)
    EnterValue(editor, wPoint, False)
  End Sub

  ''' <summary>
  ''' Applies one typed number. It ignores a missing editor, non-numeric text, a negative index and
  ''' an index past the array. X is taken only when bChangeXAllowed is set, and Y has no such test
  ''' here because locked Y cells cannot be entered.
  ''' </summary>
  Private Sub EnterValue(ByVal editor As TextBox, ByVal wPoint As Integer, ByVal bX As Boolean)
    If editor Is Nothing OrElse Not IsNumeric(editor.Text) OrElse wPoint < 0 Then Exit Sub
    With fCurveValue(wCurveIndex)
      If wPoint > UBound(.X) Then Exit Sub
      If bX Then
        If Not sCurve(wCurveIndex).bChangeXAllowed Then Exit Sub
        .X(wPoint) = TextToDouble(editor.Text)
      Else
        .Y(wPoint) = TextToDouble(editor.Text)
      End If
      ' Each accepted value marks the curve changed and is sent at once with direct sending.
      ' Otherwise it enables the send button. The chart is then redrawn.
      .bValuesChanged = True
      If .bValuesDirectToGov Then
        SendData()
      Else
        cmdSendData.Enabled = True
      End If
    End With
    PaintGraphNew(False)
  End Sub

  ''' <summary>
  ''' Table editor: Enter takes the value as LeaveEdit does; Escape leaves the cell unchanged.
  ''' </summary>
  Private Sub FlxGrd_KeyDownEdit(ByVal sender As Object, ByVal e As KeyEditEventArgs)
    ' The editor may not be a TextBox. EnterValue then receives Nothing and does nothing.
    Dim editor As TextBox = TryCast(FlxGrd.Editor, TextBox)
    Select Case e.KeyCode
      Case Keys.Enter
        Select Case e.Row
          Case 1 : EnterValueX(editor, e.Col - 1)
          Case 2 : EnterValueY(editor, e.Col - 1)
        End Select
        ' Setting bLeaveEdit here keeps the LeaveEdit that follows Enter or Escape from applying
        ' the value again.
        bLeaveEdit = True
      Case Keys.Escape
        bLeaveEdit = True
    End Select
  End Sub

  ''' <summary>
  ''' The axis-limit boxes take a number; Enter keeps a limit that stays on its side of the other
  ''' one and draws the curve again.
  ''' </summary>
  Private Sub txtMax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As KeyPressEventArgs)
    ' NumericKeyPress decides whether the key ends the entry. Only then is the text taken, and
    ' only if it is above the current minimum. For example, with minimum 0, typing -5 is rejected
    ' and the box shows the old maximum again.
    Dim Index As Short = txtMax.GetIndex(CType(eventSender, TextBox))
    If Not NumericKeyPress(txtMax(Index), eventArgs) Then Exit Sub
    If IsNumeric(txtMax(Index).Text) AndAlso TextToDouble(txtMax(Index).Text) > sGraphOut.fGraphMin(Index) Then
      sGraphOut.fGraphMax(Index) = TextToDouble(txtMax(Index).Text)
      ' A new X maximum is also stored in fXMax, so a later switch out of polar mode restores it.
      If Index = kAxisX Then sGraphOut.fXMax = sGraphOut.fGraphMax(Index)
      PaintGraphNew(False)
    End If
    ' The box is always rewritten from the stored limit, so invalid text disappears.
    txtMax(Index).Text = Format(sGraphOut.fGraphMax(Index), sGraph(Index).sFormat)
    txtMax(Index).SelectAll()
  End Sub

  Private Sub txtMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As KeyPressEventArgs)
    Dim Index As Short = txtMin.GetIndex(CType(eventSender, TextBox))
    If Not NumericKeyPress(txtMin(Index), eventArgs) Then Exit Sub
    ' Mirror of txtMax_KeyPress: a minimum is kept only when below the maximum, and an X minimum
    ' is also stored in fXMin.
    If IsNumeric(txtMin(Index).Text) AndAlso TextToDouble(txtMin(Index).Text) < sGraphOut.fGraphMax(Index) Then
      sGraphOut.fGraphMin(Index) = TextToDouble(txtMin(Index).Text)
      If Index = kAxisX Then sGraphOut.fXMin = sGraphOut.fGraphMin(Index)
      PaintGraphNew(False)
    End If
    txtMin(Index).Text = Format(sGraphOut.fGraphMin(Index), sGraph(Index).sFormat)
    txtMin(Index).SelectAll()
  End Sub

  ''' <summary>
  ''' Up/Down step the limit by the value step and take it.
  ''' </summary>
  Private Sub txtMax_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As KeyEventArgs)
    ' StepKeyDown changes the text by the step from GetValueStep. When it reports a change, the
    ' value is applied through an Enter key press. Enter itself is left to the KeyPress handler.
    Dim Index As Short = txtMax.GetIndex(CType(eventSender, TextBox))
    If eventArgs.KeyCode <> Keys.Enter AndAlso StepKeyDown(txtMax(Index), eventArgs, GetValueStep(eventArgs, False)) Then
      txtMax_KeyPress(txtMax(Index), New KeyPressEventArgs(Chr(13)))
    End If
  End Sub

  Private Sub txtMin_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As KeyEventArgs)
    Dim Index As Short = txtMin.GetIndex(CType(eventSender, TextBox))
    If eventArgs.KeyCode <> Keys.Enter AndAlso StepKeyDown(txtMin(Index), eventArgs, GetValueStep(eventArgs, False)) Then
      txtMin_KeyPress(txtMin(Index), New KeyPressEventArgs(Chr(13)))
    End If
  End Sub

  ''' <summary>
  ''' Switches the curve's activation parameter on or off.
  ''' </summary>
  Private Sub chkActivateCurve_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    ' Writes 1 for checked and 0 for unchecked to the activation parameter. Curves with
    ' lActivateParam 0 have none, and changes during load are ignored.
    If Not bFormIsLoaded Then Exit Sub
    If sCurve(wCurveIndex).lActivateParam <> 0 Then
      SetValue(sCurve(wCurveIndex).lActivateParam, If(chkActivateCurve.CheckState = CheckState.Checked, 1, 0), Me.Handle.ToInt32)
    End If
  End Sub

  ''' <summary>
  ''' Sends changed values and stores them in the unit.
  ''' </summary>
  Private Sub cmdSaveData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    ' Pending edits are sent first. SaveParameter runs only online.
    If fCurveValue(wCurveIndex).bValuesChanged Then SendData()
    If bOnline Then SaveParameter(True)
  End Sub

  ''' <summary>
  ''' The crosshair (series 0 of group 0: points 0-1 horizontal, 3-4 vertical) follows the mouse
  ''' over the plot area.
  ''' </summary>
  Private Sub chaCurve_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
    Dim X As Double
    Dim Y As Double
    If Not bFormIsLoaded Then Exit Sub
    ' CoordToDataCoord turns the pixel into data values of group 1. Inside the plot the horizontal
    ' line spans the X limits at the mouse Y and the vertical line spans the Y limits at the mouse
    ' X. Outside, the crosshair is hidden.
    If chaCurve.ChartGroups(1).CoordToDataCoord(e.X, e.Y, X, Y) Then
      With chaCurve.ChartGroups(0).ChartData(0)
        .X(0) = sGraphOut.fGraphMin(0) : .Y(0) = Y
        .X(1) = sGraphOut.fGraphMax(0) : .Y(1) = Y
        .X(3) = X : .Y(3) = sGraphOut.fGraphMin(1)
        .X(4) = X : .Y(4) = sGraphOut.fGraphMax(1)
      End With
    Else
      CrossHairHide()
    End If
  End Sub

  Private Sub chaCurve_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
    ' A right click away from the press point hides the crosshair.
    If e.Button = MouseButtons.Right And (e.X <> pMousePos.X Or e.Y <> pMousePos.Y) Then CrossHairHide()
  End Sub

  ''' <summary>
  ''' In the edit view a double click adds a point where the mouse is.
  ''' </summary>
  Private Sub chaCurve_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs)
    Dim X As Double
    Dim Y As Double
    ' Insertion by double click works only in the edit view, with the panel open and the left
    ' button.
    If Not bFormIsLoaded Or Not bEditValues Or bMeasOrEditCurve Or e.Button <> MouseButtons.Left Then Exit Sub
    ' The point goes in at wSelectIndex with the mouse's data coordinates, and InsertLine asks for
    ' confirmation when the last slot is used.
    If chaCurve.ChartGroups(1).CoordToDataCoord(e.X, e.Y, X, Y) Then InsertLine(X, Y)
  End Sub
#End Region

End Class
