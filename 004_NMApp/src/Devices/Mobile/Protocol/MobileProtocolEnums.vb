' Byte offsets and lengths of the fixed-layout mobile messages, plus the codes carried in them:
' message types, accept or reject, and whether a message can be rejected.
Namespace Devices.Mobile.Protocol
    ''' <summary>
    ''' A client message is 20 bytes long, and EOTPos, 19, is its last index; the CM key spans 7 to
    ''' 14, then EscPKPos is 15.
    ''' </summary>
    Public Enum ClientPos
        msgType = 0
        DevicePKPos = 1
        DevicePKLen = 4
        AcceptRejectPos = 1 + 5
        CMPKPos = 7
        CMPKLen = 8
        EscPKPos = 7 + 8
        EOTPos = 20 - 1
        TotalLen = 20
    End Enum
   ''' <summary>
   ''' Offsets count from the type byte at 0 and the 8-byte CM key at 1; for example, CanRejectPos
   ''' is 1 + 8 + 4 = 13 and the text starts at 18.
   ''' </summary>
   Public Enum ServerPos
        MsgType = 0
        CMPKPos = 1
        CMPKLen = 8
        EscpkPos = 1 + 8
        CanRejectPos = 1 + 8 + 4
        ColourPos = 1 + 8 + 5
        MsgStringStart = 1 + 8 + 9
    End Enum
    
    Public Enum ServermsgType
        HeartBeat = 1
        Message = 2
    End Enum
    Public Enum ClientMsgType
        AcceptReject = 1
        HeartBeatWithDevicePk = 2
        ClaimCM = 3
        MessageReply = 4
        EscValue = 5
    End Enum

    Public Enum ClientAcceptReject
        Accept = 1
        Reject = 2
        Yes = Accept
        Message = 3
    End Enum

    Public Enum ClientCanReject
        Can = 1
        Cannot = 2
    End Enum

End Namespace
