Imports SQLLib
Imports DAL.OBJ

Namespace Serv

Public Class MobileHeartbeatServices
    Inherits NMService(Of MobileHeartbeat)

#Region "Singleton implementation"

    Private Shared _inst As MobileHeartbeatServices
    ''' <summary>
    ''' Lazily created singleton that follows the same pattern as the other services here.
    ''' </summary>
    Shared ReadOnly Property Inst() As MobileHeartbeatServices
        Get
            If _inst Is Nothing Then
                _inst = New MobileHeartbeatServices
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.new
    End Sub

#End Region

    Dim prop As MobileHeartbeat.lProp = MobileHeartbeat.Prop
    ''' <summary>
    ''' Returns every heartbeat in ascending primary key order, with no filter.
    ''' </summary>
    Public Function SampleFunction() As List(Of MobileHeartbeat)
        Dim SQL As JoinInfo = GetNewJoin()
        SQL.OrderAscending(prop.PrimaryKey)
        Return GetListFromQuery(SQL.GetMe)
    End Function

    ''' <summary>
    ''' Returns heartbeats for the given service device IDs whose WriteTime is less than
    ''' cutoffseconds before the database server's current time. For example, cutoffseconds = 60
    ''' keeps only rows written under a minute ago.
    ''' </summary>
    Public Function GetFromSDList(lstSid As List(Of Integer), cutoffseconds As Integer) As Generic.List(Of OBJ.MobileHeartbeat)
        Dim SQL As JoinInfo = GetNewJoin()
        SQL.WhereIn(prop.ServiceDevice_ID, lstSid)
        SQL.Where("(Datediff(second ,WriteTime,{ fn NOW() }) < " & cutoffseconds & ")")

        Return GetListFromQuery(SQL.GetMe)
    End Function
End Class

End Namespace
