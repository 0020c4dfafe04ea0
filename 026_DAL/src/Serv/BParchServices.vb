' Two more database services with the same shape as those in BPNMServices.vb: BPServFuncs takes
' its connection data from the application registry, and BPArchDBSerVfuncs from a new archive
' connection. Each keeps a lazily created shared instance, and FindCondata re-reads its source on
' every call.
Imports DAL.OBJ
Imports DAL.Serv

Imports SQLLib.ObjectBased
Imports GPI.Connections



Namespace Serv
Public Class BPServFuncs
    Inherits SQLLib.ObjectBased.Serv.BPSqlService 'sets the connection data finder to use

    Public Sub New()
    End Sub

    Private Shared _inst As BPServFuncs
    Public Shared ReadOnly Property Inst As BPServFuncs
        Get
            If _inst Is Nothing Then _inst = New BPServFuncs()
            Return _inst
        End Get
    End Property


    Public Overrides Function FindCondata() As IDBConnect
        Dim reg = NMApp.Registry.Inst
        reg.ReadAll()
        Return reg
    End Function

End Class
End Namespace

Namespace Serv
Public Class BPArchDBSerVfuncs
    Inherits SQLLib.ObjectBased.Serv.BPSqlService 'sets the connection data finder to use

    Public Sub New()
    End Sub

    Private Shared _inst As BPArchDBSerVfuncs
    Public Shared ReadOnly Property Inst As BPArchDBSerVfuncs
        Get
            If _inst Is Nothing Then _inst = New BPArchDBSerVfuncs()
            Return _inst
        End Get
    End Property


    Public Overrides Function FindCondata() As IDBConnect
        ' A new ArchiveConnection is built and read on each call, so no archive connection state
        ' is kept between lookups.
        Dim con = New ArchOld.ArchivedData.Base.ArchiveConnection
        con.ReadAll()
        Return con
    End Function

End Class
End Namespace
