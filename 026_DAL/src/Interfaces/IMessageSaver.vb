Imports DAL.OBJ

Namespace Interfaces
    ''' <summary>
    ''' A message is saved together with its user links; escalations are saved separately.
    ''' </summary>
    Public Interface IMessageSaver
        Sub SaveMessage(ByVal cm As OBJ.CurrentMessage, ByVal lstUacm As List(Of UserAvailCM))

        Sub SaveEscalation(ByVal cm As OBJ.CurrentMessage)

    End Interface
End Namespace
