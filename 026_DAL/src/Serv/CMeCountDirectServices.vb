' Reads direct CME count rows, either by polling for recent rows (after a known key, or within the
' last three minutes) or by fetching a date-bounded set for reports through a single instance
' created on first use.
Namespace Serv
Public Class CMeCountDirectServices
    Inherits NMService(Of OBJ.CmeCountDirect)
    Private Shared _inst As CMeCountDirectServices
    Private prop As DAL.OBJ.CmeCountDirect.lProp
    Public Shared ReadOnly Property Inst As CMeCountDirectServices
        Get
            If _inst Is Nothing Then _inst = New CMeCountDirectServices
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = OBJ.CmeCountDirect.Prop
    End Sub
    ''' <summary>
    ''' With pk left at -1, returns rows whose curtime falls within the three minutes before now.
    ''' Otherwise it returns rows with a key above pk, in ascending key order: pk 120 returns 121
    ''' onward. Passing the largest key already read therefore fetches only newer rows.
    ''' </summary>
    Public Function GetLastCounts(Optional pk As Integer = -1) As List(Of OBJ.CmeCountDirect)
        Dim cmcd As New OBJ.CmeCountDirect
        Dim sq = cmcd.SqlData
        sq.OrderAscending(prop.PrimaryKey)
        If pk <> -1 Then
            sq.WhereGreater(prop.PrimaryKey, pk)
        Else
            Dim span = New TimeSpan(0, 3, 0)
            Dim sdate = Date.Now - span
            sq.WhereGreaterorEqual(prop.curtime, sdate)
        End If
        Return GetListFromQuery(sq.GetMe)

    End Function

    Public Function GetReportCountsFromDevicePk(lstfapk As List(Of Integer), startdate As Date, endDate As Date) As List(Of OBJ.CmeCountDirect)
        Dim cmcd As New OBJ.CmeCountDirect
        Dim sq = cmcd.SqlData
        ' Both date bounds are inclusive, and results are ordered by curtime.
        sq.WhereIn(prop.CMeFlowArea_ID, lstfapk)
        sq.WhereGreaterorEqual(prop.curtime, startdate)
        sq.WhereLessorEqual(prop.curtime, endDate)
        sq.OrderAscending(prop.curtime)
        Return GetListFromQuery(sq.GetMe)

    End Function

End Class
End Namespace
