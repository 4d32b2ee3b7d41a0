Imports System.IO
Imports C1.Win.C1FlexGrid

''' <summary>
''' Editor of the program's text files (Extrafenster, development mode only). wGlobalHandOver when
''' the window is created: -1 the interface texts FenneVik2000-b.lng (frmLangEdit(0)), 0 the
''' configuration error texts ConfigErrors-b.lng (frmLangEdit(1)). One row per text number, one
''' column per language; Save writes the file in the binary layout Files.GetLanguageText reads and
''' loads the texts again.
''' </summary>
Friend Class frmLanguageEditor

  Private sFileName As String
  Private wLanguages As Short

  Private Sub frmLanguageEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    sFileName = sApplicationPath & "\" & If(wGlobalHandOver = -1, "FenneVik2000-b.lng", kConfigErrFile)
    Files.IniLoadPos(Me, "LanguageEditor")
    LoadFile()
    SetLanguageText()
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    Me.Text = Path.GetFileName(sFileName)
    cmdClose.Text = sLanguage(168)
  End Sub

  Private Sub LoadFile()
    Dim nFile As Integer
    Dim sHelp() As String
    Dim lRow As Integer

    wLanguages = 5
    With FlxGrd
      .BeginUpdate()
      .Rows.Count = 1
      .Rows.Fixed = 1
      .Cols.Fixed = 1
      If File.Exists(sFileName) Then
        nFile = FreeFile()
        FileOpen(nFile, sFileName, OpenMode.Binary, OpenAccess.Read)
        FileGet(nFile, wLanguages)
        .Cols.Count = wLanguages + 1
        ReDim sHelp(wLanguages)
        While Not EOF(nFile)
          FileGet(nFile, sHelp)
          If Val(sHelp(0)) <> 0 Then
            lRow = .Rows.Count
            .Rows.Count = lRow + 1
            For i As Integer = 0 To wLanguages
              .Item(lRow, i) = If(sHelp(i), "")
            Next
          End If
        End While
        FileClose(nFile)
      Else
        .Cols.Count = wLanguages + 1
      End If
      .Cols(0).Caption = sLanguage(254)
      .Cols(0).AllowEditing = False
      For i As Integer = 1 To .Cols.Count - 1
        .Cols(i).Caption = CStr(i - 1)
        .Cols(i).Width = 200
      Next
      .AllowEditing = True
      .EndUpdate()
    End With
  End Sub

  Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
    Dim nFile As Integer
    Dim sHelp(wLanguages) As String

    FlxGrd.FinishEditing()
    If File.Exists(sFileName) Then File.Copy(sFileName, sFileName & ".bak", True)
    If File.Exists(sFileName) Then File.Delete(sFileName)
    nFile = FreeFile()
    FileOpen(nFile, sFileName, OpenMode.Binary, OpenAccess.Write)
    FilePut(nFile, wLanguages)
    For lRow As Integer = FlxGrd.Rows.Fixed To FlxGrd.Rows.Count - 1
      If Val(CStr(FlxGrd.Item(lRow, 0))) = 0 Then Continue For
      For i As Integer = 0 To wLanguages
        sHelp(i) = If(FlxGrd.Item(lRow, i) Is Nothing, "", CStr(FlxGrd.Item(lRow, i)))
      Next
      FilePut(nFile, sHelp)
    Next
    FileClose(nFile)
    ' The program shows the saved texts at once.
    GetLanguageText()
  End Sub

  ''' <summary>
  ''' Adds a row for the next free text number.
  ''' </summary>
  Private Sub cmdAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddRow.Click
    Dim lMax As Integer = 0
    With FlxGrd
      For lRow As Integer = .Rows.Fixed To .Rows.Count - 1
        lMax = Math.Max(lMax, CInt(Val(CStr(.Item(lRow, 0)))))
      Next
      .Rows.Count = .Rows.Count + 1
      .Item(.Rows.Count - 1, 0) = CStr(lMax + 1)
      .Select(.Rows.Count - 1, 1)
      .ShowCell(.Rows.Count - 1, 1)
    End With
  End Sub

  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

  Private Sub frmLanguageEditor_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    Files.IniSavePos(Me, "LanguageEditor")
  End Sub

End Class
