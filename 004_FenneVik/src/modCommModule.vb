''' <summary>
''' The in/out module types (PE modules) on the CAN bus: for each module type the number of
''' actuators, digital outputs, analog (DA) outputs, PWM outputs and switch inputs it has, and
''' whether its actuator runs the EFI. The table comes from the [PEModules] section of the
''' parameter definition file (GetInOutList), one line per type:
'''   Type;Actuators;DigitalOut;DA;PWMOut;SwitchIn;EFI
''' </summary>
Module modCommModule

    ''' <summary>Kinds of in/outputs of a PE module; 0 to 3 are also the indices of lPEOutOnParam/chkPEOutOn.</summary>
    Public Enum eCanPEInOut As Short
        eCanPEActuator = 0
        eCanPEHwDigitalOut = 1
        eCanPEHwDA = 2
        eCanPEHwPWMOut = 3
        eCanPEHwSchalter = 4
        eCanPEEFI = 5
    End Enum

    Public Const kPEModulesSection As String = "[PEModules]"

    ''' <summary>Counts per module type, indexed by eCanPEInOut.</summary>
    Public sPEModuleTypes As New Dictionary(Of Short, Short())

    ''' <summary>Number of in/outputs of kind eKind of the module type wPEType (0 for an unknown type).</summary>
    Public Function GetCanPEInOut(ByVal eKind As eCanPEInOut, ByVal wPEType As Short) As Short
        Dim wCounts() As Short = Nothing
        If sPEModuleTypes.TryGetValue(wPEType, wCounts) AndAlso eKind <= UBound(wCounts) Then Return wCounts(eKind)
        Return 0
    End Function

    ''' <summary>Reads the [PEModules] section of the definition file into sPEModuleTypes.</summary>
    Public Sub ReadPEModules(ByRef vParFile() As String)
        Dim bInSection As Boolean
        sPEModuleTypes.Clear()
        If vParFile Is Nothing Then Exit Sub
        For Each sLine As String In vParFile
            sLine = Trim(sLine & "")
            If sLine.StartsWith("[") Then
                bInSection = String.Compare(sLine, kPEModulesSection, True) = 0
                Continue For
            End If
            If Not bInSection Or sLine = "" Or sLine.StartsWith("#") Then Continue For
            Dim sField() As String = sLine.Split(";"c)
            If sField.Length < 2 Then Continue For
            Dim wCounts(eCanPEInOut.eCanPEEFI) As Short
            For i As Integer = 1 To Math.Min(sField.Length - 1, wCounts.Length)
                wCounts(i - 1) = CShort(Val(sField(i)))
            Next
            sPEModuleTypes(CShort(Val(sField(0)))) = wCounts
        Next
    End Sub

End Module
