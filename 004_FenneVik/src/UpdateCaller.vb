''' <summary>
''' Klasse zum Aufruf des eigentlichen Updaters
''' </summary>
''' <remarks></remarks>
Friend Class UpdateCaller

    #Region "Deklarationen"

    Private _UPD As Updater
    Private _UPDTask As SearchUpdateTask

    Private Delegate Function SearchUpdateTask() As Updater.SearchResult
    Public Event UpdateCompleted(sender As Object, bSuccess As Boolean)

    Private _ParentForm As System.Windows.Forms.Form
    Private _SaveAsDialog As Boolean

    #End Region

    #Region "Properties"

    ''' <summary>
    ''' Zu updatendes Programm (das aufrufende)
    ''' </summary>
    ''' <value>Form</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ParentForm() As System.Windows.Forms.Form
        Get
            Return _ParentForm
        End Get
        Set(ByVal value As System.Windows.Forms.Form)
            _ParentForm = value
        End Set
    End Property

    ''' <summary>
    ''' Flag, ob stattdessen aufgenommener Windows-Parameter genutzt werden soll und nicht die in MyProject hinterlegten
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SaveAsDialog() As Boolean
        Get
            Return _SaveAsDialog
        End Get
        Set(ByVal value As Boolean)
            _SaveAsDialog = value
        End Set
    End Property

    #End Region

    #Region "Methoden"

    ''' <summary>
    ''' Konstruktor
    ''' </summary>
    ''' <param name="parent"></param>
    ''' <remarks>neues Objekt für das zu aktualisierende Programm mit Übergabe des aufrufenden Programmes</remarks>
    Public Sub New(ByVal parent As System.Windows.Forms.Form)
        _ParentForm = parent
        _UPD = New Updater
    End Sub

    ''' <summary>
    ''' Konstruktor
    ''' </summary>
    ''' <remarks>neues Objekt für das zu aktualisierende Programm, ohne Qualifizierung des aufrufenden Programmes</remarks>
    Public Sub New()
        _UPD = New Updater
    End Sub

    ''' <summary>
    ''' Update-Prozedur starten
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CheckAndRunUpdate(ByVal wDelay As Integer, ByVal sUpdateURL As String, Optional ByVal bSaveAsDialog As Boolean = False)
        Dim result As Updater.SearchResult

        'Verzögerung festlegen
        _UPD.Delay = wDelay

        'Versionsdatei festlegen
        _UPD.VersionFileURL = sUpdateURL

        'Speicherdialog
        _SaveAsDialog = bSaveAsDialog

        If wDelay = 0 Then
            'Update beim Start im Vordergrund durchsuchen
            result = _UPD.SearchUpdate
            If result = Updater.SearchResult.Yes Then

                RunUpdate()

            Else
                Cursor.Current = Cursors.Default

                If result = Updater.SearchResult.No Then
                    NORROLIXMsgBox(sLanguage(1673), MsgBoxStyle.Exclamation, "FenneVik " + sLanguage(1675), -1)
                Else
                    NORROLIXMsgBox(sLanguage(1674), MsgBoxStyle.Exclamation, "FenneVik " + sLanguage(1675), -1)
                End If
            End If
        Else
            'Update durchführen im Hintergrund
            'call the InBackGround-Delegate and pass the callback
            _UPDTask = New SearchUpdateTask(AddressOf _UPD.SearchUpdate)
            _UPDTask.BeginInvoke(AddressOf UpdateAvailableCallback, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Update-Prozedur starten
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CheckAndRunUpdate(ByVal wDelay As Integer, ByVal sUpdateURL As String, sUpdateURLs As String(), Optional ByVal bSaveAsDialog As Boolean = False)
        _UPD.VersionFileURLs = sUpdateURLs
        CheckAndRunUpdate(wDelay, sUpdateURL, bSaveAsDialog)
    End Sub

    ''' <summary>
    ''' Prüfen, ob zwischen Installierter und Bereitgestellter Version unterschiede bestehen
    ''' </summary>
    ''' <param name="wDelay"></param>
    ''' <param name="sUpdateURL"></param>
    ''' <returns>Ergebnis als ByVal Boolean</returns>
    ''' <remarks></remarks>
    Public Function CheckUpdate(ByVal wDelay As Integer, ByVal sUpdateURL As String, ByVal sUpdateURLs As String()) As Boolean
        Dim result As Updater.SearchResult

        _UPD.Delay = wDelay         'Verzögerung festlegen
        _UPD.VersionFileURL = sUpdateURL    'Versionsdatei festlegen
        _UPD.VersionFileURLs = sUpdateURLs

        result = _UPD.SearchUpdate
        If result = Updater.SearchResult.Yes Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Meldung nach Abschluss Versionsprüfung im Hintergrund
    ''' </summary>
    ''' <param name="ar"></param>
    ''' <remarks></remarks>
    Private Sub UpdateAvailableCallback(ByVal ar As IAsyncResult)
        Dim result As Updater.SearchResult

        result = _UPDTask.EndInvoke(ar)
        If result = Updater.SearchResult.Yes Then
            Dim m As MethodInvoker = New MethodInvoker(AddressOf RunUpdate)
            If _ParentForm IsNot Nothing Then
                _ParentForm.Invoke(m)
            Else
                m.BeginInvoke(Nothing, Nothing)
            End If

        Else
        End If
    End Sub

    ''' <summary>
    ''' RunUpdate aufrufen
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RunUpdate()


        Dim UpdateDialog As New frmUpdateDialog
        Dim result As System.Windows.Forms.DialogResult
        'Updateobjektvariable in den frmUpdate-Dialog übergeben
        UpdateDialog.ProgramUpdater = _UPD

        Try
            If _ParentForm IsNot Nothing Then
                result = UpdateDialog.ShowDialog(_ParentForm)
            Else
                UpdateDialog.TopMost = True
                result = UpdateDialog.ShowDialog
            End If
            If result = Windows.Forms.DialogResult.Yes Then
                _ParentForm.Close()
            Else
                RaiseEvent UpdateCompleted(Me, False)   ' informiert das aufrufende Programm (derzeit nicht 'abgefangen')
            End If
        Catch ex As Exception

        Finally
            UpdateDialog.ProgramUpdater = Nothing
            UpdateDialog.Dispose()
        End Try
    End Sub

    #End Region

End Class
