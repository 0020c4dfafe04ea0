''' <summary>
''' How to reach an external database, either by server and database or through an ODBC DSN, with
''' the connection it belongs to (DBSourceConnection).
''' </summary>
Public Interface IDBConforODBC
    Property ServerName As String
    Property Database As String
    Property User_Id As String
    Property Password As String
    Property WindowsAuthentication As Boolean
    Property DSN As String
    Property IsFileDSN As Boolean
    Property DriverName As String
    Property DeviceName As String
    Property TimeOutMS As Integer
    Property Target As NMApp.ConnectionTargets
End Interface
