' Lays out, refreshes and edits the valve correction view for one or two cylinder banks. Resize
' events run ResizeForm, which sizes the bank frames and charts and then repaints through
' PaintValves and PaintStandardValues. The timer repaints from the communication set that
' MakeMVCSet builds and adjusts its own interval. Each correction grid has an X header row, a Y
' header column and Z cells stored row by row, with X.Count cells per row. An arrow key steps the
' value while the text is not fully selected and moves focus once it is, and leaving a box replays
' Enter to commit it.
Option Strict Off
Option Explicit On

Imports PLC
Partial Friend Class frmMVC
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Works only from the current client size and the cylinder counts, so it can be called again
	''' at any time to rebuild the whole layout.
	''' </summary>
	Private Sub ResizeForm()
        Dim chartheight As Integer
        Dim sType As String = ""

        Try
            ' Layout runs only when neither the main form nor this form is minimized, because a
            ' minimized window has no usable client area to share out.
            If Not (gfrmMain.WindowState = System.Windows.Forms.FormWindowState.Minimized) And Not (Me.WindowState = System.Windows.Forms.FormWindowState.Minimized) Then

                ' The minimum width is twice the options panel margin plus the larger of the panel
                ' width and the width the bank A buttons need. For example, with six cylinders, a
                ' button text width of 20 and a checkbox width of 15, each button after the first
                ' needs 1.5*20+15+5 = 50, so 5*50 = 250 is added to 2*panSpeed.Right. The minimum
                ' height is the heading plus five option-panel heights with bank B, or three
                ' without it. wCylinderBankA must be at least 1 for the button index.
                Me.MinimumSize = New System.Drawing.Size(2 * (picOptions.Location.X + System.Windows.Forms.SystemInformation.FrameBorderSize.Width) + Math.Max(picOptions.Width, 2 * panSpeed.Right + (1.5 * TextWidth(cmdBankA(wCylinderBankA - 1).Text, Me) + chkBankA(0).Width + 5) * (wCylinderBankA - 1)), Definitionen.wWndHeadingHeight + IIf(bBankBActive, 5, 3) * picOptions.Height)

                ' The left offset is used on both sides, so each frame and chart stays centred
                ' with equal margins.
                fraBankA.Width = Me.ClientSize.Width - 2 * fraBankA.Location.X

                ChrtBankA.Width = fraBankA.Width - 2 * ChrtBankA.Location.X

                ' The options panel is pinned to the bottom, and every height below is taken from
                ' its top.
                picOptions.Top = Me.ClientSize.Height - picOptions.Height
                If bBankBActive Then
                    fraBankB.Visible = True
                    fraBankB.Width = Me.ClientSize.Width - 2 * fraBankB.Location.X
                    ChrtBankB.Width = fraBankB.Width - 2 * ChrtBankB.Location.X
                    ' Halves the space above the options panel after a 10 pixel reserve. For
                    ' example, a top of 610 gives 300, so each frame is 295 high and bank B starts
                    ' 5 pixels below bank A.
                    chartheight = (picOptions.Top - 10) / 2
                    fraBankA.Height = chartheight - 5
                    fraBankB.Top = fraBankA.Top + fraBankA.Height + 5
                    fraBankB.Height = chartheight - 5

                    ' Each chart keeps its top offset and leaves room below for its command strip
                    ' plus a 5 pixel gap.
                    ChrtBankA.Height = fraBankA.Height - ChrtBankA.Location.Y - fracmdA.Height - 5
                    ChrtBankB.Height = fraBankB.Height - ChrtBankB.Location.Y - fracmdB.Height - 5

                    ' Sets each command strip directly under its chart at the same width, so the
                    ' strip follows the chart's new height.
                    fracmdA.Top = ChrtBankA.Top + ChrtBankA.Height
                    fracmdA.Width = ChrtBankA.Width
                    fracmdB.Top = ChrtBankB.Top + ChrtBankB.Height
                    fracmdB.Width = ChrtBankB.Width
                Else
                    fraBankB.Visible = False
                    ' With one bank, frame A takes all the space above the options panel, and
                    ' frame B is hidden rather than sized.
                    fraBankA.Height = picOptions.Top - 4
                    ChrtBankA.Height = fraBankA.Height - ChrtBankA.Location.Y - fracmdA.Height - 5
                    fracmdA.Top = ChrtBankA.Top + ChrtBankA.Height
                    fracmdA.Width = ChrtBankA.Width
                End If
                ' Repaints only after every size is set, so the drawing uses the new dimensions.
                PaintValves()
                PaintStandardValues()
            End If

        Catch ex As Exception
            ' Any layout error is shown with its full text and not raised again, so a failed
            ' resize leaves the form open.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Bank B cylinders are checked only when that bank is active. Both checks run before
    ''' PaintBanks, so painting sees the current cylinder state.
    ''' </summary>
    Private Sub PaintValves()
        checkZylBankA()
        If bBankBActive Then checkZylBankB()
        PaintBanks()
    End Sub

    ''' <summary>
    ''' Resizes before bFormIsLoaded is set, while bMVCFormInit is true or while the form is
    ''' minimized are ignored, so ResizeForm runs only on a form whose controls are ready.
    ''' </summary>
    Private Sub frmMVC_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        If bFormIsLoaded Then
            If (bMVCFormInit = False) And (Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized) Then
                ResizeForm()
            End If
        End If

    End Sub
	
	
	''' <summary>
	''' Clears the communication set before saving the position under "MVC" and the degree limits.
	''' bMVCActive is cleared last.
	''' </summary>
	Private Sub frmMVC_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
        Kommunikation.ClearSet(wMVCSetNumber, False)
		IniSavePos(Me,"MVC")
		Call SaveIni()
		bMVCActive = False
		
    End Sub

    ''' <summary>
    ''' Polls only while online and only while bMVCActualize is set. The set is started and the
    ''' valves painted before the set is read, and the read values are then painted.
    ''' </summary>
    Private Sub tmrMVC_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrMVC.Tick
        If bOnline Then
            If bMVCActualize Then
                Kommunikation.StartSet(wMVCSetNumber)
                PaintValves()
                Kommunikation.ReadSet(wMVCSetNumber)
                Call ReadValveValues()
                Call PaintStandardValues()
                ' With the inject timing command, each poll moves to the next cylinder across both
                ' banks and wraps. For example, with 6 cylinders in A and 6 in B, iCount is 12 and
                ' index 11 goes to 12 and then back to 0.
                If sGovernor.bInjectTimingCommand Then
                    wCylinderIndex = wCylinderIndex + 1
                    Dim iCount As Short
                    If bBankBActive Then
                        iCount = wCylinderBankB + wCylinderBankA
                    Else
                        iCount = wCylinderBankA
                    End If
                    If wCylinderIndex >= iCount Then wCylinderIndex = 0
                End If
            End If
            ' While GetActivChildForm returns ChildForms.MvcForm, the poll runs every 50 ms with the inject timing
            ' command and every 200 ms without it. Otherwise it runs every 500 ms. The interval is
            ' only adjusted while online.
            If GetActivChildForm() = ChildForms.MvcForm Then
                If sGovernor.bInjectTimingCommand Then
                    tmrMVC.Interval = 50
                Else
                    tmrMVC.Interval = 200
                End If
            Else
                tmrMVC.Interval = 500
            End If
        End If
    End Sub


    ''' <summary>
    ''' Enables or disables the correction frames, the mask boxes and the bank checkboxes together
    ''' from bFullAccess. The loops always cover the fixed entries 0 to 11 in both bank arrays,
    ''' whatever the cylinder counts are.
    ''' </summary>
    Private Sub CheckAccess()
        Dim Index As Short

        If Not bFullAccess Then
            fraBeginCorr.Enabled = False
            fraPeriodCorr.Enabled = False
            chkMask(0).Enabled = False
            chkMask(1).Enabled = False
            For Index = 0 To 11
                chkBankA(Index).Enabled = False
                chkBankB(Index).Enabled = False
            Next Index
        Else
            fraBeginCorr.Enabled = True
            fraPeriodCorr.Enabled = True
            chkMask(0).Enabled = True
            chkMask(1).Enabled = True
            For Index = 0 To 11
                chkBankA(Index).Enabled = True
                chkBankB(Index).Enabled = True
            Next
        End If
    End Sub

    ''' <summary>
    ''' Handles arrow keys in the X header row of the begin correction grid. The parameter number is
    ''' lCorrX plus the column, so the X boxes map to consecutive parameters.
    ''' </summary>
    Private Sub txtBeginCorrX_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtBeginCorrX.KeyDown

        Dim Index As Short = txtBeginCorrX.GetIndex(eventSender)
        Dim lParNum As Integer = sMVCNumber.lCorrX + Index

        Select Case eventArgs.KeyCode
            Case Windows.Forms.Keys.Up
                ' Full selection puts the box in navigation mode. Otherwise Up or Down steps the
                ' parameter value, and the caret is moved to the end with no selection so the next
                ' arrow key steps again.
                If txtBeginCorrX(Index).SelectionLength <> txtBeginCorrX(Index).Text.Length Then
                    txtBeginCorrX(Index).Text = ParamValueStepChange(lParNum, eventArgs, Me.Handle.ToInt32)
                    txtBeginCorrX(Index).SelectionStart = Len(txtBeginCorrX(Index).Text)
                    txtBeginCorrX(Index).SelectionLength = 0
                Else
                    ' Wraps Up to the same column in the last Z row. The index is
                    ' X.Count*Y.Count-(X.Count-Index); for example, with 4 columns, 3 rows and
                    ' Index 1, this gives 12-3 = 9, which is row 2, column 1.
                    txtBeginCorrZ(txtBeginCorrX.Count * txtBeginCorrY.Count - (txtBeginCorrX.Count - 1 - Index + 1)).Focus()
                End If
            Case Windows.Forms.Keys.Down
                If txtBeginCorrX(Index).SelectionLength <> txtBeginCorrX(Index).Text.Length Then
                    txtBeginCorrX(Index).Text = ParamValueStepChange(lParNum, eventArgs, Me.Handle.ToInt32)
                    txtBeginCorrX(Index).SelectionStart = Len(txtBeginCorrX(Index).Text)
                    txtBeginCorrX(Index).SelectionLength = 0
                Else
                    ' Down goes to the first Z row, where the Z index equals the column.
                    txtBeginCorrZ(Index).Focus()
                End If
            Case Windows.Forms.Keys.Left
                If txtBeginCorrX(Index).SelectionLength = Len(txtBeginCorrX(Index).Text) Then
                    ' Left from the first X box and Right from the last one both go to Y(0), so
                    ' the header row is linked to the header column.
                    If Index = 0 Then
                        txtBeginCorrY(Index).Focus()
                    Else
                        txtBeginCorrX(Index - 1).Focus()
                    End If
                End If
            Case Windows.Forms.Keys.Right
                If txtBeginCorrX(Index).SelectionLength = Len(txtBeginCorrX(Index).Text) Then
                    If Index = txtBeginCorrX.Count - 1 Then
                        txtBeginCorrY(0).Focus()
                    Else
                        txtBeginCorrX(Index + 1).Focus()
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Leaving the box calls its KeyPress handler with a carriage return, so leaving with the mouse
    ''' or Tab is handled like pressing Enter.
    ''' </summary>
    Private Sub txtBeginCorrX_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBeginCorrX.Leave
        Dim Index As Short = txtBeginCorrX.GetIndex(eventSender)
        Call txtBeginCorrX_KeyPress(txtBeginCorrX.Item(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub

    Private Sub txtBeginCorrY_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBeginCorrY.Leave
        Dim Index As Short = txtBeginCorrY.GetIndex(eventSender)
        Call txtBeginCorrY_KeyPress(txtBeginCorrY.Item(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub

    ''' <summary>
    ''' Handles arrow keys in the Y header column of the begin correction grid, with parameter
    ''' numbers starting at lCorrY.
    ''' </summary>
    Private Sub txtBeginCorrY_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtBeginCorrY.KeyDown
        Dim Index As Short = txtBeginCorrY.GetIndex(eventSender)
        Dim lParNum As Integer = sMVCNumber.lCorrY + Index

        Select Case eventArgs.KeyCode
            Case Windows.Forms.Keys.Up
                If txtBeginCorrY(Index).SelectionLength <> Len(txtBeginCorrY(Index).Text) Then
                    txtBeginCorrY(Index).Text = ParamValueStepChange(lParNum, eventArgs, Me.Handle.ToInt32)
                    txtBeginCorrY(Index).SelectionStart = Len(txtBeginCorrY(Index).Text)
                    txtBeginCorrY(Index).SelectionLength = 0
                Else
                    ' Up and Down in navigation mode stay inside the Y column and wrap from the
                    ' first entry to the last and back.
                    If Index = 0 Then
                        txtBeginCorrY(txtBeginCorrY.Count - 1).Focus()
                    Else
                        txtBeginCorrY(Index - 1).Focus()
                    End If
                End If
            Case Windows.Forms.Keys.Down
                If txtBeginCorrY(Index).SelectionLength <> Len(txtBeginCorrY(Index).Text) Then
                    txtBeginCorrY(Index).Text = ParamValueStepChange(lParNum, eventArgs, Me.Handle.ToInt32)
                    txtBeginCorrY(Index).SelectionStart = Len(txtBeginCorrY(Index).Text)
                    txtBeginCorrY(Index).SelectionLength = 0
                Else
                    If Index = txtBeginCorrY.Count - 1 Then
                        txtBeginCorrY(0).Focus()
                    Else
                        txtBeginCorrY(Index + 1).Focus()
                    End If
                End If
            Case Windows.Forms.Keys.Left
                If txtBeginCorrY(Index).SelectionLength = Len(txtBeginCorrY(Index).Text) Then
                    ' Left goes to the last Z cell of the same row and Right goes to its first
                    ' cell. For example, with 4 columns and Index 2, Left reaches 4*3-1 = 11 and
                    ' Right reaches 4*2 = 8.
                    txtBeginCorrZ(txtBeginCorrX.Count * (Index + 1) - 1).Focus()
                End If
            Case Windows.Forms.Keys.Right
                If txtBeginCorrY(Index).SelectionLength = Len(txtBeginCorrY(Index).Text) Then
                    txtBeginCorrZ(txtBeginCorrX.Count * Index).Focus()
                End If
        End Select
    End Sub

    Private Sub txtBeginCorrZ_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBeginCorrZ.Leave
        Dim Index As Short = txtBeginCorrZ.GetIndex(eventSender)
        Call txtBeginCorrZ_KeyPress(txtBeginCorrZ.Item(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub

    ''' <summary>
    ''' Handles arrow keys in a Z cell of the begin correction grid. The parameter number is the
    ''' selected cylinder's lBeginCorrPar plus the cell index.
    ''' </summary>
    Private Sub txtBeginCorrZ_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtBeginCorrZ.KeyDown
        Dim Index As Short = txtBeginCorrZ.GetIndex(eventSender)
        Dim lParNum As Integer
        ' When bSelectBankBOrA is false, wSelectedCylNo counts across both banks: numbers below
        ' wCylinderBankA are in bank A, and the rest are in bank B after subtracting the bank A
        ' count. For example, with 6 cylinders in A, number 8 is bank B entry 2. When it is true,
        ' the number is used directly as a bank B index.
        If Not bSelectBankBOrA Then
            If wSelectedCylNo < wCylinderBankA Then
                lParNum = sCylParamsBankA(wSelectedCylNo).lBeginCorrPar + Index
            Else
                lParNum = sCylParamsBankB(wSelectedCylNo - wCylinderBankA).lBeginCorrPar + Index
            End If
        Else
            lParNum = sCylParamsBankB(wSelectedCylNo).lBeginCorrPar + Index
        End If
   
        ' In edit mode, only Up and Down do anything, and they step the value. Left and Right keep
        ' their normal caret movement.
        If txtBeginCorrZ(Index).SelectionLength <> Len(txtBeginCorrZ(Index).Text) Then
            If (eventArgs.KeyCode = Windows.Forms.Keys.Up) Or (eventArgs.KeyCode = Windows.Forms.Keys.Down) Then
                txtBeginCorrZ(Index).Text = ParamValueStepChange(lParNum, eventArgs, Me.Handle.ToInt32)
                txtBeginCorrZ(Index).SelectionStart = Len(txtBeginCorrZ(Index).Text)
                txtBeginCorrZ(Index).SelectionLength = 0
            End If
        Else
            Select Case eventArgs.KeyCode
                Case Windows.Forms.Keys.Up
                    ' Up from the first row goes to the X header of the same column, and from any
                    ' other row it goes one row up by subtracting X.Count.
                    If Index < txtBeginCorrX.Count Then
                        txtBeginCorrX(Index).Focus()
                    Else
                        txtBeginCorrZ(Index - txtBeginCorrX.Count).Focus()
                    End If
                Case Windows.Forms.Keys.Down
                    ' Down from the last row goes back to the X header of that column. For
                    ' example, with 4 columns and 3 rows, cell 10 goes to X(10-8) = X(2).
                    If Index < (txtBeginCorrY.Count * txtBeginCorrX.Count - txtBeginCorrX.Count) Then
                        txtBeginCorrZ(Index + txtBeginCorrX.Count).Focus()
                    Else
                        txtBeginCorrX(Index - (txtBeginCorrY.Count - 1) * txtBeginCorrX.Count).Focus()
                    End If
                Case Windows.Forms.Keys.Left
                    If txtBeginCorrZ(Index).SelectionLength = Len(txtBeginCorrZ(Index).Text) Then
                        ' Left and Right run through the cells in storage order, so they cross row
                        ' ends. Before cell 0 they go to Y(0), and past the last cell they go to
                        ' the last Y box.
                        If Index = 0 Then
                            txtBeginCorrY(0).Focus()
                        Else
                            txtBeginCorrZ(Index - 1).Focus()
                        End If
                    End If
                Case Windows.Forms.Keys.Right
                    If txtBeginCorrZ(Index).SelectionLength = Len(txtBeginCorrZ(Index).Text) Then
                        If Index = txtBeginCorrZ.Count - 1 Then
                            txtBeginCorrY(txtBeginCorrY.Count - 1).Focus()
                        Else
                            txtBeginCorrZ(Index + 1).Focus()
                        End If
                    End If
            End Select
        End If
    End Sub
    Private Sub txtMax_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMax.Leave
        Call txtMax_KeyPress(txtMax, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub

    ''' <summary>
    ''' Runs SelectAll through BeginInvoke so it takes effect after the focus change has finished.
    ''' The box then starts fully selected, which puts it in navigation mode for the arrow keys.
    ''' </summary>
    Private Sub txt_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMax.Enter, txtMin.Enter
        Dim txtBox As TextBox = CType(eventSender, TextBox)
        BeginInvoke(New Action(Sub() txtBox.SelectAll()))
    End Sub

    ''' <summary>
    ''' Steps the lower degree limit by GetValueStep and round-trips the result through
    ''' TextToDouble.
    ''' </summary>
    Private Sub txtMin_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtMin.KeyDown
        Dim lngValue As Double
        Select Case eventArgs.KeyCode
            Case Windows.Forms.Keys.Up, Windows.Forms.Keys.Down
                If txtMin.SelectionLength <> Len(txtMin.Text) Then
                    lngValue = TextToDouble(CStr(TextToDouble(txtMin.Text) + GetValueStep(eventArgs, False)))
                    ' A new minimum is accepted only if it changed, is below the current maximum
                    ' and is at least -360. For example, with a maximum of 30, a minimum of 29.5
                    ' and a step of 1, the result 30.5 is rejected and 29.5 is shown again.
                    If lngValue <> fDegreeMin(wDegreeIndex) And lngValue < fDegreeMax(wDegreeIndex) And lngValue >= -360 Then
                        fDegreeMin(wDegreeIndex) = lngValue
                        ' Without bi-amping, the limit for index 1 always copies index 0, so both
                        ' banks share one range.
                        If Not sGovernor.bBiAmping Then
                            fDegreeMin(1) = fDegreeMin(0)
                        End If
                        ' Relayout repaints the charts with the new limit.
                        Call ResizeForm()
                    End If
                    ' The text is always rewritten from the stored value, so a rejected step or
                    ' entry shows the old value again.
                    txtMin.Text = Format(fDegreeMin(wDegreeIndex), sDegreeFormat)
                    txtMin.SelectionStart = Len(txtMin.Text)
                    txtMin.SelectionLength = 0
                Else
                    ' In navigation mode, both Up and Down move to the maximum box.
                    txtMax.Focus()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Enter commits the typed minimum under the same rules as stepping, but redraws through
    ''' InitPics instead of ResizeForm. Every other key goes through CheckKey.
    ''' </summary>
    Private Sub txtMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMin.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim lngValue As Double
        If KeyAscii = 13 Then
            KeyAscii = 0
            lngValue = TextToDouble(CStr(TextToDouble(txtMin.Text)))
            If lngValue <> fDegreeMin(wDegreeIndex) And lngValue < fDegreeMax(wDegreeIndex) And lngValue >= -360 Then
                fDegreeMin(wDegreeIndex) = lngValue
                If Not sGovernor.bBiAmping Then
                    fDegreeMin(1) = fDegreeMin(0)
                End If
                Call InitPics(bBankBActive)
            End If
            txtMin.Text = Format(fDegreeMin(wDegreeIndex), sDegreeFormat)

            ' Switches the selection after a commit: a fully selected box is reduced to a caret at
            ' the end, and any other state is changed to a full selection.
            If txtMin.SelectionLength = Len(txtMin.Text) Then
                txtMin.SelectionStart = Len(txtMin.Text)
                txtMin.SelectionLength = 0
            Else
                txtMin.SelectAll()
            End If
        Else
            ' CheckKey filters the typed character for a signed number at the current caret and
            ' selection, and 0 means the key is rejected.
            KeyAscii = CheckKey(KeyAscii, txtMin.Text, txtMin.SelectionLength, txtMin.SelectionStart, eDataType.eSign, 0)
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        ' A rejected or consumed key is marked handled, so the box does not insert it.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtMin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMin.Leave
        Call txtMin_KeyPress(txtMin, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub


    ''' <summary>
    ''' Handles the X header row of the period correction grid in the same way as the begin grid. It
    ''' uses the same lCorrX base, so both grids step the same X parameters.
    ''' </summary>
    Private Sub txtPeriodCorrX_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPeriodCorrX.KeyDown

        Dim Index As Short = txtPeriodCorrX.GetIndex(eventSender)
        Dim lParNum As Integer = sMVCNumber.lCorrX + Index

        Select Case eventArgs.KeyCode
            Case Windows.Forms.Keys.Up
                If txtPeriodCorrX(Index).SelectionLength <> Len(txtPeriodCorrX(Index).Text) Then
                    txtPeriodCorrX(Index).Text = ParamValueStepChange(lParNum, eventArgs, Me.Handle.ToInt32)
                    txtPeriodCorrX(Index).SelectionStart = Len(txtPeriodCorrX(Index).Text)
                    txtPeriodCorrX(Index).SelectionLength = 0
                Else
                    ' Wraps to the same column in the last Z row. With 4 columns and 3 rows, Index
                    ' 3 gives 12-1 = 11.
                    txtPeriodCorrZ(txtPeriodCorrX.Count * txtPeriodCorrY.Count - (txtPeriodCorrX.Count - 1 - Index + 1)).Focus()
                End If
            Case Windows.Forms.Keys.Down
                If txtPeriodCorrX(Index).SelectionLength <> Len(txtPeriodCorrX(Index).Text) Then
                    txtPeriodCorrX(Index).Text = ParamValueStepChange(lParNum, eventArgs, Me.Handle.ToInt32)
                    txtPeriodCorrX(Index).SelectionStart = Len(txtPeriodCorrX(Index).Text)
                    txtPeriodCorrX(Index).SelectionLength = 0
                Else
                    txtPeriodCorrZ(Index).Focus()
                End If
            Case Windows.Forms.Keys.Left
                If txtPeriodCorrX(Index).SelectionLength = Len(txtPeriodCorrX(Index).Text) Then
                    If Index = 0 Then
                        txtPeriodCorrY(Index).Focus()
                    Else
                        txtPeriodCorrX(Index - 1).Focus()
                    End If
                End If
            Case Windows.Forms.Keys.Right
                If txtPeriodCorrX(Index).SelectionLength = Len(txtPeriodCorrX(Index).Text) Then
                    If Index = txtPeriodCorrX.Count - 1 Then
                        txtPeriodCorrY(0).Focus()
                    Else
                        txtPeriodCorrX(Index + 1).Focus()
                    End If
                End If
        End Select
    End Sub

    Private Sub txtPeriodCorrX_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPeriodCorrX.Leave
        Dim Index As Short = txtPeriodCorrX.GetIndex(eventSender)
        Call txtPeriodCorrX_KeyPress(txtPeriodCorrX.Item(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub


    ''' <summary>
    ''' Handles the Y header column of the period grid, on the shared lCorrY base.
    ''' </summary>
    Private Sub txtPeriodCorrY_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPeriodCorrY.KeyDown
        Dim Index As Short = txtPeriodCorrY.GetIndex(eventSender)
        Dim lParNum As Integer = sMVCNumber.lCorrY + Index

        Select Case eventArgs.KeyCode
            Case Windows.Forms.Keys.Up
                If txtPeriodCorrY(Index).SelectionLength <> Len(txtPeriodCorrY(Index).Text) Then
                    txtPeriodCorrY(Index).Text = ParamValueStepChange(lParNum, eventArgs, Me.Handle.ToInt32)
                    txtPeriodCorrY(Index).SelectionStart = Len(txtPeriodCorrY(Index).Text)
                    txtPeriodCorrY(Index).SelectionLength = 0
                Else
                    If Index = 0 Then
                        txtPeriodCorrY(txtPeriodCorrY.Count - 1).Focus()
                    Else
                        txtPeriodCorrY(Index - 1).Focus()
                    End If
                End If
            Case Windows.Forms.Keys.Down
                If txtPeriodCorrY(Index).SelectionLength <> Len(txtPeriodCorrY(Index).Text) Then
                    txtPeriodCorrY(Index).Text = ParamValueStepChange(lParNum, eventArgs, Me.Handle.ToInt32)
                    txtPeriodCorrY(Index).SelectionStart = Len(txtPeriodCorrY(Index).Text)
                    txtPeriodCorrY(Index).SelectionLength = 0
                Else
                    If Index = txtPeriodCorrY.Count - 1 Then
                        txtPeriodCorrY(0).Focus()
                    Else
                        txtPeriodCorrY(Index + 1).Focus()
                    End If
                End If
            Case Windows.Forms.Keys.Left
                If txtPeriodCorrY(Index).SelectionLength = Len(txtPeriodCorrY(Index).Text) Then
                    ' Left goes to the end of the Z row and Right goes to its start, computed as
                    ' in the begin grid.
                    txtPeriodCorrZ(txtPeriodCorrX.Count * (Index + 1) - 1).Focus()
                End If
            Case Windows.Forms.Keys.Right
                If txtPeriodCorrY(Index).SelectionLength = Len(txtPeriodCorrY(Index).Text) Then
                    txtPeriodCorrZ(txtPeriodCorrX.Count * Index).Focus()
                End If
        End Select
    End Sub

    Private Sub txtPeriodCorrY_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPeriodCorrY.Leave
        Dim Index As Short = txtPeriodCorrY.GetIndex(eventSender)
        Call txtPeriodCorrY_KeyPress(txtPeriodCorrY.Item(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub

    ''' <summary>
    ''' Handles a Z cell of the period grid. The parameter number is taken from lPeriodCorrPar, and
    ''' the cylinder is chosen by the same bank rule as the begin grid.
    ''' </summary>
    Private Sub txtPeriodCorrZ_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPeriodCorrZ.KeyDown
        Dim Index As Short = txtPeriodCorrZ.GetIndex(eventSender)
        Dim lParNum As Integer
        If Not bSelectBankBOrA Then
            If wSelectedCylNo < wCylinderBankA Then
                lParNum = sCylParamsBankA(wSelectedCylNo).lPeriodCorrPar + Index
            Else
                lParNum = sCylParamsBankB(wSelectedCylNo - wCylinderBankA).lPeriodCorrPar + Index
            End If
        Else
            lParNum = sCylParamsBankB(wSelectedCylNo).lPeriodCorrPar + Index
        End If

        If txtPeriodCorrZ(Index).SelectionLength <> Len(txtPeriodCorrZ(Index).Text) Then
            If (eventArgs.KeyCode = Windows.Forms.Keys.Up) Or (eventArgs.KeyCode = Windows.Forms.Keys.Down) Then
                txtPeriodCorrZ(Index).Text = ParamValueStepChange(lParNum, eventArgs, Me.Handle.ToInt32)
                txtPeriodCorrZ(Index).SelectionStart = Len(txtPeriodCorrZ(Index).Text)
                txtPeriodCorrZ(Index).SelectionLength = 0
            End If
        Else
            Select Case eventArgs.KeyCode
                Case Windows.Forms.Keys.Up
                    If Index < txtPeriodCorrX.Count Then
                        txtPeriodCorrX(Index).Focus()
                    Else
                        txtPeriodCorrZ(Index - txtPeriodCorrX.Count).Focus()
                    End If
                Case Windows.Forms.Keys.Down
                    ' In the last row, Down wraps to the X header of the same column by removing
                    ' (Y.Count-1) rows of X.Count cells.
                    If Index < (txtPeriodCorrY.Count * txtPeriodCorrX.Count - txtPeriodCorrX.Count) Then
                        txtPeriodCorrZ(Index + txtPeriodCorrX.Count).Focus()
                    Else
                        txtPeriodCorrX(Index - (txtPeriodCorrY.Count - 1) * txtPeriodCorrX.Count).Focus()
                    End If
                Case Windows.Forms.Keys.Left
                    If txtPeriodCorrZ(Index).SelectionLength = Len(txtPeriodCorrZ(Index).Text) Then
                        If Index = 0 Then
                            txtPeriodCorrY(0).Focus()
                        Else
                            txtPeriodCorrZ(Index - 1).Focus()
                        End If
                    End If
                Case Windows.Forms.Keys.Right
                    If txtPeriodCorrZ(Index).SelectionLength = Len(txtPeriodCorrZ(Index).Text) Then
                        If Index = txtPeriodCorrZ.Count - 1 Then
                            txtPeriodCorrY(txtPeriodCorrY.Count - 1).Focus()
                        Else
                            txtPeriodCorrZ(Index + 1).Focus()
                        End If
                    End If
            End Select
        End If
    End Sub

    Private Sub txtPeriodCorrZ_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPeriodCorrZ.Leave
        Dim Index As Short = txtPeriodCorrZ.GetIndex(eventSender)
        Call txtPeriodCorrZ_KeyPress(txtPeriodCorrZ.Item(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub


    ''' <summary>
    ''' Rebuilds the polling set from scratch and returns what MakeSet reports. Speed, fuel quantity
    ''' and the first delivery begin and period are always included, and the second pair only with
    ''' bi-amping.
    ''' </summary>
    Public Function MakeMVCSet() As Boolean

        Dim i As Short

        Kommunikation.ClearSet(wMVCSetNumber, False)
        With sMVCNumber

            Kommunikation.AddToSet(.lSpeed, wMVCSetNumber)
            Kommunikation.AddToSet(.lFuelQuantity, wMVCSetNumber)
            Kommunikation.AddToSet(.lDeliveryBegin(0), wMVCSetNumber)
            Kommunikation.AddToSet(.lDeliveryPeriod(0), wMVCSetNumber)
            If sGovernor.bBiAmping Then
                Kommunikation.AddToSet(.lDeliveryBegin(1), wMVCSetNumber)
                Kommunikation.AddToSet(.lDeliveryPeriod(1), wMVCSetNumber)
            End If
            ' A parameter number of 0 counts as absent, so that active-cylinder mask is left out
            ' of the set.
            If .lActiveCylBankA <> 0 Then Kommunikation.AddToSet(.lActiveCylBankA, wMVCSetNumber) 'get always bit mask
            If .lActiveCylBankB <> 0 Then Kommunikation.AddToSet(.lActiveCylBankB, wMVCSetNumber)
            If sGovernor.bFiringOrderCommand Then
                ' The mask for cylinders 17 to 20 is added only with the firing order command and
                ' more than 16 cylinders in total.
                If wCylinderAll > 16 Then Kommunikation.AddToSet(lActiveCyl17to20, wMVCSetNumber)
            End If
            ' Per-cylinder begin correction, period correction and fly time are polled only
            ' without the inject timing command. Bank B entries are added only while that bank is
            ' active.
            If Not sGovernor.bInjectTimingCommand Then
                For i = 0 To wCylinderBankA - 1
                    Kommunikation.AddToSet(sCylParamsBankA(i).lBeginCorr, wMVCSetNumber)
                    Kommunikation.AddToSet(sCylParamsBankA(i).lPeriodCorr, wMVCSetNumber)
                    Kommunikation.AddToSet(sCylParamsBankA(i).lFlyTime, wMVCSetNumber)
                Next i
                If bBankBActive Then
                    For i = 0 To wCylinderBankB - 1
                        Kommunikation.AddToSet(sCylParamsBankB(i).lBeginCorr, wMVCSetNumber)
                        Kommunikation.AddToSet(sCylParamsBankB(i).lPeriodCorr, wMVCSetNumber)
                        Kommunikation.AddToSet(sCylParamsBankB(i).lFlyTime, wMVCSetNumber)
                    Next i
                End If
            End If
        End With
        MakeMVCSet = Kommunikation.MakeSet(wMVCSetNumber)

    End Function

	
	''' <summary>
	''' Writes both degree ranges under "MVCValves". Index 0 uses the plain names and index 1 the
	''' names ending in B.
	''' </summary>
	Private Sub SaveIni()
        Dim strSection, strEntry As String

        Dim sType As String = ""
        strSection = "MVCValves"
        SetRegistry(strSection, "DegreeMin", fDegreeMin(0))
        SetRegistry(strSection, "DegreeMax", fDegreeMax(0))
        SetRegistry(strSection, "DegreeMinB", fDegreeMin(1))
        SetRegistry(strSection, "DegreeMaxB", fDegreeMax(1))

    End Sub


    Public Sub ReadValveValueTCP(sData As String)

    End Sub

End Class
