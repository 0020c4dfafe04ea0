Imports DevReportSettings.CommServers
Imports GPI.Server.Zone
Imports NMportal
Imports NMportalBase

Namespace OBJ

    Partial Public Interface IPager


    End Interface
End Namespace
