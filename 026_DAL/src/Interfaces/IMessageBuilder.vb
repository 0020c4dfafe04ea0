' Maps a CurrentMessage to its parts and builds its text, returning the parts through dictres.
Imports NMApp.MessageParts

Namespace Interfaces
    Public Interface IMessageBuilder
        Function GetDictionary(ByVal cm As OBJ.CurrentMessage) As Dictionary(Of MessageItemParts, IMParts)
        Function Buildmessage(ByVal cm As OBJ.CurrentMessage, ByRef dictres As Dictionary(Of MessageItemParts, IMParts)) As String

    End Interface
End Namespace
