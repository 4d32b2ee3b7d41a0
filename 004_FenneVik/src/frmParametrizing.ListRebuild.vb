Imports System.IO
Imports C1.Win.C1FlexGrid

Partial Friend Class frmParametrizing

    Private iListCurrRow As Integer

    ''' <summary>Current row of the list, kept like ListTopRow.</summary>
    Public Property ListCurrRow As Integer Implements HwParameters.Parameters.IFlexGridWithFilter.ListCurrRow
        Get
            Return iListCurrRow
        End Get
        Set(value As Integer)
            iListCurrRow = value
        End Set
    End Property

    ''' <summary>Takes off the filter on the selected rows (column 6), as the parameter lists do.</summary>
    Public Sub FilterbySelectedRowsClear(Optional oGrid As C1FlexGrid = Nothing) Implements HwParameters.Parameters.IFlexGridWithFilter.FilterbySelectedRowsClear
        If oGrid Is Nothing Then oGrid = _sevList_0
        With oGrid
            If .Cols.Count > 6 AndAlso .Cols(6).Filter IsNot Nothing Then
                .Cols(6).Filter = Nothing
                CheckVisibilityListRows(oGrid)
                Call Params.SetZebraColor(oGrid)
            End If
        End With
    End Sub

    ''' <summary>Shows the rows of the parameters put into this list (bParamInList) anew.</summary>
    Public Sub ListRebuild()
        Try
            With _sevList_0
                .BeginUpdate()
                .Rows.Count = .Rows.Fixed
                For i As Integer = 1 To UBound(sParams)
                    If sParams(i) IsNot Nothing AndAlso sParams(i).bParamInList Then
                        Params.NewParamInList(_sevList_0, i, True, False, False, False, True)
                    End If
                Next
                Params.RowsCountChange(_sevList_0, True, False, True)
                .EndUpdate()
            End With
            FilterListRebuild()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>The list follows the parameter filter (bFilter) or shows all its rows again.</summary>
    Public Sub ToggleList(ByVal bFilter As Boolean)
        If bFilter Then
            SetCommonFilter(sParamFilterPattern, Nothing)
        Else
            SetCommonFilter(Nothing, Nothing)
        End If
        FilterListRebuild()
    End Sub

    ''' <summary>
    ''' Shows the parameters of a tree node in the list: a configuration (Tag = its index) with its
    ''' mask parameters, "curve n" / "map n" with the parameters of the curve or map, a file node
    ''' ("cfg": one number a line, "norrolix": a value file) with the parameters the file names.
    ''' </summary>
    Public Sub NodeClick(ByVal wTree As Integer, ByVal nNode As TreeNode)
        Dim lNumbers As New List(Of Integer)
        If nNode Is Nothing Then Exit Sub
        Try
            nNodeClicked = nNode
            Dim sTag As String = CStr(nNode.Tag & "")
            If IsNumeric(sTag) Then
                Dim wConfig As Integer = CInt(sTag)
                If wConfig <= UBound(sConfig) AndAlso sConfig(wConfig).lMaskField IsNot Nothing Then lNumbers.AddRange(sConfig(wConfig).lMaskField)
            ElseIf sTag.StartsWith("curve") Then
                Dim wCurve As Integer = CInt(Val(sTag.Substring(5)))
                If wCurve > 0 And wCurve <= wMaxCurveCount AndAlso sCurve(wCurve).sParam IsNot Nothing Then
                    For j As Integer = 0 To sCurve(wCurve).wMaxParCount - 1
                        lNumbers.Add(sCurve(wCurve).sParam(j).X)
                        lNumbers.Add(sCurve(wCurve).sParam(j).Y)
                    Next
                End If
            ElseIf sTag.StartsWith("map") Then
                Dim wMap As Integer = CInt(Val(sTag.Substring(3)))
                If wMap > 0 And wMap <= wMaxMapCount Then
                    With sMap(wMap).sParam
                        If .X IsNot Nothing Then lNumbers.AddRange(.X)
                        If .Y IsNot Nothing Then lNumbers.AddRange(.Y)
                        If .Z IsNot Nothing Then lNumbers.AddRange(.Z)
                    End With
                End If
            ElseIf sTag = "cfg" Or sTag = "norrolix" Then
                Dim sFile As String = sCustomerParamPath & "\" & nNode.Name
                If File.Exists(sFile) Then
                    If sTag = "cfg" Then
                        For Each sLine As String In File.ReadAllLines(sFile)
                            If Val(sLine) > 0 Then lNumbers.Add(CInt(Val(sLine)))
                        Next
                    Else
                        Dim sText As String = "", bHW As Boolean, bSW As Boolean
                        Dim sList As List(Of ListParStruct) = Nothing
                        If LoadParamsToString(sFile, sText) AndAlso ExtractParams(sText, sList, bHW, bSW, wAktLevel) Then
                            lNumbers.AddRange(sList.Select(Function(p) p.lNumber))
                        End If
                    End If
                End If
            Else
                Exit Sub
            End If
            ClearList()
            AddList(String.Join(vbCrLf, lNumbers.Where(Function(n) n > 0).Select(Function(n) CStr(n))))
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the parameters of a list buffer (CopyList: one number a line) to the list; those of a
    ''' parameter field are added by their reference entry.
    ''' </summary>
    Public Sub AddList(ByVal sListBuffer As String)
        Dim lIndex As Integer
        If String.IsNullOrEmpty(sListBuffer) Then Exit Sub
        For Each sLine As String In sListBuffer.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            lIndex = GetParamIndexOfNumber(CInt(Val(sLine)))
            If lIndex = 0 Then Continue For
            If sParams(lIndex).bParamField And sParams(lIndex).lFieldRefNumber <> sParams(lIndex).lNumber Then lIndex = GetParamIndexOfNumber(sParams(lIndex).lFieldRefNumber)
            If lIndex = 0 OrElse sParams(lIndex).bParamInList Then Continue For
            sParams(lIndex).bParamInList = True
            Params.NewParamInList(_sevList_0, lIndex, True, False, False, True, True)
        Next
        Params.RowsCountChange(_sevList_0, True, False, True)
    End Sub

    ''' <summary>
    ''' Writes the list of a customer file node (tree 1, "cfg") back to its file: one parameter
    ''' number a line, as ConfigSaveMenu writes a selection, then the node's links. bAsk asks first.
    ''' </summary>
    Public Sub SaveFile(ByVal bAsk As Boolean)
        If nNodeClicked Is Nothing OrElse CStr(nNodeClicked.Tag & "") <> "cfg" Then Exit Sub
        Dim sFile As String = sCustomerParamPath & "\" & nNodeClicked.Name
        If bAsk AndAlso NORROLIXMsgBox(sLanguage(191) & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text, -1) <> MsgBoxResult.Yes Then Exit Sub
        Try
            Dim sLines As New List(Of String)
            For lRow As Integer = _sevList_0.Rows.Fixed To _sevList_0.Rows.Count - 1
                If _sevList_0.Rows(lRow).UserData IsNot Nothing Then sLines.Add(CStr(sParams(CInt(_sevList_0.Rows(lRow).UserData)).lNumber))
            Next
            ' The curve, map and sensor links under the list's node, one line a kind as GetCustomerTree
            ' reads them: "[Link <hardware type> Curves 1 3]".
            For Each oKind In {("curve", "Curves"), ("map", "Maps"), ("sensor", "Sensors")}
                Dim sIndexes = nNodeClicked.Nodes.Cast(Of TreeNode)().Where(Function(n) CStr(n.Tag & "").StartsWith(oKind.Item1)).Select(Function(n) CStr(Val(CStr(n.Tag).Substring(oKind.Item1.Length))))
                If sIndexes.Any() Then sLines.Add("[Link " & sVersion.lHardwareTyp & " " & oKind.Item2 & " " & String.Join(" ", sIndexes) & "]")
            Next
            File.WriteAllLines(sFile, sLines)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>The cell editor lost the focus: the edit is finished (as the lists do for their combo editor).</summary>
    Private Sub EditorLostFocus(ByVal sender As Object, ByVal e As EventArgs)
        _sevList_0.FinishEditing()
    End Sub

End Class
