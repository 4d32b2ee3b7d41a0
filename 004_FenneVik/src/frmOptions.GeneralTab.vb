' Partial options form that declares the general-tab controls and handles a few of their events.
' Scrolling is pinned so focus changes don't move the view. On closing, SetOldDesktopFont and
' SetOldParampFont run when their new-font flags are set. The two translation checkboxes copy
' their state into shared request flags and then call MainModule.CheckParNamesTranslation.
' Unchecking the extended-ID box resets both identifier boxes when either value exceeds 11 bits.
' Each checkbox handler does nothing until bFormIsLoaded is true.
Option Strict Off
Option Explicit On

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports Utils.hasp_net_utils
Imports System.Security.Permissions

Partial Friend Class frmOptions
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Public WithEvents lblPCNodeNumber As System.Windows.Forms.Label
	Public WithEvents fraLevel As System.Windows.Forms.GroupBox
	Public WithEvents cmbLevel As System.Windows.Forms.ComboBox
	Public WithEvents fraDesktopFont As System.Windows.Forms.GroupBox
	Public WithEvents cmdDesktopFont As System.Windows.Forms.Button
	Public WithEvents fraLanguage As System.Windows.Forms.GroupBox
	Public WithEvents _optLanguage_7 As System.Windows.Forms.RadioButton
	Public WithEvents _optLanguage_3 As System.Windows.Forms.RadioButton
	Public WithEvents _optLanguage_6 As System.Windows.Forms.RadioButton
	Public WithEvents _optLanguage_5 As System.Windows.Forms.RadioButton
	Public WithEvents _optLanguage_4 As System.Windows.Forms.RadioButton
	Public WithEvents _optLanguage_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optLanguage_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optLanguage_2 As System.Windows.Forms.RadioButton
	Public WithEvents fraGeneral As System.Windows.Forms.GroupBox
    Public WithEvents chkTranslationMode As System.Windows.Forms.CheckBox
    Public WithEvents chkTranslateParameterNames As System.Windows.Forms.CheckBox
	Public WithEvents chkMenuBarBigIcon As System.Windows.Forms.CheckBox
	Public WithEvents chkBitParamsInClearText As System.Windows.Forms.CheckBox
	Public WithEvents chkSaveCPUPower As System.Windows.Forms.CheckBox
	Public WithEvents chkGraphSpeed As System.Windows.Forms.CheckBox
    Public WithEvents chkColumnHeaders As System.Windows.Forms.CheckBox
	Public WithEvents chkAutoConnect As System.Windows.Forms.CheckBox
	Public WithEvents fraListZebra As System.Windows.Forms.GroupBox
	Public WithEvents chkListZebra As System.Windows.Forms.CheckBox
	Public WithEvents fraListGrid As System.Windows.Forms.GroupBox
	Public WithEvents _chkListGrid_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkListGrid_0 As System.Windows.Forms.CheckBox
	Public WithEvents fraParamFont As System.Windows.Forms.GroupBox
	Public WithEvents cmdParamFont As System.Windows.Forms.Button
	Public WithEvents fraListColor As System.Windows.Forms.GroupBox
	Public WithEvents picColor As System.Windows.Forms.PictureBox
    Public WithEvents cmdColor As System.Windows.Forms.Button
    Public WithEvents chkParamUnitAngloAmerican As System.Windows.Forms.CheckBox
    Public WithEvents chkFilterRow As System.Windows.Forms.CheckBox
#End Region

		''' <summary>
		''' Returning the current AutoScrollPosition, not the position of the focused control, stops
		''' the form from scrolling when a control gains focus.
		''' </summary>
		Protected Overrides Function ScrollToControl(ByVal ActiveControl As Control) As Point
			'Do nothing
			'Keep the form's scroll position!
			Return Me.AutoScrollPosition
		End Function

		''' <summary>
		''' The two font flags are checked separately, so either call, both or neither may run.
		''' </summary>
		Private Sub frmOptions_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
			If bNewFont Then
				SetOldDesktopFont()
			End If
			If bNewParamFont Then
				SetOldParampFont()
			End If
		End Sub

		''' <summary>
		''' The check returns early when the form is being hidden, so HelpNamespace is only
		''' refreshed when the form is shown, picking up the current sHelpFile.
		''' </summary>
		Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
			'set help file name
			If Not Me.Visible Then Exit Sub

			Me.HelpProvider1.HelpNamespace = sHelpFile
		End Sub

		''' <summary>
		''' While bFormIsLoaded is false the checkbox state is ignored, so changes made before the
		''' form is marked loaded set no flag and trigger no check.
		''' </summary>
		Private Sub chkTranslateParameterNames_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTranslateParameterNames.CheckStateChanged
			If bFormIsLoaded Then
				If chkTranslateParameterNames.CheckState = CheckState.Checked Then
					bTranslationRequested = True
				Else
					bTranslationRequested = False
				End If
				' The call follows the flag update so that CheckParNamesTranslation sees the new
				' bTranslationRequested value.
				MainModule.CheckParNamesTranslation()
			End If
		End Sub

        ''' <summary>
        ''' Same pattern as the parameter-name handler, but it sets bEditParNamesRequested. Any
        ''' exception is shown in a message box instead of propagating.
        ''' </summary>
        Private Sub chkTranslationMode_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTranslationMode.CheckStateChanged
            Try
                If bFormIsLoaded Then
                    If chkTranslationMode.CheckState = CheckState.Checked Then
                        bEditParNamesRequested = True
                    Else
                        bEditParNamesRequested = False
                    End If
                    MainModule.CheckParNamesTranslation()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
        End Sub
		

		Private Sub chkExtendedID_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkExtendedID.CheckStateChanged
			Dim dValue(1) As Integer

			Try
				If bFormIsLoaded Then
					' The text is parsed as hex, for example "7FF" gives 2047. If the parsed value
					' is too large for CInt, the exception is caught below and shown.
					dValue(0) = CInt(Val("&H" & txtIdentifier(0).Text.Trim() & "&"))
					dValue(1) = CInt(Val("&H" & txtIdentifier(1).Text.Trim() & "&"))
					' DC-ID = 11 bit
					If chkExtendedID.CheckState = CheckState.Unchecked And (dValue(0) > 2047 Or dValue(1) > 2047) Then
						' Reached only when the box is unchecked and either value is above 2047,
						' the 11-bit maximum: "7FF" stays, but "800" (2048) resets both boxes to
						' "20" and "30".
						txtIdentifier(0).Text = "20"
						txtIdentifier(1).Text = "30"
						' Tag is kept equal to the new Text, so both hold the reset value.
						txtIdentifier(0).Tag = txtIdentifier(0).Text
						txtIdentifier(1).Tag = txtIdentifier(1).Text
					End If
				End If
			Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try
		End Sub

	End Class
