' Declares the record types and enums that the graph form works with, including a list wrapper
' that grows on demand. It also holds the handlers that keep the splitter between the graph and
' the parameter grid in step with the form's minimum height. A drag sets bSizerChange, and
' SplitterMoved does its work only while that flag is set. It then recomputes the grid height, the
' minimum form height and both panel minimums, resizes the graph and clears the flag. ResizeEnd
' reapplies the height floor and the graph panel minimum. The event dropdown and the window title
' are localized from sLanguage.
Imports C1.Win.C1FlexGrid
Imports C1.Win.TreeView
Imports System.ComponentModel

Imports C1.C1Preview
Imports Microsoft.VisualBasic.FileIO


Partial Friend Class frmGraphT
    Inherits HwParameters.BasicForm


    Private Structure GraphStruct
        Dim lNumber As Integer
        Dim sFormat As String
        Dim lParIndex As Integer
        Dim wSetIndex As Short
        Dim fGraphMin As Double
        Dim fGraphMax As Double
        Dim fParMin As Double
        Dim fParMax As Double
        Dim fMinValue As Double
        Dim fMaxValue As Double
        Dim fValue As Double
        Dim bHexValue As Boolean
        Dim lColor As Integer
        Dim lPrintColor As Integer
        Dim fYOldPos As Double
        Dim fMessValue As Double
        Dim bAutoScale As Boolean
        Dim bCurveBlank As Boolean
        Dim bCurveHighLight As Boolean
        Dim fMittel As Double
        Dim lAnzahl As Integer
        Dim fZoomMin As Double
        Dim fZoomMax As Double
        Dim fYOldPosPaint As Double
        Dim wScalaMinPos As Short
        Dim wScalaMaxPos As Short
        Dim wScalaValuePos As Short
    End Structure

    Private Structure GraphNoStruct
        Dim lNumber As Integer
        Dim lParIndex As Integer
        Dim wSetIndex As Short
    End Structure

    Private Structure EventInfo
        Dim fEventTime As Double
        Dim sEventParam As String
    End Structure

    Private Structure PaintEvent
        Dim x As Double
        Dim Index As Short
    End Structure

    Private Structure RecStruct
        Dim lRecorderSeekPos As Integer
        Dim lRecorderSeekSize As Integer
        Dim fRecorderTime As Double
    End Structure

    ''' <summary>
    ''' Three output targets with explicit values 0 to 2.
    ''' </summary>
    Private Enum RecorderPrintType
        ePrintPreview = 0
        eClipboard = 1
        eEcuTestRecorder = 2
    End Enum

    Private Structure ZoomBorder
        Dim X1 As Double
        Dim x2 As Double
        Dim y1 As Double
        Dim y2 As Double
    End Structure

    Private Structure ZoomMove
        Dim bUp As Boolean
        Dim bDown As Boolean
        Dim bRight As Boolean
        Dim bLeft As Boolean
    End Structure


    ''' <summary>
    ''' Y(20) declares 21 elements, indexes 0 through 20.
    ''' </summary>
    Private Class SavePos
        Friend X As Double
        Friend XTime As String
        Friend EventIndex As Short
        Friend Y(20) As Double
    End Class

    ''' <summary>
    ''' The backing list is created on first indexed read, so a new collection reports Length 0.
    ''' </summary>
    Private Class SavePosColl
        Private Values As List(Of SavePos)

        ''' <summary>
        ''' Reading an index past the end pads the list with new SavePos objects first. On an empty
        ''' collection, reading item 5 adds six entries, so Length becomes 6. A negative index adds
        ''' nothing and fails in List.Item.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal i As Integer) As SavePos
            Get
                CheckItemIndexOfList(i)
                Return Values.Item(i)
            End Get
        End Property

        Private Sub CheckItemIndexOfList(ByVal lIndex As Integer)
            If Values Is Nothing Then
                Values = New List(Of SavePos)
            End If

            While lIndex > Values.Count - 1
                Values.Add(New SavePos())
            End While
        End Sub

        Public ReadOnly Property Length() As Integer
            Get
                Return If(Values IsNot Nothing, Values.Count, 0)
            End Get
        End Property

        ''' <summary>
        ''' Empties the list but keeps the instance, so later reads grow it again from zero.
        ''' </summary>
        Public Sub Clear()
            If Values IsNot Nothing Then
                Values.Clear()
            End If
        End Sub
    End Class


    ''' <summary>
    ''' Members number from 0 in declared order, from Options = 0 to Value_Y = 7.
    ''' </summary>
    Public Enum eColNameGraphParams
        Options
        Number
        Name
        Min
        Max
        Value
        Unit
        Value_Y
    End Enum

    Public Enum eColNameReadingParams
        Number
        Name
        Value
        Unit
    End Enum

    Private Sub frmGraphT_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd

        bBeginresize = False
        ' The height is forced up only when the stored floor differs from MinimumSize.Height; when
        ' the two match, the form's own minimum already blocks the shrink.
        If iHeigthMin <> Me.MinimumSize.Height And Me.Height <= iHeigthMin Then Me.Height = iHeigthMin

        ' The graph panel must be at least iGraphHeight, and at least the client height left after
        ' wMaxGraph + 1 grid rows, the splitter and four border heights. This stops the grid panel
        ' from growing taller than all its rows. For example, client 600, row 20, wMaxGraph 9,
        ' splitter 4 and border 1 give 600 - 200 - 8 = 392.
        SplitContainer1.Panel1MinSize = Math.Max(iGraphHeight, ClientSize.Height - ((wMaxGraph + 1) * FlxParams.Rows(0).HeightDisplay) - (SplitContainer1.SplitterWidth + (SystemInformation.BorderSize.Height * 4)))

        ' Unlocks the splitter for dragging now that the resize is finished.
        SplitContainer1.IsSplitterFixed = False

    End Sub


    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved

        Try

            If bFormIsLoaded Then


                ' Wipes the graph surface to the background colour before it is laid out again.
                picGraph2.Graphics.Clear(ColorFromOle(lGraphBackColor))

                If WindowState <> FormWindowState.Minimized Then
                    If Not bBeginresize Then
                        If bSizerChange Then
                            ' CInt rounds to the nearest even number on a tie, so 210 / 20 = 10.5
                            ' gives 10 rows.
                            wRowsVisibleCount = CInt(SplitContainer1.Panel2.Height / FlxParams.Rows(0).HeightDisplay)

                            ' When exactly all rows fit, the grid height snaps to whole rows plus
                            ' 4 pixels; otherwise it takes the whole panel height.
                            If wRowsVisibleCount = wMaxGraph + 1 Then
                                wflexheight = wRowsVisibleCount * (FlxParams.Rows(0).HeightDisplay) + 4
                            Else
                                wflexheight = SplitContainer1.Panel2.Height
                            End If

                            SetSizeFormular()

                            ' The new floor stacks the graph height, caption, two frame borders,
                            ' grid height and splitter width.
                            iHeigthMin = iGraphHeight + SystemInformation.CaptionHeight + (2 * SystemInformation.FrameBorderSize.Width) + wflexheight + SplitContainer1.SplitterWidth

                            If (Me.MinimumSize.Height <> iMinHeight) Or (Me.MinimumSize.Width <> iMinHeight) Then
                                ' The floor is not applied while maximized, so the maximized size
                                ' is left untouched.
                                If WindowState <> FormWindowState.Maximized Then Me.MinimumSize = New System.Drawing.Size(Me.MinimumSize.Width, iHeigthMin)
                            End If

                            ' Stores the current splitter position for later layout code.
                            wSplitterDistance = SplitContainer1.SplitterDistance

                            SplitContainer1.Panel1MinSize = Math.Max(iGraphHeight, ClientSize.Height - ((wMaxGraph + 1) * FlxParams.Rows(0).HeightDisplay) - (SplitContainer1.SplitterWidth + (SystemInformation.BorderSize.Height * 4)))
                            ' The grid panel always keeps room for two rows.
                            SplitContainer1.Panel2MinSize = 2 * FlxParams.Rows(0).HeightDisplay

                            ResizeGraph()

                            Refresh()
                            ' Clearing the flag makes later SplitterMoved events that were not
                            ' preceded by a drag do nothing.
                            bSizerChange = False
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try


    End Sub

    Private Sub SplitContainer1_SplitterMoving(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterCancelEventArgs) Handles SplitContainer1.SplitterMoving
        Try

            ' Marks a user drag so the next SplitterMoved recomputes the layout.
            bSizerChange = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Before the list opens, each C1CheckList in the dropdown gets localized select and unselect
    ''' captions. Its items and header both get the desktop font.
    ''' </summary>
    Private Sub cmbSelectEvents_BeforeDropDownOpen(ByVal sender As Object, ByVal e As CancelEventArgs) Handles cmbSelectEvents.BeforeDropDownOpen
        Dim iFontStyle As FontStyle

        Dim dropDownForm As C1.Win.C1Input.DropDownForm = CType(sender, C1.Win.C1Input.C1DropDownControl).DropDownForm

        iFontStyle = FontStyle.Regular

        For Each ctl As Control In dropDownForm.Controls
            Dim source As C1CheckList = TryCast(ctl, C1CheckList)
            If source IsNot Nothing Then
                source.SelectAllCaption = sLanguage(1921)
                source.UnselectAllCaption = sLanguage(1920)
                iFontStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
                source.Styles.Font = New Font(sDesktopFont.sName, sDesktopFont.wSize, iFontStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
                source.Styles.Header.Font = New Font(sDesktopFont.sName, sDesktopFont.wSize, iFontStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Builds the window title from the recorder or live-trigger state.
    ''' </summary>
    Private Sub SetCaption()
        Dim sCaption As String

        If bRecorderDataShow Then
            If WindowState = FormWindowState.Maximized Then
                ' When maximized, only the file name follows the label.
                sCaption = sLanguage(166) + ": " + sFileDlg(3).sFileName
            Else
                Dim g As Graphics
                g = Me.CreateGraphics
                Dim sLabel As String
                Dim sPath As String
                sLabel = sLanguage(166) + ": "
                sPath = sFileDlg(3).sPath + sFileDlg(3).sFileName
                ' If label and path are wider than the form minus 175 pixels, the path is
                ' shortened to fit the width left after the label.
                If Me.TextWidth(sLabel + sPath, g, Me.Font) > Me.Width - 175 Then sPath = Files.PathShorten(sPath, Me.Width - 175 - Me.TextWidth(sLabel, g, Me.Font))
                sCaption = sLabel + sPath
                ' Releases the temporary Graphics used for text measuring.
                g.Dispose()
            End If
        Else
            If bGrafikStart Then
                ' The triggered or armed suffix appears only while graphics run with the trigger
                ' on.
                If bTriggerOn Then
                    If bTriggered = True Then
                        sCaption = sLanguage(166) + " - triggered"
                    Else
                        sCaption = sLanguage(166) + " - armed"
                    End If
                Else
                    sCaption = sLanguage(166)
                End If

            Else
                sCaption = sLanguage(166)
            End If
        End If

        ' Assigns the title only when it has changed, which avoids redundant title updates.
        If Me.Text <> sCaption Then Me.Text = sCaption


    End Sub

End Class
