' Supplies CMeZoneData rows for reports, limited to a date range and a set of zone IDs. The
' service is a single shared instance that Inst creates on first use.
Imports DAL.OBJ
Namespace Serv
Public Class CMeZoneDataSv
Inherits NMService(Of CmeZoneData)
    Private Shared _inst As CMeZoneDataSv
    Private prop As CmeZoneData.XProp
    Public Shared ReadOnly Property Inst() As CMeZoneDataSv
        Get
            If _inst Is Nothing Then _inst = New CMeZoneDataSv
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = CmeZoneData.Prop
    End Sub


    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub
    Public Function SampleFunction() As List(Of CmeZoneData)
        Dim od As New DAL.OBJ.CmeZoneData
        With od.SqlData

            Return GetListFromQuery(od.SqlData)

        End With
    End Function

    ''' <summary>
    ''' Both date bounds are inclusive. The result is typed as Object although it holds the list
    ''' that GetListFromQuery returns, so callers see only Object.
    ''' </summary>
    Public Function GetReportData(startdate As DateTime, enddate As Date, lstpk As List(Of Integer)) As Object
        Dim cmezndta = New DAL.OBJ.CmeZoneData
        With cmezndta.SqlData
            ' Ordering is requested by Zone_ID first and currentdate second, which groups each
            ' zone's rows in date order.
            .OrderAscending(prop.Zone_ID)
            .WhereGreaterorEqual(prop.currentdate, startdate)
            .WhereLessorEqual(prop.currentdate, enddate)

            .WhereIn(prop.Zone_ID, lstpk)
            .OrderAscending(prop.currentdate)
            Return GetListFromQuery(cmezndta.SqlData)

        End With

    End Function
End Class

End Namespace
