' Declares the form's panel, group boxes, labels and picture box as public WithEvents fields, and
' handles two form events. When the form becomes visible, it points its help provider at the
' shared help file. On key down, it passes the key event and the form itself to a shared handler.
Partial Friend Class frmGovernorInfo
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' WithEvents lets any part of this partial class attach handlers to these controls with
    ''' Handles clauses. Because the fields are Public, code outside the form can also read or
    ''' change them directly.
    ''' </summary>
    Public WithEvents _fraTab_1__ As System.Windows.Forms.Panel
    Public WithEvents fraEinAus As System.Windows.Forms.GroupBox
    Public WithEvents lblShowDigitalOutputs As System.Windows.Forms.Label
    Public WithEvents lblShowPWMOutputs As System.Windows.Forms.Label
    Public WithEvents lblShowDAOutputs As System.Windows.Forms.Label
    Public WithEvents lblShowDigitalInputs As System.Windows.Forms.Label
    Public WithEvents lblShowPWMInputs As System.Windows.Forms.Label
    Public WithEvents lblShowTempInputs As System.Windows.Forms.Label
    Public WithEvents lblShowADInputs As System.Windows.Forms.Label
    Public WithEvents lblDigitalOutputs As System.Windows.Forms.Label
    Public WithEvents lblPWMOutputs As System.Windows.Forms.Label
    Public WithEvents lblDAOutputs As System.Windows.Forms.Label
    Public WithEvents lblDigitalInputs As System.Windows.Forms.Label
    Public WithEvents lblPWMInputs As System.Windows.Forms.Label
    Public WithEvents lblTempInputs As System.Windows.Forms.Label
    Public WithEvents lblADInputs As System.Windows.Forms.Label
    Public WithEvents fraVersion As System.Windows.Forms.GroupBox
    Public WithEvents lblShowBootSoftVersion As System.Windows.Forms.Label
    Public WithEvents lblBootSoftVersion As System.Windows.Forms.Label
    Public WithEvents lblShowUserSoftVersion As System.Windows.Forms.Label
    Public WithEvents lblUserSoftVersion As System.Windows.Forms.Label
    Public WithEvents lblGovSystem As System.Windows.Forms.Label
    Public WithEvents lblSoftVersion As System.Windows.Forms.Label
    Public WithEvents lblHardVersion As System.Windows.Forms.Label
    Public WithEvents lblSerialNumber As System.Windows.Forms.Label
    Public WithEvents lblShowGovSystem As System.Windows.Forms.Label
    Public WithEvents lblShowHardVersion As System.Windows.Forms.Label
    Public WithEvents lblShowSoftVersion As System.Windows.Forms.Label
    Public WithEvents lblShowSerialNumber As System.Windows.Forms.Label
    Public WithEvents lblZalnenor As System.Windows.Forms.Label
#End Region
    Public WithEvents picZalnenor As System.Windows.Forms.PictureBox

    Private Sub thisForm_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        ' VisibleChanged fires on both showing and hiding, and only the showing case assigns the
        ' namespace. The help provider therefore uses whatever value sHelpFile holds at the moment
        ' the form is shown.
        If Me.Visible = True Then
            'Helpfile
            HelpProvider1.HelpNamespace = sHelpFile
        End If

    End Sub

    ''' <summary>
    ''' The form gets key events only when it has focus itself or its KeyPreview is set. Passing Me
    ''' lets the shared handler act on this particular form.
    ''' </summary>
    Private Sub frmGovernorInfo_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

End Class
