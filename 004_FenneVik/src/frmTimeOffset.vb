' Lets the user correct a start time passed in through vGlobalHandOver(0), and optionally attach a
' GPX track and a comment. On load, the picker shows that start time shifted by the offset in
' seconds last saved in the registry, and the first .gpx file in the sFileDlg(27) folder is
' preselected. On closing, the new offset is saved, and the corrected time, the comment and the
' track path are returned in vGlobalHandOver slots 0, 1 and 2.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Public Class frmTimeOffset

    Const sIniSection As String = "TimeOffset"
    Dim sGPXFilename As String
    Private Sub frmTimeOffset_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim iOffset As Integer
        Dim di As New IO.DirectoryInfo(sFileDlg(27).sPath)
        ' Only the first file GetFiles returns is used; if there is none, sGPXFilename stays unset
        ' and the checkbox keeps its design value.
        Dim aryFi As IO.FileInfo() = di.GetFiles("*.gpx")
        If aryFi.Length > 0 Then
            sGPXFilename = sFileDlg(27).sPath & aryFi(0).Name
            ' Paths too wide for the text box are shortened; shorter ones are shown in full,
            ' lowercased.
            If TextWidth(LCase$(sGPXFilename), Me) > txtGPXTrack.Width Then
                txtGPXTrack.Text = PathShorten(sGPXFilename, txtGPXTrack.Width)
            Else
                txtGPXTrack.Text = LCase$(sGPXFilename)
            End If
            chkGPXTrack.Checked = True
        End If
        IniLoadPos(Me, sIniSection)
        SetLanguageText()

        iOffset = GetRegistry(sIniSection, "Offset", 0)
        lblShowStarttime.Text = CStr(vGlobalHandOver(0))
        ' Example: a start of 10:00:00 with a saved offset of 150 shows 10:02:30.
        dtPicker.Value = DateAdd("s", iOffset, vGlobalHandOver(0))
        dtPicker.Format = DateTimePickerFormat.Custom
        dtPicker.CustomFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern _
            & " " & System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern

    End Sub

    Sub SetLanguageText()
        SetFormFont(Me, "")
        btnClose.Text = sLanguage(168)
        lblStart.Text = sLanguage(2060)
        lblReal.Text = sLanguage(2059)
        lblComment.Text = sLanguage(58) & ":"
        Me.Text = sLanguage(2051)
    End Sub

    Private Sub frmTimeOffset_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        IniSavePos(Me, sIniSection)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim MyDlg As New System.Windows.Forms.OpenFileDialog
        Dim fForm As New DummyForm
        Dim DlgFileNames() As String = Nothing

        With MyDlg
            .InitialDirectory = sFileDlg(27).sPath 'current directory
            .FileName = ""
            .Filter = "GPX Files (*.gpx)|*.gpx"
            .ShowReadOnly = False
            .Multiselect = False
            .DefaultExt = "gpx"
            .FilterIndex = 1
            .Title = sLanguage(2055)
            .Multiselect = False

            'Show Dialog to choose File
            If .ShowDialog(LoadiniDialog(fForm, .Title)) = Windows.Forms.DialogResult.OK Then
                SaveiniDialog(fForm)
                DlgFileNames = .FileNames
                sGPXFilename = .FileName
            Else
                SaveiniDialog(fForm)
            End If
        End With

        ' On cancel, sGPXFilename keeps its earlier value, so that track is shown again if it
        ' still exists; a missing file clears the box and unchecks the track.
        If CheckFileExist(sGPXFilename) Then
            If TextWidth(LCase(sGPXFilename), Me) > txtGPXTrack.Width Then
                txtGPXTrack.Text = PathShorten(sGPXFilename, txtGPXTrack.Width)
            Else
                txtGPXTrack.Text = LCase$(sGPXFilename)
            End If
        Else
            txtGPXTrack.Text = "" 'clear Trackname
            chkGPXTrack.Checked = False
        End If
    End Sub

    Private Sub frmTimeOffset_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' This must be computed before slot 0 is overwritten below, because it measures from the
        ' original start; 10:02:30 against 10:00:00 saves 150.
        Dim iTimeOffset As Object = DateDiff("s", vGlobalHandOver(0), dtPicker.Value)
        SetRegistry(sIniSection, "Offset", iTimeOffset)
        vGlobalHandOver(0) = GetInvariantTimeString(dtPicker.Value)
        vGlobalHandOver(1) = txbComment.Text
        ' Slot 2 gets the path only when the track is checked and the file exists; otherwise it
        ' gets an empty string.
        If chkGPXTrack.Checked Then
            If CheckFileExist(sGPXFilename) Then
                vGlobalHandOver(2) = sGPXFilename
            Else
                vGlobalHandOver(2) = ""
            End If
        Else
            vGlobalHandOver(2) = ""
        End If
    End Sub
End Class
