''' <summary>
''' Shows a modal message box on a new frmMsgBox and returns a result once it closes. MessageEx sets
''' up the form from its arguments and from the font stored through myFont. It can rename up to
''' three buttons, finding them by reflection with GetControlByName, and then blocks in ShowDialog.
''' Afterwards it copies the check box state into Checked for the caller to read and disposes the
''' form.
''' </summary>
Public Class MsgClass

    Private oFont As Font
    Private oForm As frmMsgBox
    Private bChecked As Boolean

    Public WriteOnly Property myFont() As Font
        Set(ByVal Value As Font)
            oFont = Value
        End Set
    End Property

    Public Property Checked() As Boolean
        Get
            Return bChecked
        End Get
        Set(ByVal Value As Boolean)
            bChecked = Value
        End Set
    End Property

    ''' <summary>
    ''' Blocks until the dialog closes; the check box starts from sCheckBoxChecked, not from the
    ''' current Checked value.
    ''' </summary>
    Public Function MessageEx(ByVal mPrompt As String,
                            Optional ByVal mButtons As norrolixMsgboxStyle = norrolixMsgboxStyle.Inf_OK,
                            Optional ByVal sButtonText() As String = Nothing,
                            Optional ByVal mStyle As norrolixMsgBtnStyle = norrolixMsgBtnStyle.mb_Information,
                            Optional ByVal mTitle As String = "My Application",
                            Optional ByVal sHelpFile As String = "",
                            Optional ByVal nContextID As Integer = 0,
                            Optional ByVal bShowCheckBox As Boolean = False,
                            Optional ByVal sCheckBoxCaption As String = "",
                            Optional ByVal sCheckBoxChecked As Boolean = False,
                            Optional ByVal AutoClose As norrolixAutoCloseTimer = norrolixAutoCloseTimer.ac_0Sec) As Long

        Dim ict As Integer
        Dim frm As New frmMsgBox
        With frm
            .Font = oFont
            .lblMessage.Text = mPrompt
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            .LoadMsgStyle(mButtons)
            .LoadmbStyle(mStyle)
            .AutoCloseMe(AutoClose)
            .Text = mTitle
            .chkReport.Visible = bShowCheckBox
            .chkReport.Text = sCheckBoxCaption
            .chkReport.Checked = sCheckBoxChecked

            If Not sButtonText Is Nothing Then
                For ict = 0 To sButtonText.GetUpperBound(0)
                    ' Indexes 0 to 2 map to btnMess_1 to btnMess_3, and empty entries or entries
                    ' past the third keep the button's existing text. For example {"Yes", "",
                    ' "Cancel", "More"} sets btnMess_1 to Yes and btnMess_3 to Cancel, leaves
                    ' btnMess_2 as it was and ignores More.
                    If sButtonText(ict) <> "" And ict < 3 Then
                        GetControlByName("btnMess_" + CStr(ict + 1), frm).Text = sButtonText(ict)
                    End If
                Next
            End If
            .ShowDialog()
            ' Read after ShowDialog returns, so Checked holds the state the user left the box in.
            Checked = .chkReport.Checked
        End With
        frm.Dispose()
        frm = Nothing
        Return MsgTag
    End Function

    ''' <summary>
    ''' Finds a control through the underscore-prefixed field that backs a WithEvents control
    ''' variable, matching the name case-insensitively and including non-public fields; returns
    ''' Nothing when the form type has no such field.
    ''' </summary>
    Public Shared Function GetControlByName(ByVal Name As String, ByVal CurrentForm As Form) As Control
        Dim controlfield As System.Reflection.FieldInfo = CurrentForm.GetType().GetField("_" & Name, Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance Or
                                                                                                                                                   Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        If controlfield Is Nothing Then
            Return Nothing
        End If
        Return DirectCast(controlfield.GetValue(CurrentForm), Control)
    End Function
End Class
