' Single shared service for CMeCount records, used to fetch counts newer than a known point.
Imports DAL.OBJ
Imports DORMERIX.Utilities
Imports SQLLib
Namespace Serv
Public Class CMeCountServices
    Inherits NMService(Of CMeCount)
    Private Shared _inst As CMeCountServices
    Dim prop As CMeCount.lProp
    Public Shared ReadOnly Property Inst() As CMeCountServices
        Get
            If _inst Is Nothing Then
                _inst = New CMeCountServices
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = CMeCount.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SqlObject.JoinInfo)

    End Sub
    Public Function SampleFunction() As List(Of CMeCount)
        Dim obj As New CMeCount
        obj.SqlData()
        Return GetListFromQuery(obj.SqlData)
    End Function

    ''' <summary>
    ''' With pk given, returns rows whose primary key exceeds it, so a caller can pass the last key
    ''' it saw. With the default -1, returns rows whose curtime falls within the last three minutes,
    ''' e.g. at 10:00:00 those from 09:57:00 on. Results are ordered by primary key.
    ''' </summary>
    Public Function GetLastCounts(Optional pk As Integer = -1) As List(Of CMeCount)
        Dim obj As New CMeCount
        Dim join As SqlObject.JoinInfo = obj.SqlData()
        join.OrderAscending(prop.PrimaryKey)
        If pk <> -1 Then
            join.WhereGreater(prop.PrimaryKey, pk)
        Else
            Dim ts As New TimeSpan(0, 3, 0)
            Dim t As Date = Date.Now - ts
            join.WhereGreaterorEqual(prop.curtime, t)
        End If
        Return GetListFromQuery(obj.SqlData)
    End Function
End Class

End Namespace
