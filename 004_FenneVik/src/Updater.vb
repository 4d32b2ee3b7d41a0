Public Class Updater
    #Region "Deklarationen"

    Private _CurrentVersion As Version
    Private _InstalledVersion As Version
    Private _VersionFileURL As String
    Private _VersionFileURLs(1) As String
    Private _UpdateFileURL As String
    Private WithEvents _WebClient As System.Net.WebClient
    Private _Delay As Integer = 0

    Public Event DownloadProgressChanged(sender As Object, e As System.Net.DownloadProgressChangedEventArgs)
    Public Event DownloadFileCompleted(sender As Object, success As Boolean)

    Public Enum SearchResult
        No = 0
        Yes = 1
        Err = 3
    End Enum

#End Region

#Region "Eigenschaften"

    ''' <summary>
    ''' Aktuellste Version
    ''' </summary>
    ''' <value>Version-Objekt</value>
    ''' <returns>aktuellste Version wie in der Datei am Updateserver gefunden</returns>
    ''' <remarks></remarks>
    Public Property CurrentVersion() As Version
        Get
            Return _CurrentVersion
        End Get
        Set(value As Version)
            _CurrentVersion = value
        End Set
    End Property

    ''' <summary>
    ''' aktuell installierte Version
    ''' </summary>
    ''' <value>Version-Objekt</value>
    ''' <returns>aktuell installierte Version</returns>
    ''' <remarks></remarks>
    Public Property InstalledVersion() As Version
        Get
            Return _InstalledVersion
        End Get
        Set(value As Version)
            _InstalledVersion = value
        End Set
    End Property

    ''' <summary>
    ''' URL der Update Versiondatei (String aus Protokoll, Servername, Pfad und Datei)
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>URL des Update-Servers (Versiondatei)</returns>
    ''' <remarks></remarks>
    Public Property VersionFileURL() As String
        Get
            Return _VersionFileURL
        End Get
        Set(ByVal value As String)
            _VersionFileURL = value
        End Set
    End Property

    ''' <summary>
    ''' Array (Liste) von URL's für die Update Versiondatei
    ''' </summary>
    ''' <value>String-Array</value>
    ''' <returns>Array (Liste) von URL's für die Update Versiondatei</returns>
    ''' <remarks></remarks>
    Public Property VersionFileURLs() As String()
        Get
            Return _VersionFileURLs
        End Get
        Set(ByVal value As String())
            _VersionFileURLs = value
        End Set
    End Property

    ''' <summary>
    ''' URL der zu downloadenden Datei
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>URL der zu downloadenden Datei</returns>
    ''' <remarks></remarks>
    Public Property UpdateFileURL() As String
        Get
            Return _UpdateFileURL
        End Get
        Set(ByVal value As String)
            _UpdateFileURL = value
        End Set
    End Property

    ''' <summary>
    ''' Dateiname der Buildversion
    ''' </summary>
    ''' <returns>Dateiname der Buildversion als String</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BuildFileName() As String
        Get
            Dim s As String() = _UpdateFileURL.Split("/"c)
            BuildFileName = s(s.GetUpperBound(0))
        End Get
    End Property

    ''' <summary>
    ''' Dateiendung der zu installierenden Programmversion
    ''' </summary>
    ''' <returns>Dateierweiterung als String</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BuildFileExtention() As String
        Get
            Dim s() As String = BuildFileName.Split(".")
            BuildFileExtention = $".{s(s.GetUpperBound(0))}"
        End Get
    End Property

    ''' <summary>
    ''' Status des unmittelbar bevorstehenden Downloads abfragen
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsBusy() As Boolean
        Get
            If Me._WebClient Is Nothing Then Return False Else Return Me._WebClient.IsBusy
        End Get
    End Property

    ''' <summary>
    ''' Verzögerungszeit in ms beim Checken auf Update
    ''' so wird das Programm beim Start nicht sofort belastet, sondern erst z.B. 5 Sekunden später
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Delay() As Integer
        Get
            Return _Delay
        End Get
        Set(value As Integer)
            _Delay = value
        End Set
    End Property

    #End Region

    #Region "Methoden"

    ''' <summary>
    ''' Konstruktor für ein neues Objekt Updater; als InstalledVersion wird die aktuelle Version aus dem akutell ausgeführten Programm gewählt
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New
        Me._InstalledVersion = My.Application.Info.Version
    End Sub

    ''' <summary>
    ''' Sucht auf dem Update Server nach einer neueren Version
    ''' </summary>
    ''' <returns>SearchResult - Yes falls eine neuere Version vorliegt</returns>
    ''' <remarks></remarks>
    Public Function SearchUpdate() As SearchResult
        Dim sVersionFileContent As String = String.Empty

        'Verzögerung checken
        If _Delay > 0 Then System.Threading.Thread.Sleep(_Delay) ' der Aktuelle Thread wird angehalten für paar Millisekunden

        'Prüfung, ob eine Internetverbindung vorliegt
        If LeftString(_VersionFileURL.ToLower, Len("file:")) = "file:" OrElse Me.InternetAvailable Then
            Try
                'Aus Webserver lesen
                If _VersionFileURLs IsNot Nothing Then
                    For i As Integer = 0 To _VersionFileURLs.Count - 1
                        sVersionFileContent = Me.ReadInternetFile(_VersionFileURLs(i))
                        If Not String.IsNullOrEmpty(sVersionFileContent) Then Exit For
                    Next i
                Else
                    sVersionFileContent = Me.ReadInternetFile(_VersionFileURL)
                End If
                ParseVersionFileContent(sVersionFileContent)

                'Version letztes Update, das nicht ausgeführt wurde (beinhalter Einstellung "installierte Version überspringen")
                Dim sReg As String = "0.0.0.0"
                Dim LastUpdateVersion As New Version(sReg)
                If _Delay > 0 Then
                    Dim sVersion As String = GetRegistry("Options", "SkippedVersion", sReg)
                    If Not Version.TryParse(sVersion, LastUpdateVersion) Then LastUpdateVersion = New Version(sReg)
                End If

                If _CurrentVersion > _InstalledVersion AndAlso _CurrentVersion > LastUpdateVersion Then
                    If IsURLAvailable(_UpdateFileURL) Then
                        Return SearchResult.Yes
                    Else
                        Return SearchResult.No
                    End If
                Else
                    Return SearchResult.No
                End If
            Catch ex As System.Exception
                Return SearchResult.Err
            End Try
        Else
            Return SearchResult.Err
        End If


    End Function

    ''' <summary>
    ''' prüft, ob angegebene URL verfügbar ist
    ''' </summary>
    ''' <param name="sURL">Aufzurufende URL als String (vollständige Adresse)</param>
    ''' <returns>Boolean - True bei Erfolg</returns>
    ''' <remarks></remarks>
    Private Function IsURLAvailable(ByVal sURL As String) As Boolean
        Try

            If LeftString(sURL.ToLower, Len("file:")) = "file:" Then
                Dim uri As New Uri(sURL)
                If System.IO.File.Exists(uri.LocalPath) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Dim check As System.Net.WebRequest
                Dim checkResponse As System.Net.WebResponse
                check = System.Net.WebRequest.Create(sURL)
                checkResponse = check.GetResponse
                checkResponse.Close()
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prüft, ob eine Internetverbindung vorhanden ist
    ''' </summary>
    ''' <returns>Boolean - True bei Erfolg</returns>
    ''' <remarks></remarks>
    Private Function InternetAvailable() As Boolean
        If My.Computer.Network.IsAvailable Then
            Try
                Return My.Computer.Network.Ping("www.google.com")
            Catch ex As Exception
                Return False
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' liest eine Datei, auf die eine URL verweist
    ''' </summary>
    ''' <param name="url">URL der zu lesenden Datei</param>
    ''' <returns>Inhalt der gelesenen Datei als String oder Leerstring</returns>
    ''' <remarks></remarks>
    Private Function ReadInternetFile(ByVal url As String) As String
        If LeftString(url.ToLower, Len("file:")) = "file:" Then
            Dim uri As New Uri(url)
            If CheckTask(Function() CheckFileExist(uri.LocalPath)) Then
                Return System.IO.File.ReadAllText(uri.LocalPath)
            Else
                Return ""
            End If
        Else
            Dim reqInternetFile As System.Net.WebRequest
            Dim wrInternetFile As System.Net.WebResponse
            Dim srInternetFile As System.IO.StreamReader = Nothing
            reqInternetFile = System.Net.WebRequest.Create(url)
            wrInternetFile = reqInternetFile.GetResponse
            Try
                srInternetFile = New System.IO.StreamReader(wrInternetFile.GetResponseStream)

                Return srInternetFile.ReadToEnd()
            Finally
                If srInternetFile IsNot Nothing Then srInternetFile.Close()
                wrInternetFile.Close()
            End Try
        End If
    End Function

    ''' <summary>
    ''' liest Inhalt einer eingestellten URL und interpretiert diese als Versionsdatei
    ''' </summary>
    ''' <param name="sVersionFileContent">Inhalt der per ReadInternetFile gelesenen, zu interpretierenden Datei</param>
    ''' <remarks></remarks>
    Private Sub ParseVersionFileContent(ByRef sVersionFileContent As String)
        Dim sVersionFileContentArray As String()

        sVersionFileContentArray = sVersionFileContent.Split(";")

        _CurrentVersion = New Version(sVersionFileContentArray(0))
        _UpdateFileURL = sVersionFileContentArray(1)
    End Sub

    ''' <summary>
    ''' lädt Build vom Updateserver
    ''' </summary>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Public Function DownloadBuildAsync(ByVal ziel As String) As Boolean
        Try
            _WebClient = New System.Net.WebClient
            Dim uriToDownload As New Uri(_UpdateFileURL)
            _WebClient.DownloadFileAsync(uriToDownload, ziel)
        Catch ex As UriFormatException
            MessageBox.Show(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' bricht gestarteten Download ab
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CancelDownload()
        _WebClient.CancelAsync()
    End Sub

    ''' <summary>
    ''' Handler für DownloadProgressChanged Event intern an User-Ebene weiterleiten
    ''' </summary>
    ''' <param name="sender">Sender des Events</param>
    ''' <param name="e">Eventdaten</param>
    ''' <remarks></remarks>
    Private Sub WebClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles _WebClient.DownloadProgressChanged
        RaiseEvent DownloadProgressChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Handler für DownloadFileCompleted Event intern an User-Ebene weiterleiten
    ''' </summary>
    ''' <param name="sender">Sender des Events</param>
    ''' <param name="e">Eventdaten</param>
    ''' <remarks></remarks>
    Private Sub WebClient_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles _WebClient.DownloadFileCompleted
        If e.Error Is Nothing Then
            RaiseEvent DownloadFileCompleted(Me, True)
        Else
            RaiseEvent DownloadFileCompleted(Me, False)
        End If
    End Sub

    #End Region

End Class
