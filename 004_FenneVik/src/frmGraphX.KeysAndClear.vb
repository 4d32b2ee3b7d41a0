' Moves the graph cursor from the keyboard and resets the recorder display on the graph form.
' Arrow keys shift the last mouse position by 1, 10 or 100 pixels with no modifier, Control or
' Shift, and pass it to the zoom or graph mouse-move handler, depending on bPicZoomActive.
' ClearGraph wipes the picture, resets drawing positions and min/max values, reallocates the save
' buffer, redraws the grid and asks for a start when the link is online.
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports Utilities
Partial Class frmGraphX
    Inherits HwParameters.BasicForm

#Region "Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' The setter ignores its value, so the close prompt depends only on whether the recorder is
    ''' running.
    ''' </summary>
    Public Overrides Property PromptBevoreCloseForm As Boolean
        Get
            Return bRecorderOn
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Protected Overrides Function ProcessCmdKey(ByRef sMessage As Message, _
    ByVal oKeyData As Keys) As Boolean

        Dim nStepSize As Short 'Per Tastatur ist eine genauere Einstellung möglich
        Dim nXDiff As Double
        Dim nYDiff As Double
        Dim oArrowKey As Keys
        ' While bGrafikStart is set, every key goes to the base handler without moving the cursor.
        If bGrafikStart Then Return MyBase.ProcessCmdKey(sMessage, oKeyData)
        nStepSize = 0
        oArrowKey = oKeyData
        Select Case oKeyData
            Case Keys.Down, Keys.Up, Keys.Right, Keys.Left
                nStepSize = 1
            Case Keys.Control + Keys.Down, Keys.Control + Keys.Up, _
            Keys.Control + Keys.Right, Keys.Control + Keys.Left
                nStepSize = 10
                ' Xor removes the Control bit so the inner Select sees the bare arrow key; for
                ' example, Control+Up becomes Up with a step of 10.
                oArrowKey = oKeyData Xor Keys.Control
            Case Keys.Shift + Keys.Down, Keys.Shift + Keys.Up, _
            Keys.Shift + Keys.Right, Keys.Shift + Keys.Left
                oArrowKey = oKeyData Xor Keys.Shift
                nStepSize = 100
            Case Else
        End Select
        ' Other keys and combinations such as Control+Shift+Up leave the step at 0 and pass
        ' through unchanged.
        If nStepSize > 0 Then
            bMouseMoveStep = True
            nXDiff = fMouseOldX
            nYDiff = fMouseOldY
            Select Case oArrowKey
                Case Keys.Up 'pfeil_oben
                    nYDiff = nYDiff - nStepSize
                Case Keys.Down 'unten
                    nYDiff = nYDiff + nStepSize
                Case Keys.Right 'rechts
                    nXDiff = nXDiff + nStepSize
                Case Keys.Left
                    nXDiff = nXDiff - nStepSize
            End Select
            ' Returning True consumes the key so it cannot move focus; if the graph has no focus,
            ' arrows reach the base handler.
            If bGraphGotFocus Then
                If bPicZoomActive Then
                    ZoomMouseMove(nXDiff, nYDiff)
                Else
                    GraphMouseMove(nXDiff, nYDiff)
                End If
                Return True
            End If
        End If
        Return MyBase.ProcessCmdKey(sMessage, oKeyData)
    End Function
    Private Sub thisForm_VisibleChanged (ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Not bFormIsLoaded Then Exit Sub
        If Me.Visible Then
            HelpProvider1.HelpNamespace = Definitionen.sHelpFile
        End If
    End Sub


    Public Sub ClearGraph()
        Dim lLoop As Long

        Try
            picGraph.Graphics.Clear(picGraph.BackColor)
            picGraph.Refresh()
            wGridX = 0
            fGridYPos = 0
            fXNew = 0
            fXOld = 0
            bGraphInit = True
            bValueInit = True
            For lLoop = 0 To wMaxGraph - 1
                ' Slots with number 0 are skipped; every other slot's min and max restart at the
                ' parameter's current value.
                If Not sGraph(lLoop).lNumber = 0 Then
                    sGraph(lLoop).fMinValue = Kommunikation.sParams(sGraph(lLoop).lParIndex).fValue
                    sGraph(lLoop).fMaxValue = Kommunikation.sParams(sGraph(lLoop).lParIndex).fValue
                End If
            Next lLoop
            lAktSavePos = -1
            ' ReDim gives indices 0 through lMaxSavePoints, so the loop below includes the upper
            ' bound.
            ReDim sSavePos(Definitionen.sGraphOptionsX.lMaxSavePoints)
            For lLoop = 0 To Definitionen.sGraphOptionsX.lMaxSavePoints
                sSavePos(lLoop).Initialize
            Next lLoop
            For lLoop = 0 To 19
                lSavePosStart(lLoop) = 0
            Next lLoop

            PaintGrid()
            picScalaY.Refresh()
            bRecorderDataShow = False

            If Kommunikation.bOnline And Not bGrafikStart Then
                bCmdStartStop = True
            End If
            bCmdClear = False
        Catch ex As Exception
            ' The error is only shown, and bCmdClear stays set because the line that clears it was
            ' skipped.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
