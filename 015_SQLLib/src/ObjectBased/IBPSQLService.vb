' Declares a SQL Server data-access service: opening new or existing connections, reading
' DataTables from SQL text or commands, and executing scalar and non-query commands. It also
' exposes connection details, an error handler, connection setup and a connection test.
Imports System.Data.SqlClient
Imports SQLLib.Common
Imports GPI.Connections
Imports SQLLib.ObjectBased

Namespace ObjectBased
    Public Interface IBPSQLService
        ''' <summary>
        ''' Both openers return an IConOpen, which pairs the connection with a ConnectedOk flag for
        ''' callers to check.
        ''' </summary>
        Function Openexisting(sqlCon As SqlConnection) As IConOpen
        Function OpenConnection() As IConOpen
        Function GetDataTable(sql As String, Optional con As SqlConnection = Nothing) As DataTable
        Function GetDataTable(cmd As SqlCommand, Optional con As SqlConnection = Nothing) As DataTable
        Function GetDataTable(cmd As SqlCommand, ByRef serr As String, Optional con As SqlConnection = Nothing) As DataTable
        Function ExecuteScalar(cmd As SqlCommand) As Object
        Function ExecuteCommand(cmd As SqlCommand) As Boolean
        ReadOnly Property dbdetails As IDBConnect
        ReadOnly Property AllowOpenConnection As Boolean
        Function Executesql(sql As String) As Boolean
        ReadOnly Property IEH As IErrorHandler
        Function FindCondata() As IDBConnect
        Sub InitConnectionSettings()
        Function TestConnection(ByRef serr As String) As Boolean
    End Interface

End Namespace
