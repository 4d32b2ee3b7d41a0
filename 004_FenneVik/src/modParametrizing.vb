' Holds module-wide state for parameter lists: the curve and map link tables, a copy buffer and a
' registry of node paths. It also holds helpers that act on selected rows of a C1FlexGrid.
' InsertLinkInList grows the 1-based link arrays and skips duplicates. CopyList, SelectAllList and
' SelectRows read and set row selection, and CopyList uses each row's UserData as an index into
' sParams. NodesInfo hands out sequential numeric string keys for paths and keeps the paths
' current when they are renamed. CustomFilter turns a star wildcard typed by the user into a
' case-insensitive regular expression for a grid column filter.
Partial Module modParametrizing
    Public bParamList As Boolean
    Public Const VK_LBUTTON As Short = 1
    Public Const VK_RBUTTON As Short = 2
    Public Const VK_SHIFT As Short = 16
    Public Const VK_CONTROL As Short = 17
    Function GetAsyncKeyState(ByVal vKey As Integer) As Short
        ' Managed stand-in for user32: negative (high bit) while the key or mouse button is down.
        Return If(IsKeyDown(vKey), CShort(-32768), CShort(0))
    End Function
    ''' <summary>
    ''' Filled by CopyList with one parameter number per line, joined by CRLF, and emptied at the
    ''' start of each CopyList call.
    ''' </summary>
    Public sListBuffer As String = ""

    ''' <summary>
    ''' sIndex holds the kind prefix plus Str of the number. Str puts a space before non-negative
    ''' numbers, so curve 5 is stored as "curve 5".
    ''' </summary>
    Structure LinkType
        Public sName As String
        Public sIndex As String
    End Structure
    Public Enum ObjectFileSystem
        cfg = 0
        norrolix = 1
        crv = 2
        dir = 3
        curve = 4
        map = 5
    End Enum

    Enum ParamTree
        _DEFAULT = 0
        _FAVOR = 1
    End Enum
    Public wParamTree As Short

    ''' <summary>
    ''' InsertLinkInList never fills or searches index 0, so entries start at 1. Both arrays must be
    ''' dimensioned before the first insert, because UBound on an unallocated array throws.
    ''' </summary>
    Public sCurveLink() As LinkType
    Public sMapLink() As LinkType
    Public bPopUp As Boolean
    Public bFlxGrdOut As Boolean? = False
    Public oNodeInfo As New NodesInfo

    ''' <summary>
    ''' Appends a link to sCurveLink when bCurveOrMap is True and to sMapLink otherwise, unless an
    ''' entry with the same name and the same index text already exists. Example: inserting ("A", 3,
    ''' True) twice leaves one entry, with sIndex "curve 3".
    ''' </summary>
    Public Sub InsertLinkInList(ByVal sName As String, ByVal lIndex As Integer, ByVal bCurveOrMap As Boolean)
        Dim i As Short

        If bCurveOrMap Then
            For i = 1 To UBound(sCurveLink)
                If sCurveLink(i).sIndex = "curve" & Str(lIndex) And sCurveLink(i).sName = sName Then Exit Sub
            Next i
            ' ReDim Preserve keeps the existing entries and adds one slot at the new upper bound,
            ' which the next two lines fill.
            i = UBound(sCurveLink) + 1
            ReDim Preserve sCurveLink(i)
            sCurveLink(i).sName = sName
            sCurveLink(i).sIndex = "curve" & Str(lIndex)
        Else
            For i = 1 To UBound(sMapLink)
                If sMapLink(i).sIndex = "map" & Str(lIndex) And sMapLink(i).sName = sName Then Exit Sub
            Next i
            i = UBound(sMapLink) + 1
            ReDim Preserve sMapLink(i)
            sMapLink(i).sName = sName
            sMapLink(i).sIndex = "map" & Str(lIndex)
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when the screen cursor lies outside the window rectangle of hwnd. The
    ''' comparisons are strict, so a point exactly on an edge counts as inside.
    ''' </summary>
    Public Function CheckCursorPos(ByRef hwnd As Integer) As Boolean
        Dim rectForm As RECT
        Dim lRet As Integer
        Dim typMousePoint As POINTAPI

        lRet = GetCursorPos(typMousePoint)
        CheckCursorPos = True
        lRet = GetWindowRect(hwnd, rectForm)
        If typMousePoint.X < rectForm.Left Or typMousePoint.X > rectForm.Right Or typMousePoint.Y < rectForm.Top Or typMousePoint.Y > rectForm.Bottom Then CheckCursorPos = False
    End Function

    Public Sub CopyList(ByRef sObj As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal bCopytoClipboard As Boolean = True)
        sListBuffer = ""
        With sObj
            ' Walks only the selected rows, in the order the grid returns them, and skips hidden
            ' rows even when they are selected.
            For Each Row As C1.Win.C1FlexGrid.Row In .Rows.Selected
                If Row.Visible Then
                    ' Row.UserData must hold the index of the row's entry in sParams.
                    Dim i As Integer = Row.UserData
                    With sParams(i)
                        ' Copies a parameter when its number is positive and it is either not a
                        ' text item or a parameter field that refers to itself, meaning lNumber
                        ' equals lFieldRefNumber.
                        If .lNumber > 0 And (Not .bText OrElse (.bParamField And .lNumber = .lFieldRefNumber)) Then
                            ' The separator goes before every number except the first, so three
                            ' rows give 12, CRLF, 15, CRLF, 40, with no trailing break.
                            If Len(sListBuffer) Then sListBuffer = sListBuffer + vbCrLf
                            sListBuffer = sListBuffer + CStr(.lNumber)
                        End If
                    End With
                End If
            Next
        End With
        ' Passing False only refreshes sListBuffer, which the caller can then read.
        If bCopytoClipboard Then Call ListBoxCopyToClipboard(sObj)
    End Sub

    Public Sub SelectAllList(ByRef sObj As C1.Win.C1FlexGrid.C1FlexGrid)
        Call RowsCountNotEmpty(sObj, True)
        For Each eRow As C1.Win.C1FlexGrid.Row In sObj.Rows
            If eRow.Visible Then
                With eRow
                    Dim sCellStyle As C1.Win.C1FlexGrid.CellStyle = .StyleDisplay
                    ' Rows drawn with the grid's Fixed style are deselected and every other
                    ' visible row is selected. Hidden rows keep their earlier selection.
                    If sCellStyle.Equals(sObj.Styles.Fixed) Then .Selected = False Else .Selected = True
                End With
            End If
        Next eRow
        Call RowsCountChange(sObj, True, False, False)
    End Sub

    Public Sub SelectRows(ByRef sObj As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal bTagOn As Boolean = False)
        Dim i As Integer
        ' Not applies only to the count test, and Or is evaluated last. The block therefore runs
        ' when nothing is selected and Tag is positive, or whenever bTagOn is True. It then
        ' selects every row between Row and RowSel inclusive, in either direction: Row 5 and
        ' RowSel 2 select rows 2 to 5.
        If Not sObj.Rows.Selected.Count >= 1 And sObj.Tag > 0 Or bTagOn Then
            If sObj.Row <= sObj.RowSel Then
                For i = sObj.Row To sObj.RowSel
                    sObj.Rows(i).Selected = True
                Next
            Else
                For i = sObj.RowSel To sObj.Row
                    sObj.Rows(i).Selected = True
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps numeric string keys ("1", "2", ...) to node paths. Only Add creates keys, so
    ''' Integer.Parse in GetNewKey always sees numeric text.
    ''' </summary>
    Public Class NodesInfo
        Private oNodeColl As Dictionary(Of String, String)

        Public Sub New()
            oNodeColl = New Dictionary(Of String, String)
        End Sub
        Public Function GetNewKey() As String
            If oNodeColl.Count > 0 Then
                ' The next key is one more than the last key in enumeration order, so keys "1",
                ' "2", "3" give "4". An empty collection starts at 1, which is converted to the
                ' String "1" on return.
                Return (Integer.Parse(oNodeColl.Keys.Last()) + 1).ToString()
            Else
                Return 1
            End If
        End Function
        Public Function Add(ByVal sPath As String) As String
            Dim sKey As String = GetNewKey()

            oNodeColl.Add(sKey, sPath)

            Return sKey
        End Function
        Public Function GetLastName() As String
            ' Returns the last key, not a path, or Nothing when the collection is empty.
            Return oNodeColl.Keys.LastOrDefault
        End Function
        Public ReadOnly Property Count() As Integer
            Get
                Return oNodeColl.Count
            End Get
        End Property
        Public Function GetNodePath(ByVal sKey As String) As String
            If oNodeColl.ContainsKey(sKey) Then
                Return oNodeColl.Item(sKey)
            End If
            Return String.Empty
        End Function
        Public Function GetNodeKey(ByVal sPath As String) As String
            If oNodeColl.ContainsValue(sPath) Then
                ' A linear search on exact equality. When several keys hold the same path, the
                ' first in enumeration order wins; an unknown path gives String.Empty.
                Return oNodeColl.FirstOrDefault(Function(x) x.Value = sPath).Key
            End If
            Return String.Empty
        End Function
        ''' <summary>
        ''' Matches the whole old path exactly and changes only the first key that holds it. Returns
        ''' False when no key holds sOldPath.
        ''' </summary>
        Public Function UpdateNodePath(ByVal sNewPath As String, ByVal sOldPath As String) As Boolean
            Dim sNodeName As String = Me.GetNodeKey(sOldPath)

            If Not String.Empty = sNodeName Then
                oNodeColl(sNodeName) = sNewPath

                Return True
            End If
            Return False
        End Function
        Public Sub UpdateAllPaths(ByVal sNewPath As String, ByVal sOldPath As String)
            For Each sKey As String In oNodeColl.Keys.ToList
                ' Replaces every occurrence of sOldPath anywhere in each stored path, so renaming
                ' a parent also updates its children: old "A\B" and new "X\B" turn "A\B\C" into
                ' "X\B\C". ToList copies the keys first, because assigning to the dictionary while
                ' enumerating its live Keys collection throws.
                oNodeColl(sKey) = If(oNodeColl(sKey).Contains(sOldPath), oNodeColl(sKey).Replace(sOldPath, sNewPath), oNodeColl(sKey))
            Next
        End Sub
        Public Sub Clear()
            oNodeColl.Clear()
        End Sub
        Public Sub RemoveIt(ByVal sKey As String)
            ' A missing key is ignored, because Dictionary.Remove returns False instead of
            ' throwing.
            oNodeColl.Remove(sKey)
        End Sub
    End Class
    ''' <summary>
    ''' A grid column filter that matches cell text against a regular expression built once in the
    ''' constructor. IsActive is False for an empty input, so the grid treats the filter as off.
    ''' </summary>
    Public Class CustomFilter
        Inherits C1.Win.C1FlexGrid.ConditionFilter

        Private sPatternStr As String
        Private sInputValue As String

        Public Overrides Function Apply(ByVal value As Object) As Boolean
            Try
                Dim sSTR As String = CStr(value)
                ' Both the cell text and the pattern are lowercased, which makes matching
                ' case-insensitive. A value that cannot be converted or lowercased, such as
                ' Nothing, lands in the Catch and is filtered out.
                Return System.Text.RegularExpressions.Regex.IsMatch(sSTR.ToLower(), sPatternStr)
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Overrides ReadOnly Property IsActive As Boolean
            Get
                Return Not String.IsNullOrEmpty(sInputValue)
            End Get
        End Property

        Public Sub New(ByVal sInputPatternString As String)
            sInputValue = sInputPatternString
            CreatePatternString(sInputValue)
        End Sub

        ''' <summary>
        ''' Splits the input on '*' and joins the literal pieces with (\S+|\S?), a possibly empty
        ''' run of non-whitespace, so a star never matches across a space. A non-empty first piece
        ''' is anchored with ^ and a non-empty last piece with $. For example, "ab*cd" becomes
        ''' ^ab(\S+|\S?)cd$, "*x*" becomes the unanchored x(\S+|\S?), and "ab" becomes ^ab(\S+|\S?),
        ''' a prefix match.
        ''' </summary>
        Private Sub CreatePatternString(ByVal sInputPatternString As String)
            Dim arrStr() As String
            Dim sbPatternstring As New System.Text.StringBuilder
            arrStr = sInputPatternString.ToLower().Split("*")

            For i As Integer = 0 To arrStr.Length - 1
                If i = 0 Then
                    If arrStr(i) <> "" Then
                        sbPatternstring.Append("^" & UpdateCharForRegString(arrStr(i)) & "(\S+|\S?)")
                    End If
                ElseIf Not (arrStr(i) = "" And arrStr(i) = arrStr(i - 1)) Then

                    If i = arrStr.Length - 1 Then
                        If arrStr(i) <> "" Then
                            sbPatternstring.Append(UpdateCharForRegString(arrStr(i)) & "$")
                        End If
                    Else
                        sbPatternstring.Append(UpdateCharForRegString(arrStr(i)) & "(\S+|\S?)")
                    End If
                End If
            Next

            ' Empty input, or input made only of stars, builds nothing. The fallback group matches
            ' any text, including an empty cell.
            If String.IsNullOrEmpty(sbPatternstring.ToString()) Then
                sPatternStr = "(\S+|\S?)"
            Else
                sPatternStr = sbPatternstring.ToString()
            End If
        End Sub
        ''' <summary>
        ''' Escapes each listed regex metacharacter with a backslash so it matches literally. '*'
        ''' never reaches this method, because Split has already removed it.
        ''' </summary>
        Private Function UpdateCharForRegString(ByVal sInputString As String) As String
            Dim sbPatternstring As New System.Text.StringBuilder
            For Each et As Char In sInputString.ToCharArray()
                Select Case CStr(et)
                    Case ".", ",", "?", "+", "(", ")", "-", "=", "\", "{", "}", "[", "]", "|", "^", "$"
                        sbPatternstring.Append("\" & et)
                    Case Else
                        sbPatternstring.Append(et)
                End Select
            Next
            Return sbPatternstring.ToString()
        End Function

    End Class
End Module
