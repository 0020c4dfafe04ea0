' Pairs an output connection builder with a service device, both settable.
Namespace LogicServiceFuncs
Public Interface IConnectionandSD

    Property OutputConnectionBuild() As IOutputConnectionBuild
    Property SdSend() As DAL.OBJ.ServiceDevice


End Interface

End Namespace
