' Provides a single shared service instance for ApplicationEvent records, with a report query that
' selects events by time window and event type. The get-all hook adds nothing.
Imports DAL.OBJ
Imports SQLLib.SqlObject

Namespace Serv
Public Class ApplicationEventServices
    Inherits NMService(Of ApplicationEvent)
    Private Shared _inst As ApplicationEventServices
    Private prop As ApplicationEvent.lProp = ApplicationEvent.Prop

    Public Shared ReadOnly Property Inst() As ApplicationEventServices
        Get
            If _inst Is Nothing Then
                _inst = New ApplicationEventServices
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()

    End Sub
    Protected Overrides Sub AddToGetAll(sqldata As JoinInfo)
    End Sub
    ''' <summary>
    ''' Both report bounds are inclusive. The type must be in ri.AppEventList. The outer join on
    ''' NMUser keeps events that have no user.
    ''' </summary>
    Public Function GetEventsForReport(ri As ReportInfo, mdr As MDReportFilter) As List(Of ApplicationEvent)
        Dim ae As New ApplicationEvent
        Dim qu As JoinInfo = ae.SqlData

        qu.OuterJoin(prop.NMUser_Parent)

        qu.WhereGreaterorEqual(prop.Date_Time, mdr.se.ReportStart)
        qu.WhereLessorEqual(prop.Date_Time, mdr.se.ReportEnd)
        qu.WhereIn(prop.EventType, ri.AppEventList)

        Return GetListFromQuery(ae.SqlData)
    End Function
End Class
End Namespace
