' Reads CMeDayTime entries through one shared instance that Inst creates on first use. Its get-all
' hook sorts by day, then by start time. A separate query leaves out public-holiday entries.
Imports DAL.OBJ
Namespace Serv
Public Class CMEDayTimeSv
    Inherits NMService(Of CMeDayTime)
    Private Shared _inst As CMEDayTimeSv
    Private prop As CMeDayTime.XProp
    Public Shared ReadOnly Property Inst() As CMEDayTimeSv
        Get
            If _inst Is Nothing Then _inst = New CMEDayTimeSv
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = CMeDayTime.Prop
    End Sub
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)

        With sqldata
            ' Day is ordered first and StartTime second, so entries for one day sit together,
            ' sorted by start time.
            .OrderAscending(Prop.Day)
            .OrderAscending(Prop.StartTime)

        End With
    End Sub
    Public Function SampleFunction() As List(Of CMeDayTime)
        Dim od As New DAL.OBJ.CMeDayTime
        With od.SqlData

            Return GetListFromQuery(od.SqlData)

        End With


    End Function

    Public Function GetAllexceptPublic() As List(Of CMeDayTime)
        Dim cmedt As New CMeDayTime
        With cmedt.SqlData()
            ' Only entries whose Day is Public_Holidays are excluded. No ordering is added here,
            ' unlike the get-all hook.
            .WhereNotEqual(prop.Day, DayEnum.Public_Holidays)
            Return GetListFromQuery(cmedt.SqlData)
        End With
    End Function

End Class

End Namespace
