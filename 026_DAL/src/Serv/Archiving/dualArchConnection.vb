' Supplies the two connection services behind the shared archiving connection holder. The archive
' side comes from SensorDataDirectSv, which reads archive connection settings, and the main side
' comes from NMBaseDBFuncs, which reads the application registry. GetCD and ArchServ look services
' up in lst by Connections value.
Imports DAL.OBJ
Imports DebugSettings
Imports GPI.Connections
Imports DORMERIX.Utilities
Imports DAL.Serv.DataDirect
Imports SQLLib
Imports SQLLib.Serv

Namespace Serv.Archiving
Public Class dualArchConnection
    Inherits DAL.Serv.DataDirect.DualConnectionBase
    ''' <summary>
    ''' Returns the connection details of the service stored for that index; GetOledbConStr builds
    ''' its strings from these.
    ''' </summary>
    Public Function GetCD(con As DataDirect.Connections) As IDBConnect
        Return lst(con).dbdetails
    End Function
    Public Class NMBaseDBFuncs
        Inherits ServiceBase
        Public Sub New()
            TWMHolder.Inst.InitAssemblyClasses("NMDAL2")
        End Sub
        ''' <summary>
        ''' Connection details come from a freshly read NMApp.Registry on each call.
        ''' </summary>
        Public Overrides Function GetDBInfo() As IDBConnect
            Dim reg As New NMApp.Registry
            reg.ReadAll()
            Return reg
        End Function
    End Class
    Public Overrides Function GetNewArchCon() As ServiceBase
        Return New DAL.Serv.SensorDataDirectSv
    End Function
    Public Overrides Function GetNewNMCon() As ServiceBase
        Return New NMBaseDBFuncs
    End Function
    Public ReadOnly Property ArchServ As ServiceBase
        Get
            Return lst(DataDirect.Connections.ARCHCON)
        End Get
    End Property
End Class
End Namespace
