Partial Friend Class frmDBViewer

    ''' <summary>Entries of cmbTimeBaseUnit: s, min, h, then day and week.</summary>
    Friend Enum eTimeBaseIndex As Integer
        second = 0
        minute = 1
        hour = 2
        day = 3
        week = 4
    End Enum

    ''' <summary>sFileDlg slot of the export (CSV / recdb export, as the CSV files of Files.LoadIniFile).</summary>
    Friend Enum eFileType As Short
        Export = 15
    End Enum

End Class
