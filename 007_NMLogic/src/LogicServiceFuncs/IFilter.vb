' Decides whether a current message should be added to the list or removed from it, with a logger
' for tracing.
Namespace LogicServiceFuncs
Public Interface IFilter
    Function ShouldAddMessage(cm As DAL.OBJ.CurrentMessage) As Boolean
    Function ShouldRemoveMessage(cm As DAL.OBJ.CurrentMessage) As Boolean
    Property logger As DebugSettings.IDebugBase
End Interface
End Namespace
