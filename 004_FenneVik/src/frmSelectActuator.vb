' Shows a dialog of radio buttons and hands the chosen option back through wGlobalHandOver as a
' 1-based number, or 0 on cancel. Load finds the buttons by name, indexes them in optionsList and
' hooks their CheckedChanged events before setting texts and a default choice. In option-choice
' mode the first iOptionsCount buttons get texts from the given language indexes; otherwise only
' buttons whose bit is set in sVersion.lAdditional are shown. The change handler keeps the current
' choice in wOptionNumber, which OK copies out.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmSelectActuator
	Inherits System.Windows.Forms.Form

	Private bFormIsLoaded As Boolean = False
	''' <summary>
	''' Holds the selected button index plus one, so the first button gives 1.
	''' </summary>
	Dim wOptionNumber As Short
    Dim iOptionsCount As Integer = 0

    Public Sub New(optCount As Integer, iTitleLngIndex As Integer, iOptinsLngIndexes() As Integer)
        MyBase.New()
        Me.InitializeComponent()
        ' A count of 0 or 7 falls back to 4, the largest number of options this form will show.
        If optCount < 1 Or optCount > 4 Then
            optCount = 4
        End If
        iOptionsCount = optCount
        bOptionsChoiseForm = True
        iLanguageIndexOfTitle = iTitleLngIndex
        iLanguageIndexesOfOptions = iOptinsLngIndexes
    End Sub

	Private Sub thisForm_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
		If Me.Visible Then
			HelpProvider1.HelpNamespace = sHelpFile
		End If
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		wGlobalHandOver = 0
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		wGlobalHandOver = wOptionNumber
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

    Private Sub frmSelectActuator_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Call GlobalKeyHandler(eventArgs, Me)
    End Sub
	
	Private Sub frmSelectActuator_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Integer
		Dim radElement As System.Windows.Forms.RadioButton
		
		i = 0
		' Scanning stops at the first missing name, so only buttons numbered without gaps from
		' _optActuator_0 get indexed and wired.
		Do
			radElement = CType(ReflectionInfo.GetControlByName("_optActuator_" & CStr(i), Me), System.Windows.Forms.RadioButton)
			If Not IsNothing(radElement) Then
				optionsList.SetIndex(radElement, i)
				AddHandler radElement.CheckedChanged, AddressOf optElement_CheckedChanged
				i += 1
			Else
				Exit Do
			End If
		Loop
		
		SetLanguageText()
		
		SetWinStartPos(Me)
		
		' Reset here so that a close by any route other than OK hands back 0.
		wGlobalHandOver = 0
		
		If bOptionsChoiseForm Then
            optionsList.Item(0).Checked = True
            wOptionNumber = 1
        Else
            For i = 0 To optionsList.Count - 1
                ' Selects the first button whose bit is set: with lAdditional 6, bits 1 and 2 are
                ' set, so button 1 is checked and wOptionNumber becomes 2.
                If (sVersion.lAdditional And 2 ^ i) > 0 Then
                    optionsList.Item(i).Checked = True
                    wOptionNumber = i + 1
                    Exit For
                End If
            Next i
        End If
		
		bFormIsLoaded = True
		
	End Sub
	
	Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
	End Sub
	
    Dim iLanguageIndexOfTitle As Integer
    Dim iLanguageIndexesOfOptions() As Integer
    Dim bOptionsChoiseForm As Boolean

    Sub SetLanguageText()
        SetFormFont(Me, "")

        If bOptionsChoiseForm Then
            For iLbl = 0 To optionsList.Count - 1
                optionsList(iLbl).Visible = True
                ' Buttons past the count are hidden; the language index array needs at least
                ' iOptionsCount entries.
                If iLbl >= iOptionsCount Then
                    optionsList(iLbl).Visible = False
                Else
                    optionsList.Item(iLbl).Text = sLanguage(iLanguageIndexesOfOptions(iLbl))
                End If
            Next iLbl
            Me.Text = sLanguage(iLanguageIndexOfTitle)
        Else
            Me.Text = sLanguage(246)

            For i = 0 To optionsList.Count - 1
                If (sVersion.lAdditional And 2 ^ i) > 0 Then
                    ' Button 2 reads as text 247 followed by " 3", matching its 1-based option
                    ' number.
                    optionsList.Item(i).Text = sLanguage(247) & " " & i + 1
                    optionsList(i).Visible = True
                Else
                    optionsList(i).Visible = False
                End If
            Next i
        End If

        cmdOk.Text = sLanguage(51)
        cmdCancel.Text = sLanguage(53)

    End Sub

	Private Sub optElement_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
		' Skips the events raised while Load sets the default check, which already set
		' wOptionNumber.
		If Not bFormIsLoaded Then Exit Sub
		' Both buttons in a switch raise CheckedChanged, so only the newly checked one updates the
		' choice.
		If Not eventSender.Checked Then Exit Sub

        Dim iSelIndex As Short = optionsList.GetIndex(eventSender)
        wOptionNumber = iSelIndex + 1

	End Sub

    
End Class
