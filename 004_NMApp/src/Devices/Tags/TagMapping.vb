Namespace Devices.Tags
    ''' <summary>
    ''' None is zero, so an unset CheckType reads as None.
    ''' </summary>
    Public Enum CheckType
        None = 0
        Zone = 1
        ZoneSequence = 2
    End Enum




    Public Enum TransOrder
        Reverse = 1
        NoChange = 2
    End Enum


    Public Enum TranslateType
        PlainText = 1
        ConvertToHex = 2
    End Enum
    Public Enum TagSocketType
        ServerOnly = 1
        ClientOnly = 2
        Both = 3
    End Enum

End Namespace
