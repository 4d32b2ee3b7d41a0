' Part of the digital-output configuration form. It points the help provider at the help file
' whenever the form becomes visible. It keeps each output's priority checkboxes and its
' lAssignPriorValue bit mask in step, then passes the mask to Kommunikation.SetValue. It also
' copies an output's 16-bit mask into the error-bit checkboxes before calling ViewInit.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmConfigDigOutputs
	Inherits System.Windows.Forms.Form
	
	Public WithEvents fraOutputs As System.Windows.Forms.Panel
	Public WithEvents _chkTest_0 As System.Windows.Forms.CheckBox
	Public WithEvents _optOutput_0 As System.Windows.Forms.RadioButton
	Public WithEvents _chkTestSel_0 As System.Windows.Forms.CheckBox
	Public WithEvents _imgActivOut_0 As System.Windows.Forms.PictureBox
	Public WithEvents _linOut_1 As System.Windows.Forms.Label
	Public WithEvents _linOut_0 As System.Windows.Forms.Label
	Public WithEvents _imgInactivOut_0 As System.Windows.Forms.PictureBox
	
	Private Sub thisForm_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
		If Me.Visible Then
			HelpProvider1.HelpNamespace = Definitionen.sHelpFile
		End If
	End Sub
	
	Private Sub chkPrior_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Changes are written only while bFormIsLoaded is set, so checkbox updates made before
        ' then leave the mask untouched.
        If bFormIsLoaded Then
            Dim Index As Short = chkPrior.GetIndex(eventSender)
            sOut(wNumberOut).bPrior(Index) = CBool(chkPrior(Index).CheckState)

            If sOut(wNumberOut).bPrior(Index) Then
                ' The bit is added only when it is clear, so adding works as a bit set. For
                ' example, Index 3 on a mask of 5 adds 8, giving 13.
                If (sOut(wNumberOut).lAssignPriorValue And 2 ^ Index) = 0 Then
                    sOut(wNumberOut).lAssignPriorValue = sOut(wNumberOut).lAssignPriorValue + 2 ^ Index
                End If
            Else
                ' The value is subtracted only when the bit is set, which clears it without
                ' borrowing from other bits.
                If (sOut(wNumberOut).lAssignPriorValue And 2 ^ Index) Then
                    sOut(wNumberOut).lAssignPriorValue = sOut(wNumberOut).lAssignPriorValue - 2 ^ Index
                End If
            End If
            Kommunikation.SetValue(sOut(wNumberOut).lAssignPriorNumber, sOut(wNumberOut).lAssignPriorValue, Me.Handle.ToInt32)
        End If
    End Sub
	
	Private Sub cmdMaskSimple_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Short = cmdMaskSimple.GetIndex(eventSender)
		Dim i As Short
		
		If CheckMaskEnabled(Index, 0) Then
			' These values record which output's mask is being edited before ViewInit runs.
			bMaskCheck = True
			lNumberPar = Index
			For i = 0 To 15
				' Bit i maps to checkbox i. For example, a mask of 5 checks boxes 0 and 2.
				If (sOut(Index).lMaskValue(0) And 2 ^ i) Then
					chkErrorBitName.Item(i).CheckState = CheckState.Checked
				Else
					chkErrorBitName.Item(i).CheckState = CheckState.Unchecked
				End If
			Next i
			
			ViewInit()
		End If
	End Sub
End Class
