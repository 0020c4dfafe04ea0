' Contracts for items stamped with an add time and for handlers that process them later.
Namespace SyncQue
    Public Interface IDelayedObjectHandler
        Sub HandleDelayedObject(ito As ITimeable)
    End Interface
    Public Interface ITimeable
        Property TimeAdded As Date
    End Interface
End Namespace
