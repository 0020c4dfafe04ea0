' Holds two services, one for the main data and one for the archive, and passes raw SQL, join
' queries and connection checks to whichever one a Connections value selects.
Namespace Serv.DataDirect
''' <summary>
''' Used to hold two connections for Archive and NMData to avoid creating a service for each
''' </summary>
''' <remarks></remarks>
Public MustInherit Class DualConnectionBase
    ''' <summary>
    ''' Index 0 is the main service and index 1 the archive; Connections values are used as these
    ''' indexes.
    ''' </summary>
    Protected lst As New List(Of SQLLib.Serv.ServiceBase)

    ''' <summary>
    ''' The overridable factories run here, before a derived constructor body, so overrides must not
    ''' rely on the derived instance's own state.
    ''' </summary>
    Public Sub New()
        lst.Add(GetNewNMCon)
        lst.Add(Me.GetNewArchCon)
    End Sub
    Public MustOverride Function GetNewArchCon() As SQLLib.Serv.ServiceBase
    Public MustOverride Function GetNewNMCon() As SQLLib.Serv.ServiceBase

    Public Function GetDataTableFromsql(ByVal sql As String, ByVal con As Connections) As DataTable
        Return Me.lst(con).GetDataTableFromsql(sql)
    End Function
    Public Function GetDataTableFromJoin(ByVal jo As SQLLib.SqlObject.JoinInfo, ByVal con As Connections) As DataTable
        Return Me.lst(con).GetDataTableFromJoin(jo)
    End Function

    Public Function AllowOpenConnection(ByVal con As Connections) As Boolean
        Return Me.lst(con).AllowOpenConnection
    End Function

    Public Function PerformsqlNonquery(ByVal sql As String, ByVal con As Connections) As Boolean
        Return Me.lst(con).PerformsqlNonquery(sql)
    End Function
End Class
End Namespace
