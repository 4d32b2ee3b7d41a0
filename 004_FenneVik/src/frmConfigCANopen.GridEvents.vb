' Handles the mouse, edit and paint events of the RPDO and TPDO grids on a CANopen configuration
' form, and picks which node-number configuration applies. Clicking the Active column of the RPDO
' grid flips its check box. It writes 0 or 1 to the channel's RPDO-on parameter through SetValue,
' then greys or restores the row through CheckStateRPDO and RowsEnabled. Committed edits in the
' ID, NodeID and EvtTim columns go through FlxGrd_KeyDownEdit before the typed text is stored.
' ExistExtendedConfForNodeNumber sets lCANopenExtendedNodeNo, which then decides whether the
' node-number button and dialog are used.
Option Strict Off
Imports System.Windows.Forms
Imports System.Drawing
Imports AS_module
Imports System.Management

Partial Friend Class frmConfigCANopen
    Inherits HwParameters.BasicForm

#Region "Const and Enums"
    ''' <summary>
    ''' Members are RPDO grid column indices: Active is column 0, which BeforeMouseDown reads as the
    ''' row's on/off check box, and TelLen is column 6.
    ''' </summary>
    Private Enum RPDOColsName
        Active
        IDUnit
        ID
        NodeID
        EvtTim
        EvtTimUnit
        TelLen
    End Enum

    ''' <summary>
    ''' Members are TPDO grid column indices; Button takes column 0, so NodeID is column 4, the
    ''' column lblNodeIDVisibleOnoff writes into.
    ''' </summary>
    Private Enum TPDOColsName
        Button
        Active
        IDUnit
        ID
        NodeID
        TelLen
    End Enum

    ''' <summary>
    ''' Results of ExistExtendedConfForNodeNumber; ConfigError means neither parameter set was
    ''' found.
    ''' </summary>
    Private Enum ExtendedConfig
        ConfigError
        ConfigCommon
        ConfigWithTwoParameters
        ConfigWithFourParameters
    End Enum
#End Region

#Region "Variables"
    Private Structure TPDOParamType
        <VBFixedArray(3)> Dim lTPDOAssign() As Integer

        ''' <summary>
        ''' ReDim with upper bound 3 gives four elements, indices 0 to 3, matching the four
        ''' assignment parameters per TPDO; the array is Nothing until this runs.
        ''' </summary>
        Public Sub Initialize()
            ReDim lTPDOAssign(3)
        End Sub
    End Structure

#End Region

#Region "TPDO - Trasmit Process Data Object"
    ''' <summary>
    ''' Shared by both grids; the column test uses the column numbers of the grid being edited.
    ''' </summary>
    Private Sub FlxGrdTPDO_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles FlxGrdRPDO.ValidateEdit, FlxGrdTPDO.ValidateEdit

        Dim flxGrd As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)

        With flxGrd
            Dim ctrl As System.Windows.Forms.Control = .Editor
            Dim iRow As Short = .Row
            Dim iCol As Short = .Col

            Dim txt As System.Windows.Forms.TextBox = TryCast(ctrl, System.Windows.Forms.TextBox)

            ' RPDO columns 2 (ID), 3 (NodeID) and 4 (EvtTim) and TPDO columns 3 (ID) and 4
            ' (NodeID) are checked against the grid that raised the event, because the same
            ' numbers mean different columns in the two grids.
            If (flxGrd Is FlxGrdRPDO AndAlso (iCol = RPDOColsName.ID Or iCol = RPDOColsName.EvtTim Or iCol = RPDOColsName.NodeID)) OrElse _
               (flxGrd Is FlxGrdTPDO AndAlso (iCol = TPDOColsName.ID Or iCol = TPDOColsName.NodeID)) Then
                ' Runs the key handler as if Return were pressed, then stores the editor's text in
                ' the cell.
                Me.FlxGrd_KeyDownEdit(flxGrd, New C1.Win.C1FlexGrid.KeyEditEventArgs(iRow, iCol, New KeyEventArgs(Keys.Return)))
                flxGrd.Item(iRow, iCol) = txt.Text

            End If
            ' Set after every validated edit, whatever the column.
            bFlxGrdOut = True
        End With
    End Sub
    Private Sub FlxGrdRPDO_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles FlxGrdRPDO.BeforeMouseDown

        Dim iSet As Short = 0
        Dim ArrNodeID As Integer

        'get row and col
        Dim siCol As Integer = FlxGrdRPDO.HitTest(e.X, e.Y).Column
        Dim siRow As Integer = FlxGrdRPDO.HitTest(e.X, e.Y).Row

        ' Clicks on header row 0 are ignored.
        If siRow = 0 Then
            e.Cancel = True
            Exit Sub
        End If

        With FlxGrdRPDO

            Select Case siCol

                Case RPDOColsName.Active

                    ' Grid row 1 is channel offset 0, so row 3 writes to lCANopenRPDOOn + 2.
                    ArrNodeID = siRow - 1

                    ' iSet holds the new state: 1 when the box becomes checked, 0 when it is
                    ' cleared.
                    If .GetCellCheck(siRow, siCol) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                        iSet = 0
                        .SetCellCheck(siRow, siCol, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    Else
                        iSet = 1
                        .SetCellCheck(siRow, siCol, C1.Win.C1FlexGrid.CheckEnum.Checked)
                    End If

                    SetStyleforTelLen0(FlxGrdRPDO, 0, 6, siRow)

                    SetValue(Definitionen.sInOutChannel.lCANopenRPDOOn + ArrNodeID, iSet, Me.Handle.ToInt32)

                    CheckStateRPDO(iSet, CShort(siRow))

                ' Columns 1 to 5 open an editor only when the row's column 0 box is checked. The
                ' event is cancelled in either case, so the grid's own mouse handling never runs
                ' here.
                Case RPDOColsName.IDUnit To RPDOColsName.EvtTimUnit

                    If .GetCellCheck(siRow, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                        FlxGrdRPDO.StartEditing(siRow, siCol)
                    End If
                    e.Cancel = True

                ' The TelLen column cannot be changed by clicking.
                Case RPDOColsName.TelLen

                    e.Cancel = True

            End Select

        End With
    End Sub
    Private Sub FlxGrdTPDO_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles FlxGrdTPDO.Paint
        ' Hosted buttons are repositioned on each paint so they stay on their cells after
        ' scrolling or resizing.
        For Each button As HostedControl In buttonList
            button.UpdatePosition()
        Next button
    End Sub
    ''' <summary>
    ''' A state of 1 enables the row and any other value disables it. Passing Cols.Count - 2 stops
    ''' before the last column, so with 7 columns the loop ends at 5 and TelLen keeps its style.
    ''' </summary>
    Private Sub CheckStateRPDO(ByVal chkState As Short, ByVal iRow As Short)
        If chkState = 1 Then
            RowsEnabled(Me.FlxGrdRPDO, iRow, True, Me.FlxGrdRPDO.Cols.Count - 2)
        Else
            RowsEnabled(Me.FlxGrdRPDO, iRow, False, Me.FlxGrdRPDO.Cols.Count - 2)
        End If
    End Sub
    Private Sub RowsEnabled(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal iRow As Short, ByVal bEnabled As Boolean, Optional ByVal LastCol As Short = 0)

        Dim style As C1.Win.C1FlexGrid.CellStyle = Nothing
        ' The default LastCol of 0 means up to the last column; the loop starts at 1, so column 0
        ' is never restyled.
        Dim LastColumn As Short = CShort(IIf(LastCol > 0, LastCol, flx.Cols.Count - 1))

        Dim i As Short
        For i = 1 To LastColumn
            If flx.Cols(i).Style.Name <> "Fixed" Then
                style = flx.GetCellStyle(iRow, i)
                If style Is Nothing Then
                    ' A cell without its own style gets a new one copied from Normal, so the
                    ' colour change affects only that cell.
                    style = flx.Styles.Add("New" & CStr(iRow) & CStr(i), flx.Styles.Normal)
                End If

                If bEnabled Then
                    ' Both branches right-align the text; only the back colour differs.
                    style.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    style.BackColor = flx.Styles.Normal.BackColor
                Else
                    style.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    style.BackColor = Color.LightGray
                End If
                flx.SetCellStyle(iRow, i, style)
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Index 5 or 6 maps to label 0 or 1, and 7 to 13 map to labels 0 to 6. Indices 15 to 19 write
    ''' into TPDO rows 0 to 4, column 4. Indices 32 to 38 map pairwise to RPDO rows through
    ''' ceil((index - 31) / 2): 32 and 33 give row 1, and 38 gives row 4.
    ''' </summary>
    Private Sub lblNodeIDVisibleOnoff(ByVal CurrIndex As Short, ByVal bState As Boolean)
        Select Case CurrIndex
            Case 0 To 13
                Select Case CurrIndex
                    Case 5 To 6
                        lblNodeID.Item(CurrIndex - 5).Visible = bState
                    Case Else
                        lblNodeID.Item(CurrIndex - 7).Visible = bState
                End Select
            Case 15 To 19
                FlxGrdTPDO(CurrIndex - 15, 4) = IIf(bState = True, "+$NODEID", ".")
            Case 32 To 38
                FlxGrdRPDO(CInt(Math.Ceiling((CurrIndex - 31) / 2)), 3) = IIf(bState = True, "+$NODEID", ".")
        End Select
    End Sub
    Private Sub FlxGrdTPDO_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxGrdTPDO.SetupEditor
        Dim flxGrd As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim ctrl As System.Windows.Forms.Control = flxGrd.Editor
        ' An empty ContextMenu replaces the text box's default right-click menu while the ID
        ' column is edited.
        If e.Col = TPDOColsName.ID Then
            Dim txtEditor As System.Windows.Forms.TextBox = CType(ctrl, System.Windows.Forms.TextBox)
            Dim cm As New Windows.Forms.ContextMenu
            txtEditor.ContextMenu = cm
        End If
    End Sub
    Private Sub FlxGrdRPDO_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxGrdRPDO.SetupEditor
        Dim flxGrd As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        Dim ctrl As System.Windows.Forms.Control = flxGrd.Editor
        ' The RPDO grid does the same for its ID and EvtTim columns.
        If e.Col = RPDOColsName.ID Or e.Col = RPDOColsName.EvtTim Then
            Dim txtEditor As System.Windows.Forms.TextBox = CType(ctrl, System.Windows.Forms.TextBox)
            Dim cm As New Windows.Forms.ContextMenu
            txtEditor.ContextMenu = cm
        End If
    End Sub
#End Region

#Region "SetNodeNumber"
    Private Sub cmdSetNodeNumber_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetNodeNumber.Click
        Dim frm As frmSetCanNodeNumber = Nothing
        ' With ConfigError, frm stays Nothing and no dialog opens.
        Select Case ExistExtendedConfForNodeNumber()
            Case ExtendedConfig.ConfigWithFourParameters
                frm = New frmSetCanNodeNumber(Params.lCanOpenNodeNoConfigWithFourParameters, False)
            Case ExtendedConfig.ConfigWithTwoParameters
                frm = New frmSetCanNodeNumber(Params.lCanOpenNodeNoConfigWithTwoParameters, False)
        End Select

        If Not frm Is Nothing Then
            ShowModalWindow(frm)
        End If
    End Sub

    Private Function ExistExtendedConfForNodeNumber() As ExtendedConfig
        ' The four-parameter set is tried first and wins if every number in it passes NumberExist.
        ' An empty list also passes, because All is true on no elements. The last number in the
        ' set becomes lCANopenExtendedNodeNo.
        If Params.lCanOpenNodeNoConfigWithFourParameters.All(Function(x) NumberExist(x, CShort(7))) Then
            lCANopenExtendedNodeNo = Params.lCanOpenNodeNoConfigWithFourParameters.Last
            Return ExtendedConfig.ConfigWithFourParameters
        End If
        If Params.lCanOpenNodeNoConfigWithTwoParameters.All(Function(x) NumberExist(x, CShort(7))) Then
            lCANopenExtendedNodeNo = Params.lCanOpenNodeNoConfigWithTwoParameters.Last
            Return ExtendedConfig.ConfigWithTwoParameters
        End If
        ' When neither set matches, the extended node number is reset to 0.
        lCANopenExtendedNodeNo = 0
        Return ExtendedConfig.ConfigError
    End Function

    ''' <summary>
    ''' When an extended configuration exists, the node number is set through the button and the
    ''' first config box is locked.
    ''' </summary>
    Private Sub SetUpExtendendConfiguration()
        Select Case ExistExtendedConfForNodeNumber()
            Case ExtendedConfig.ConfigWithFourParameters, ExtendedConfig.ConfigWithTwoParameters
                Me.cmdSetNodeNumber.Visible = True
                txtCanOpenConfig.Item(0).Enabled = False
            Case Else
                Me.cmdSetNodeNumber.Visible = False
                txtCanOpenConfig.Item(0).Enabled = True
        End Select
    End Sub

    Private Sub txtEMCYInhibitTime_Enter(sender As Object, ByVal eventArgs As System.EventArgs) Handles txtEMCYInhibitTime.Enter
        SelectAllText(txtEMCYInhibitTime)
    End Sub

    Private Sub txtEMCYInhibitTime_Leave(sender As Object, ByVal eventArgs As System.EventArgs) Handles txtEMCYInhibitTime.Leave
        ' On leaving the box, an Enter key press is replayed so the same handling runs as when
        ' Enter is typed.
        txtEMCYInhibitTime_KeyPress(txtEMCYInhibitTime, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub

    Private Function CheckParamsForTPDOAssignment(lTPDOIndex As Integer) As Boolean
        ' Each TPDO has four consecutive parameter numbers, so index 2 covers base + 8 to base +
        ' 11.
        Dim lTPDOAssign = Enumerable.Range(Definitionen.sInOutChannel.lCANopenTPDOAssign + (lTPDOIndex * 4), 4).ToArray
        Dim lTPDOHyst = Enumerable.Range(Definitionen.sInOutChannel.lCANopenTPDOHyst + (lTPDOIndex * 4), 4).ToArray

        ' The result is true only if at least one assignment number and at least one hysteresis
        ' number of this TPDO pass NumberExist.
        If Array.Exists(lTPDOAssign, Function(x) NumberExist(x, CShort(7))) AndAlso Array.Exists(lTPDOHyst, Function(x) NumberExist(x, CShort(7))) Then
            Return True
        End If
        Return False
    End Function

#End Region

End Class
