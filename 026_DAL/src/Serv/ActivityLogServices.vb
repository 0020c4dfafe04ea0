' Reads and deletes ActivityLog rows through a single shared service instance, building each query
' from a new ActivityLog's SqlData and running it through the base NMService. The three
' GetlogsfromDate overloads differ only in their extra limit: a last key seen, an end time, or
' none. Results come back in ascending key order, except GetLasttenlogs, which puts the newest
' first.
Imports DAL.OBJ
Imports SQLLib.SqlObject

Namespace Serv
Public Class ActivityLogServices
    Inherits NMService(Of ActivityLog)

    ''' <summary>
    ''' Created on the first read of Inst and returned on every later read.
    ''' </summary>
    Private Shared _inst As ActivityLogServices
    Private prop As ActivityLog.lProp = ActivityLog.Prop

    Public Shared ReadOnly Property Inst() As ActivityLogServices
        Get
            If _inst Is Nothing Then
                _inst = New ActivityLogServices
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()

    End Sub
    ''' <summary>
    ''' Resumes reading after the last key already fetched. For example, with lastpk 500 it returns
    ''' rows keyed 501 and up whose Date_Time is on or after dtFirsttime.
    ''' </summary>
    Function GetlogsfromDate(dtFirsttime As Date, lastpk As Long) As List(Of ActivityLog)
        Dim nm As New ActivityLog
        Dim qu As JoinInfo = nm.SqlData
        qu.WhereGreaterorEqual(prop.Date_Time, dtFirsttime)
        qu.WhereGreater(prop.PrimaryKey, lastpk)
        qu.OrderAscending(prop.PrimaryKey)
        Return GetListFromQuery(nm.SqlData)
    End Function
    Function GetlogsfromDate(dtFirsttime As Date) As List(Of ActivityLog)
        Dim nm As New ActivityLog
        Dim qu As JoinInfo = nm.SqlData
        qu.WhereGreaterorEqual(prop.Date_Time, dtFirsttime)

        qu.OrderAscending(prop.PrimaryKey)
        Return GetListFromQuery(nm.SqlData)
    End Function

    ''' <summary>
    ''' Both date bounds are inclusive, so a row stamped exactly at lastTime is returned.
    ''' </summary>
    Function GetlogsfromDate(dtFirsttime As Date, lastTime As Date) As List(Of ActivityLog)
        Dim nm As New ActivityLog
        Dim qu As JoinInfo = nm.SqlData
        qu.WhereGreaterorEqual(prop.Date_Time, dtFirsttime)
        qu.WhereLessorEqual(prop.Date_Time, lastTime)
        qu.OrderAscending(prop.PrimaryKey)
        Return GetListFromQuery(nm.SqlData)
    End Function

    ''' <summary>
    ''' Taking the top 10 after sorting by descending key returns the ten highest keys, newest
    ''' first. It returns fewer if the table holds fewer.
    ''' </summary>
    Public Function GetLasttenlogs() As List(Of ActivityLog)
        Dim nm As New ActivityLog
        Dim qu As JoinInfo = nm.SqlData()
        qu.Top(10)
        qu.OrderDescending(prop.PrimaryKey)
        Return GetListFromQuery(nm.SqlData)
    End Function
    ''' <summary>
    ''' Removes every log stamped at or before dt, dt itself included.
    ''' </summary>
    Public Sub DeleteOldFrom(dt As Date)
        Dim obj As New ActivityLog
        With obj.SqlData()
            .QueryType = JoinInfo.queryTypes.Delete
            .WhereLessorEqual(Prop.Date_Time, dt)

            MyBase.PerformActionQuery(obj.SqlData, JoinInfo.queryTypes.Delete)

        End With

    End Sub
End Class

End Namespace
