' Fetches CMeCount rows through one shared service instance that Inst creates on first use. It can
' take either the rows after a known primary key or the rows from the last three minutes.
Imports DAL.OBJ
Namespace Serv
Public Class CMeCountSv
Inherits NMService(Of CMeCount)
    Private Shared _inst As CMeCountSv
    Private prop As CMeCount.XProp
    Public Shared ReadOnly Property Inst() As CMeCountSv
        Get
            If _inst Is Nothing Then _inst = New CMeCountSv
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = CMeCount.Prop
    End Sub


    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub
    Public Function SampleFunction() As List(Of CMeCount)
        Dim od As New DAL.OBJ.CMeCount
        With od.SqlData

            Return GetListFromQuery(od.SqlData)

        End With
    End Function

    ''' <summary>
    ''' -1 is the value meaning no key. Results are in ascending key order, so the largest key from
    ''' one call, passed to the next call, limits that call to newer rows.
    ''' </summary>
    Public Function GetLastCounts(Optional pk As Integer = -1) As List(Of OBJ.CMeCount)
        Dim od As New DAL.OBJ.CMeCount
        With od.SqlData
            .OrderAscending(Prop.PrimaryKey)
            If pk <> -1 Then
                .WhereGreater(Prop.PrimaryKey, pk)
            Else
                ' Without a key the window is three minutes: a call at 10:05:00 keeps rows whose
                ' curtime is at or after 10:02:00.
                Dim tspan As New TimeSpan(0, 3, 0)
                Dim dt As Date = Date.Now - tspan
                .WhereGreaterorEqual(Prop.curtime, dt)
            End If

            Return GetListFromQuery(od.SqlData)

        End With
    End Function

End Class

End Namespace
