' Builds and runs zone queries through one shared service instance. Each method starts from a
' fresh join or a new zone's query data, adds venue, connection or sequence joins, key filters and
' name ordering, and then passes the query to the inherited list or hashtable runners. Inner joins
' drop zones that lack that parent, while outer joins keep them. GetVenueNames also folds its
' result into a comma list of distinct venue names.
Namespace Serv
Public Class ZoneServices
    Inherits DAL.Serv.NMService(Of OBJ.Zone)

#Region "Inst"

    Private Shared _inst As ZoneServices
    ''' <summary>
    ''' The instance is created on first read, and the private constructor leaves this property as
    ''' the only way to get one.
    ''' </summary>
    Public Shared ReadOnly Property Inst As ZoneServices
        Get
            If _inst Is Nothing Then _inst = New ZoneServices
            Return _inst
        End Get
    End Property

    Private Sub New()

    End Sub

#End Region

    ''' <summary>
    ''' Shared property descriptors that name the zone columns and relations used by the queries
    ''' below.
    ''' </summary>
    Private prop As OBJ.Zone.lProp = OBJ.Zone.Prop

    Public Overrides Function GetAllHT() As System.Collections.Hashtable
        Dim sql As SQLLib.SqlObject.JoinInfo = GetNewJoin()

        ' This is an inner join, so zones without a venue are left out of the hashtable.
        sql.InnerJoin(prop.Venue_Parent)

        Return GetHashTableFromQuery(sql.GetMe)

    End Function

    Public Function GetConParents() As List(Of OBJ.Zone)
        Dim sql As SQLLib.SqlObject.JoinInfo = GetNewJoin()

        sql.InnerJoin(prop.NMConnection_Parent)

        Return GetListFromQuery(sql.GetMe)

    End Function
    Public Overrides Function Getall() As System.Collections.Generic.List(Of OBJ.Zone)
        Return MyBase.Getall
    End Function

    Public Function GetZonesFromPKs(ByVal lst As List(Of Integer)) As List(Of OBJ.Zone)

        Dim z As New OBJ.Zone
        z.SqlData.WhereIn(prop.PrimaryKey, lst)

        Return GetListFromQuery(z.SqlData)

    End Function

    Public Function GetPagerConnections(Optional lst As List(Of Integer) = Nothing) As List(Of OBJ.Zone)
        Dim z As New OBJ.Zone

        Dim sql = z.SqlData
        ' Without a key list, every zone joined to a pager connection is returned.
        If lst IsNot Nothing Then
            sql.WhereIn(prop.PrimaryKey, lst)
        End If


        ' The filter applies to the joined connection's target, so only pager connections are
        ' kept.
        sql.InnerJoin(prop.NMConnection_Parent).Where(OBJ.NMConnection.Prop.Target, NMApp.ConnectionTargets.Pager)

        Return GetListFromQuery(z.SqlData)
    End Function
    Public Function GetLookupList() As List(Of OBJ.Zone)

        Dim sql = GetNewJoin()

        ' Outer joins keep zones that have no venue or no connection.
        sql.OuterJoin(prop.Venue_Parent)
        sql.OuterJoin(prop.NMConnection_Parent)

        Return GetListFromQuery(sql.GetMe)

    End Function
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .OuterJoin(prop.Venue_Parent)
            .OuterJoin(prop.NMConnection_Parent)
        End With
    End Sub

    Public Function GetZonesandSequences(ByVal ven As OBJ.Venue) As List(Of OBJ.Zone)

        Dim z As New OBJ.Zone
        With z.SqlData

            .OrderAscending(prop.ZoneName)

            ' The connection and sequence joins are outer, so zones lacking them are kept, while
            ' the venue join is inner.
            .OuterJoin(prop.NMConnection_Parent)

            .InnerJoin(prop.Venue_Parent).Where(prop.PrimaryKey, ven.PrimaryKey)
            .OuterJoin(prop.ZoneSequence_List)

        End With

        Return GetListFromQuery(z.SqlData)

    End Function


    Public Function GetZonesandSequencesforService() As List(Of OBJ.Zone)

        Dim z As New OBJ.Zone
        With z.SqlData

            .OrderAscending(prop.ZoneName)

            .InnerJoin(prop.Venue_Parent)
            .OuterJoin(prop.ZoneSequence_List)

        End With

        Return GetListFromQuery(z.SqlData)
    End Function

    Public Function GetZones(ByVal zones As String) As List(Of OBJ.Zone)

        ' Empty input returns an empty list without running a query.
        If zones = "" Then Return New List(Of OBJ.Zone)

        Dim crits() As String = zones.Split(","c)
        If crits.Count = 0 Then Return New List(Of OBJ.Zone)

        Dim z As New OBJ.Zone
        With z.SqlData
            .OrderAscending(prop.ZoneName)


            ' The split strings are passed as keys unconverted; for example, "3,7" filters on keys
            ' 3 and 7.
            .WhereIn(prop.PrimaryKey, crits)
        End With

        Return GetListFromQuery(z.SqlData)

    End Function

    Public Function GetVenueParentOrderby() As List(Of OBJ.Zone)
        Dim z As New OBJ.Zone
        Dim sql = z.SqlData
        ' Venue name ordering is added before zone name, so zones are grouped by venue and then
        ' sorted by name.
        sql.InnerJoin(prop.Venue_Parent).OrderAscending(OBJ.Venue.Prop.VenueName)
        sql.OrderAscending(prop.ZoneName)

        Return GetListFromQuery(z.SqlData)
    End Function
    ''' <summary>
    ''' Given a string of Zone PK's , return the names of all the venues
    ''' </summary>
    ''' <param name="zones"></param>
    ''' <returns></returns>
    Public Function GetVenueNames(ByVal zones As String) As String
        Dim crit As String() = zones.Split(","c)
        If crit.Count = 0 Then Return ""

        Dim z As New OBJ.Zone
        Dim sql = z.SqlData
        sql.WhereIn(prop.PrimaryKey, crit)
        sql.InnerJoin(prop.Venue_Parent)


        Dim lst = GetListFromQuery(z.SqlData)
        Dim ret As String = ""
        ' Each venue name is added once. The comma prepended to ret lets the first entry match:
        ' with ret "A,", the search for ",A," in ",A," succeeds and a repeat A is skipped.
        For Each zn In lst
            If ("," & ret).Contains("," & zn.Venue_Parent.DisplayName & ",") = False Then
                ret = ret & zn.Venue_Parent.DisplayName & ","
            End If
        Next

        ' Drops the trailing comma, so "A,B," becomes "A,B"; no zones gives "".
        If ret.Length > 0 Then
            Return ret.Remove(ret.Length - 1)
        Else
            Return ""
        End If

    End Function
    Public Function GetByname() As List(Of OBJ.Zone)
        Dim z As New OBJ.Zone

        Dim sql = z.SqlData
        sql.OrderAscending(OBJ.Zone.Prop.ZoneName)

        Return GetListFromQuery(z.SqlData)

    End Function
End Class
End Namespace
