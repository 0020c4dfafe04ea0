' Contract for persisting ScheduledEvent and ScheduleCycle objects one at a time.
Imports DAL.OBJ

Namespace Interfaces
    Public Interface IScheduledEventSaver
        Sub SaveEvent(ByVal sev As ScheduledEvent)
        Sub SaveCycle(ByVal scy As ScheduleCycle)

    End Interface
End Namespace
