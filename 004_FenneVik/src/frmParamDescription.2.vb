Partial Friend Class frmParamDescription

    ''' <summary>sFileDlg slot of the CSV import/export of the descriptions.</summary>
    Friend Enum FileDlgType As Short
        lastCSV = 15
    End Enum

End Class
