' Supplies the database services that the data-access classes use to reach SQL Server. Each
' service keeps one lazily created shared instance and overrides FindCondata to name its
' connection source: the application registry for BPNMService, and a newly read archive connection
' for BPNMArchDBSerVfuncs. BaseDBF and BaseDBFGen return BPNMService.Inst from GetServ, so helpers
' built on them use the registry-configured database.
Imports DAL.OBJ
Imports DAL.Serv

Imports SQLLib.ObjectBased
Imports GPI.ReportDates


Imports NMApp
Imports GPI.Connections

Namespace Serv


   
Public Class BPNMService
    Inherits SQLLib.ObjectBased.Serv.BPSqlService 'sets the connection data finder to use

    Public Sub New()
    End Sub

    Private Shared _inst As BPNMService
    Public Shared ReadOnly Property Inst As BPNMService
        Get
            ' Created on first access; the constructor is public, so further instances can still
            ' be made with New.
            If _inst Is Nothing Then _inst = New BPNMService()
            Return _inst
        End Get
    End Property


    Public Overrides Function FindCondata() As IDBConnect
        ' ReadAll runs on every lookup, so registry connection data is re-read each time rather
        ' than kept here.
        Dim reg = NMApp.Registry.Inst
        reg.ReadAll()
        Return reg
    End Function

End Class
End Namespace
Namespace Serv
Public Class BPNMArchDBSerVfuncs
    Inherits SQLLib.ObjectBased.Serv.BPSqlService 'sets the connection data finder to use

    Public Sub New()
    End Sub

    Private Shared _inst As BPNMArchDBSerVfuncs
    Public Shared ReadOnly Property Inst As BPNMArchDBSerVfuncs
        Get
            If _inst Is Nothing Then _inst = New BPNMArchDBSerVfuncs()
            Return _inst
        End Get
    End Property


    Public Overrides Function FindCondata() As IDBConnect
        Dim con = New ArchOld.ArchivedData.Base.ArchiveConnection
        con.ReadAll()
        Return con
    End Function

End Class
Public Class BaseDBF
    Inherits SQLLib.ObjectBased.DBFuncs
    Protected Overrides ReadOnly Property GetServ As IBPSQLService
        Get
            Return Serv.BPNMService.Inst
        End Get
    End Property
End Class
Public Class BaseDBFGen(Of t As {Bpobject, New})
    Inherits DBFGen(Of t)
    Protected Overrides ReadOnly Property GetServ As IBPSQLService
        Get
            Return Serv.BPNMService.Inst
        End Get
    End Property
End Class
End Namespace
