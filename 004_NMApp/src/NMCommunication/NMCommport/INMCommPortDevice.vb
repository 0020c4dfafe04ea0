' Contract that adds received data, as a string or as a buffer with a count of bytes read,
' quick-checks either form into a MessageStatus, and holds a message handler.
Imports TComSettings.Common
Imports Debugger
Imports NMApp.NMCommunication.NMCommport
Namespace NMCommunication.NMCommport

    Public Interface IMessageAdder
        Sub AddMessage(ByVal msg As String)
        Sub AddMessage(ByVal buff() As Byte, ByVal bytesread As Integer)
        Function QuickCheck(ByVal msg As String) As MessageStatus
        Function QuickCheck(ByVal buff() As Byte, ByVal bytesread As Integer) As MessageStatus


        Property Messagehandler() As TComSettings.Common.IOldMessageHandler

    End Interface
    ''' <summary>
    ''' NotQuick equals NotComplete, 2, so the two results cannot be told apart.
    ''' </summary>
    Public Enum MessageStatus
        Complete = 1
        NotComplete = 2
        NotQuick = NotComplete
    End Enum
End Namespace
