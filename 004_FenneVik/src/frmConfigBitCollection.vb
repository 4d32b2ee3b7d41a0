' Edits the sixteen bit-to-parameter assignments of each bit collection and the inversion flag of
' each bit, showing one collection at a time in a grid with hosted combo boxes. Load builds both
' grids and the combos, reads the collections, and ShowBitColl copies the selected sBitCollection
' entry into the name cells, combos and checkboxes. Name and checkbox edits flow back through
' ChangeBitParam or the CellChecked handler into SetParamInColl. SetParamInColl writes the
' assignment and, where the control supports number extension, the inversion mask through
' SetValue. wBitCollNum, set by ShowBitColl, tells most edit handlers which collection a change
' goes to. ConnectionStatusChange and the timer keep the form in step with the connection,
' reloading the collections or closing the form.
Option Strict Off
Option Explicit On
Imports System.Text.RegularExpressions

Friend Class frmConfigBitCollection
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds one collection in memory. Slot n of each array describes bit 15 - n, which both the
    ''' grid layout in ShowBitColl and the mask Pow(2, 15 - n) rely on. The arrays are only
    ''' allocated by Initialize, which ReDims each to 16 elements (0 to 15).
    ''' </summary>
    Private Structure BitCollStruct
        'Bitkollektion
        Dim lCollParamNumber As Integer                     'Parameter- nummer
        ''' <summary>
        ''' Parameter that SetParamInColl writes the slot's assignment value to, one per slot.
        ''' </summary>
        <VBFixedArray(15)> Dim lAssignParamNumber() As Integer 'Parameter- nummer
        ''' <summary>
        ''' Number of the parameter assigned to the slot. 0 means unassigned, and ShowBitColl then
        ''' clears the slot's inversion.
        ''' </summary>
        <VBFixedArray(15)> Dim lBitParamNumber() As Integer    'Parameter- nummer
        ''' <summary>
        ''' Display text in the form "number  name" as shown in the combo, or empty. ChangeBitParam
        ''' parses the number from it.
        ''' </summary>
        <VBFixedArray(15)> Dim sParameter() As String       'Parameter- name
        <VBFixedArray(15)> Dim bInvers() As Boolean
        ''' <summary>
        ''' Parameter that receives the inversion mask. It is only written when it is above 0 and
        ''' the control supports number extension.
        ''' </summary>
        Dim lParamNumberSign As Integer
        ''' <summary>
        ''' Inversion mask with bit 15 - n set when slot n is inverted; slot 2 sets 2^13 = 8192. It
        ''' is a Double, so with Option Strict Off the And/Or operations on it convert it to an
        ''' integer first.
        ''' </summary>
        Dim fBitCollInverted As Double
        Public Sub Initialize()
            ReDim lAssignParamNumber(15)
            ReDim lBitParamNumber(15)
            ReDim sParameter(15)
            ReDim bInvers(15)
        End Sub
    End Structure

    ''' <summary>
    ''' Indexed by collection number, the same index as cmbCollectionNum.SelectedIndex.
    ''' </summary>
    Private sBitCollection() As BitCollStruct   'Feld für Read-Write Zugriff auf Kollektionen
    Private wNumberOfColl As Short
    ''' <summary>
    ''' Index of the collection currently shown. It is set only by ShowBitColl and tells the edit
    ''' handlers where a change belongs.
    ''' </summary>
    Private wBitCollNum As Short
    ''' <summary>
    ''' bInit records whether the collections were read. While bInitForm is False, the next timer
    ''' tick checks bInit and closes the form if it is False.
    ''' </summary>
    Private bInitForm As Boolean
    Private bInit As Boolean
    ''' <summary>
    ''' Identity built from system name, hardware type and software version name. eVersionChange
    ''' compares against it to decide whether to reload.
    ''' </summary>
    Private sMySystemName As String = ""
    Private bSetInit As Boolean
    Private bValueRead As Boolean
    Private wLastParamFieldIndex As Short
    ''' <summary>
    ''' Set after a re-read so that the following eVersionChangeParamsLoaded reloads the values and
    ''' redraws once.
    ''' </summary>
    Private bVersionChange As Boolean
    ''' <summary>
    ''' Keeps SelectedIndexChanged from redrawing and moving focus while Load sets the first
    ''' selection.
    ''' </summary>
    Private bFormIsLoaded As Boolean = False
    Private cmbParamStr As String
    Private iTabOrder As Short = 0   'Tab Order 1 = Forward 2 = Backward
    ''' <summary>
    ''' 17 slots. Slot 16 - n holds the combo for collection slot n, so slot 0 stays Nothing.
    ''' </summary>
    Private CmbBoxList As New List(Of C1.Win.C1List.C1Combo)
    ''' <summary>
    ''' Hosted combos keyed by creation number 1 to 16. They are repositioned on every grid Paint.
    ''' </summary>
    Private CollComboInList As New Dictionary(Of Integer, AS_module.HostedControl)

    ''' <summary>
    ''' Records the Tab direction before the base moves focus, so SetFocus_FlxParameterToBits can pick the
    ''' first or last bit field.
    ''' </summary>
    Protected Overrides Function ProcessTabKey(ByVal forward As Boolean) As Boolean
        If forward Then
            iTabOrder = 1 ' Forward
        Else
            iTabOrder = 2 'Backward
        End If
        Return MyBase.ProcessTabKey(forward)
    End Function

    ''' <summary>
    ''' Points the help provider at the current help file each time the form becomes visible.
    ''' </summary>
    Private Sub thisForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub

    ''' <summary>
    ''' Under Windows this also runs when Load sets SelectedIndex; Mono raises no TextChanged for a
    ''' DropDownList's selection, so Load shows the collection itself. On a user change both
    ''' handlers may run and the grid is drawn twice.
    ''' </summary>
    Private Sub cmbCollectionNum_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCollectionNum.TextChanged
        ShowBitColl(cmbCollectionNum.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Does nothing during Load, which shows the first collection itself. After Load it redraws and
    ''' places the selection in the grid according to the last Tab direction.
    ''' </summary>
    Private Sub cmbCollectionNum_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCollectionNum.SelectedIndexChanged
        If bFormIsLoaded Then
            ShowBitColl(cmbCollectionNum.SelectedIndex)
            SetFocus_FlxParameterToBits()
        End If
    End Sub

    Private Sub cmbCollectionNum_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cmbCollectionNum.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Or eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
            'value will be shown by the change event
        End If
    End Sub

    ''' <summary>
    ''' Every typed character is replaced by Chr(0) and marked handled. The collection can therefore
    ''' only be changed through the list or the arrow keys.
    ''' </summary>
    Private Sub cmbCollectionNum_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbCollectionNum.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        KeyAscii = 0
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Order matters here. InitSevList and CreateCombo must build the grid and combos before
    ''' ShowBitColl fills them. bFormIsLoaded is set last, so setting SelectedIndex here does not
    ''' also trigger the focus logic. If InitBitColl fails, bInit stays False.
    ''' </summary>
    Private Sub frmConfigBitCollection_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Cursor.Current = Cursors.WaitCursor
        Tag = kBitCollConfigNumber 'BitColl darf nicht geöffnet sein solange die ControlSoftwareVersion eingelesen wird.
        bInit = False
        bInitForm = False

        InitSevList()
        IniLoadPos(Me, "BitCollection")
        SetLanguageText()
        CreateCombo()

        'Bitkollektionen einlesen

        If InitBitColl() Then
            cmbCollectionNum.SelectedIndex = 0
            ShowBitColl(cmbCollectionNum.SelectedIndex)
            ' Remembered so that ConnectionStatusChange can tell on eVersionChange whether another
            ' system is now connected.
            sMySystemName = sProperties.sSystemName & "_" & sVersion.lHardwareTyp & "_" & sProperties.sSoftwareVersionName
            ConnectionStatusChange(eCommStatus.eParamAccessChange)
            ShowValues()
            bInit = True
        End If

        bBitCollConfigActive = True
        ' The timer is started even when reading failed, because its first tick is what closes the
        ' form in that case.
        tmrBitCollection.Enabled = True

        Cursor.Current = Cursors.Default
        bFormIsLoaded = True
    End Sub

    Private Sub frmConfigBitCollection_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub
    ''' <summary>
    ''' Sets the captions from the language table. Both ratio headers are padded with a space on
    ''' each side, as in InitSevList.
    ''' </summary>
    Public Sub SetLanguageText()

        SetFormFont(Me, "")
        Text = sLanguage(908)
        cmdCancel.Text = sLanguage(168)
        cmdPrint.Text = sLanguage(157)
        FlxParameterToBits(0, 4) = " " & sLanguage(467) & " " 'Verhältnis
        FlxParameterToBits(0, 9) = " " & sLanguage(467) & " " 'Verhältnis
    End Sub

    ''' <summary>
    ''' Parses the parameter number from text in the form "number  name", so "45  Temp" gives 45.
    ''' Text without a space, including empty text, unassigns the slot (number 0, empty name). CInt
    ''' fails if the part before the first space is not a number. The slot of the shown collection
    ''' is then written through SetParamInColl.
    ''' </summary>
    Private Sub ChangeBitParam(ByRef Index As Short, ByVal ParamText As String)

        With sBitCollection(wBitCollNum)
            If ParamText.IndexOf(" ") <> -1 Then
                .sParameter(Index) = ParamText
                .lBitParamNumber(Index) = CInt(ParamText.Substring(0, ParamText.IndexOf(" ")))
            Else
                .sParameter(Index) = ""
                .lBitParamNumber(Index) = 0
            End If
        End With

        SetParamInColl(wBitCollNum, Index)

    End Sub
    ''' <summary>
    ''' Copies collection Index into the grid, combos and checkboxes, and makes it the current
    ''' collection. Slots 0-7 fill rows 1-4 and 6-9 of columns 3/4 (bits 15 to 8). Slots 8-15 fill
    ''' the same rows of columns 8/9 (bits 7 to 0). Row 5 is a spacer.
    ''' </summary>
    Private Sub ShowBitColl(ByVal Index As Short)
        On Error GoTo L0

        wBitCollNum = Index
        With sBitCollection(Index)
            Dim n As Short
            Dim wRow, wCheckCol As Short
            wCheckCol = 4
            wRow = 1
            For n = 0 To 15

                ' Skips spacer row 5. After n = 3 wRow is 5, so n = 4 lands on row 6, and n = 12
                ' does the same in the right half.
                If n = 4 Or n = 12 Then
                    wRow += 1
                End If
                ' The right half starts again at row 1, in columns 8 and 9.
                If n = 8 Then
                    wCheckCol = 9
                    wRow = 1
                End If
                ' UserData keeps the last accepted text, so Escape in a combo can restore it.
                FlxParameterToBits.Item(wRow, wCheckCol - 1) = .sParameter(n)
                FlxParameterToBits.SetUserData(wRow, wCheckCol - 1, .sParameter(n))
                ' Slot n's combo is CmbBoxList(16 - n). For n = 0 that is the first combo created,
                ' hosted at row 1, column 3.
                CmbBoxList(16 - n).Text = .sParameter(n)
                If Not String.IsNullOrEmpty(CmbBoxList(16 - n).Text) Then CmbBoxList(16 - n).SelectedIndex = CmbBoxList(16 - n).FindString(.sParameter(n))

                If .lBitParamNumber(n) = 0 Then
                    FlxParameterToBits.SetCellCheck(wRow, wCheckCol, Global.C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    .bInvers(n) = False
                    ' With number extension the inversion lives in the mask. A bit still set for
                    ' an unassigned slot is cleared and written back at once; for n = 1 that is
                    ' 2^14 = 16384.
                    If sGovernor.bControlSupportsNumberExtension And (.lParamNumberSign > 0) Then
                        If (.fBitCollInverted And System.Math.Pow(2, 15 - n)) > 0 Then
                            .fBitCollInverted = .fBitCollInverted And Not (System.Math.Pow(2, 15 - n))
                            SetValue(.lParamNumberSign, .fBitCollInverted, Handle.ToInt32)
                        End If
                    End If
                Else
                    ' The checkbox reflects bInvers only where inversion can be stored: as a
                    ' negative number without number extension, or in the mask parameter with it.
                    ' Otherwise the box is shown unchecked.
                    If (Not sGovernor.bControlSupportsNumberExtension) Or (.lParamNumberSign > 0) Then
                        If .bInvers(n) Then
                            FlxParameterToBits.SetCellCheck(wRow, wCheckCol, Global.C1.Win.C1FlexGrid.CheckEnum.Checked)
                        Else
                            FlxParameterToBits.SetCellCheck(wRow, wCheckCol, Global.C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                        End If
                    Else
                        FlxParameterToBits.SetCellCheck(wRow, wCheckCol, Global.C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    End If
                End If
                wRow += 1
            Next
            Refresh()
        End With

L0:
        GlobalErrorHandler()
    End Sub

    ''' <summary>
    ''' Writes slot wIndex of collection wCollIndex to its assignment parameter. Without number
    ''' extension the sign carries the inversion, so parameter 45 inverted is written as -45. With
    ''' number extension the number stays positive and bit 15 - wIndex of fBitCollInverted is set or
    ''' cleared instead. The mask is written only when lParamNumberSign is above 0; otherwise the
    ''' change stays in memory.
    ''' </summary>
    Private Sub SetParamInColl(ByVal wCollIndex As Short, ByVal wIndex As Short)
        Dim lValue As Integer

        With sBitCollection(wCollIndex)
            If .bInvers(wIndex) Then
                If sGovernor.bControlSupportsNumberExtension Then
                    lValue = .lBitParamNumber(wIndex)
                    .fBitCollInverted = .fBitCollInverted Or System.Math.Pow(2, (15 - wIndex))
                Else
                    lValue = -.lBitParamNumber(wIndex)
                End If
            Else
                lValue = .lBitParamNumber(wIndex)
                If sGovernor.bControlSupportsNumberExtension Then
                    .fBitCollInverted = .fBitCollInverted And Not (System.Math.Pow(2, 15 - wIndex))
                End If
            End If
            SetValue(.lAssignParamNumber(wIndex), lValue, Handle.ToInt32)

            If sGovernor.bControlSupportsNumberExtension And (.lParamNumberSign > 0) Then
                SetValue(.lParamNumberSign, .fBitCollInverted, Handle.ToInt32)
            End If

        End With


    End Sub


    ''' <summary>
    ''' Going online, or a different system on a version change, re-reads the collections. A
    ''' parameter definition change, a failed assignment check or an unsupported system closes the
    ''' form. Parameter changes reload and redraw the current collection, and access changes only
    ''' enable or disable the grid.
    ''' </summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)

        Dim sActualSystemName As String = ""
        Select Case eStatus
            Case eCommStatus.eChangeToOnline
                bInit = False
                bInitForm = False
                ' The form is closed when CheckBitCollAssign returns False.
                If CheckBitCollAssign() Then
                    'Bitkollektionen einlesen
                    If InitBitColl() Then   'Show
                        cmbCollectionNum.SelectedIndex = 0
                        ' sActualSystemName is still empty in this branch, so the next
                        ' eVersionChange sees a different name and runs its check again.
                        sMySystemName = sActualSystemName
                        bInit = True
                    End If
                    ' Asks the later eVersionChangeParamsLoaded notification to reload the values
                    ' and redraw.
                    bVersionChange = True
                Else
                    Close()
                End If


            Case eCommStatus.eChangeToOffline

            Case eCommStatus.eChangeParDef
                Close()

            Case eCommStatus.eVersionChange
                bVersionChange = False
                sActualSystemName = sProperties.sSystemName & "_" & sVersion.lHardwareTyp & "_" & sProperties.sSoftwareVersionName
                If sMySystemName <> sActualSystemName Then
                    ' The form stays open only for a basis software with at least one bit
                    ' collection.
                    If (sProperties.bBasisSoftware = False) Or (sInOutChannel.wMaxBitCollNumber = 0) Then
                        Close()
                    Else
                        bInit = False
                        bInitForm = False
                        If CheckBitCollAssign() Then
                            'Bitkollektionen einlesen
                            If InitBitColl() Then   'Show
                                cmbCollectionNum.SelectedIndex = 0
                                sMySystemName = sActualSystemName
                                bInit = True
                            End If
                            bVersionChange = True
                        Else
                            Close()
                        End If
                    End If
                End If

            Case eCommStatus.eVersionChangeParamsLoaded
                ' Runs once per re-read, because the flag is cleared before reloading.
                If bVersionChange Then
                    bVersionChange = False
                    LoadBitColls()
                    ShowBitColl(cmbCollectionNum.SelectedIndex)
                End If
            Case eCommStatus.eParamAccessChange
                If Not (bFullAccess) Then
                    FlxParameterToBits.Enabled = False
                Else
                    FlxParameterToBits.Enabled = True
                End If

            Case eCommStatus.eParamsChanged
                LoadBitColls()
                ShowBitColl(cmbCollectionNum.SelectedIndex)
        End Select
    End Sub

    ''' <summary>
    ''' Clears the active flag set in Load and saves the window position under the same key that
    ''' IniLoadPos read.
    ''' </summary>
    Private Sub frmConfigBitCollection_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        bBitCollConfigActive = False
        IniSavePos(Me, "BitCollection")
    End Sub

    ''' <summary>
    ''' The first tick after Load or a re-read only checks bInit and closes the form if the
    ''' collections were not read. Later ticks refresh the live values through ShowValues.
    ''' </summary>
    Private Sub tmrBitCollection_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrBitCollection.Tick
        If Not (bInitForm) Then
            If bInit Then
            Else
                'Kein System
                Close()
            End If
            bInitForm = True
        Else

            ShowValues()
        End If
    End Sub
    ''' <summary>
    ''' Lays out both grids. FlxBitNum is a header strip with bit numbers 15 to 0 in groups of four,
    ''' separated by narrow columns 1, 6, 11 and 16. FlxParameterToBits gets the layout that
    ''' ShowBitColl and GetIndex rely on. Each half has a bit label, an LED image, the parameter
    ''' name and the inversion checkbox, in columns 1-4 and 6-9, on rows 1-4 and 6-9.
    ''' </summary>
    Private Sub InitSevList()
        Dim i As Short
        Dim j As Short = 1
        Dim k As Short
        With FlxBitNum
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.Normal
            .KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.None
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .AllowEditing = False
            'New Style
            If .Styles("new") Is Nothing Then .Styles.Add("new")
            Dim csNew As C1.Win.C1FlexGrid.CellStyle = .Styles("new")
            csNew.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Vertical
            csNew.Border.Color = System.Drawing.Color.Transparent
            csNew.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
            'Border Bottom
            If .Styles("newB") Is Nothing Then .Styles.Add("newB")
            Dim csNewB As C1.Win.C1FlexGrid.CellStyle = .Styles("newB")
            csNewB.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both
            csNewB.Border.Color = System.Drawing.Color.LightGray
            csNewB.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Double
            csNewB.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(0).Width = 0 'Spaltenbreite Nr
            .Cols(1).Width = 15
            .Cols(6).Width = 15
            .Cols(11).Width = 15
            .Cols(16).Width = 15
            .Rows(0).Height = 22                             'Zeilenhöhe Header
            .Rows(1).Height = 22
            .Item(0, 2) = "15" 'Spaltenname
            .Item(0, 3) = "14"
            .Item(0, 4) = "13"
            .Item(0, 5) = "12"
            .Item(0, 7) = "11" 'Spaltenname
            .Item(0, 8) = "10"
            .Item(0, 9) = "9"
            .Item(0, 10) = "8"
            .Item(0, 12) = "7"
            .Item(0, 13) = "6"
            .Item(0, 14) = "5"
            .Item(0, 15) = "4"
            .Item(0, 17) = "3"
            .Item(0, 18) = "2"
            .Item(0, 19) = "1"
            .Item(0, 20) = "0"
            .Cols(1).Style = csNew
            .SetCellStyle(0, 0, csNew)
            .SetCellStyle(1, 0, csNewB)
            k = 2
            ' When k reaches a separator column, that column gets the plain style and is stepped
            ' over before the next column is sized. Starting at k = 2, columns 2-5, 7-10, 12-15
            ' and 17-20 get width 20 and the bordered style.
            While k <= 20
                If k = 6 Or k = 11 Or k = 16 Then
                    .SetCellStyle(0, k, csNew)
                    .SetCellStyle(1, k, csNew)
                    k = k + 1
                End If
                .Cols(k).Width = 20
                .SetCellStyle(1, k, csNewB)
                .SetCellStyle(0, k, csNewB)
                k = k + 1
            End While
        End With


        ' FlxParameterToBits

        With FlxParameterToBits
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Free
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.Normal
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
            .KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.None
            .KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
            .EditOptions = 0 & 1 'Edit Mode starten, Edit Mode beenden 
            'Grenzwertstyle
            If .Styles("new") Is Nothing Then .Styles.Add("new")
            Dim csNew As C1.Win.C1FlexGrid.CellStyle = .Styles("new")
            csNew.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Vertical
            csNew.Border.Color = System.Drawing.Color.Transparent
            csNew.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
            csNew.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            'ROw style
            If .Styles("newR") Is Nothing Then .Styles.Add("newR")
            Dim csNewR As C1.Win.C1FlexGrid.CellStyle = .Styles("newR")
            csNewR.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both
            csNewR.Border.Color = System.Drawing.Color.LightGray
            csNewR.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Double
            csNewR.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            'Check CellStyle
            If .Styles("check") Is Nothing Then .Styles.Add("check")
            Dim csChk As C1.Win.C1FlexGrid.CellStyle = .Styles.Add("check")
            csChk.BackColor = System.Drawing.SystemColors.Window
            csChk.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both
            csChk.Border.Color = System.Drawing.Color.LightGray
            csChk.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Double

            .Cols(0).Width = 2 'Spaltenbreite Nr
            'Zeile unterste Linie 
            .Rows(0).AllowEditing = False
            .Rows(5).AllowEditing = False
            .Cols(5).AllowEditing = False
            .Cols(1).Width = 25
            .Cols(6).Width = 25
            ' The label and LED columns cannot be edited, so only the name cells (3/8) and the
            ' checkboxes (4/9) accept edits.
            .Cols(1).AllowEditing = False
            .Cols(6).AllowEditing = False

            .Cols(2).Width = 25
            .Cols(7).Width = 25
            .Cols(2).AllowEditing = False
            .Cols(7).AllowEditing = False

            .Cols(3).Width = 230
            .Cols(8).Width = 230

            .Cols(4).Width = 50
            .Cols(9).Width = 50
            .Cols(5).Width = 15 'Spalte auf sichtbar stellen Spaltenbreite 

            ' i counts the eight rows per half, and j skips row 5, giving rows 1-4 and 6-9. The
            ' left labels are 16 - i (15 to 8) and the right labels 8 - i (7 to 0), matching the
            ' slot order in ShowBitColl.
            For i = 1 To 8
                If i = 5 Then
                    j += 1

                End If
                .SetCellStyle(j, 1, csNewR)
                .SetCellStyle(j, 2, csNewR)
                .SetCellStyle(j, 3, csChk)
                .SetCellStyle(j, 4, csNewR)

                .SetCellStyle(j, 6, csNewR)
                .SetCellStyle(j, 7, csNewR)
                .SetCellStyle(j, 8, csChk)
                .SetCellStyle(j, 9, csNewR)
                .Item(j, 1) = (16 - i) & " "
                .Item(j, 6) = (8 - i) & " "
                .SetCellImage(j, 2, myLEDs("gray"))
                .SetCellImage(j, 7, myLEDs("gray"))
                .SetCellCheck(j, 4, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                .SetCellCheck(j, 9, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                .Rows(j).Height = 20
                j += 1
            Next i
            ' Row 5 stays a thin spacer, and row 10 is reduced to a 1-pixel bottom line.
            .Rows(5).Height = 10 'Zeile auf sichtbar stellen Zeilenhöhe
            .Rows(10).Height = 1
            .Cols(2).ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.Scale
            .Cols(7).ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.Scale
            .Cols(4).ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
            .Cols(9).ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
            .SetCellStyle(0, 4, csNew)
            .SetCellStyle(0, 9, csNew)
            .Item(0, 4) = " " & sLanguage(467) & " " 'Verhältnis
            .Item(0, 9) = " " & sLanguage(467) & " " 'Verhältnis

            ' The spacer row and every header except the two ratio headers get the plain style.
            For i = 1 To .Cols.Count - 1
                .SetCellStyle(5, i, csNew)

                If Not (i = 4) And Not (i = 9) Then
                    .SetCellStyle(0, i, csNew)
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Maps a name or checkbox cell to slot 0-15. In columns 3/4, row 1 gives 0, row 4 gives 3, row
    ''' 6 gives 4 and row 9 gives 7. Columns 8/9 add 8, so row 1 gives 8 and row 6 gives 12. Any
    ''' other column returns 0. Row 5 is not a slot: the grid forbids editing it and AfterEdit skips
    ''' it.
    ''' </summary>
    Private Function GetIndex(gridRow As Integer, gridCol As Integer) As Integer
        If gridCol = 8 Or gridCol = 9 Then
            GetIndex = IIf(gridRow >= 6, 6 + gridRow, 7 + gridRow)
        End If
        If gridCol = 3 Or gridCol = 4 Then
            GetIndex = IIf(gridRow >= 6, gridRow - 2, gridRow - 1)
        End If
    End Function

    ''' <summary>
    ''' Applies an edited name cell. An entry that matches the column's ComboList exactly is used as
    ''' it is. Otherwise the typed text is treated as a number and looked up as "|number " in
    ''' cmbParamStr. When there is no match, the cell is cleared and the slot unassigned.
    ''' </summary>
    Private Sub FlxParameterToBits_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxParameterToBits.AfterEdit
        Dim sParam As String = FlxParameterToBits.Item(e.Row, e.Col)
        Dim lPos As Integer = 0
        Dim wIndex As Short
        If e.Row = 0 Or e.Row = 5 Then Exit Sub

        wIndex = GetIndex(e.Row, e.Col)
        If e.Col = 3 Or e.Col = 8 Then
            If Not (sBitCollection(wBitCollNum).sParameter(wIndex) = FlxParameterToBits(e.Row, e.Col)) Then
                If Not (sParam = "") Then
                    If Not FlxParameterToBits.Cols(e.Col).ComboList.Contains("|" & sParam & "|") Then
                        sParam = "|" & Trim(sParam) & " "
                        If cmbParamStr.Contains(sParam) Then
                            ' Positions found in cmbParamStr are used to cut the entry from the
                            ' ComboList. For "|12  Speed|45  Temp|" and typed "45", lPos is 11,
                            ' lPos1 is 9, and Substring(11, 8) gives "45  Temp".
                            lPos = InStr(cmbParamStr, sParam)
                            Dim lPos1 As Integer = InStr(RightString(cmbParamStr, cmbParamStr.Length - lPos), "|")
                            sParam = FlxParameterToBits.Cols(e.Col).ComboList.Substring(lPos, lPos1 - 1)
                            FlxParameterToBits(e.Row, e.Col) = sParam
                        Else
                            sParam = ""
                            FlxParameterToBits(e.Row, e.Col) = ""
                        End If
                    Else
                        sParam = FlxParameterToBits(e.Row, e.Col)
                    End If
                End If
                ChangeBitParam(wIndex, sParam)
                ' Unchecks the inversion box of the edited row wherever inversion can be stored.
                If Not sGovernor.bControlSupportsNumberExtension Or sBitCollection(cmbCollectionNum.SelectedIndex).lParamNumberSign > 0 Then
                    FlxParameterToBits.SetCellCheck(e.Row, e.Col + 1, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Places the selection on the first name cell (1, 3) after a forward Tab, or on the last one
    ''' (9, 8) after a backward Tab. It then resets iTabOrder, so a later call without a new Tab
    ''' leaves the selection alone.
    ''' </summary>
    Private Sub SetFocus_FlxParameterToBits()
        If Not (FlxParameterToBits.Focused) Then
            If iTabOrder = 1 Then
                FlxParameterToBits.Select(1, 3)
            ElseIf iTabOrder = 2 Then
                FlxParameterToBits.Select(9, 8)
            End If
            iTabOrder = 0
        End If

    End Sub

    ''' <summary>
    ''' Name cells show their combo button while editing. A checkbox may only toggle when inversion
    ''' can be stored and the slot has a parameter; otherwise the toggle is cancelled.
    ''' </summary>
    Private Sub FlxParameterToBits_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxParameterToBits.StartEdit

        If e.Col = 3 Or e.Col = 8 Then
            FlxParameterToBits.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WithFocus
        ElseIf e.Col = 4 Or e.Col = 9 Then
            With sBitCollection(cmbCollectionNum.SelectedIndex)
                If (Not (sGovernor.bControlSupportsNumberExtension) Or (.lParamNumberSign > 0)) And Not (.lBitParamNumber(GetIndex(e.Row, e.Col)) = 0) Then
                    e.Cancel = False  ' keine Cancel MutliCheck
                Else
                    e.Cancel = True  ' Cancel MutliCheck
                End If

            End With
        End If
    End Sub

    Private Sub FlxParameterToBits_CellChecked(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxParameterToBits.CellChecked
        'convert to 0 or 1, save 0 or 1 to Structure for bInvers Variable
        sBitCollection(wBitCollNum).bInvers(GetIndex(e.Row, e.Col)) = CBool(IIf(FlxParameterToBits.GetCellCheck(e.Row, e.Col) = C1.Win.C1FlexGrid.CheckEnum.Unchecked, 0, 1))
        'write bInvers to paramcontrol
        SetParamInColl(wBitCollNum, GetIndex(e.Row, e.Col))
    End Sub

    ''' <summary>
    ''' Buttons are shown while the grid has focus. A selection on header row 0 or on row 9 triggers
    ''' the Tab-based placement.
    ''' </summary>
    Private Sub FlxParameterToBits_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxParameterToBits.GotFocus
        FlxParameterToBits.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        If (FlxParameterToBits.RowSel = 0 Or FlxParameterToBits.RowSel = 9) Then SetFocus_FlxParameterToBits()
    End Sub

    ''' <summary>
    ''' Tab in a name cell moves down to the next name cell and Shift+Tab moves up. Row 5 is
    ''' skipped, and the move crosses from the bottom of column 3 to the top of column 8 and back.
    ''' At the first or last name cell the key is left unhandled, so the form's Tab processing moves
    ''' focus out of the grid. In other columns, editing restarts on the same cell.
    ''' </summary>
    Private Sub FlxParameterToBits_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles FlxParameterToBits.KeyDownEdit
        Dim lKeyVal As Short
        lKeyVal = e.KeyCode
        If lKeyVal = System.Windows.Forms.Keys.Tab Then
            Dim r As Integer = e.Row, c As Integer = e.Col

            If e.Col = 3 Or e.Col = 8 Then
                If e.Shift Then
                    r -= 1
                    If r = 5 Then r = 4
                    If r = 0 Then
                        If c = 8 Then
                            c = 3 : r = 9
                        Else
                            Exit Sub
                        End If
                    End If
                Else
                    r += 1
                    If r = 5 Then r = 6
                    If r = 10 Then
                        If c = 3 Then
                            c = 8 : r = 1
                        Else
                            Exit Sub
                        End If
                    End If
                End If
            End If
            FlxParameterToBits.StartEditing(r, c)
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Only digits, Backspace, ".", Ctrl+C (Chr 3) and Ctrl+V (Chr 22) reach the editor; every
    ''' other character is swallowed.
    ''' </summary>
    Private Sub FlxParameterToBits_KeyPressEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles FlxParameterToBits.KeyPressEdit
        Select Case e.KeyChar
            Case "0"c To "9"c
            Case ControlChars.Back, "."c
            Case Chr(3), Chr(22)
                'ALLOWED
            Case Else
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Up or Down in the combo editor applies the newly selected entry at once, without waiting for
    ''' AfterEdit. Other keys change nothing here.
    ''' </summary>
    Private Sub FlxParameterToBits_KeyUpEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles FlxParameterToBits.KeyUpEdit
        Dim lKeyVal As Short = e.KeyCode
        Dim wIndex As Short = GetIndex(e.Row, e.Col)

        If (e.Col = 3 Or e.Col = 8) Then
            Dim sParam As String = CType(FlxParameterToBits.ComboBoxEditor.SelectedItem, String)
            'If not equal - ComboChange.
            If (lKeyVal = System.Windows.Forms.Keys.Up Or lKeyVal = System.Windows.Forms.Keys.Down) Then
                If Not (sBitCollection(wBitCollNum).sParameter(wIndex) = sParam) Then
                    ChangeBitParam(wIndex, sParam)
                End If
            Else
                lKeyVal = 0
            End If
        Else
            'no Comboboxes
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' After focus leaves the grid, the combo buttons are shown only with focus again.
    ''' </summary>
    Private Sub FlxParameterToBits_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxParameterToBits.Leave
        FlxParameterToBits.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WithFocus
    End Sub

    Private Sub FlxParameterToBits_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxParameterToBits.LostFocus
        bFlxGrdOut = False
    End Sub


    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        PrintParams()
    End Sub

    Private Sub cmdPrint_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.GotFocus
        SetFocus_FlxParameterToBits()
    End Sub

    ''' <summary>
    ''' Renders the report into a preview document and shows it modally in frmPrint.
    ''' CommChangeTimeOut(False) and CommChangeTimeOut(True) bracket the rendering.
    ''' </summary>
    Private Sub PrintParams()

        'Parameterliste drucken

        Dim Preview As New C1.C1Preview.C1PrintDocument
        Kommunikation.CommChangeTimeOut(False)
        RenderReport(New System.Drawing.Printing.PrinterSettings, Preview)
        Kommunikation.CommChangeTimeOut(True)
        Dim objForm As New frmPrint(Preview, 0, 2)
        ShowModalWindow(objForm)
    End Sub
    ''' <summary>
    ''' Builds the selectable parameters: numbers above 0, ordered by number, and limited to bit
    ''' parameters unless sGovernor.bBitCollectionAllPar allows all. Each value reads "number  name"
    ''' with two spaces, the format that ChangeBitParam and the combo handlers parse. ToDictionary
    ''' throws if two entries share a number.
    ''' </summary>
    Private Function GetListParams() As Dictionary(Of Integer, String)
        Return sParams.OrderBy(Function(y) y.lNumber).
                Where(Function(x) x.lNumber > 0 And (x.bBit Or sGovernor.bBitCollectionAllPar)).
                ToDictionary(Function(l) l.lNumber, Function(m) m.lNumber.ToString & "  " & m.sName)
    End Function

    ''' <summary>
    ''' Creates sixteen C1Combo editors hosted in the name cells through HostedControl. All of them
    ''' are bound to one single-column table of GetListParams entries, each through its own
    ''' BindingSource. Name stores the slot and Tag stores the grid row, and the combo handlers read
    ''' both back.
    ''' </summary>
    Private Sub CreateCombo()
        Dim Index As Integer, ColInt As Integer
        Dim i As Integer
        FlxParameterToBits.BeginUpdate()
        ' Seventeen placeholders let slots 1 to 16 be assigned by index; slot 0 is never filled.
        For i = 0 To 16
            CmbBoxList.Add(Nothing)
        Next
        Dim Table As New DataTable() : Table.Columns.Add()
        Dim ParamList As List(Of String) = GetListParams.Values.ToList
        For i = 0 To ParamList.Count - 1
            Table.Rows.Add(ParamList(i))
        Next
        For i = 1 To 16
            Dim ComboItem As New C1.Win.C1List.C1Combo() With {.Top = -1}
            ComboItem.BeginInit()
            Me.Controls.Add(ComboItem)

            ComboItem.ColumnHeaders = False
            ComboItem.RowTracking = True
            ComboItem.ComboStyle = C1.Win.C1List.ComboStyleEnum.DropdownCombo
            ComboItem.DataSource = New BindingSource(Table, Nothing)
            ComboItem.ColumnWidth = FlxParameterToBits.Cols(3).WidthDisplay - SystemInformation.VerticalScrollBarWidth - 4
            AddHandler ComboItem.Close, AddressOf ComboItem_Close
            AddHandler ComboItem.KeyUp, AddressOf ComboItem_KeyUp
            AddHandler ComboItem.KeyPress, AddressOf ComboItem_KeyPress
            AddHandler ComboItem.KeyDown, AddressOf ComboItem_KeyDown
            AddHandler ComboItem.RowChange, AddressOf ComboItem_RowChange
            AddHandler ComboItem.Leave, AddressOf ComboItem_Leave
            ' Row from the creation number: i = 1..4 gives rows 1-4 and i = 5..8 gives rows 6-9. i
            ' = 9..16 repeats this in column 8, so i = 13 gives 13 - 8 + 1 = 6.
            Index = If(i < 9, i, (i - 8))
            If i > 4 And i < 9 Or i > 12 Then Index += 1
            ComboItem.BorderStyle = BorderStyle.FixedSingle
            ComboItem.Tag = Index
            ColInt = If(i < 9, 3, 8)
            ' Name holds the slot as text, so row 6 in column 8 gives slot 12. The handlers
            ' convert it back with CType.
            ComboItem.Name = GetIndex(Index, ColInt)
            ComboItem.EndInit()
            Dim hc As New AS_module.HostedControl(FlxParameterToBits, ComboItem, Index, ColInt, False)
            ' The hosts stay disabled until all sixteen exist, and are then shown and enabled
            ' together.
            hc.Enabled = False
            CmbBoxList(17 - i) = ComboItem
            CollComboInList.Add(i, hc)
        Next
        For Each val As AS_module.HostedControl In CollComboInList.Values
            val.Visible = True
            val.Enabled = True
        Next
        FlxParameterToBits.EndUpdate()
    End Sub
    ''' <summary>
    ''' On leaving, the text is kept only if it starts with a number, contains the two-space
    ''' separator, and the rest equals that parameter's name. "45  Temp" is kept only if parameter
    ''' 45 is named "Temp"; otherwise the combo is cleared. The result is stored as the cell's
    ''' UserData, which Escape restores.
    ''' </summary>
    Private Sub ComboItem_Leave(sender As Object, e As EventArgs)
        Dim ComboItem = CType(sender, C1.Win.C1List.C1Combo)
        Dim ColInt As Integer = CType(ComboItem.Name, Integer)
        Dim Index As Integer = CType(ComboItem.Tag, Integer)
        ' ColInt holds the slot read from Name, not a column. Slots below 8 are in column 3.
        Dim ColumIndex As Integer = If(ColInt < 8, 3, 8)
        Dim Txt = ComboItem.Text
        Dim Text As String = If(Txt.IndexOf("  ") < 0, "", Txt.Substring(Txt.IndexOf(" "))).Trim
        Dim NummString As String = Regex.Match(Txt, "^\d+").Value
        If String.IsNullOrEmpty(NummString) Or String.IsNullOrEmpty(Text) Then
            ComboItem.Text = ""
        Else
            Dim Num = CInt(NummString)
            If Params.GetParamInfo(sParams, Num).sName <> Text Then
                ComboItem.Text = ""
            End If
        End If
        FlxParameterToBits.SetUserData(Index, ColumIndex, ComboItem.Text)
    End Sub
    ''' <summary>
    ''' Keeps every hosted combo aligned with its cell on each paint, sized to the width of column 3
    ''' and the default row height.
    ''' </summary>
    Private Sub FlxParameterToBits_Paint(sender As Object, e As PaintEventArgs) Handles FlxParameterToBits.Paint
        For Each val As AS_module.HostedControl In CollComboInList.Values
            val.UpdatePosition(AS_module.HostedControl.eAlign.Left, New Size(FlxParameterToBits.Cols(3).Width, FlxParameterToBits.Rows.DefaultSize))
        Next
    End Sub
    ''' <summary>
    ''' Choosing another list row applies it at once through the Close handler.
    ''' </summary>
    Private Sub ComboItem_RowChange(sender As Object, e As EventArgs)
        ComboItem_Close(sender, Nothing)
    End Sub

    ''' <summary>
    ''' Only Enter and Escape are processed further. A and Z are swallowed, F1 and F9 go to the
    ''' global key handler, and other keys pass through. Escape restores the last accepted text from
    ''' the cell's UserData. Enter validates the text as Leave does and marks the key handled.
    ''' </summary>
    Private Sub ComboItem_KeyDown(sender As Object, e As KeyEventArgs)

        Select Case e.KeyCode
            Case Keys.Enter
            Case Keys.Z, Keys.A
                e.Handled = True
                Exit Sub
            Case Keys.Escape
            Case Keys.F1, Keys.F9
                GlobalKeyHandler(e, Me)
                Exit Sub
            Case Else
                Exit Sub
        End Select
        Dim ComboItem = CType(sender, C1.Win.C1List.C1Combo)
        Dim ColInt As Integer = CType(ComboItem.Name, Integer)
        Dim Index As Integer = CType(ComboItem.Tag, Integer)
        Dim ColumIndex As Integer = If(ColInt < 8, 3, 8)
        If e.KeyCode = Keys.Escape Then
            ComboItem.Text = CType(FlxParameterToBits.GetUserData(Index, ColumIndex), String)
            If Not String.IsNullOrEmpty(ComboItem.Text) Then
                ComboItem.SelectAll()
                ComboItem.SelectedIndex = ComboItem.FindString(ComboItem.Text)
            End If
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            Dim Txt = ComboItem.Text
            Dim Text As String = If(Txt.IndexOf("  ") < 0, "", Txt.Substring(Txt.IndexOf(" "))).Trim
            Dim NummString As String = Regex.Match(Txt, "^\d+").Value
            If String.IsNullOrEmpty(NummString) Or String.IsNullOrEmpty(Text) Then
                ComboItem.Text = ""
            Else
                Dim Num = CInt(NummString)
                Dim ParName As String = Params.GetParamInfo(sParams, Num).sName
                If ParName = Text Then
                    ComboItem.SelectAll()
                    ComboItem.SelectedIndex = ComboItem.FindString(ComboItem.Text)
                Else
                    ComboItem.Text = ""
                End If
            End If
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Digit keys auto-complete. The digits before the cursor plus the new digit form nTest, and
    ''' the first list entry whose number equals it or whose text starts with it fills the combo,
    ''' with the tail selected. Typing 4 at the start, with parameters 12 and 45, gives "45  Temp"
    ''' with the cursor after the 4. Without a match only the number is shown. Backspace and "."
    ''' pass through; other characters are swallowed.
    ''' </summary>
    Private Sub ComboItem_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim ctrl As C1.Win.C1List.C1Combo = CType(sender, C1.Win.C1List.C1Combo)
        Dim nTest As Integer = 0
        Select Case e.KeyChar
            Case "0"c To "9"c
                Dim i As Integer = ctrl.SelectionStart               'Cursorposition
                Dim NeueZahl As String = ctrl.Text
                nTest = CInt(Regex.Match(NeueZahl.Substring(0, i), "^\d*").Value & e.KeyChar)
                ' With no match, FirstOrDefault gives Key 0, so the prefix test below fails for
                ' any nTest other than 0.
                lSelectedNumber = GetListParams.FirstOrDefault(Function(x) x.Key = nTest Or x.Value.IndexOf(CStr(nTest)) = 0).Key
                If lSelectedNumber.ToString.IndexOf(CStr(nTest), 0) = 0 Then
                    ctrl.Text = (lSelectedNumber) & "  " & GetParamInfo(sParams, lSelectedNumber).sName
                    ctrl.SelectionStart = i + 1
                    ctrl.SelectionLength = ctrl.Text.Length
                Else
                    ctrl.Text = nTest
                    ctrl.SelectionStart = i + 1
                End If
                e.Handled = True

            Case ControlChars.Back, "."c
            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Every key release except Up and Down applies the current text through ComboItem_Close. Enter
    ''' with the list open only closes the list.
    ''' </summary>
    Private Sub ComboItem_KeyUp(sender As Object, e As KeyEventArgs)
        Dim ComboItem = CType(sender, C1.Win.C1List.C1Combo)
        Dim ColInt As Integer = CType(ComboItem.Name, Integer)
        Dim Index As Integer = CType(ComboItem.Tag, Integer)
        Dim ColumIndex As Integer = If(ColInt < 8, 3, 8)
        Dim Key As Short = e.KeyCode
        If Key = System.Windows.Forms.Keys.Up Or Key = System.Windows.Forms.Keys.Down Then Exit Sub
        Dim Txt = ComboItem.Text
        If ComboItem.DroppedDown And Key = 13 Then
            ComboItem.CloseCombo()
        Else
            ComboItem_Close(sender, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Applies the combo's text to slot ColInt of the shown collection when it differs from the
    ''' stored text. Text with no selected list entry is not accepted: the cell is cleared, and
    ''' because Text stays empty the slot is unassigned. An empty combo also unassigns the slot. The
    ''' inversion box is then unchecked wherever inversion can be stored.
    ''' </summary>
    Private Sub ComboItem_Close(sender As Object, e As EventArgs)
        Dim ComboItem = CType(sender, C1.Win.C1List.C1Combo)
        Dim ColInt As Integer = CType(ComboItem.Name, Integer)
        Dim Txt = ComboItem.Text
        Dim Text As String = String.Empty

        Dim Index As Integer = CType(ComboItem.Tag, Integer)
        Dim ColumIndex As Integer = If(ColInt < 8, 3, 8)

        If sBitCollection(wBitCollNum).sParameter(ColInt) <> Txt Then
            If Txt <> "" Then
                If Not (ComboItem.SelectedIndex = -1) Then
                    Text = Txt
                    FlxParameterToBits.Item(Index, ColumIndex) = Txt
                Else
                    FlxParameterToBits.Item(Index, ColumIndex) = ""
                End If
            End If
            ChangeBitParam(ColInt, Text)
            If Not sGovernor.bControlSupportsNumberExtension Or sBitCollection(cmbCollectionNum.SelectedIndex).lParamNumberSign > 0 Then
                FlxParameterToBits.SetCellCheck(Index, ColumIndex + 1, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
            End If
        End If
    End Sub
End Class
