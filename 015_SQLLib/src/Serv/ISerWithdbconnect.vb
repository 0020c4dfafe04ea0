Imports SQLLib.Serv.Errors
''' <summary>
''' A data service with its connection details and error handler, as the Windows-service start-up
''' (Serv.Init) and the SQL watchdog use it.
''' </summary>
Public Interface ISerWithdbconnect
    ReadOnly Property eh As GarlaNoErrorHandler
    ReadOnly Property dbdetails As GPI.Connections.IDBConnect
    ReadOnly Property SQLServiceName As String
    Function GetConString() As String
    Function GetDBInfo() As GPI.Connections.IDBConnect
End Interface
