''' <summary>
''' File-name pattern dialog of frmDataLogger (cmdFileNameEdit): the data logger offers its name
''' parts through AddFormParts (system parts such as date and time, fixed parts whose value the
''' data logger supplies through IMethodByName, editable text parts); the chosen parts, in order,
''' make the file name. The pattern is kept in the registry under the data logger's path
''' (value "FileNameParts"); the shared functions build the name from it.
''' </summary>
Friend Class frmFileNameBuilder

  ''' <summary>
  ''' Registry value that holds the pattern as "type|name|text" entries joined by ";", with type as
  ''' the part type's integer value.
  ''' </summary>
  Private Const sValueName As String = "FileNameParts"

  ''' <summary>
  ''' One entry of either list; ToString is what both list boxes show: an editable part shows its
  ''' text, the separator shows "_", every other part shows "&lt;name&gt;".
  ''' </summary>
  Private Class FileNamePart
    Public sName As String
    Public eType As AS_module.ePartType
    Public sText As String
    Public Overrides Function ToString() As String
      If eType = AS_module.ePartType.eEditable Then Return sText
      If eType = AS_module.ePartType.eSystem And sName = AS_module.eSystemParts.eSeparator.ToString Then Return "_"
      Return "<" & sName & ">"
    End Function
  End Class

  Private sRegPath As String
  ''' <summary>
  ''' When True, the pattern starts from the parts AddFormParts marks as default and the stored
  ''' pattern is not read on Load.
  ''' </summary>
  Private bSetDefault As Boolean
  Private oMethodForm As AS_module.IMethodByName
  ''' <summary>
  ''' Stays empty unless OK is pressed, so FinalMethods can tell a confirmed pattern from a
  ''' cancelled dialog.
  ''' </summary>
  Private oFinalMethods As New List(Of AS_module.GetText)

  ''' <summary>
  ''' The parts' values in the chosen order, set by OK.
  ''' </summary>
  Public ReadOnly Property FinalMethods() As List(Of AS_module.GetText)
    Get
      Return oFinalMethods
    End Get
  End Property

  ''' <summary>
  ''' The separator and date parts go into lstParts before any AddFormParts call, so they head the
  ''' offered list.
  ''' </summary>
  Public Sub New(ByVal sPath As String, ByVal bSetDefaultConfig As Boolean, ByVal oForm As AS_module.IMethodByName, Optional ByVal oReserved As Object = Nothing)
    InitializeComponent()
    sRegPath = sPath
    bSetDefault = bSetDefaultConfig
    oMethodForm = oForm
    ' The separator is always offered.
    lstParts.Items.Add(New FileNamePart With {.sName = AS_module.eSystemParts.eSeparator.ToString, .eType = AS_module.ePartType.eSystem, .sText = ""})
    lstParts.Items.Add(New FileNamePart With {.sName = AS_module.eSystemParts.eDate.ToString, .eType = AS_module.ePartType.eSystem, .sText = ""})
  End Sub

  ''' <summary>
  ''' Offers a part; with bInDefault it is also one of the parts of the default pattern.
  ''' </summary>
  Public Sub AddFormParts(ByVal sName As String, ByVal ePartType As AS_module.ePartType, ByVal bInDefault As Boolean, Optional ByVal oReserved As Object = Nothing)
    ' An editable part starts with its own name as its text.
    Dim oPart As New FileNamePart With {.sName = sName, .eType = ePartType, .sText = If(ePartType = AS_module.ePartType.eEditable, sName, "")}
    ' The offered list keeps one entry per name; a repeated name is not offered twice but can
    ' still join the default pattern below.
    If Not lstParts.Items.Cast(Of FileNamePart).Any(Function(p) p.sName = sName) Then lstParts.Items.Add(oPart)
    If bSetDefault And bInDefault Then
      ' Default parts are joined by separators, e.g. default parts A then B give A, _, B in
      ' lstFinal.
      If lstFinal.Items.Count > 0 Then lstFinal.Items.Add(New FileNamePart With {.sName = AS_module.eSystemParts.eSeparator.ToString, .eType = AS_module.ePartType.eSystem, .sText = ""})
      lstFinal.Items.Add(New FileNamePart With {.sName = sName, .eType = ePartType, .sText = oPart.sText})
    End If
  End Sub

  Private Sub frmFileNameBuilder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    SetFormFont(Me, "")
    cmdOk.Text = sLanguage(51)
    cmdCancel.Text = sLanguage(53)
    ' The stored pattern replaces lstFinal; if nothing is stored, lstFinal stays empty.
    If Not bSetDefault Then
      lstFinal.Items.Clear()
      Dim oParts As List(Of FileNamePart) = LoadParts(sRegPath)
      If oParts IsNot Nothing Then
        For Each oPart As FileNamePart In oParts
          lstFinal.Items.Add(oPart)
        Next
      End If
    End If
    ShowPreview()
  End Sub

#Region "Shared"
  ''' <summary>
  ''' Returns Nothing when no value is stored; entries with fewer than three fields or a non-numeric
  ''' type are skipped, e.g. "0|X|;bad" yields only the part X.
  ''' </summary>
  Private Shared Function LoadParts(ByVal sPath As String) As List(Of FileNamePart)
    Dim sParts As String = CStr(GetRegistry(sPath, sValueName, ""))
    If sParts = "" Then Return Nothing
    Dim oParts As New List(Of FileNamePart)
    For Each sPart As String In Split(sParts, ";")
      Dim sField() As String = Split(sPart, "|")
      If UBound(sField) >= 2 AndAlso IsNumeric(sField(0)) Then
        oParts.Add(New FileNamePart With {.eType = CType(CInt(sField(0)), AS_module.ePartType), .sName = sField(1), .sText = sField(2)})
      End If
    Next
    Return oParts
  End Function

  ''' <summary>
  ''' System parts resolve by name, editable parts return their text, and other parts ask the data
  ''' logger's form; without a form they give an empty string.
  ''' </summary>
  Private Shared Function GetPartMethod(ByVal oPart As FileNamePart, ByVal oForm As AS_module.IMethodByName) As AS_module.GetText
    Select Case oPart.eType
      Case AS_module.ePartType.eSystem
        Return GetSystemMethodByName(oPart.sName)
      Case AS_module.ePartType.eEditable
        ' The text is copied into a local, so the returned function keeps the text as it was at
        ' this call even if the part is edited later.
        Dim sText As String = oPart.sText
        Return Function() sText
      Case Else
        If oForm Is Nothing Then Return Function() String.Empty
        Return oForm.GetMethodForName(oPart.sName)
    End Select
  End Function

  ''' <summary>
  ''' The file name the pattern stored under sPath gives now, String.Empty when none is stored.
  ''' </summary>
  Public Shared Function GetFinalText(ByVal sPath As String, ByVal oForm As AS_module.IMethodByName) As String
    ' The part functions are rebuilt on each call, so date and time parts give the current values.
    Dim oParts As List(Of FileNamePart) = LoadParts(sPath)
    If oParts Is Nothing Then Return String.Empty
    Return GetFinalText(oParts.Select(Function(p) GetPartMethod(p, oForm)).ToList)
  End Function

  ''' <summary>
  ''' Concatenates the parts' values in list order, skipping Nothing entries; a Nothing list gives
  ''' String.Empty.
  ''' </summary>
  Public Shared Function GetFinalText(ByVal oMethods As List(Of AS_module.GetText)) As String
    Dim sText As String = String.Empty
    If oMethods Is Nothing Then Return sText
    For Each oMethod As AS_module.GetText In oMethods
      If oMethod IsNot Nothing Then sText &= oMethod.Invoke()
    Next
    Return sText
  End Function

  ''' <summary>
  ''' Nothing when no pattern is stored under sPath, else whether it uses the part MethodName.
  ''' </summary>
  Public Shared Function ExistMethodInFinalText(ByVal sPath As String, ByVal oForm As AS_module.IMethodByName, ByVal MethodName As String) As Nullable(Of Boolean)
    ' Three results: Nothing when no pattern is stored, else True or False for whether any part
    ' has that name.
    Dim oParts As List(Of FileNamePart) = LoadParts(sPath)
    If oParts Is Nothing Then Return Nothing
    Return oParts.Any(Function(p) p.sName = MethodName)
  End Function

  ''' <summary>
  ''' Value of a system part (AS_module.eSystemParts name).
  ''' </summary>
  Public Shared Function GetSystemMethodByName(ByVal sName As String) As AS_module.GetText
    Dim ePart As AS_module.eSystemParts = AS_module.eSystemParts.eNone
    ' An unparsable name leaves eNone, which falls to Case Else and gives an empty string.
    [Enum].TryParse(sName, ePart)
    Select Case ePart
      Case AS_module.eSystemParts.eSeparator
        Return Function() "_"
      Case AS_module.eSystemParts.eDate
        ' Date as eight digits, year first; time below as six digits, hours first.
        Return Function() Now.ToString("yyyyMMdd")
      Case AS_module.eSystemParts.eTime
        Return Function() Now.ToString("HHmmss")
      Case AS_module.eSystemParts.eHardWare
        Return Function() CStr(sVersion.lHardware)
      Case AS_module.eSystemParts.eSoftWare
        Return Function() CStr(sVersion.lSoftware)
      Case AS_module.eSystemParts.eSystemName
        Return Function() sProperties.sSystemName
      Case AS_module.eSystemParts.eSerialNumber
        Return Function() CStr(sVersion.lHardwareTyp)
      Case Else
        Return Function() String.Empty
    End Select
  End Function
#End Region

#Region "Editing"
  ''' <summary>
  ''' Rebuilds the preview and enables the text box only for a selected editable part.
  ''' </summary>
  Private Sub ShowPreview()
    lblPreview.Text = GetFinalText(lstFinal.Items.Cast(Of FileNamePart).Select(Function(p) GetPartMethod(p, oMethodForm)).ToList)
    Dim oPart As FileNamePart = TryCast(lstFinal.SelectedItem, FileNamePart)
    txtPartText.Enabled = oPart IsNot Nothing AndAlso oPart.eType = AS_module.ePartType.eEditable
    ' Writing this text raises TextChanged, which ignores it because the box does not have focus.
    txtPartText.Text = If(txtPartText.Enabled, oPart.sText, "")
  End Sub

  ''' <summary>
  ''' A copy is added, so editing its text in lstFinal leaves the offered part unchanged.
  ''' </summary>
  Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click, lstParts.DoubleClick
    Dim oPart As FileNamePart = TryCast(lstParts.SelectedItem, FileNamePart)
    If oPart Is Nothing Then Exit Sub
    lstFinal.Items.Add(New FileNamePart With {.sName = oPart.sName, .eType = oPart.eType, .sText = oPart.sText})
    lstFinal.SelectedIndex = lstFinal.Items.Count - 1
    ShowPreview()
  End Sub

  Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click, lstFinal.DoubleClick
    If lstFinal.SelectedIndex < 0 Then Exit Sub
    lstFinal.Items.RemoveAt(lstFinal.SelectedIndex)
    ShowPreview()
  End Sub

  Private Sub cmdUpDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click, cmdDown.Click
    Dim i As Integer = lstFinal.SelectedIndex
    ' Up uses the previous index, Down the next; e.g. Up on the first item gives j = -1 and
    ' nothing moves.
    Dim j As Integer = If(sender Is cmdUp, i - 1, i + 1)
    If i < 0 Or j < 0 Or j >= lstFinal.Items.Count Then Exit Sub
    Dim oPart As Object = lstFinal.Items(i)
    lstFinal.Items.RemoveAt(i)
    lstFinal.Items.Insert(j, oPart)
    lstFinal.SelectedIndex = j
    ShowPreview()
  End Sub

  Private Sub lstFinal_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFinal.SelectedIndexChanged
    ShowPreview()
  End Sub

  Private Sub txtPartText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPartText.TextChanged
    Dim oPart As FileNamePart = TryCast(lstFinal.SelectedItem, FileNamePart)
    ' Only typing by the user counts, so the text ShowPreview writes into the box is not stored
    ' back.
    If oPart Is Nothing OrElse oPart.eType <> AS_module.ePartType.eEditable OrElse Not txtPartText.Focused Then Exit Sub
    ' Characters a file name or the stored pattern cannot hold are dropped.
    Dim sText As String = txtPartText.Text
    ' Invalid file-name characters and the pattern's own delimiters are removed, e.g. "a/b|c"
    ' becomes "abc".
    For Each c As Char In System.IO.Path.GetInvalidFileNameChars().Concat({"|"c, ";"c})
      sText = sText.Replace(c, "")
    Next
    oPart.sText = sText
    ' Writing the item back makes the list show the new text.
    lstFinal.Items(lstFinal.SelectedIndex) = oPart
    ' The preview is built here instead of through ShowPreview, which would rewrite txtPartText
    ' while the user types.
    lblPreview.Text = GetFinalText(lstFinal.Items.Cast(Of FileNamePart).Select(Function(p) GetPartMethod(p, oMethodForm)).ToList)
  End Sub

  Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
    Dim oParts As List(Of FileNamePart) = lstFinal.Items.Cast(Of FileNamePart).ToList
    ' An empty pattern is neither stored nor accepted; the dialog stays open.
    If oParts.Count = 0 Then Exit Sub
    ' Stored in the format LoadParts reads back.
    SetRegistry(sRegPath, sValueName, String.Join(";", oParts.Select(Function(p) CStr(CInt(p.eType)) & "|" & p.sName & "|" & p.sText)))
    oFinalMethods = oParts.Select(Function(p) GetPartMethod(p, oMethodForm)).ToList
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub

  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    ' Cancel leaves the registry and FinalMethods as they were.
    Me.Close()
  End Sub
#End Region

End Class
