''' <summary>
''' Splits a command line into an ordered collection of argument tokens and answers queries about
''' them. The text comes from the CommandLine property or, when that is empty, from the process's
''' own command line. It is parsed lazily: every reader calls zInitArguments first, so parsing
''' happens on the first query or whenever CommandLine is set to a different value. Tokens starting
''' with "-" or "/" act as switches, matched case-insensitively by prefix, and ReduceQuotes
''' optionally removes surrounding quotes from a token.
''' </summary>
Module modCommandLine
'******************************************************************************
' Module Name: modCommandLine
'******************************************************************************
' This code module handles the processing of command line arguments
'******************************************************************************

    Private mArguments As Collection
    Private pCommandLine As String = ""


    Public Property CommandLine() As String
        Get
            CommandLine = pCommandLine
        End Get

        Set(ByVal Value As String)
            Dim NewValue As String
            NewValue = ""
            NewValue = Trim(Value)
            ' Reparse only on change. Setting "" when the value is already "" does nothing, while
            ' clearing a non-empty value reparses from the process command line.
            If pCommandLine <> NewValue Then
                pCommandLine = NewValue
                zGetArguments()
            End If
        End Set
    End Property

    Public ReadOnly Property CommandArgumentsCount() As System.Int32
        Get
            zInitArguments()
            CommandArgumentsCount = mArguments.Count
        End Get
    End Property

    Public ReadOnly Property CommandArgument(ByVal Index As System.Int32, Optional ByVal ReducedQuotes As Boolean = False) As String
        Get
            zInitArguments()
            ' A one-based Index outside the collection raises no error; the property then returns
            ' Nothing.
            On Error Resume Next
            If ReducedQuotes Then
                CommandArgument = ReduceQuotes(CStr(mArguments(Index)))
            Else
                CommandArgument = CStr(mArguments(Index))
            End If
        End Get
    End Property

    Public ReadOnly Property CommandSwitch(ByVal sSwitch As String, Optional ByVal ReducedQuotes As Boolean = False) As Object
        Get
            Dim I As Short
            Dim strSwitch As String
            Dim strTmp As String
            Dim uVal As Object
            uVal = Nothing
            strSwitch = ""
            strTmp = ""

            zInitArguments()
            For I = 1 To CShort(mArguments.Count)
                strSwitch = CStr(mArguments.Item(I))
                Select Case LeftString(strSwitch, 1)
                    Case "-", "/"
                        ' The switch name is compared with the characters right after the prefix,
                        ' so this is a prefix match: "/verbose" matches "v", and the first
                        ' matching token wins.
                        If Mid(UCase(strSwitch), 2, Len(sSwitch)) = UCase(sSwitch) Then
                            ' Quotes are reduced before "=" is stripped, so for "/out="a b"" the
                            ' text still begins with "=" and its quotes stay.
                            If ReducedQuotes Then
                                strTmp = ReduceQuotes((Mid(strSwitch, Len(sSwitch) + 2)))
                            Else
                                strTmp = Mid(strSwitch, Len(sSwitch) + 2)
                            End If
                            If LeftString(strTmp, 1) = "=" Then
                                uVal = Trim$(Mid$(strTmp, 2))
                            Else
                                uVal = Trim$(strTmp)
                                ' A switch with nothing after its name, such as "-q", yields
                                ' Boolean True instead of a string; no match leaves Nothing.
                                If uVal = "" Then
                                    uVal = True
                                End If
                            End If
                            Exit For
                        End If

                End Select
            Next I
            CommandSwitch = uVal

        End Get
    End Property

    Public ReadOnly Property CommandSwitchExist(ByVal Switch As String) As Boolean
        Get
            Dim I As Integer
            Dim strSwitch As String
            CommandSwitchExist = False

            zInitArguments()
            For I = 1 To mArguments.Count
                strSwitch = CStr(mArguments.Item(I))
                Select Case LeftString(strSwitch, 1)
                    Case "-", "/"
                        If Mid(UCase(strSwitch), 2, Len(Switch)) = UCase(Switch) Then
                            CommandSwitchExist = True
                            Exit For
                        End If

                End Select
            Next I
        End Get
    End Property


    Public Function ReduceQuotes(ByVal Arg As String) As String
        Dim strRet As String
        strRet = ""
        strRet = Arg
        ' Only a token wrapped in quotes is changed. Inner doubled quotes collapse, then the outer
        ' pair is cut, e.g. "say ""hi""" becomes say "hi".
        If (LeftString(strRet, 1) = """" And RightString(strRet, 1) = """") Then
            strRet = Replace(Arg, """""", """")
            ReduceQuotes = Mid(strRet, 2, Len(strRet) - 2)
        Else
            ReduceQuotes = Arg
        End If
    End Function

    Private Sub zGetArguments()
        Dim strArgs As String
        Dim strTmpArray() As String
        Dim I As Short

        strArgs = ""
        If Len(pCommandLine) = 0 Then
            pCommandLine = Trim(Command())
        End If
        If Len(pCommandLine) = 0 Then
            mArguments = New Collection()
        Else
            ' Doubled quotes are hidden as ChrW(1) so splitting on single quotes finds only real
            ' quote boundaries. The padding spaces keep the split aligned, so odd indexes are
            ' always quoted text.
            strArgs = " " & Replace(pCommandLine, """""", ChrW(1)) & " "
            strTmpArray = Split(strArgs, """")
            For I = 0 To CShort(UBound(strTmpArray))
                If (I And 1) <> 0 Then
                    ' Inside quotes, spaces and switch characters are masked so neither the space
                    ' split nor the switch spacing below breaks a quoted value.
                    strTmpArray(I) = Replace(strTmpArray(I), " ", ChrW(2))
                    strTmpArray(I) = Replace(strTmpArray(I), "/", ChrW(3))
                    strTmpArray(I) = Replace(strTmpArray(I), "-", ChrW(4))
                    strTmpArray(I) = """" & strTmpArray(I) & """"
                End If
            Next I
            strArgs = Trim(Join(strTmpArray, ""))

            ' Adding a space before every unmasked "/" and "-" splits switches written together,
            ' e.g. "-a-b" gives "-a" and "-b".
            strArgs = Replace(strArgs, "/", " /")
            strArgs = Replace(strArgs, "-", " -")

            strTmpArray = Split(strArgs, " ")
            mArguments = New Collection()
            For I = 0 To CShort(UBound(strTmpArray))
                ' Runs of spaces leave empty pieces; skipping them keeps empty tokens out of the
                ' collection.
                If (Len(strTmpArray(I)) <> 0) Then
                    strTmpArray(I) = Replace(strTmpArray(I), ChrW(1), """""")
                    strTmpArray(I) = Replace(strTmpArray(I), ChrW(2), " ")
                    strTmpArray(I) = Replace(strTmpArray(I), ChrW(3), "/")
                    strTmpArray(I) = Replace(strTmpArray(I), ChrW(4), "-")
                    mArguments.Add(strTmpArray(I))
                End If
            Next I
        End If
    End Sub

    Private Sub zInitArguments()
        ' Parses only once, on first access; later reparses come only from the CommandLine setter.
        If (mArguments Is Nothing) Then
            zGetArguments()
        End If
    End Sub


End Module
