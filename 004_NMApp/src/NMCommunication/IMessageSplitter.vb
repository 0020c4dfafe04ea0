' Contract for feeding text in with AddString and taking a list of message strings out with
' RemoveMessages.
Imports TComSettings.Common
Namespace NMCommunication
    Public Interface IMessageSplitter

        Sub AddString(ByVal str As String)
        Function RemoveMessages() As List(Of String)

    End Interface


End Namespace
