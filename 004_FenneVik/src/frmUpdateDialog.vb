Imports System.IO

''' <summary>
''' Update dialog of UpdateCaller.RunUpdate: shows the installed and the found version of
''' ProgramUpdater, downloads the build through the updater's events into the temp folder and
''' starts it. DialogResult Yes (build started) lets RunUpdate close the program; No keeps it.
''' </summary>
Friend Class frmUpdateDialog

  ''' <summary>
  ''' WithEvents lets the Handles clauses below receive this updater's progress and completion. The
  ''' caller assigns it through ProgramUpdater before showing the dialog.
  ''' </summary>
  Private WithEvents oUpdater As Updater
  ''' <summary>
  ''' Stays empty until Update is clicked, and the completion handler checks that this file exists.
  ''' </summary>
  Private sTargetFile As String = ""

  Public Property ProgramUpdater() As Updater
    Get
      Return oUpdater
    End Get
    Set(ByVal value As Updater)
      oUpdater = value
    End Set
  End Property

  Private Sub frmUpdateDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Calling SetLanguageText first resets the version labels, so the versions are appended once.
    SetLanguageText()
    If oUpdater IsNot Nothing Then
      If oUpdater.InstalledVersion IsNot Nothing Then lblInstalledVersion.Text &= " " & oUpdater.InstalledVersion.ToString
      If oUpdater.CurrentVersion IsNot Nothing Then lblNewVersion.Text &= " " & oUpdater.CurrentVersion.ToString
    End If
    prgDownload.Value = 0
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    Me.Text = "FenneVik " & sLanguage(1675)
    lblInstalledVersion.Text = "Installed version:"
    lblNewVersion.Text = "New version:"
    cmdCancel.Text = sLanguage(53)
  End Sub

  Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
    If oUpdater Is Nothing Then Exit Sub
    ' A disabled Update button marks a download in progress, and cmdCancel relies on that to
    ' decide whether to cancel.
    cmdUpdate.Enabled = False
    sTargetFile = Path.Combine(Path.GetTempPath(), oUpdater.BuildFileName)
    lblStatus.Text = sTargetFile
    oUpdater.DownloadBuildAsync(sTargetFile)
  End Sub

  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    If oUpdater IsNot Nothing AndAlso Not cmdUpdate.Enabled Then
      Try
        ' Cancel errors are ignored, and the dialog still closes with No.
        oUpdater.CancelDownload()
      Catch ex As Exception
      End Try
    End If
    Me.DialogResult = DialogResult.No
    Me.Close()
  End Sub

  Private Sub oUpdater_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles oUpdater.DownloadProgressChanged
    ' Clamped to the 0 to 100 range of the progress bar.
    prgDownload.Value = Math.Max(0, Math.Min(100, e.ProgressPercentage))
  End Sub

  Private Sub oUpdater_DownloadFileCompleted(ByVal sender As Object, ByVal success As Boolean) Handles oUpdater.DownloadFileCompleted
    ' Yes is returned only when the download succeeded, the file exists and Process.Start did not
    ' throw.
    If success AndAlso File.Exists(sTargetFile) Then
      prgDownload.Value = 100
      Try
        Process.Start(sTargetFile)
        Me.DialogResult = DialogResult.Yes
      Catch ex As Exception
        NORROLIXMsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text, -1)
        Me.DialogResult = DialogResult.No
      End Try
    Else
      NORROLIXMsgBox(sLanguage(1674), MsgBoxStyle.Exclamation, Me.Text, -1)
      Me.DialogResult = DialogResult.No
    End If
    ' Every outcome closes the dialog.
    Me.Close()
  End Sub

End Class
