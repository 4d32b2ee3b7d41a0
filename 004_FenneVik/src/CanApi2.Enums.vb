Partial Public Class CanApi2

    ''' <summary>Parameter numbers of CAN_GetHwParam/CAN_SetHwParam (the adapter).</summary>
    Public Enum HwParam As Short
        NO_AUTO_RESET = 1       ' no automatic reset of the adapter after a bus error (0/1)
        GET_TYP = 2             ' hardware type
        GET_DSC = 3             ' description (text)
        NET_HND = 6             ' handle of the net on the adapter
        BTR0BTR1 = 7            ' bit rate as BTR0BTR1 word
        LISTEN_ONLY = 49
        DEV_NR = 50             ' device number
    End Enum

    ''' <summary>Parameter numbers of CAN_GetNetParam (a net).</summary>
    Public Enum NetParam As Short
        GET_NET_NAME = 3        ' name (text)
        GET_HW_HND = 6          ' handle of the adapter the net lies on
        GET_BAUDRATE = 7        ' bit rate (BTR0BTR1 word)
        GET_CLIENTS = 20        ' one byte per client handle
    End Enum

    ''' <summary>Parameter numbers of CAN_GetClientParam (a client).</summary>
    Public Enum ClientParam As Short
        GET_NAME = 3            ' name (text)
    End Enum

    ''' <summary>Bytes of NetParam.GET_CLIENTS: whether a client handle is connected to the net.</summary>
    Public Enum Net_Client As Byte
        NETCLIENT_NOT_EXISTENT = 0
        NETCLIENT_EXISTENT = 1
    End Enum

End Class
