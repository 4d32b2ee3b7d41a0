Partial Friend Class frmConfigHZMCAN

    ''' <summary>sFileDlg slot of the CAN code export (symbol file *.sym, Files.LoadIniFile slot 35).</summary>
    Friend Enum enumFileDlg As Short
        DBC_CAN_Codes_Export = 35
    End Enum

End Class
