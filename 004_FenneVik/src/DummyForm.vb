''' <summary>
''' Invisible owner of the file dialogs (CMDialog.LoadiniDialog/SaveiniDialog): it stands where the
''' dialog is to appear, remembers the caption and gives the position that SaveiniDialog stores.
''' </summary>
Public Class DummyForm
    Inherits Form

    ''' <summary>The form the dialog belongs to: the active form, else the main window (else itself).</summary>
    Public MyParentForm As Form
    ''' <summary>Caption of the dialog; empty when the position is not to be stored.</summary>
    Public sCaption As String = ""

    Public Sub New()
        MyBase.New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.Size = New Size(1, 1)
        Me.Opacity = 0
        MyParentForm = Form.ActiveForm
        If MyParentForm Is Nothing Then MyParentForm = gfrmMain
        If MyParentForm Is Nothing Then MyParentForm = Me
    End Sub

    ''' <summary>Owner window of a dialog with this caption (CMDialog.LoadiniDialog).</summary>
    Public Function LoadiniDialog(ByVal sCaption As String) As Form
        Return CMDialog.LoadiniDialog(Me, sCaption)
    End Function

    ''' <summary>Stores the dialog position and frees the owner (CMDialog.SaveiniDialog).</summary>
    Public Sub SaveiniDialog()
        CMDialog.SaveiniDialog(Me)
    End Sub

    Public ReadOnly Property wLeft() As Integer
        Get
            Return Me.Left
        End Get
    End Property

    Public ReadOnly Property wTop() As Integer
        Get
            Return Me.Top
        End Get
    End Property
End Class
