' Holds five empty private subs, named as version and encoding notes, containing no code.
Imports System.Management
Module VersionNotes

    Private Sub Version2()

    End Sub

    Private Sub Version3()

    End Sub

    Private Sub Version4()

    End Sub

    Private Sub Version5()

    End Sub

    Private Sub Unicode_SBCS_DBCS_Explanation()

    End Sub

End Module
