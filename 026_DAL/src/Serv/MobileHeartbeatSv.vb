' Singleton data service for MobileHeartbeat rows. Its filtered query returns heartbeats for a
' list of service devices, keeping only those written within a recent time window measured against
' the database clock.
Imports DAL.OBJ
Imports SQLLib
Imports NMApp
Namespace Serv
Public Class MobileHeartbeatSv
  Inherits NMService(Of MobileHeartbeat)


#Region "singleton"

  Private Shared _inst As MobileHeartbeatSv
  Public Shared ReadOnly Property Inst() As MobileHeartbeatSv
    Get
      If _inst Is Nothing Then _inst = New MobileHeartbeatSv
      Return _inst
    End Get
  End Property

  Private Sub New()
    MyBase.New()
  End Sub

  Private prop As MobileHeartbeat.XProp = MobileHeartbeat.Prop

#End Region

  Public Function SampleFunction() As List(Of MobileHeartbeat)
    'meant to be an exmample for calling 
    Dim joinme As SqlObject.JoinInfo = GetNewJoin()

    joinme.OrderAscending(prop.PrimaryKey)
    Return GetListFromQuery(joinme.GetMe)
  End Function

  Public Function GetFromSDList(lstSid As List(Of Integer), cutoffseconds As Integer) As List(Of MobileHeartbeat)
    Dim joinme As SqlObject.JoinInfo = GetNewJoin()
    joinme.WhereIn(prop.ServiceDevice_ID, lstSid)
    ' Keeps rows whose WriteTime is fewer than cutoffseconds seconds before the server's current
    ' time. With 60, a row written 45 seconds ago passes and one written 60 seconds ago does not,
    ' because the test is strict.
    joinme.Where("(Datediff(second ,WriteTime,{ fn NOW() }) < " & cutoffseconds & ")")
    Return GetListFromQuery(joinme.GetMe)
  End Function
End Class
End Namespace
