' Single shared service for CmeZoneData; GetReportData selects readings for chosen zones within a
' date range.
Imports DAL.firstcall
Imports DAL.OBJ
Imports DORMERIX.Utilities
Imports SQLLib
Namespace Serv
Public Class CMeZoneDataServices
    Inherits NMService(Of CmeZoneData)
    Private Shared _inst As CMeZoneDataServices
    Dim prop As CmeZoneData.lProp
    Public Shared ReadOnly Property Inst() As CMeZoneDataServices
        Get
            If _inst Is Nothing Then
                _inst = New CMeZoneDataServices
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = CmeZoneData.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SqlObject.JoinInfo)
    End Sub
    Public Function SampleFunction() As List(Of CmeZoneData)
        Dim obj As New CmeZoneData
        obj.SqlData()
        Return GetListFromQuery(obj.SqlData)
    End Function
    ''' <summary>
    ''' Keeps rows whose currentdate lies from startdate to enddate, both inclusive, and whose
    ''' Zone_ID is in lstpk, e.g. zones 3 and 5 over one month. With no declared return type, the
    ''' list comes back typed as Object.
    ''' </summary>
    Public Function GetReportData(startdate As Date, enddate As Date, lstpk As List(Of Integer))
        Dim obj As New CmeZoneData
        Dim joinf As SqlObject.JoinInfo = obj.SqlData
        ' Zone_ID ordering is added before currentdate ordering.
        joinf.OrderAscending(prop.Zone_ID)
        joinf.WhereGreaterorEqual(prop.currentdate, startdate)
        joinf.WhereLessorEqual(prop.currentdate, enddate)
        joinf.WhereIn(prop.Zone_ID, lstpk)
        joinf.OrderAscending(prop.currentdate)
        Return GetListFromQuery(obj.SqlData)
    End Function
End Class

End Namespace
