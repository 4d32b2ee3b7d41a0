' Provides shared helpers for the parameter grids, tree views and list views. It checks whether an
' entry exists by key, row UserData or node path. It switches the header row on or off for the
' four frmLvwListe forms and the parametrizing form, then resizes them. It builds cell tooltips
' from the sParams entry whose index is stored in the hovered row's UserData, and it turns the set
' bits of an error value into text lines. It also pads a grid with empty rows to fill its client
' area, and it sorts ListView items numerically, by Tag or as strings.
Imports System.Runtime.InteropServices

Module modListView

    Function ListItemExist(ByRef ListView As System.Windows.Forms.ListView, ByVal sItem As String) As Boolean
        ' ContainsKey matches the item's Name key, not its displayed text.
        ListItemExist = ListView.Items.ContainsKey(sItem)
    End Function


    Public Function FlexGridNodeExist(ByRef sObj As C1.Win.C1FlexGrid.C1FlexGrid, ByRef sData As String) As Boolean

        ' Every row, including fixed rows, is compared; a grid with no rows returns False.
        For Each sRow As C1.Win.C1FlexGrid.Row In sObj.Rows
            If sRow.UserData = sData Then Return True
        Next
        Return False

    End Function


    Public Function NodeExist(ByRef sObj As System.Windows.Forms.TreeView, ByRef sPath As String) As Boolean

        ' When the tree's Tag holds a NodesInfo, the lookup goes through its GetNodeKey; otherwise
        ' Nodes.Find searches node keys on all levels because searchAllChildren is True.
        Dim oNodesInfo As NodesInfo = TryCast(sObj.Tag, NodesInfo)
        If Not (oNodesInfo Is Nothing) Then
            Return Not (oNodesInfo.GetNodeKey(sPath) Is String.Empty)
        Else
            If sObj.Nodes.Find(sPath, True).Length > 0 Then Return True Else Return False
        End If
    End Function

    ' Sub zum Anzeigen oder Verbergen der Listenkopfzeile
    Public Sub SetListColumnHeaders(ByVal bShowOrHide As Boolean)

        Dim nIndex As Short

        ' The global flag is set first because the loop and the parametrizing form below read it.
        If bShowOrHide = True Then
            bListColumnHeaders = True
        Else
            bListColumnHeaders = False
        End If

        ' Row 0 of each list grid serves as its header row, in list forms 0 to 3.
        For nIndex = 0 To 3
            ' aktuelle Liste einblenden oder ausblenden
            frmLvwListe(nIndex)._sevList_0.Rows(0).Visible = bListColumnHeaders
        Next nIndex
        ' aktuelle Liste einblenden oder ausblenden
        If bParametrizingActive Then gfrmParametrizing._sevList_0.Rows(0).Visible = bListColumnHeaders
        ' Listenbreite anpassen
        frmLvwListe(0).ResizeForm()
        frmLvwListe(1).ResizeForm()
        frmLvwListe(2).ResizeForm()
        frmLvwListe(3).ResizeForm()
        If bParametrizingActive Then gfrmParametrizing.ListFont()
    End Sub

    Sub ShowToolTipForCell(ByVal oCntrlToolTip As System.Windows.Forms.ToolTip, ByVal oGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' HitTest gives a row of -1 when the pointer is not over a row, and the guard below checks
        ' for that.
        Dim lRowHover As Integer = oGrid.HitTest(e.X, e.Y).Row
        Dim lColumnHover As Integer = oGrid.HitTest(e.X, e.Y).Column
        Dim lParamId As Integer

        ' A tooltip needs both controls, a hovered row, UserData that is a valid index into
        ' sParams, and a parameter with lNumber above 0; otherwise the sub returns.
        If oCntrlToolTip IsNot Nothing And oGrid IsNot Nothing And (lRowHover >= 0 AndAlso sParams.Count > oGrid.Rows(lRowHover).UserData AndAlso sParams(oGrid.Rows(lRowHover).UserData).lNumber > 0) Then
            lParamId = oGrid.Rows(lRowHover).UserData
        Else
            Exit Sub
        End If

        ' Tooltips are built only when no mouse button is pressed and the pointer is over a cell.
        If e.Button = Windows.Forms.MouseButtons.None And oGrid IsNot Nothing AndAlso oGrid.HitTest(e.X, e.Y).Type = C1.Win.C1FlexGrid.HitTestTypeEnum.Cell Then
            Dim sToolTip As String = ""
            With sParams(lParamId)
                ' With development mode on and Ctrl or Shift held, internal diagnostics are shown;
                ' for example, lUnValue 255 gives Hex "FF", padded to "0000FF", and the last four
                ' characters "00FF".
                If bNORROLIXDevelopment And (Control.ModifierKeys = Keys.Control Or Control.ModifierKeys = Keys.Shift) Then
                    sToolTip = "Parameter: " & vbTab & .lNumber & " " & .sName & System.Environment.NewLine
                    sToolTip &= "Internal Value: " & vbTab & .lUnValue & " / " & "0x" & RightString("0000" & Hex(.lUnValue), 4) & System.Environment.NewLine
                    sToolTip &= "Internal Range: " & vbTab & .fIntMin & ".." & .fIntMax & System.Environment.NewLine
                    sToolTip &= "External Range: " & vbTab & Trim(GetParamFormat(lParamId, .fParMin)) & ".." & Trim(GetParamFormat(lParamId, .fParMax))
                ElseIf lColumnHover = 1 Or lColumnHover = 0 Then
                    sToolTip = GetParamDescription(.lNumber)
                    If sToolTip = "" And lColumnHover = 1 Then
                        Dim oFont As System.Drawing.Graphics
                        oFont = oGrid.CreateGraphics
                        ' The text width minus two border widths is compared with the displayed
                        ' column width, so text that fits gets no tooltip.
                        If (TextWidth(oGrid(lRowHover, lColumnHover).ToString, oFont, oGrid.Font) - 2 * oGrid.Styles.Normal.Border.Width) > oGrid.Cols(lColumnHover).WidthDisplay Then
                            sToolTip = .lNumber & " " & .sName
                        End If
                        oFont.Dispose()
                    End If
                    If sToolTip <> "" Then
                        ' The error-bit breakdown is appended only for error parameters with a
                        ' nonzero hex value, when sGovernor.bErrorWordOrByte is set or the program
                        ' is offline.
                        If IsErrorNumber(.lNumber) And .fValue <> 0 AndAlso (sGovernor.bErrorWordOrByte Or Not bOnline) And .bHexValue Then
                            sToolTip = sToolTip & System.Environment.NewLine & GetErrorsDescription(.fValue, .lNumber)
                        End If
                    End If
                ElseIf lColumnHover = 2 Then
                    ' Column 2 shows the error-bit breakdown under the same condition; otherwise
                    ' it shows the formatted value only when the cell text is truncated.
                    If IsErrorNumber(.lNumber) And .fValue <> 0 AndAlso (sGovernor.bErrorWordOrByte Or Not bOnline) And .bHexValue Then
                        sToolTip = GetErrorsDescription(.fValue, .lNumber)
                    Else
                        Dim oFont As System.Drawing.Graphics
                        oFont = oGrid.CreateGraphics
                        If (TextWidth(oGrid(lRowHover, lColumnHover).ToString, oFont, oGrid.Font) - 2 * oGrid.Styles.Normal.Border.Width) > oGrid.Cols(lColumnHover).WidthDisplay Then
                            ' Text parameters whose lNumber equals lFieldRefNumber are shown
                            ' through the text format instead of the numeric format.
                            If .bText AndAlso .lNumber = .lFieldRefNumber Then
                                sToolTip = GetParamTextFormat(lParamId)
                            Else
                                sToolTip = GetParamFormat(lParamId, .fValue, True)
                            End If
                        End If
                        oFont.Dispose()
                    End If
                End If

                If sToolTip <> "" Then
                    ' The tooltip is set only when its text changes, so repeated calls with the
                    ' same text leave it untouched.
                    If oCntrlToolTip.GetToolTip(oGrid) <> sToolTip Then
                        oCntrlToolTip.SetToolTip(oGrid, sToolTip)
                    End If
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Walks bits 0 to 13 with a mask that doubles each step and adds one line per set bit. For
    ''' example, value 5 yields entries for bits 0 and 2, joined by CrLf. Each found bit is cleared,
    ''' the loop stops once nothing is left, and bits above 13 are ignored.
    ''' </summary>
    Public Function GetErrorsDescription(ByVal lHexValue As Integer, ByVal lParamNumber As Integer) As String
        Dim iIndex As Integer
        Dim sReturn As String = String.Empty


        Dim lTemp As Integer = 1
        For iIndex = 0 To 13
            If (lTemp And lHexValue) <> 0 Then
                If sReturn <> String.Empty Then sReturn = sReturn & vbCrLf
                sReturn = sReturn & RightString(" [" & iIndex & "] ", 5) & GetErrorBitDescription(lParamNumber, iIndex)
                lHexValue = lHexValue And Not lTemp
                If lHexValue = 0 Then Exit For
            End If
            lTemp = lTemp * 2
        Next

        Return sReturn
    End Function

    ' Liste anzeigen komplett mitt leere Zeile
    Public Sub FullListWithRows(ByVal oGrid As C1.Win.C1FlexGrid.C1FlexGrid)
        Call RowsCountWithoutRowsEmpty(oGrid)
        With oGrid
            ' The rows fit when their count is within the client height, minus any horizontal
            ' scrollbar, divided by the row height. With height 200, row height 20 and no
            ' scrollbar, up to 10 rows fit, and the count then becomes 11.
            If .Rows.Count <= Int((.ClientSize.Height - IIf(.ScrollBarsVisible = ScrollBars.Horizontal, SystemInformation.HorizontalScrollBarHeight, 0)) / .Rows.DefaultSize) Then
                .Rows.Count = Int(.ClientSize.Height / .Rows.DefaultSize) + 1
                .ScrollBars = ScrollBars.Horizontal
            Else
                .ScrollBars = ScrollBars.Both
            End If
        End With
    End Sub

    Public Sub WriteEventLog(eSource As String, eDescription As String, eLogType As EventLogEntryType)

        ' Any exception from writing the event log is swallowed, so logging never throws to the
        ' caller.
        Try
            EventLog.WriteEntry(eSource, eDescription, eLogType)
        Catch ex As Exception

        End Try
    End Sub

    ' ListViewItemSorter
    Class ListViewColumnSorter
        Implements IComparer

        Enum SortTypeEnum
            SorterListTag
            SorterString
            SorterNum
        End Enum

        ''' <summary>
        ''' Holds the subitem index used by the numeric and string sorts; the Tag sort ignores it.
        ''' </summary>
        Private _Column As Integer

        Private _sorting As System.Windows.Forms.SortOrder  ' absteigend oder aufsteigend

        Private _SortType As ListViewColumnSorter.SortTypeEnum  '  Typ nach dem sortiert werden soll

        Public Property Column() As Integer
            Get
                Return _Column
            End Get
            Set(ByVal Value As Integer)
                _Column = Value
            End Set
        End Property

        Public Property Sorting() As System.Windows.Forms.SortOrder
            Get
                Return _sorting
            End Get
            Set(ByVal Value As System.Windows.Forms.SortOrder)
                _sorting = Value
            End Set
        End Property


        Public Property SortType() As ListViewColumnSorter.SortTypeEnum
            Get
                Return _SortType
            End Get
            Set(ByVal Value As ListViewColumnSorter.SortTypeEnum)
                _SortType = Value
            End Set
        End Property

        Public Sub New(ByVal columnIndex As Integer, ByVal sortOrd As System.Windows.Forms.SortOrder, ByVal wSortType As ListViewColumnSorter.SortTypeEnum)
            Column = columnIndex
            Sorting = sortOrd
            SortType = wSortType
        End Sub


        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            Dim ergebnis As Integer
            Dim listviewX As ListViewItem = Nothing
            Dim listviewY As ListViewItem = Nothing

            ' Descending order comes from swapping the operands, and any value other than
            ' Ascending, including None, counts as descending.
            If Me.Sorting = SortOrder.Ascending Then
                listviewX = CType(x, ListViewItem)
                listviewY = CType(y, ListViewItem)
            Else
                listviewX = CType(y, ListViewItem)
                listviewY = CType(x, ListViewItem)
            End If

            ' A SortType outside the enum leaves the result at 0, so the items compare as equal.
            Select Case SortType

                Case ListViewColumnSorter.SortTypeEnum.SorterNum  ' Numerisch sortieren

                    Dim ListViewNumX, ListViewNumY As Decimal

                    ' Text that cannot be parsed counts as 0, so such rows sort among the zero
                    ' values.
                    Try   ' Umwandeln in numerischen Wert
                        ListViewNumX = Decimal.Parse(listviewX.SubItems(Column).Text)
                    Catch
                        ListViewNumX = 0
                    End Try

                    Try   ' Umwandeln in numerischen Wert
                        ListViewNumY = Decimal.Parse(listviewY.SubItems(Column).Text)
                    Catch
                        ListViewNumY = 0
                    End Try

                    ergebnis = Decimal.Compare(ListViewNumX, ListViewNumY)


                Case ListViewColumnSorter.SortTypeEnum.SorterListTag ' Sortieren nach ListViewItem.Tag

                    Dim ListViewNumX, ListViewNumY As Decimal

                    Try   ' Umwandeln in numerischen Wert
                        ' A Tag that is missing or not numeric makes Decimal.Parse throw, and that
                        ' item is then treated as 0.
                        ListViewNumX = Decimal.Parse(listviewX.Tag)
                    Catch
                        ListViewNumX = 0
                    End Try

                    Try   ' Umwandeln in numerischen Wert
                        ListViewNumY = Decimal.Parse(listviewY.Tag)
                    Catch
                        ListViewNumY = 0
                    End Try

                    ergebnis = Decimal.Compare(ListViewNumX, ListViewNumY)

                Case ListViewColumnSorter.SortTypeEnum.SorterString  ' String sortierung

                    Dim stringX As String = listviewX.SubItems(Column).Text
                    Dim stringY As String = listviewY.SubItems(Column).Text

                    ' String.Compare here is culture-sensitive and case-sensitive.
                    ergebnis = String.Compare(stringX, stringY)

            End Select
            Return ergebnis
        End Function
    End Class

    ''' <summary>
    ''' Three 32-bit integer fields in declaration order, following the Win32 notification header
    ''' layout.
    ''' </summary>
    Public Structure NMHDR
        Dim hWndFrom As Integer
        Dim idFrom As Integer
        Dim code As Integer
    End Structure

End Module
