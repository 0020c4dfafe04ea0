' Reads venues with their zones. The get-all hook inner-joins zones, while GetVenuesZones
' outer-joins them, sorted by venue name and then by zone name. Single venues are looked up by key
' or taken as the first get-all result.
Namespace Serv
Public Class VenueSv
    Inherits NMService(Of OBJ.Venue)
    Private Shared _inst As VenueSv

    Public Shared ReadOnly Property Inst As VenueSv
        Get
            If _inst Is Nothing Then _inst = New VenueSv
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.Venue.Prop
    End Sub
    Private prop As OBJ.Venue.XProp

    ''' <summary>
    ''' Inner join, so venues without any zone are left out of the get-all result.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .InnerJoin(prop.Zone_List)
        End With
    End Sub

    Public Function GetVenuesZones() As List(Of OBJ.Venue)
        Dim v As New OBJ.Venue
        Dim Venues As List(Of OBJ.Venue)
        With v.SqlData

            .OrderAscending(prop.VenueName)
            ' Outer join keeps venues with no zones; the nested order sorts zones within each
            ' venue.
            With .OuterJoin(OBJ.Venue.Prop.Zone_List)
                .OrderAscending(OBJ.Zone.Prop.ZoneName)
            End With
        End With
        Venues = GetListFromQuery(v.SqlData)
        Return Venues

    End Function

    ''' <summary>
    ''' First entry of Getall, or Nothing when that list is empty.
    ''' </summary>
    Public Function GetDefaultVenue() As OBJ.Venue
        Dim v = Getall()
        If v.Count > 0 Then Return v(0)
        Return Nothing
    End Function

    Public Function Getvenue(pk As Integer) As OBJ.Venue
        Dim v As New OBJ.Venue
        Dim Venues As List(Of OBJ.Venue)
        With v.SqlData
            .Where(prop.PrimaryKey, pk)
        End With
        Venues = GetListFromQuery(v.SqlData)
        If Venues.Count > 0 Then Return Venues(0)
        Return Nothing
    End Function
End Class

End Namespace
