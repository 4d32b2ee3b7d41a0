' Form options for recording and graph display: it holds the print-colour controls and
' recording-copy controls, a few state flags, a constructor that receives trace parameters, and
' check-box handlers that write into sGraphOptions. Every handler does nothing until bFormIsLoaded
' is True, so setting controls while the form is being built does not change the options.
' Automatic file naming and ring recording exclude each other: checking one unchecks the other,
' and that programmatic change fires the other box's handler, which then stores False for its own
' option. Exceptions in the handlers are shown in a message box rather than passed on.
Partial Friend Class frmGraphOptions
	Inherits System.Windows.Forms.Form

#Region "Wird für die Einstellungen benötigt"
#Region "Farbseite"
	''' <summary>
	''' Group box holding the numbered print-colour label pairs, 0 to 19, and the button for default
	''' print colours.
	''' </summary>
	Public WithEvents fraKurvenPrintFarben As System.Windows.Forms.GroupBox
	Public WithEvents cmdDefaultPrintColor As System.Windows.Forms.Button
	Public WithEvents _lblCurvePrintColor_15 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_14 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_13 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_12 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_11 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_10 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_10 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_11 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_12 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_13 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_14 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_15 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_16 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_16 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_17 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_17 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_18 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_18 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_19 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_19 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_9 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_9 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_8 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_8 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_7 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_7 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_6 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_6 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_5 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_4 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_3 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_2 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_1 As System.Windows.Forms.Label
	Public WithEvents _lblPrintColor_0 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_0 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_1 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_2 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_3 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_4 As System.Windows.Forms.Label
	Public WithEvents _lblCurvePrintColor_5 As System.Windows.Forms.Label
#End Region
#Region "Messung Kopieren"
	Public WithEvents cmdRecLoadData2 As System.Windows.Forms.Button
	Public WithEvents cmdPrintColorCopy As System.Windows.Forms.Button
	Public WithEvents chkRecordingIntervall As System.Windows.Forms.CheckBox
	Public WithEvents chkRecordingWindow As System.Windows.Forms.CheckBox
	Public WithEvents lblWindowDuration As System.Windows.Forms.Label
	Public WithEvents lblIntervallDuration As System.Windows.Forms.Label
#End Region
#End Region

	Friend sCheckMarkActiv As String = "" 'Prüfung welcher Button deaktivier werden soll
	Friend sMaxRecBuffer As String = "" 'Zwischenspeicher für den Puffer
	Private bFormIsLoaded As Boolean = False 'Form nach dem aufbau wieder aktivieren
	Private bTxtSelected As Boolean = False ' Flag ob Text in Box markiert ist
	Private bTxtClick As Boolean = False ' true falls Per Mouse geklickt
	''' <summary>
	''' Set to True only by the constructor shown here, so it separates a form built with trace
	''' parameters from one built another way.
	''' </summary>
	Private bLoadFromDB As Boolean = False
	Private Sort_Order As SortOrder = SortOrder.Ascending
	Private Col As Integer = 0
	''' <summary>
	''' Stores the trace parameter list and sets bLoadFromDB before InitializeComponent runs, so
	''' both are already in place when the designer code creates the controls.
	''' </summary>
	Sub New(ByVal traceparams As List(Of String))
		Me.Traceparams = traceparams
		Me.bLoadFromDB = True
		' This call is required by the Windows Form Designer.
		InitializeComponent()
		' Add any initialization after the InitializeComponent() call.


	End Sub


	''' <summary>
	''' Sets the help file again each time the form becomes visible, so a change to
	''' Definitionen.sHelpFile made while the form was hidden takes effect on the next show.
	''' </summary>
	Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
		If Me.Visible Then

			HelpProvider1.HelpNamespace = Definitionen.sHelpFile
		End If
	End Sub
	Private Sub chkAutoFileName_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkAutoFileName.CheckStateChanged
		Try
			If bFormIsLoaded Then

				' IIf returns an Object that is converted to Boolean here; Checked gives True,
				' while Unchecked and Indeterminate both give False.
				sGraphOptions.bAutoFileName = IIf(chkAutoFileName.CheckState = CheckState.Checked, True, False)

				' Example: ring recording is on and the user checks this box. bAutoFileName
				' becomes True and chkRingRec is unchecked. Its handler then stores bRingRec =
				' False and does not touch this box again, so the changes stop there.
				If sGraphOptions.bAutoFileName Then
					Me.chkRingRec.CheckState = CheckState.Unchecked
				End If
				'Nur wenn das sender Objekt Checkbox ist (Der Benutzer das ereignis ausgelöst hat, wird die Größe
				'des Ringpuffers angezeigt
				'das ist notwendig,da sonst beim öffnen des Optionsfensters die Dateigröße angezeigt wird, obwohl 'Mit Datum / Zeit' angewählt ist.
				'Die Grafik bezieht sich erst,wenn wirklich gemessen wird, also wenn die Aufzeichnung gestartet wird.
				If Not bFormInit Then CheckFileSize()
			End If
		Catch ex As Exception
			' Any error in the handler, including one from CheckFileSize, is shown as full
			' exception text and the event ends normally.
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	
	''' <summary>
	''' Enables the real-time factor only while animated playback is checked; until the form is
	''' loaded, udRealTimeFactor keeps its designer state.
	''' </summary>
	Private Sub chkRecAnimation_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkRecAnimation.CheckStateChanged
		Try
			If bFormIsLoaded Then
				If chkRecAnimation.CheckState = CheckState.Checked Then
					Me.udRealTimeFactor.Enabled = True
				Else
					Me.udRealTimeFactor.Enabled = False
				End If
			End If
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Mirror of the automatic file name handler: checking ring recording clears chkAutoFileName.
	''' Its handler then stores bAutoFileName = False and may call CheckFileSize.
	''' </summary>
	Private Sub chkRingRec_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkRingRec.CheckStateChanged
		Try
			If bFormIsLoaded Then
				sGraphOptions.bRingRec = IIf(Me.chkRingRec.CheckState = CheckState.Checked, True, False)

				' Only a True value forces the other box off. Unchecking ring recording leaves the
				' automatic file name setting as it was.
				If sGraphOptions.bRingRec Then
					Me.chkAutoFileName.CheckState = CheckState.Unchecked
				End If
			End If
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub


End Class
