' Declares the lifecycle of a Windows service: initialising and connecting functions, a starting
' flag, startup completion, stopping with an OnStop event, and running state.
Imports GPI.NTServices

Namespace Serv
    Namespace Init
        Public Interface IWinServFunctions
            Sub InitFunctions()
            Function ConnectFunctions() As Boolean
            Property IsStarting As Boolean

            Sub StartupComplete()
            Event OnStop()
            ReadOnly Property isConnectedorRunning As Boolean
            Sub StopMe()
            ''' <summary>
            ''' Holds the WinServiceInit object associated with the service.
            ''' </summary>
            Property WinServiceInit As WinServiceInit
        End Interface
    End Namespace
End Namespace
