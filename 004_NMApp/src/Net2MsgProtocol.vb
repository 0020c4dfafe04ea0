''' <summary>
''' Lists message field positions, counted from 0, and the message types Message (1) and Heartbeat
''' (2).
''' </summary>
Public Class Net2MsgProtocol
    Enum MessagePos As Integer
        MsgstartChar
        MsgType
        MessageData
    End Enum

    Enum MessageType As Integer
        Message = 1
        Heartbeat
    End Enum


End Class
