' Archive-side service whose connection details come from a freshly read ArchiveConnection;
' dualArchConnection uses it as the archive connection.
Imports DAL.OBJ
Imports GPI.Connections
Imports DORMERIX.Utilities
Imports SQLLib
Imports DAL.Serv.Archiving
Namespace Serv
Public Class SensorDataDirectSv
    Inherits NMService(Of SensorDataDirect)
    Public Overrides Function GetDBInfo() As IDBConnect
        Dim reg As New ArchiveConnection
        reg.ReadAll()
        Return reg
    End Function


End Class

End Namespace
