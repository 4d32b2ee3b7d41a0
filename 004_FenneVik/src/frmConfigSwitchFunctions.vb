' Shows and edits where each switch function takes its input: a digital or analog input number, or
' a communication input with a type and, for type 2, a PE module type. Load indexes the numbered
' control arrays, sets bDC6Configuration from the hardware type and calls InitSwitchs, which
' builds the communication type table, the parameter number ranges and the PE input counts, then
' BuildSwitchs, SwitchListbuild and one MainLoop pass. After that the form restores its position,
' shows entry 0, applies access rights, language texts and grid styling. Each user edit is written
' with SetValue and followed by NewInitSwitchState to reload the shown state. bInit stays True
' until the timer sees bSwitchConfigActive, and while it is set the edit handlers write nothing.
' Grid data rows start at lRowOffset, and the hidden "Index" column maps a grid row back to its
' sSwitchConf entry.
Imports C1.Win.C1FlexGrid

Partial Friend Class frmConfigSwitchFunctions
    Inherits System.Windows.Forms.Form
#Region "Deklaration"
    ''' <summary>
    ''' Error codes stored in wErrCode of a switch entry; kMaxError is the number after the last
    ''' code.
    ''' </summary>
    Private Const kDINumErr As Short = 0
    Private Const kAINumErr As Short = 1
    Private Const kCommNumErr As Short = 2
    Private Const kTypeErr As Short = 3
    Private Const kNoTypeErr As Short = 4
    Private Const kInvErr As Short = 5
    Private Const kDoubleErr As Short = 6
    Private Const kBWDErr As Short = 7
    Private Const kMaxError As Short = 8

    ''' <summary>
    ''' Holds one switch function: the parameter numbers it is written through, the current input
    ''' numbers and type, an error code, invert flags and flags for which input kinds apply to it.
    ''' </summary>
    Private Structure SwitchStructur
        Dim lInputParamNum As Integer
        Dim lCommInputParamNum As Integer
        Dim lCommTypeParamNum As Integer
        Dim lPESubTypeParamNum As Integer
        Dim lSwitchValueNum As Integer
        Dim lBrokenWireEnableParamNum As Integer
        Dim wInputNum As Short
        Dim wCommType As Short
        Dim wPEIndex As Short
        Dim wCmbBoxIndex As Short
        Dim wCommInputNum As Short

        ''' <summary>
        ''' Above zero marks the entry as faulty, and ShowConfigErr and FlxGrd_BeforeSelChange then
        ''' draw its row text in red.
        ''' </summary>
        Dim wErrCode As Short

        Dim bInvertDI As Boolean
        Dim bInvertAI As Boolean
        Dim bInvertCommInput As Boolean

        Dim bSwitchFunctOverDigIn As Boolean
        Dim bSwitchFunctOverComm As Boolean
        Dim bDigInSwitchFunct As Boolean
        Dim bStopSwitchExist As Boolean
        Dim bPEInSwitchFunct As Boolean
        Dim bAnInSwitchFunct As Boolean
        Dim bBrokenWireDetection As Boolean
        Dim bCommInSwitchFunct As Boolean
        Dim bCommPEIndexSwitchFunct As Boolean
    End Structure

    ''' <summary>
    ''' Holds one communication type, indexed by its type number: the allowed input number range and
    ''' whether the type is offered in cmbCommType.
    ''' </summary>
    Private Structure InRangeStructur
        Dim wMinInputNumber As Short
        Dim wMaxInputNumber As Short
        Dim sTypeName As String
        Dim sTypeIndex As Short
        Dim bProtocolActiv As Boolean
        Dim bInvertPossible As Boolean
    End Structure

    'Feld für DC6 für die Speicherung der zu verändernden Schalterdaten
    Private sSwitchConf() As SwitchStructur
    ''' <summary>
    ''' Indexed by type number 0 to 18. InitSwitchs assigns the array that CommTypeExist just built,
    ''' so both fields refer to the same array until the next CommTypeExist call re-dimensions
    ''' sCommTypesSample.
    ''' </summary>
    Private sCommTypes() As InRangeStructur
    Private sCommTypesSample() As InRangeStructur
    ''' <summary>
    ''' Element 0 holds the unit's own digital input count, and element k+1 holds the switch input
    ''' count of the PE node type at position k of cmbPEType.
    ''' </summary>
    Private wPEDigIn() As Short
    ''' <summary>
    ''' Parallel arrays: the same index in both gives one range of parameter numbers, start and
    ''' stop, each capped at lAktMaxNumber.
    ''' </summary>
    Private lSetParamStart() As Integer
    Private lSetParamStop() As Integer

    'Index des zuletzt ausgewählten Schalters
    Private wSwitchIndex As Short 'index list control
    ''' <summary>
    ''' Upper limit of the check loop in SetLanguageText, which visits entries 0 to wSwitchCount -
    ''' 1.
    ''' </summary>
    Private wSwitchCount As Short
    Private wSwitchPEType As Short

    'Status des Fensters
    Private bInit As Boolean
    Private bSetOnly As Boolean
    ''' <summary>
    ''' Set after a successful re-initialisation on eVersionChange, so that the following
    ''' eVersionChangeParamsLoaded triggers one NewInitSwitchState and then clears it.
    ''' </summary>
    Private bVersionChange As Boolean
    'Hilfsvariable für DC6C Konfigurationsänderung
    Private bDC6Configuration As Boolean
    ''' <summary>
    ''' Reset to False whenever the connection goes online.
    ''' </summary>
    Private bDC6SwitchParamChanged As Boolean
    'Name des aktuellen Systems
    Private sMySystemName As String = ""
    ''' <summary>
    ''' Which input kinds the connected unit offers. InitSwitchs resets them to False before
    ''' rebuilding; they decide grid captions, colored cells, the minimum window width and which
    ''' combo boxes the Delete key resets.
    ''' </summary>
    Private bSwitchOverDI As Boolean
    Private bSwitchOverComm As Boolean
    Private bSwitchOverCommConfig As Boolean
    Private bCommInvert As Boolean
    Private bBWDAvailable As Boolean
    Private bBWDInternAvailable As Boolean
    'Hilfsvariable für die Meldung des select changed Ereignis, wenn Schalterdaten andere Schalterfunktion haben
    Private wPESubItemNo As Short
    'Hilfsvariable für Schaltersteuerungs-Set
    Private bStartSwitchSet As Boolean
    ''' <summary>
    ''' Number of the parameter set used for reading switch values; taken from GetNewSetNumber at
    ''' load and released with ClearSet when the form closes.
    ''' </summary>
    Private wSwitchInSetNumber As Integer
    'Hilfsvariable ob CAN-Knoten Schalter liefern kann
    Private bSwitchCanPENodes As Boolean
    ''' <summary>
    ''' Node type for each entry of cmbPEType, read in the same order when filling wPEDigIn.
    ''' </summary>
    Private wPENodeType() As Integer
    'Hilfsvariable für die minimale Fensterhöhe
    Private lMinWindowHeight As Double
    'structur variable für comboboxen
    Private sCmbSelected As Comboboxstructur
    Dim ILvwindex As Short = 0


    'Hilfsvariable für die Meldung des select changed Ereignis, wenn Schalterdaten andere Schalterfunktion haben
    Private bFormIsLoaded As Boolean = False
    Private bSelectItemDisable As Boolean = False

    ''' <summary>
    ''' Parameter number that MakeSwitchSet adds to the set after all switch values.
    ''' </summary>
    Private lChannelValueNo As Integer
    Private bChangeConfigActive As Boolean

    ''' <summary>
    ''' Created once in InitSevList; later calls reuse it.
    ''' </summary>
    Private flxFilter As cFilterRow

    ''' <summary>
    ''' Data rows begin at grid row 2. Rows 0 and 1 lie above the data, and row 0 receives the
    ''' header style in InitSevList.
    ''' </summary>
    Private Const lRowOffset As Integer = 2
#End Region
#Region "Allgemeine Funktionen und Events"
    ''' <summary>
    ''' Places fraConfig 5 pixels right of the list. The minimum width is the sum of the display
    ''' widths of the visible columns, plus fraConfig's width, plus twice fraSwitchs' left margin;
    ''' for example columns of 320 in total, fraConfig 250 and margin 8 give 320 + 250 + 16 = 586.
    ''' </summary>
    Private Sub frmConfigSwitchFunctions_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim lWidth As Integer

        'fraConfig neu positionieren durch das Verschieben und die Größenanpassung des FlxGrd beim laden
        fraConfig.Left = fraSwitchs.Right + 5
        For Each ColAct As Column In FlxGrd.Cols
            If ColAct.Visible Then lWidth += ColAct.WidthDisplay
        Next
        Me.MinimumSize = New System.Drawing.Size(lWidth + fraConfig.Width + 2 * fraSwitchs.Left, CInt(lMinWindowHeight))
    End Sub

    ''' <summary>
    ''' Points the help provider at the help file each time the form becomes visible.
    ''' </summary>
    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub

    'DESCRIPTION: This subroutine is called when the screen object is loaded.
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub frmConfigSwitchFunctions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short = 0

        ' bInit True makes every edit handler return early, so filling the controls during loading
        ' writes no parameters.
        Cursor.Current = Cursors.WaitCursor
        'Meldung läuft
        bInit = True
        'Zeiger auf das aktuelle Formular um auf die Funkionen und Variablen des Fenster von ausserhalb zugreifen zu konnen
        gfrmConfigSwitchFunctions = Me
        'Kennung ob das Schaltersteuerungs-Set aufgesetzt ist(erst aufsetzen wenn das Fenster komplett aufgebaut ist
        bStartSwitchSet = False
        'Schaltersteuerungs-Set Index
        wSwitchInSetNumber = GetNewSetNumber()

        'Setzt die Hilfekontextnummer
        Tag = kSwitchConfig
        'Alle Controls indizieren

        Dim oChkSwitchInvert As CheckBox = Nothing
        ' Scans _chkSwitchInvert_0, _1, … in order. Each control is registered under its number
        ' and wired to the shared handler, and the first missing number ends the scan, so controls
        ' after a gap are never indexed.
        Do
            oChkSwitchInvert = CType(GetControlByName("_chkSwitchInvert_" & i, Me), CheckBox)
            If IsNothing(oChkSwitchInvert) = False Then
                'Einstellung setzen
                chkSwitchInvert.SetIndex(oChkSwitchInvert, i)
                'Eventhandler setzen
                AddHandler oChkSwitchInvert.CheckStateChanged, AddressOf chkSwitchInvert_CheckStateChanged
                i += 1
            Else
                Exit Do
            End If
        Loop

        ' Same scan for the input number combo boxes, which get the shared SelectedIndexChanged
        ' handler.
        i = 0
        Dim oCmbSwitchInNum As ComboBox = Nothing
        Do
            oCmbSwitchInNum = CType(GetControlByName("_cmbSwitchInNum_" & i, Me), ComboBox)
            If IsNothing(oCmbSwitchInNum) = False Then
                'Einstellung setzen
                cmbSwitchInNum.SetIndex(oCmbSwitchInNum, i)
                'Eventhandler setzen
                AddHandler oCmbSwitchInNum.SelectedIndexChanged, AddressOf cmbSwitchInNum_SelectedIndexChanged
                i += 1
            Else
                Exit Do
            End If
        Loop

        ' Group boxes are only indexed; they need no handler.
        i = 0
        Dim oFraSwitchFunction As GroupBox = Nothing
        Do
            oFraSwitchFunction = CType(GetControlByName("_fraSwitchFunction_" & i, Me), GroupBox)
            If IsNothing(oFraSwitchFunction) = False Then
                'Einstellung setzen
                fraSwitchFunction.SetIndex(oFraSwitchFunction, i)
                i += 1
            Else
                Exit Do
            End If
        Loop

        ' Unit labels, indexed the same way.
        i = 0
        Dim oLblSensorValueUnit As Label = Nothing
        Do
            oLblSensorValueUnit = CType(GetControlByName("_lblSensorValueUnit_" & i, Me), Label)
            If IsNothing(oLblSensorValueUnit) = False Then
                'Einstellung setzen
                lblSensorValueUnit.SetIndex(oLblSensorValueUnit, i)
                i += 1
            Else
                Exit Do
            End If
        Loop

        ' Input number labels, indexed the same way.
        i = 0
        Dim oLblSwitchInNum As Label = Nothing
        Do
            oLblSwitchInNum = CType(GetControlByName("_lblSwitchInNum_" & i, Me), Label)
            If IsNothing(oLblSwitchInNum) = False Then
                'Einstellung setzen
                lblSwitchInNum.SetIndex(oLblSwitchInNum, i)
                i += 1
            Else
                Exit Do
            End If
        Loop

        ' Impulse/switch option buttons, indexed and wired to optStopImpOrSw_CheckedChanged.
        i = 0
        Dim oOptStopImpOrSw As RadioButton = Nothing
        Do
            oOptStopImpOrSw = CType(GetControlByName("_optStopImpOrSw_" & i, Me), RadioButton)
            If IsNothing(oOptStopImpOrSw) = False Then
                'Einstellung setzen
                optStopImpOrSw.SetIndex(oOptStopImpOrSw, i)
                'Eventhandler setzen
                AddHandler oOptStopImpOrSw.CheckedChanged, AddressOf optStopImpOrSw_CheckedChanged
                i += 1
            Else
                Exit Do
            End If
        Loop

        ' Combines system name, hardware type and software version; eVersionChange compares
        ' against this value to tell whether the same board is still connected.
        sMySystemName = sProperties.sSystemName & "_" & CStr(sVersion.lHardwareTyp) & "_" & sProperties.sSoftwareVersionName
        'Hilfsvariable für DC6C, C1BR Konfigurationsänderung
        If sVersion.lHardwareTyp = 600 Or sVersion.lHardwareTyp = 7100 Or sVersion.lHardwareTyp = 7101 Or sVersion.lHardwareTyp = 7102 Or sVersion.lHardwareTyp = 7104 Or sVersion.lHardwareTyp = 7106 Or sVersion.lHardwareTyp = 7108 Or sVersion.lHardwareTyp = 7109 Then
            ' Reached only for the hardware type numbers listed in the condition above;
            ' ConnectionStatusChange repeats the same list after a board change.
            bDC6Configuration = True
        Else
            bDC6Configuration = False
        End If

        ' When InitSwitchs fails the form stays open but is disabled, and texts, grid styles and
        ' access rights are not applied.
        If InitSwitchs() Then
            ' Without a saved position the width is 900 when both communication and digital inputs
            ' exist, since both sets of columns are shown, and 675 otherwise. The window is
            ' centered horizontally and placed at a third of the main window's height; for example
            ' a main width of 1200 gives Left = (1200 - 900) / 2 = 150.
            If Not IniLoadPos(Me, "ConfigSwitchFunctions") Then
                If bSwitchOverComm And bSwitchOverDI Then
                    Me.Width = 900
                Else
                    Me.Width = 675
                End If
                Me.Height = 435
                Me.Left = (gfrmMain.Width - Me.Width) / 2
                Me.Top = (gfrmMain.Height - Me.Height) / 3
            Else
                ' A saved position is kept, but its width is raised to the same minimum.
                If bSwitchOverComm And bSwitchOverDI Then
                    If Me.Width < 900 Then
                        Me.Width = 900
                    End If
                Else
                    If Me.Width < 675 Then
                        Me.Width = 675
                    End If
                End If
            End If

            ' Shows entry 0 first, then applies access rights, language texts and grid styling.
            ' Setting bSwitchConfigActive lets the timer clear bInit.
            ItemIndexChange(0)
            'Anzeigen beim Laden
            ConnectionStatusChange(Kommunikation.eCommStatus.eParamAccessChange)
            SetLanguageText()
            InitSevList()
            bSwitchConfigActive = True
        Else
            Me.Enabled = False
        End If

        Cursor.Current = Cursors.Default
        ' optStopImpOrSw_CheckedChanged writes only after this flag is set.
        bFormIsLoaded = True
    End Sub

    'DESCRIPTION: Sets global key handling
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub frmConfigSwitchFunctions_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    Private Sub frmConfigSwitchFunctions_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Saves the window position under the same key that Load reads.
        IniSavePos(Me, "ConfigSwitchFunctions")
    End Sub

    ''' <summary>
    ''' Releases the read set. The global form pointer is cleared only if initialisation had
    ''' finished, that is when bInit is False.
    ''' </summary>
    Private Sub frmConfigSwitchFunctions_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        'Löschen Schaltersteuerungs-Set
        ClearSet(wSwitchInSetNumber, True)

        'Zeiger auf das aktuelle Formular rücksetzen
        If Not bInit Then
            gfrmConfigSwitchFunctions = Nothing
        End If
        ' Marks the switch configuration as no longer open.
        bSwitchConfigActive = False
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    'DESCRIPTION: A new StopImpOrSw option is clicked. Have
    ' The system IO event See if it changed the value of in the
    ' control array. Depend on value on the Screen.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub optStopImpOrSw_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Both option buttons raise CheckedChanged when the selection moves, so only the one that
        ' became checked writes. Parameter 4810 gets 1 when option 1 is checked and 0 when option
        ' 0 is checked.
        Dim Index As Short = optStopImpOrSw.GetIndex(eventSender)

        If bFormIsLoaded = True Then
            'Prüfen ob Getriggert durch den Wert vorher
            If eventSender.Checked Then
                'CheckState ungleich 0 dann Parameter setzen
                SetValue(4810, IIf(optStopImpOrSw.Item(1).Checked, 1, 0), Me.Handle.ToInt32)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Polls until Load has finished (bSwitchConfigActive), then clears bInit so edits are written,
    ''' moves focus to the grid and stops itself after that single pass.
    ''' </summary>
    Private Sub tmrSwitchConfig_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrSwitchConfig.Tick
        If bInit Then
            If bSwitchConfigActive = True Then
                bInit = False
                'Setzt den Fokus um das zufällige Auswählen eines Fensterobjektes zu vermeiden
                FlxGrd.Focus()
                tmrSwitchConfig.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Does nothing while offline. The read set is built on the first online call, or again after
    ''' it was dropped; if it cannot be built, values are still shown and the build is retried on
    ''' the next call.
    ''' </summary>
    Public Sub MainLoop()
        'Le/ je nach Verbingsstatus
        If bOnline Then
            If Not bStartSwitchSet Then MakeSwitchSet()
            'Schalterset starten
            If bStartSwitchSet Then
                StartSet(wSwitchInSetNumber)
            End If
            'Schalterzustände aktualisieren
            ShowSwitchValue()
            'Schalterset lesen
            If bStartSwitchSet Then ReadSet(wSwitchInSetNumber)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the read set from scratch, then marks it startable only if it holds at least one
    ''' entry and MakeSet succeeds.
    ''' </summary>
    Private Sub MakeSwitchSet()
        'Schaltersteuerungs-Set aufsetzen
        Dim i As Short

        bStartSwitchSet = False

        'Löschen Schaltersteuerungs-Set
        ClearSet(wSwitchInSetNumber, False)
        ' Adds each entry's switch value parameter to the set.
        For i = 0 To sSwitchConf.GetUpperBound(0)
            With sSwitchConf(i)
                'Prüfen ob Eingangsnummer eingetragen
                Dim bAddToSet As Boolean = True
                ' An entry with no digital input and no usable communication input (number or type
                ' zero or below) is still added if it uses neither digital nor communication
                ' input. For example wInputNum 0, wCommInputNum 3, wCommType 0 with
                ' bSwitchFunctOverDigIn True is left out.
                If .wInputNum <= 0 AndAlso (.wCommInputNum <= 0 OrElse .wCommType <= 0) Then
                    bAddToSet = Not .bSwitchFunctOverDigIn AndAlso Not .bSwitchFunctOverComm
                End If
                'Schaltervariable anmelden
                If bAddToSet Then AddToSet(.lSwitchValueNum, wSwitchInSetNumber)
            End With
        Next  ' i
        'Kanal abfragen
        AddToSet(lChannelValueNo, wSwitchInSetNumber)

        'Set aufsetzen
        If sSet(wSwitchInSetNumber).wSetLength <> 0 Then
            'Schalter-Set auf C1 aufsetzen
            bStartSwitchSet = MakeSet(wSwitchInSetNumber)
        End If

    End Sub

    'DESCRIPTION: Sets the heading of the columns and in the combo box.
    Public Sub SetLanguageText()
        ' Sets fonts, the window and frame titles, grid captions and label texts from sLanguage,
        ' then, after initialisation, rechecks every entry.
        Dim FntStyle As System.Drawing.FontStyle = FontStyle.Regular
        Dim wEntry As Short
        Dim ctlControl As System.Windows.Forms.Control

        'Einstellung der Font des Formulars ändern
        SetFormFont(Me, "")
        ' The frame gets one font, and the loop then gives each of its direct child controls its
        ' own font; nested controls are not reached by the loop.
        FntStyle = GetFontStyle(True, False, False, False)
        fraConfig.Font = New System.Drawing.Font(sDesktopFont.sName, sDesktopFont.wSize, FntStyle, GraphicsUnit.Point, sDesktopFont.cCharset)

        'Alle Controls umgehen
        For Each ctlControl In fraConfig.Controls
            FntStyle = GetFontStyle(False, False, False, False)
            ctlControl.Font = New System.Drawing.Font(sDesktopFont.sName, sDesktopFont.wSize, FntStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
        Next

        'Frame Titles
        Me.Text = sLanguage(947) '"Schalterfunktionen"
        fraSwitchs.Text = sLanguage(944) 'Schalter

        'Alle Flxgrd-Spaltennamen verändern
        With FlxGrd
            .BeginUpdate()

            .Cols("Value").Caption = sLanguage(550) 'Rohwerte
            .Cols("Name").Caption = sLanguage(549) 'Name
            ' The input column caption depends on which input kinds exist: only digital uses text
            ' 958, only analog text 1495, both text 1496. With neither, the caption is left
            ' unchanged.
            If bSwitchOverDI Or sInOutChannel.bSwitchOverAI Then
                If bSwitchOverDI And Not sInOutChannel.bSwitchOverAI Then
                    .Cols("DI No.").Caption = sLanguage(958) & " " & sLanguage(254)   'Eingangs-Nr.
                Else
                    If Not bSwitchOverDI And sInOutChannel.bSwitchOverAI Then
                        .Cols("DI No.").Caption = sLanguage(1495) & " " & sLanguage(254)    'Eingangs-Nr.
                    Else
                        .Cols("DI No.").Caption = sLanguage(1496) & " " & sLanguage(254)    'Eingangs-Nr.
                    End If
                End If
            End If
            ' The "Op" caption is set only when digital inputs exist as well as communication
            ' inputs.
            If bSwitchOverComm Then    'Optionen  Syncronisations-Funktion ,Kommunikations-Eingang
                If bSwitchOverDI Then .Cols("Op").Caption = sLanguage(680) 'Op
                .Cols("Komm DI No.").Caption = sLanguage(959) & " " & sLanguage(958) & "/" & sLanguage(784) & " " & sLanguage(254)  'Kommunikations-Eingang  'Eingangs-Nr.
                .Cols("Komm DI Type").Caption = sLanguage(959) & " " & sLanguage(934) 'Kommunikations-Eingang Typ
            End If

            .EndUpdate()
            .Refresh()
        End With


        'FrameLabels
        fraSwitchFunction(0).Text = sLanguage(940) 'Schalterfunktionen über Digitaleingänge
        fraSwitchFunction(1).Text = sLanguage(941) 'Schalterfunktionen über Kommunikationsmodule
        fraSwitchFunction(2).Text = sLanguage(1491) 'Schalterfunktionen über AnalogEingänge
        If sProperties.bPortConfigurationVariable Then
            lblSwitchInNum(0).Text = sLanguage(1499)
            lblSwitchInNum(1).Text = sLanguage(1499)
            lblSwitchInNum(2).Text = sLanguage(1499)
        Else
            lblSwitchInNum(0).Text = sLanguage(942) 'Eingang
            lblSwitchInNum(1).Text = sLanguage(942) 'Eingang
            lblSwitchInNum(2).Text = sLanguage(942) 'Eingang
        End If
        chkSwitchInvert(0).Text = sLanguage(943) 'inv
        chkSwitchInvert(1).Text = sLanguage(943) 'inv
        chkSwitchInvert(2).Text = sLanguage(943) 'inv

        lblPENodeNum.Text = sLanguage(945) 'Pe-Typ
        lblPESubType.Text = sLanguage(1494) 'Pe-Nr
        lblRohwert.Text = sLanguage(457) 'Rohwert
        fraReferenceValues.Text = sLanguage(1498) 'Schaltschwellen
        lblRefMin.Text = sLanguage(1492)
        lblRefMax.Text = sLanguage(1493)
        fraErrorLimits.Text = sLanguage(424)  'Error Limits
        lblErrorMin.Text = sLanguage(425)  'Error Limits
        lblErrorMax.Text = sLanguage(426)  'Error Limits

        'Impuls or Schalter
        optStopImpOrSw(1).Text = sLanguage(1040) 'Schalter
        optStopImpOrSw(0).Text = sLanguage(1041) 'Impuls

        'Schliessen
        cmdClose.Text = sLanguage(168)
        chkBrokenWireDetection.Text = sLanguage(1860)
        chkBrokenWireDetectionIntern.Text = sLanguage(1860)

        ' During initialisation the entries are not yet complete, so type texts and per-entry
        ' checks run only afterwards.
        If Not bInit Then
            'Type-String in der ComboBox aktualisieren
            SetTypeLngText()
            'Schalterfunktionen komplet überprüfen und aktualisieren
            For wEntry = 0 To wSwitchCount - 1
                'Prüfen ob Eingangsnummer eingetragen
                CheckChannelCommType(wEntry)
                'Zustand im FlxGrd aktualisieren
                ShowSwitchState(wEntry)
            Next 'wEntry
        End If

        ' Refreshes the error list in either case.
        ErrListShow()


    End Sub

    ''' <summary>
    ''' Renames every type entry in cmbCommType from its type number: 0 becomes the "no type" text
    ''' 1497, 1 or a negative number becomes text 934 followed by the number (1 gives "&lt;934&gt;
    ''' 1"), and any other number gets the channel type text. Each entry is copied out, renamed and
    ''' written back into the list.
    ''' </summary>
    Private Sub SetTypeLngText()
        Dim sTypeName As String = ""
        Dim i As Short
        If Me.cmbCommType.Items.Count > 0 Then
            For i = 0 To Me.cmbCommType.Items.Count - 1
                sCmbSelected = cmbCommType.Items.Item(i)
                'Typnamen anhand der Nummer finden
                Select Case sCmbSelected.lItemdata
                    Case 0 : sTypeName = sLanguage(1497) 'Kein Typ
                    Case Is < 2 : sTypeName = sLanguage(934) & " " & CStr(sCmbSelected.lItemdata)
                    Case Else : sTypeName = GetChannelTypeText(CShort(sCmbSelected.lItemdata), True, 0)
                End Select

                sCmbSelected.sListName = sTypeName
                cmbCommType.Items.Item(i) = sCmbSelected

            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds all switch data for the connected unit. It returns True only when BuildSwitchs
    ''' reports more than zero switches. Only ApplicationException is caught and shown; any other
    ''' exception reaches the caller, which is Load or the version change handling.
    ''' </summary>
    Private Function InitSwitchs() As Boolean
        Try
            InitSwitchs = False
            bSwitchOverDI = False
            bSwitchOverComm = False
            bBWDAvailable = False
            bBWDInternAvailable = False

            'Aktualisierung beim Aktualisieren der Parameter
            ReDim sSwitchConf(0)
            ' The selection goes back to entry 0 and both range arrays to a single element before
            ' being refilled.
            wSwitchIndex = 0
            ReDim lSetParamStart(0)
            ReDim lSetParamStop(0)

            ' Rebuilds the type table and records whether any communication type is usable.
            bSwitchOverCommConfig = CommTypeExist()
            sCommTypes = sCommTypesSample

            'Schalter-Nummer Bereiche
            Dim wNumberLoop As Short
            ' "<> Nothing" on a number compares with 0. A first range starting at 0, or a unit
            ' file that declares no range, falls through to the fixed default range below.
            If sInOutChannel.sSwitchNumberRange IsNot Nothing AndAlso sInOutChannel.sSwitchNumberRange(0).X <> Nothing Then
                ' Each declared range X..Y becomes the parameter numbers X+2000..Y+2000, each
                ' capped at lAktMaxNumber; for example 810..849 gives 2810..2849, and with
                ' lAktMaxNumber 2830 the stop becomes 2830.
                For wNumberLoop = 0 To UBound(sInOutChannel.sSwitchNumberRange)
                    ReDim Preserve lSetParamStart(wNumberLoop)
                    ReDim Preserve lSetParamStop(wNumberLoop)

                    lSetParamStart(wNumberLoop) = sInOutChannel.sSwitchNumberRange(wNumberLoop).X + 2000
                    lSetParamStop(wNumberLoop) = sInOutChannel.sSwitchNumberRange(wNumberLoop).Y + 2000
                    If lSetParamStart(wNumberLoop) > lAktMaxNumber Then lSetParamStart(wNumberLoop) = lAktMaxNumber
                    If lSetParamStop(wNumberLoop) > lAktMaxNumber Then lSetParamStop(wNumberLoop) = lAktMaxNumber

                Next wNumberLoop
            Else
                ' The default covers 2849 - 2810 + 1 = 40 parameter numbers and is capped in the
                ' same way.
                lSetParamStart(0) = 2810 'PE3 input 1..40
                lSetParamStop(0) = 2849
                If lSetParamStart(0) > lAktMaxNumber Then lSetParamStart(0) = lAktMaxNumber
                If lSetParamStop(0) > lAktMaxNumber Then lSetParamStop(0) = lAktMaxNumber
            End If
            ' The communication invert flag starts cleared on every rebuild.
            bCommInvert = False

            'Steuerungs-Eingang der C1
            If sInOutChannel.bSwitchOverPE = True Then
                ' Re-dimensioning to the item count gives count + 1 elements: slot 0 for the unit
                ' and one slot per PE type. wPENodeType must hold at least as many entries as
                ' cmbPEType.
                ReDim wPEDigIn(cmbPEType.Items.Count)
                wPEDigIn(0) = sInOutChannel.wMaxDigitalIn
                For wNumberLoop = 0 To cmbPEType.Items.Count - 1
                    wPEDigIn(wNumberLoop + 1) = GetCanPEInOut(eCanPEInOut.eCanPEHwSchalter, wPENodeType(wNumberLoop))
                Next
            End If

            'Schalterfunktionen aufbauen
            If BuildSwitchs() > 0 Then

                'Listbuild
                SwitchListbuild()

                'Haupt-Aktualisierungsschleife initialisieren
                MainLoop()

                ' Reached only after the list has been built and one MainLoop pass has run.
                InitSwitchs = True
            End If

        Catch ex As ApplicationException
            MessageBox.Show(ex.Message)

        End Try
    End Function

    ''' <summary>
    ''' Refreshes the communication type list when communication inputs exist, resets every data row
    ''' to UserData 0 with a gray LED, and lets ShowSwitchValue repaint. Rows are addressed directly
    ''' as i + lRowOffset, whereas ShowConfigErr finds rows through the Index column.
    ''' </summary>
    Private Sub SwitchListRebuild()
        Dim i As Integer
        Dim lRow As Integer
        'Prüfen ob eine neue CAN-PE-Node hinzugefügt wurden
        If bSwitchOverComm Then CommTypeList()
        'Alle Zeile von raus setzen
        For i = 0 To UBound(sSwitchConf)
            lRow = i + lRowOffset
            FlxGrd.Rows(lRow).UserData = 0
            FlxGrd.SetCellImage(lRow, 0, myLEDs("gray"))
        Next ' i
        ShowSwitchValue()
    End Sub

    ''' <summary>
    ''' Refills the type combo box and the communication input combo box with a single "0" entry
    ''' each, then adds the active types.
    ''' </summary>
    Private Sub CommTypeList()
        'Combo-CommType füllen
        Dim i As Short

        cmbCommType.Items.Clear()
        sCmbSelected.sListName = "0"
        sCmbSelected.lItemdata = 0
        cmbCommType.Items.Add(sCmbSelected)
        cmbSwitchInNum(1).Items.Clear()
        sCmbSelected.sListName = "0"
        sCmbSelected.lItemdata = 0
        cmbSwitchInNum(1).Items.Add(sCmbSelected)

        ' Index 1 keeps the default False from the ReDim in CommTypeExist, so only type 2 and
        ' types 3 to 18 can appear, in ascending order.
        For i = 1 To UBound(sCommTypes)
            If sCommTypes(i).bProtocolActiv Then
                sCmbSelected.sListName = CStr(i)
                sCmbSelected.lItemdata = i
                cmbCommType.Items.Add(sCmbSelected)
            End If
        Next ' i
        SetTypeLngText()

        'Schalter des aktuellen Datensatzes 
        If sSwitchConf(wSwitchIndex).wCommType = 2 Then
            cmbPEType.Visible = True
            lblPESubType.Visible = True
        Else
            cmbPEType.Visible = False
            lblPESubType.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when both the input number and the type are non-zero (comparing a Short
    ''' with Nothing compares with 0) and the input lies in the type's range. Type 2 uses 1 up to
    ''' the PE module's switch input count, and every other type uses its min/max from sCommTypes;
    ''' for example with range 1..16, input 17 gives False. wTypNum must lie within sCommTypes'
    ''' bounds.
    ''' </summary>
    Private Function InputNumConformToType(ByVal wInputNum As Short, ByVal wTypNum As Short, ByVal wPEIndex As Short) As Boolean
        'Existenz eines gültigen Typs
        InputNumConformToType = False
        If wInputNum <> Nothing And wTypNum <> Nothing Then
            'Ein- und Ausgangsnummer überprüfen
            If wTypNum = 2 Then
                Dim wRangeMin As Short = 1
                Dim wRangeMax As Short = GetCanPEInOut(eCanPEInOut.eCanPEHwSchalter, wPEIndex)
                If wInputNum >= wRangeMin And wInputNum <= wRangeMax Then InputNumConformToType = True
            Else
                If wInputNum >= sCommTypes(wTypNum).wMinInputNumber And wInputNum <= sCommTypes(wTypNum).wMaxInputNumber Then InputNumConformToType = True
            End If
        End If

    End Function

    'DESCRIPTION: This function returns True if at least
    ' one Kommunikation type is available for anything
    ' but an Schalterfunktion.
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Function CommTypeExist() As Boolean
        ' Builds a fresh table of 19 types, 0 to 18, and returns True as soon as any one of them
        ' is active.
        Dim wCount As Short

        CommTypeExist = False
        ReDim sCommTypesSample(18)
        With sCommTypesSample(2)
            .bProtocolActiv = False
            ' Type 2 is offered only when the unit has CAN PE nodes and GetCanPEParam has set
            ' bSwitchCanPENodes. Its min/max stay 0, because its range comes from GetCanPEInOut in
            ' InputNumConformToType.
            If sInOutChannel.bCanPENodes Then
                'Zeiger auf die erste PE und Werte definieren
                Call GetCanPEParam()
                If bSwitchCanPENodes Then
                    .sTypeName = GetChannelTypeText(2, False, 25)
                    .bProtocolActiv = True
                    CommTypeExist = True
                End If
            End If
        End With

        ' Types 3 to 18 are offered when sChannelTypeInfo, read right after GetChannelTypeText for
        ' the same type, allows the type and has positive min and max values.
        For wCount = 3 To 18
            With sCommTypesSample(wCount)
                .sTypeName = GetChannelTypeText(wCount, False, 25)
                If sChannelTypeInfo.bChannelTypeAllowed And sChannelTypeInfo.wMin > 0 And sChannelTypeInfo.wMax > 0 Then
                    .wMinInputNumber = sChannelTypeInfo.wMin
                    .wMaxInputNumber = sChannelTypeInfo.wMax
                    .bProtocolActiv = True
                    CommTypeExist = True
                Else
                    .bProtocolActiv = False
                End If
            End With
        Next wCount


    End Function

    'DESCRIPTION: Enable the Kommunikation UI
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        ' Dispatches communication status messages. Most messages reload the shown switch state; a
        ' parameter definition change closes the form.
        Dim sSystemName As String = ""

        'Prüfen ob Meldung gesendet
        Select Case eStatus
            ' The three function frames can be edited only with full parameter access.
            Case Kommunikation.eCommStatus.eParamAccessChange

                If bFullAccess = False Then
                    fraSwitchFunction(0).Enabled = False
                    fraSwitchFunction(1).Enabled = False
                    fraSwitchFunction(2).Enabled = False
                Else
                    fraSwitchFunction(0).Enabled = True
                    fraSwitchFunction(1).Enabled = True
                    fraSwitchFunction(2).Enabled = True
                End If

            Case Kommunikation.eCommStatus.eParamsChanged
                'Schalter Parameternummer eingeben
                NewInitSwitchState()

            Case Kommunikation.eCommStatus.eChangeToOnline
                'Zurücksetzen
                bDC6SwitchParamChanged = False
                'Schalterfunktionen Parameternummer eingeben
                NewInitSwitchState()

            ' Marking the set as not started makes MainLoop build it again once the connection is
            ' back online.
            Case Kommunikation.eCommStatus.eChangeToOffline
                'Schaltersteuerungs-Set abmelden
                bStartSwitchSet = False
                'Schalterzustände aktualisieren
                ShowSwitchValue()

            Case Kommunikation.eCommStatus.eChangeParDef
                'Das Formular ausladen
                Me.Close()

            ' Returns without change when the same system is still connected. It closes the form
            ' when the new board has no switch inputs, and otherwise rebuilds everything with
            ' bInit set so control refills write nothing.
            Case Kommunikation.eCommStatus.eVersionChange
                bVersionChange = False
                'Prüfen ob es sich noch um das gleiche Board handelt
                sSystemName = sProperties.sSystemName & "_" & CStr(sVersion.lHardwareTyp) & "_" & sProperties.sSoftwareVersionName
                If sMySystemName = sSystemName Then Exit Sub
                'Prüfen ob neues Board nach Schalterfunktionen taug
                If sInOutChannel.wMaxSwitchInCount = 0 Then Me.Close() : Exit Sub
                'Formular neu legen !
                bInit = True

                If InitSwitchs() Then
                    sMySystemName = sSystemName
                    'Hilfsvariable für DC6C, C1BR Konfigurationsänderung
                    If sVersion.lHardwareTyp = 600 Or sVersion.lHardwareTyp = 7100 Or sVersion.lHardwareTyp = 7101 Or sVersion.lHardwareTyp = 7102 Or sVersion.lHardwareTyp = 7104 Or sVersion.lHardwareTyp = 7106 Or sVersion.lHardwareTyp = 7108 Or sVersion.lHardwareTyp = 7109 Then
                        bDC6Configuration = True
                    Else
                        bDC6Configuration = False
                    End If

                    ' The window is only widened, never narrowed, and is re-centered only when
                    ' widened.
                    If bSwitchOverComm And bSwitchOverDI Then
                        If Me.Width < 900 Then
                            Me.Width = 900
                            Me.Left = (gfrmMain.Width - Me.Width) / 2
                            Me.Top = (gfrmMain.Height - Me.Height) / 3
                        End If
                    End If

                    SetLanguageText()
                    InitSevList()
                    bInit = False

                    'Anzeigen beim Laden
                    ItemIndexChange(0)
                    bVersionChange = True
                Else
                    Me.Close()
                End If

            ' Reloads once after a version change, when its parameters have arrived.
            Case Kommunikation.eCommStatus.eVersionChangeParamsLoaded
                If bVersionChange Then
                    bVersionChange = False
                    NewInitSwitchState()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Creates the "Red" and "Black" styles on first use, then colors the row of entry wIndex,
    ''' found through the Index column from lRowOffset on. Column 1 is always colored, columns 2 and
    ''' 3 depend on the input kinds, and wPESubItemNo plus the column after it are colored when
    ''' communication inputs exist.
    ''' </summary>
    Private Sub ShowConfigErr(ByVal wIndex As Short)
        Dim cStyleErr As CellStyle
        Dim lRow As Integer

        If FlxGrd.Styles("Red") Is Nothing Then
            FlxGrd.Styles.Add("Red")
            FlxGrd.Styles("Red").ForeColor = Color.Red
        End If
        If FlxGrd.Styles("Black") Is Nothing Then
            FlxGrd.Styles.Add("Black")
            FlxGrd.Styles("Black").ForeColor = Color.Black
        End If
        If sSwitchConf(wIndex).wErrCode > 0 Then
            cStyleErr = FlxGrd.Styles("Red")
        Else
            cStyleErr = FlxGrd.Styles("Black")
        End If
        lRow = FlxGrd.FindRow(wIndex, lRowOffset, FlxGrd.Cols("Index").Index, False)

        FlxGrd.SetCellStyle(lRow, 1, cStyleErr)
        If bSwitchOverDI Then
            FlxGrd.SetCellStyle(lRow, 2, cStyleErr)
            If bSwitchOverComm Then FlxGrd.SetCellStyle(lRow, 3, cStyleErr)
        End If
        If bSwitchOverComm Then
            FlxGrd.SetCellStyle(lRow, wPESubItemNo, cStyleErr)
            FlxGrd.SetCellStyle(lRow, wPESubItemNo + 1, cStyleErr)
        End If

    End Sub

    'The gets focus. Select all our text.
    Private Sub txtBox_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefMin.Enter, txtErrorMin.Enter, txtErrorMax.Enter, txtRefMax.Enter
        ' BeginInvoke delays select-all until focus handling has finished, so a mouse click
        ' placing the caret does not undo the selection.
        Dim akt As TextBox

        akt = eventSender
        BeginInvoke(New Action(Sub() SelectAllText(akt)))

    End Sub

    Private Sub txtRefMax_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtRefMax.Leave
        ' The string vbCrLf converts to its first character, a carriage return, so leaving the box
        ' goes through the same handling as pressing Enter.
        txtRefMax_KeyPress(txtRefMax, New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.vbCrLf))
    End Sub

    Private Sub txtErrorMin_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtErrorMin.Leave
        txtErrorMin_KeyPress(txtErrorMin, New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.vbCrLf))
    End Sub

    Private Sub txtErrorMax_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtErrorMax.Leave
        txtErrorMax_KeyPress(txtErrorMax, New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.vbCrLf))
    End Sub


    'The focus is changing. Update if the value has been changed.
    Private Sub txtRefMin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefMin.Leave
        txtRefMin_KeyPress(txtRefMin, New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.vbCrLf))
    End Sub

#End Region
#Region "Schalterstatus FlxGrid Funktionen"
    ''' <summary>
    ''' Styles the grid. Every column is read-only and non-draggable, only Name, DI No., Komm DI No.
    ''' and Komm DI Type can be sorted, and Value gets the fixed style. Row 0 gets the header style
    ''' "new1", and the filter row is created only once. Any exception is shown in full.
    ''' </summary>
    Private Sub InitSevList()
        Dim CellStyleAct As CellStyle
        Dim i As Integer = 0

        Try
            With FlxGrd

                .BeginUpdate()

                .ScrollBars = ScrollBars.Both
                .ShowSortPosition = ShowSortPositionEnum.None
                .Cols(0).ImageAlign = ImageAlignEnum.Scale
                .SelectionMode = SelectionModeEnum.Row
                .FocusRect = FocusRectEnum.None

                .UseCompatibleTextRendering = False
                ' jedem Feld einen Style zuweisen und füllen
                .Styles.Focus.BackColor = .Styles.Highlight.BackColor
                .Styles.Fixed.BackColor = .Styles.Normal.BackColor
                .Styles.Fixed.Border.Color = .Styles.Normal.Border.Color
                .Styles.EmptyArea.Border.Style = .Styles.Normal.Border.Style
                .Styles.EmptyArea.Border.Width = .Styles.Normal.Border.Width
                .Styles.EmptyArea.Border.Color = .Styles.Normal.Border.Color
                .Styles.EmptyArea.Border.Direction = .Styles.Normal.Border.Direction
                .Styles.EmptyArea.BackColor = .Styles.Normal.BackColor
                .Styles.Editor.BackColor = SystemColors.Window
                .Styles.Editor.ForeColor = SystemColors.WindowText
                .ExtendLastCol = True

                For Each ColAct As Column In .Cols
                    ColAct.AllowEditing = False
                    ColAct.AllowDragging = False
                    ColAct.AllowResizing = True
                    ColAct.AllowFiltering = AllowFiltering.Custom
                    If ColAct.Name = "Name" Or ColAct.Name = "DI No." Or ColAct.Name = "Komm DI No." Or ColAct.Name = "Komm DI Type" Then
                        ColAct.AllowSorting = True
                    Else
                        ColAct.AllowSorting = False
                    End If
                    Select Case ColAct.Name
                        Case "Value" : ColAct.Style = .Styles.Fixed
                        Case "DI No.", "Komm DI No." : ColAct.TextAlign = TextAlignEnum.CenterCenter
                        Case Else : ColAct.TextAlign = TextAlignEnum.LeftCenter
                    End Select
                Next

                'definieren eines neuen Styles
                If .Styles("new" & CStr(1)) Is Nothing Then
                    .Styles.Add("new" & CStr(1))
                End If
                CellStyleAct = .Styles("new" & CStr(1))
                With CellStyleAct
                    .BackColor = SystemColors.Control
                    .TextAlign = TextAlignEnum.CenterCenter
                    .Border.Color = SystemColors.ControlDark
                End With

                'Indexierte Spaltenbeschriftung
                'Index Überschrift definieren
                .Rows(0).Style = CellStyleAct
                .SetCellStyle(0, 0, CellStyleAct)
                .DrawMode = DrawModeEnum.OwnerDraw
                If flxFilter Is Nothing Then
                    flxFilter = New cFilterRow(FlxGrd, -1, SortFlags.None)
                    flxFilter.Visible = True
                End If

                .EndUpdate()
                .Refresh()

            End With

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' iCurrItemIndex is an sSwitchConf index, not a grid row. The entry is shown, checked, and the
    ''' error list refreshed, in that order.
    ''' </summary>
    Private Sub ItemIndexChange(ByVal iCurrItemIndex As Integer)

        wSwitchIndex = iCurrItemIndex
        ShowSwitchIn()

        CheckConfiguration(wSwitchIndex)

        ErrListShow()

    End Sub

    ''' <summary>
    ''' Before a data row is selected, the highlight text turns red when its entry has an error
    ''' code. The Count check keeps an Index value beyond the array from raising an error.
    ''' </summary>
    Private Sub FlxGrd_BeforeSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles FlxGrd.BeforeSelChange
        Dim wIndex As Integer

        If e.NewRange.r1 >= lRowOffset And FlxGrd.Cols.Count > 1 Then
            wIndex = CInt(FlxGrd(e.NewRange.r1, FlxGrd.Cols("Index").Index))
            If sSwitchConf.Count > wIndex AndAlso sSwitchConf(wIndex).wErrCode > 0 Then
                FlxGrd.Styles.Highlight.ForeColor = Color.Red
            Else
                FlxGrd.Styles.Highlight.ForeColor = Color.Black
            End If
        End If
    End Sub

    ''' <summary>
    ''' KeyUp runs after the grid has moved, so Up/Down select the entry now under the cursor.
    ''' Delete sets each available input combo box to item 0, and each change writes through
    ''' cmbSwitchInNum_SelectedIndexChanged.
    ''' </summary>
    Private Sub FlxGrd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FlxGrd.KeyUp
        Dim wIndex As Integer

        If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
            wIndex = CInt(FlxGrd(FlxGrd.Row, FlxGrd.Cols("Index").Index))
            ItemIndexChange(wIndex)
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Delete Then
            If bSwitchOverDI Then cmbSwitchInNum(0).SelectedIndex = 0
            If sInOutChannel.bSwitchOverAI Then cmbSwitchInNum(2).SelectedIndex = 0
            If bSwitchOverComm Then cmbSwitchInNum(1).SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Only left clicks on a cell change the shown entry.
    ''' </summary>
    Private Sub FlxGrd_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlxGrd.MouseClick
        Dim wIndex As Integer

        If e.Button = Windows.Forms.MouseButtons.Left And FlxGrd.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell Then
            wIndex = CInt(FlxGrd(FlxGrd.Row, FlxGrd.Cols("Index").Index))
            ItemIndexChange(wIndex)
        End If
    End Sub

    'BrokenWirteDetection
    Private Sub chkBrokenWireDetectionIntern_CheckedChanged(sender As Object, e As EventArgs) Handles chkBrokenWireDetectionIntern.CheckedChanged
        ' The Enabled check keeps changes made while the box is disabled from writing. After the
        ' write the entry is reloaded, checked and the error list refreshed.
        If bInit = False And chkBrokenWireDetectionIntern.Enabled = True Then
            SetValue(sSwitchConf(wSwitchIndex).lBrokenWireEnableParamNum, chkBrokenWireDetectionIntern.CheckState, Me.Handle.ToInt32)
            'Alle Bedienelemente ein- bzw. ausschalten und gültigen Datensatz laden
            NewInitSwitchState()
            'durch Konfigurieren mögliche Konfigurationsfehler prüfen und evtl. auswerten
            CheckConfiguration(wSwitchIndex)
            ErrListShow()
        End If
    End Sub

    Private Sub FlxGrd_BeforeSort(sender As Object, e As SortColEventArgs) Handles FlxGrd.BeforeSort

    End Sub

#End Region

#Region "Switch input entry"
    ''' <summary>
    ''' Index 1 chooses the communication input, 0 and 2 the digital or analog input of the shown
    ''' switch function; the choice is written and the function shown again.
    ''' </summary>
    Private Sub cmbSwitchInNum_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Ignored during initialisation or with no selection. The chosen lItemdata is written
        ' negated when the matching invert flag is set; for example input 5 with inversion writes
        ' -5. Digital and analog input both write lInputParamNum.
        Dim Index As Short = cmbSwitchInNum.GetIndex(eventSender)
        If bInit Or cmbSwitchInNum(Index).SelectedIndex < 0 Then Exit Sub
        Dim lValue As Integer = CType(cmbSwitchInNum(Index).SelectedItem, Comboboxstructur).lItemdata
        With sSwitchConf(wSwitchIndex)
            If Index = 1 Then
                SetValue(.lCommInputParamNum, If(.bInvertCommInput, -lValue, lValue), Me.Handle.ToInt32)
            Else
                SetValue(.lInputParamNum, If(If(Index = 0, .bInvertDI, .bInvertAI), -lValue, lValue), Me.Handle.ToInt32)
            End If
        End With
        NewInitSwitchState()
    End Sub

    ''' <summary>
    ''' An inverted input is written as the negative input number (index 0 digital, 1 communication,
    ''' 2 analog input).
    ''' </summary>
    Private Sub chkSwitchInvert_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Stores the invert flag, then rewrites the parameter's current value with the new sign:
        ' value 7 becomes -7 when checked and 7 when unchecked. A value of 0 stays 0, and if the
        ' parameter number is not found nothing is written although the flag is still stored.
        Dim Index As Short = chkSwitchInvert.GetIndex(eventSender)
        If bInit Then Exit Sub
        Dim bInvert As Boolean = (chkSwitchInvert(Index).CheckState = CheckState.Checked)
        With sSwitchConf(wSwitchIndex)
            Select Case Index
                Case 0 : .bInvertDI = bInvert
                Case 1 : .bInvertCommInput = bInvert
                Case Else : .bInvertAI = bInvert
            End Select
            Dim lNumber As Integer = If(Index = 1, .lCommInputParamNum, .lInputParamNum)
            Dim lIndex As Integer = GetParamIndexByNumber(lNumber)
            If lIndex >= 0 Then
                Dim fInput As Double = Math.Abs(sParams(lIndex).fValue)
                SetValue(lNumber, If(bInvert, -fInput, fInput), Me.Handle.ToInt32)
            End If
        End With
        NewInitSwitchState()
    End Sub

    ''' <summary>
    ''' The chosen communication type is written; the PE module type only applies to type 2.
    ''' </summary>
    Private Sub cmbCommType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' wCommType is updated at once so the entry already holds the new type; the PE module
        ' controls are shown only for type 2.
        If bInit Or cmbCommType.SelectedIndex < 0 Then Exit Sub
        Dim lValue As Integer = CType(cmbCommType.SelectedItem, Comboboxstructur).lItemdata
        SetValue(sSwitchConf(wSwitchIndex).lCommTypeParamNum, lValue, Me.Handle.ToInt32)
        sSwitchConf(wSwitchIndex).wCommType = CShort(lValue)
        cmbPEType.Visible = (lValue = 2)
        lblPESubType.Visible = (lValue = 2)
        NewInitSwitchState()
    End Sub

    Private Sub cmbPEType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Writes the chosen PE module type's lItemdata to the PE subtype parameter of the shown
        ' entry.
        If bInit Or cmbPEType.SelectedIndex < 0 Then Exit Sub
        SetValue(sSwitchConf(wSwitchIndex).lPESubTypeParamNum, CType(cmbPEType.SelectedItem, Comboboxstructur).lItemdata, Me.Handle.ToInt32)
        NewInitSwitchState()
    End Sub

    ''' <summary>
    ''' As chkBrokenWireDetectionIntern: writes the broken-wire enable of the shown switch function.
    ''' </summary>
    Private Sub chkBrokenWireDetection_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Unlike the intern variant, this only reloads and does not rerun CheckConfiguration or
        ' ErrListShow.
        If bInit = False And chkBrokenWireDetection.Enabled = True Then
            SetValue(sSwitchConf(wSwitchIndex).lBrokenWireEnableParamNum, chkBrokenWireDetection.CheckState, Me.Handle.ToInt32)
            NewInitSwitchState()
        End If
    End Sub

    ''' <summary>
    ''' All four limit boxes hand each key press to ParamBoxKeyPress with the form handle; their
    ''' Leave handlers call these same handlers with a carriage return.
    ''' </summary>
    Private Sub txtRefMin_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtRefMin.KeyPress
        ParamBoxKeyPress(txtRefMin, e, Me.Handle.ToInt32)
    End Sub

    Private Sub txtRefMax_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtRefMax.KeyPress
        ParamBoxKeyPress(txtRefMax, e, Me.Handle.ToInt32)
    End Sub

    Private Sub txtErrorMin_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtErrorMin.KeyPress
        ParamBoxKeyPress(txtErrorMin, e, Me.Handle.ToInt32)
    End Sub

    Private Sub txtErrorMax_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtErrorMax.KeyPress
        ParamBoxKeyPress(txtErrorMax, e, Me.Handle.ToInt32)
    End Sub
#End Region

End Class
