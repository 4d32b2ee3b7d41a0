' Moves settings from an INI file in the application folder into the registry, but only when
' CheckRegistryKey reports that the program's key is missing. The file is read line by line, and
' each "[section]" header sets the context for the key=value lines that follow it. Window position
' keys, device sections starting with "DC", fixed named sections and prefixed "CurveT_",
' "Overview_" and "ConfigDigOutputs_" sections each map to their own registry paths through
' SetRegistry. Once the file has been read, it is deleted, so the migration does not repeat.
Imports System.IO
Imports System.Reflection
Imports FenneVik.modRegistry
Partial Module MainModule
  Public Sub IniToRegistry()


    Dim istruct As Kommunikation.GovernorStruct
    Dim iFileNumber As Int16
    Dim sRead As String = ""
    Dim sSection As String = ""
    Dim StrArr As Object
    Dim sIniFile As String = ""
    Dim sOptions As String = ""
    Dim CurveCount As Integer
    Dim Verstr As Kommunikation.VersionStruct : Verstr = New Kommunikation.VersionStruct()
    Dim systemstruct As Definitionen.SystemPropertyStruct : systemstruct = New Definitionen.SystemPropertyStruct()
    Dim sSysName As String = ""

    ' Everything below is skipped once the key exists, so a present key takes precedence over any
    ' INI file.
    If CheckRegistryKey(-2147483647, "Software\FenneVik 2000") = False Then
      sIniFile = sApplicationPath & "\FenneVik.ini"
      If File.Exists(sIniFile) = True Then
        ' FreeFile supplies an unused file number, and the same number is used for every read and
        ' for the final FileClose.
        iFileNumber = FreeFile()
        sSection = ""
        FileOpen(iFileNumber, sIniFile, OpenMode.Input, OpenAccess.Read)
        Do While EOF(iFileNumber) = False
          Try
          sRead = LineInput(iFileNumber)
          sRead = Trim(sRead)
          ' Only a line that both starts with "[" and ends with "]" changes the section. Other
          ' lines are treated as entries only if they contain "=".
          If LeftString(sRead, 1) = "[" And RightString(sRead, 1) = "]" Then
            sSection = Mid(sRead, 2, Len(sRead) - 2)
            If LeftString(sSection, 2) = "DC" Then
              If sSysName <> Mid(sSection, 3, 4) Then
                ' The four characters after "DC" are parsed as hexadecimal. For example,
                ' "[DC0A1F_MeasCurve3]" gives Mid = "0A1F", and Val("&H0A1F&") = 2591 becomes the
                ' hardware type.
                Verstr.lHardwareTyp = CInt(Val("&H" & Mid(sSection, 3, 4) & "&"))
                ' The system name returned here is used to build the registry path for every entry
                ' until the next DC header.
                systemstruct = GetSystemProperties(Verstr, istruct.bExtendedSoftwareVersion)
              End If
            End If
          Else
            If InStr(1, sRead, "=") <> 0 Then
              ' Element 0 is the key name and element 1 is the value text.
              StrArr = Split(sRead, "=")

              Select Case StrArr(0)
                Case "WindowState", "Top", "Left", "Height", "Width"
                  ' Position keys are written under Position\<section> as integers in any section,
                  ' including DC sections.
                  SetRegistry("Position\" & sSection, StrArr(0), CInt(StrArr(1)))

                Case Else
                  If LeftString(sSection, 2) = "DC" Then
                    If InStr(sSection, "_") Then
                      ' The text after the first underscore selects the kind of entry. For
                      ' "[DC0A1F_MeasCurve3]" this gives sOptions = "MeasCurve3".
                      sOptions = RightString(sSection, Len(sSection) - InStr(sSection, "_"))
                      ' InStr matches substrings, so "MeasCurve" and "MeasMap" must be tested
                      ' before "Curve" and "Map". Otherwise "MeasCurve3" would be treated as a
                      ' Curve entry.
                      If InStr(1, sOptions, "MeasCurve") Then
                        If Len(sOptions) = Len("MeasCurve") Then
                          ' A bare "MeasCurve" suffix holds the last used index. A numbered suffix
                          ' such as "MeasCurve3" goes under the subkey Index3.
                          SetRegistry("MeasCurve\Recent\" & systemstruct.sSystemName, "LastIndex", CInt(StrArr(1)))
                        Else
                          SetRegistry("MeasCurve\Recent\" & systemstruct.sSystemName & "\Index" & RightString(sOptions, Len(sOptions) - Len("MeasCurve")), StrArr(0), StrArr(1))
                        End If
                      ElseIf InStr(1, sOptions, "MeasMap") Then
                        If Len(sOptions) = Len("MeasMap") Then
                          SetRegistry("MeasMap\Recent\" & systemstruct.sSystemName, "LastIndex", CInt(StrArr(1)))
                        ElseIf InStr(1, StrArr(0), "Limit") Then
                          SetRegistry("MeasMap\Recent\" & systemstruct.sSystemName & "\Index" & RightString(sOptions, Len(sOptions) - Len("MeasMap")), StrArr(0), StrArr(1))
                        Else
                          SetRegistry("MeasMap\Recent\" & systemstruct.sSystemName & "\Index" & RightString(sOptions, Len(sOptions) - Len("MeasMap")), StrArr(0), CInt(StrArr(1)))
                        End If
                      ElseIf InStr(1, sOptions, "Curve") Then
                        If Len(sOptions) = Len("Curve") Then
                          SetRegistry("Curve\Recent\" & systemstruct.sSystemName, "LastIndex", CInt(StrArr(1)))
                        Else
                          SetRegistry("Curve\Recent\" & systemstruct.sSystemName & "\Index" & RightString(sOptions, Len(sOptions) - Len("Curve")), StrArr(0), StrArr(1))
                        End If
                      ElseIf InStr(1, sOptions, "Map") Then
                        If Len(sOptions) = Len("Map") Then
                          SetRegistry("Map\Recent\" & systemstruct.sSystemName, "LastIndex", CInt(StrArr(1)))
                        ElseIf InStr(1, StrArr(0), "Limit") Then
                          SetRegistry("Map\Recent\" & systemstruct.sSystemName & "\Index" & RightString(sOptions, Len(sOptions) - Len("Map")), StrArr(0), StrArr(1))
                        Else
                          SetRegistry("Map\Recent\" & systemstruct.sSystemName & "\Index" & RightString(sOptions, Len(sOptions) - Len("Map")), StrArr(0), CInt(StrArr(1)))
                        End If
                      End If
                    End If
                  Else
                    Select Case sSection
                      Case "Options", "Download", "CAN-Bus", "CurveX", "SpeedExamine", "Parametrizing", "List", _
                           "GraphOptions", "MVCurrent", "MVC", "StoredErrors", "3DMap", "Overview", "VCP", "CommDebug", "CurrentErrors", "Theseus"
                        ' The key "Parametrizing" is stored under the name "Parameterizing".
                        If StrArr(0) = "Parametrizing" Then StrArr(0) = "Parameterizing"
                        ' A value is stored as an integer only when TestNumeric accepts it and it
                        ' contains neither a comma nor a period. For example, "12" becomes 12,
                        ' while "1.5" stays the string "1.5".
                        If ((TestNumeric(StrArr(1))) And (InStr(StrArr(1), ",") = 0) And (InStr(StrArr(1), ".") = 0)) Then
                          SetRegistry(sSection, StrArr(0), CInt(StrArr(1)))
                        Else
                          SetRegistry(sSection, StrArr(0), StrArr(1))
                        End If
                      Case "Font"
                        SetRegistry("Font\Parameters", StrArr(0), StrArr(1))
                      Case "Desktop-Font"
                        SetRegistry("Font\Desktop", StrArr(0), StrArr(1))
                      Case "Printer"
                        ' Each entry in the Printer section overwrites Options\PrinterName, so the
                        ' last value in the section remains.
                        SetRegistry("Options", "PrinterName", StrArr(1))
                      Case "CurveT"
                        If InStr(1, StrArr(0), "Color") Then
                          ' For a key such as "Color3", the last character is split off. The value
                          ' is then written as "Color3" under the subkey "CurveT\Color".
                          SetRegistry(sSection & "\" & LeftString(StrArr(0), Len(StrArr(0)) - 1), "Color" & RightString(StrArr(0), 1), CInt(StrArr(1)))
                        ElseIf ((TestNumeric(StrArr(1))) And (InStr(StrArr(1), ",") = 0) And (InStr(StrArr(1), ".") = 0)) Then
                          SetRegistry(sSection, StrArr(0), CInt(StrArr(1)))
                        Else
                          SetRegistry(sSection, StrArr(0), StrArr(1))
                        End If
                      Case "File"
                        If LeftString(StrArr(0), 4) = "File" Then
                          ' A File<n> entry must be followed directly by its Path<n> line. For
                          ' example, File2=a.crv followed by Path2=C:\data stores File2 =
                          ' "C:\data\a.crv".
                          CurveCount = CInt(RightString(StrArr(0), Len(StrArr(0)) - 4))
                          sOptions = StrArr(1)
                          If EOF(iFileNumber) Then Exit Do
                          ' The next line is consumed here. If it is not a matching Path line,
                          ' nothing is written and that line is not handled as an entry.
                          sRead = LineInput(iFileNumber)  'Path
                          sRead = Trim(sRead)
                          If ((LeftString(sRead, 4) = "Path") And (InStr(1, sRead, "=") <> 0)) Then
                            StrArr = Split(sRead, "=")
                            If CDbl(RightString(StrArr(0), Len(StrArr(0)) - 4)) = CurveCount Then
                              ' A trailing backslash is added so that the directory and the file
                              ' name join correctly.
                              If (RightString(StrArr(1), 1) <> "\") Then
                                StrArr(1) = StrArr(1) & "\"
                              End If
                              SetRegistry(sSection, "File" & CStr(CurveCount), (StrArr(1) & sOptions))
                            End If
                          End If
                        End If
                      Case Else
                        If LeftString(sSection, 7) = "CurveT_" Then
                          If InStr(1, StrArr(0), "Graph") Then
                            ' The last character of the key is the curve number. In [CurveT_X],
                            ' the key "GraphName2" goes to CurveT\Recent\X\Curve2 with the value
                            ' name "GraphName". Keys containing "Graph" stay text, and other keys
                            ' are converted to integers.
                            SetRegistry("CurveT\Recent\" & RightString(sSection, Len(sSection) - 7) & "\Curve" & RightString(StrArr(0), 1), LeftString(StrArr(0), Len(StrArr(0)) - 1), StrArr(1))
                          Else
                            SetRegistry("CurveT\Recent\" & RightString(sSection, Len(sSection) - 7) & "\Curve" & RightString(StrArr(0), 1), LeftString(StrArr(0), Len(StrArr(0)) - 1), CInt(StrArr(1)))
                          End If
                        End If
                        ' Overview_ sections use the same split of curve number and key name as
                        ' the CurveT_ sections, under the Overview\Recent path.
                        If LeftString(sSection, 9) = "Overview_" Then
                          If InStr(1, StrArr(0), "Graph") Then
                            SetRegistry("Overview\Recent\" & RightString(sSection, Len(sSection) - 9) & "\Curve" & RightString(StrArr(0), 1), LeftString(StrArr(0), Len(StrArr(0)) - 1), StrArr(1))
                          Else
                            SetRegistry("Overview\Recent\" & RightString(sSection, Len(sSection) - 9) & "\Curve" & RightString(StrArr(0), 1), LeftString(StrArr(0), Len(StrArr(0)) - 1), CInt(StrArr(1)))
                          End If
                        End If
                        ' The prefix is 17 characters long, so the remaining text names the
                        ' subkey. All values here are converted to integers.
                        If LeftString(sSection, 17) = "ConfigDigOutputs_" Then
                          SetRegistry("ConfigDigOutputs\Recent\" & RightString(sSection, Len(sSection) - 17), StrArr(0), CInt(StrArr(1)))
                        End If

                    End Select
                  End If
              End Select
            End If
          End If
          ' An entry whose value cannot be converted is skipped and reading continues.
          Catch ex As InvalidCastException
          Catch ex As OverflowException
          End Try
        Loop
        ' The file is closed before Kill, because the delete is attempted only after reading has
        ' finished.
        FileClose(iFileNumber)
        ' A failed delete is ignored, and the method still completes.
        Try
          Kill(sIniFile)
        Catch
        End Try
      End If
    End If
  End Sub

End Module
