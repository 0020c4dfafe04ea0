Namespace Devices.Tags
    ''' <summary>
    ''' None is zero, so an unset CheckType reads as None.
    ''' </summary>
    Public Enum CheckType
        None = 0
        Zone = 1
        ZoneSequence = 2
        ''' <summary>
        ''' NoCheck is another name for None, so it is also 0.
        ''' </summary>
        NoCheck = None
    End Enum




    Public Enum TransOrder
        Reverse = 1
        NoChange = 2
        ''' <summary>
        ''' SwapPairOrder is another name for Reverse, and no member is 0, so an unset TransOrder
        ''' matches no name.
        ''' </summary>
        SwapPairOrder = Reverse
    End Enum


    Public Enum TranslateType
        PlainText = 1
        ConvertToHex = 2
        ASCII = PlainText
    End Enum
    Public Enum TagSocketType
        ServerOnly = 1
        ClientOnly = 2
        Both = 3
        ''' <summary>
        ''' These three names repeat values 1 to 3, and Serial 4 is the only value added after them.
        ''' </summary>
        TCPServer_e = ServerOnly
        ClientConnectSocket = ClientOnly
        ETHERNET = Both
        Serial = 4
    End Enum

End Namespace
