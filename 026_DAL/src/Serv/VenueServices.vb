' Data access for venues and their zones through the lazily created singleton Inst. Queries are
' built on a fresh OBJ.Venue's SqlData and run through the inherited GetListFromQuery.
Namespace Serv
Public Class VenueServices
    Inherits NMService(Of OBJ.Venue)
    Private Shared _inst As VenueServices

    Private prop As OBJ.Venue.lProp = OBJ.Venue.Prop

    Public Shared ReadOnly Property Inst() As VenueServices
        Get
            If _inst Is Nothing Then
                _inst = New VenueServices()
            End If
            Return _inst
        End Get
    End Property


    Private Sub New()
    End Sub


    ''' <summary>
    ''' The inner join to the zone list leaves out venues that have no zones.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        sqldata.InnerJoin(prop.Zone_List)

    End Sub

    ''' <summary>
    ''' Venues ordered by name, each with its zones ordered by name; the outer join keeps venues
    ''' without zones.
    ''' </summary>
    Public Function GetVenuesZones() As List(Of OBJ.Venue)
        Dim v As New OBJ.Venue
        With v.SqlData
            .OrderAscending(prop.VenueName)
            .OuterJoin(OBJ.Venue.Prop.Zone_List).OrderAscending(OBJ.Zone.Prop.ZoneName)
        End With

        Return Me.GetListFromQuery(v.SqlData)
    End Function
    ''' <summary>
    ''' First venue from the inherited Getall, or Nothing when the list is empty.
    ''' </summary>
    Public Function GetDefaultVenue() As OBJ.Venue
        Dim lst = Me.Getall
        If lst.Count > 0 Then
            Return lst(0)
        Else
            Return Nothing
        End If
    End Function
    Public Function Getvenue(ByVal pk As Integer) As OBJ.Venue
        Dim v As New OBJ.Venue
        With v.SqlData
            .Where(prop.PrimaryKey, pk)
        End With
        Dim lst = Me.GetListFromQuery(v.SqlData)
        If lst.Count > 0 Then
            Return lst(0)
        Else
            Return Nothing
        End If
    End Function
End Class
End Namespace
