' Declares a holder that is initialised from connection details and exposes a connection string.
Namespace Serv
    Public Interface IConnectStringHolder
        ReadOnly Property ConnectionString As String
        Sub Init(ByVal dbdetails As GPI.Connections.IDBConnect)
        ReadOnly Property dbdetails As GPI.Connections.IDBConnect
    End Interface
End Namespace
