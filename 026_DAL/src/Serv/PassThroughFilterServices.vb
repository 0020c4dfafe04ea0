Namespace Serv
Public Class PassThroughFilterServices
    Inherits NMService(Of OBJ.PassThroughFilter)
    Private Shared _inst As PassThroughFilterServices
    Private prop As OBJ.PassThroughFilter.lProp
    Public Shared ReadOnly Property Inst As PassThroughFilterServices
        Get
            If _inst Is Nothing Then _inst = New PassThroughFilterServices
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = DAL.OBJ.PassThroughFilter.Prop
    End Sub
    ''' <summary>
    ''' Outer join, so filters without a parent connection still appear in the base listing.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        sqldata.OuterJoin(prop.NMConnection_Parent)
    End Sub
    ''' <summary>
    ''' Inner join, so unlike the base listing, filters with no parent connection are left out.
    ''' </summary>
    Public Function GetPassthroughFilters() As List(Of OBJ.PassThroughFilter)
        Dim ptf = New OBJ.PassThroughFilter
        ptf.SqlData.InnerJoin(prop.NMConnection_Parent)
        Return GetListFromQuery(ptf.SqlData)
    End Function
    ''' <summary>
    ''' Looks up the filter matching the connection's key. Returns Nothing when there is none; only
    ''' the first match is used.
    ''' </summary>
    Public Function GetPassthroughFilter(nmc As OBJ.NMConnection) As OBJ.PassThroughFilter
        Dim ptf = New OBJ.PassThroughFilter
        ptf.SqlData.InnerJoin(prop.NMConnection_Parent) _
        .Where(prop.PrimaryKey, nmc.PrimaryKey)
        Dim res = GetListFromQuery(ptf.SqlData)
        If res.Count > 0 Then Return res(0)
        Return Nothing
    End Function
    ''' <summary>
    ''' No connection join here, so the SelbeNor filter is found even without a parent connection.
    ''' If several rows are flagged, only the first is returned.
    ''' </summary>
    Public Function GetSelbenorPassthroughFilter() As OBJ.PassThroughFilter
        Dim ptf = New OBJ.PassThroughFilter
        ptf.SqlData.Where(prop.IsSelbeNorFilter, True)
        Dim res = GetListFromQuery(ptf.SqlData)
        If res.Count > 0 Then Return res(0)
        Return Nothing
    End Function


    ''' <summary>
    ''' Only filters that have a connection and are not flagged as the SelbeNor filter.
    ''' </summary>
    Public Function GetNonSelbenorPassthroughFilters() As List(Of OBJ.PassThroughFilter)
        Dim ptf = New OBJ.PassThroughFilter
        With ptf.SqlData
            .InnerJoin(prop.NMConnection_Parent)
            .Where(prop.IsSelbeNorFilter, False)
        End With
        Return GetListFromQuery(ptf.SqlData)
    End Function
End Class
End Namespace
