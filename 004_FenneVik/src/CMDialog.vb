Module CMDialog

   ''' <summary>
   ''' Every dialog uses this section and its Left/Top keys, so all share one stored position.
   ''' </summary>
   Private section As String = "CMDilaog"


   ''' <summary>
   ''' Lädt die Dialog-Position (Left, Top) aus der Registry
   ''' </summary>
   Public Function LoadiniDialog(ByVal oCntrl As DummyForm, ByVal sCaption As String) As Windows.Forms.Form
      If oCntrl Is Nothing Then
         Return Nothing
      End If

      Dim oFrm As Form = oCntrl.MyParentForm

      If oFrm.Equals(gfrmMain) Then bModalWindowActive = True

      If sCaption = "" Then    'Dialog soll über das ältere Formular gelegt werden
         oCntrl.Location = New Point(oFrm.Location.X + oFrm.Width / 3, oFrm.Location.Y + oFrm.Height / 4)
      Else
         oCntrl.sCaption = sCaption
         oCntrl.Left = GetRegistry(section, "Left", 0I)
         oCntrl.Top = GetRegistry(section, "Top", 0I)
         ' Zero is the default read, so 0,0 counts as never saved and the dialog is placed over
         ' the parent instead.
         If oCntrl.Left = 0 And oCntrl.Top = 0 Then
            oCntrl.Location = New Point(oFrm.Location.X + oFrm.Width / 3, oFrm.Location.Y + oFrm.Height / 4)
         End If
      End If

      Return oCntrl
   End Function

   ''' <summary>
   ''' Speichert die Dialog-Position (Left, Top) in der Registry und gibt den Dialog frei
   ''' </summary>
   Public Sub SaveiniDialog(ByVal oCntrl As DummyForm)
      Dim oFrm As Form = oCntrl.MyParentForm

      ' Recomputed rather than cleared, since other modal forms may still be open over the main
      ' window.
      If oFrm.Equals(gfrmMain) Then bModalWindowActive = isModalFormsOpened()


      If oCntrl.sCaption <> "" Then
         SetRegistry(section, "Left", oCntrl.wLeft)
         SetRegistry(section, "Top", oCntrl.wTop)
      End If

      oCntrl.Dispose()
   End Sub
End Module
