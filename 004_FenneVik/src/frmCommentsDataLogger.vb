''' <summary>
''' Comment dialog of frmDataLogger (cmdComments): lists the data logger's comments (id, date, text,
''' record using it) and links the chosen comment to the loaded records. The data logger owns the
''' records and the device commands; it hands them in as the delegates below.
''' </summary>
Friend Class frmCommentsDataLogger

  ''' <summary>Reloads the comments from the data logger into the list given to New.</summary>
  Public UpdateCommentsInfo As Action
  ''' <summary>Links every loaded record to the comment id.</summary>
  Public SetActiveComment As Action(Of Integer)
  ''' <summary>Comment id of the records (True: as the device reports it).</summary>
  Public GetActiveCommentId As Func(Of Boolean, Integer)
  ''' <summary>True when at least one record is loaded.</summary>
  Public isRecordsEmpty As Func(Of Boolean)

  Private wCommentLength As Integer
  Private wCommentsCount As Integer
  Private oComments As List(Of frmDataLogger.ICommentSettings)
  Private wDatalogerId As Integer

  Public Sub New(ByVal iCommentLength As Integer, ByVal iCommentsCount As Integer, ByVal CollComments As List(Of frmDataLogger.ICommentSettings), ByVal iDatalogerId As Integer)
    InitializeComponent()
    wCommentLength = iCommentLength
    wCommentsCount = iCommentsCount
    oComments = CollComments
    wDatalogerId = iDatalogerId
  End Sub

  Private Sub frmCommentsDataLogger_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    SetFormFont(Me, "")
    cmdClose.Text = sLanguage(168)
    Me.Text = "Datalogger " & CStr(wDatalogerId)
    ShowComments()
  End Sub

  Private Sub ShowComments()
    Dim wActiveId As Integer = 0
    If GetActiveCommentId IsNot Nothing Then wActiveId = GetActiveCommentId(True)
    lvwComments.Items.Clear()
    If oComments IsNot Nothing Then
      ' The comment id is the list index: slot 0 stays unused (InitCollection makes count + 1 slots).
      For i As Integer = 1 To oComments.Count - 1
        If oComments(i) Is Nothing Then Continue For
        Dim oItem As New ListViewItem(CStr(i))
        oItem.SubItems.Add(oComments(i).sCommentDate)
        oItem.SubItems.Add(oComments(i).sCommentText)
        oItem.SubItems.Add(If(oComments(i).lInUseRecordId > 0, CStr(oComments(i).lInUseRecordId), ""))
        oItem.Tag = i
        If i = wActiveId Or oComments(i).bActiveComment Then oItem.Font = New Font(lvwComments.Font, FontStyle.Bold)
        lvwComments.Items.Add(oItem)
      Next
    End If
    lblInfo.Text = CStr(lvwComments.Items.Count) & " / " & CStr(wCommentsCount) & "  (max. " & CStr(wCommentLength) & ")"
    cmdAssign.Enabled = (isRecordsEmpty IsNot Nothing AndAlso isRecordsEmpty())
  End Sub

  Private Sub cmdAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAssign.Click
    If lvwComments.SelectedItems.Count = 0 Or SetActiveComment Is Nothing Then Exit Sub
    SetActiveComment(CInt(lvwComments.SelectedItems(0).Tag))
    If UpdateCommentsInfo IsNot Nothing Then UpdateCommentsInfo()
    ShowComments()
  End Sub

  Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
    If UpdateCommentsInfo IsNot Nothing Then UpdateCommentsInfo()
    ShowComments()
  End Sub

  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

End Class
