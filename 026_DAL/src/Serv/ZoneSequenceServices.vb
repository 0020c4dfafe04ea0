' Data access for zone sequences through the lazily created singleton Inst. Each query is built on
' a fresh OBJ.ZoneSequence's SqlData and run through the inherited GetListFromQuery. Several
' variants load the parent zone and, by chaining a second join from the zone, its venue.
Namespace Serv
Public Class ZoneSequenceServices
    Inherits NMService(Of OBJ.ZoneSequence)
    Private Shared _inst As ZoneSequenceServices

    Private prop As OBJ.ZoneSequence.lProp = OBJ.ZoneSequence.Prop

    Public Shared ReadOnly Property Inst() As ZoneSequenceServices
        Get
            If _inst Is Nothing Then
                _inst = New ZoneSequenceServices()
            End If
            Return _inst
        End Get
    End Property

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The venue join is chained on the zone join, so only sequences whose zone has a venue are
    ''' returned.
    ''' </summary>
    Public Overridable Function GetZoneandvenueParents() As List(Of OBJ.ZoneSequence)
        Dim zs As New OBJ.ZoneSequence()
        With zs.SqlData
            .InnerJoin(prop.Zone_Parent).InnerJoin(OBJ.Zone.Prop.Venue_Parent)
        End With
        Return Me.GetListFromQuery(zs.SqlData)
    End Function

    Public Overridable Function GetZoneParents() As List(Of OBJ.ZoneSequence)
        Dim zs As New OBJ.ZoneSequence()
        With zs.SqlData
            .InnerJoin(prop.Zone_Parent)
            .OrderAscending(prop.SequenceName)
        End With
        Return Me.GetListFromQuery(zs.SqlData)
    End Function

    ''' <summary>
    ''' Orders the base get-all query by start number.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        sqldata.OrderAscending(prop.StartNumber)
    End Sub
    ''' <summary>
    ''' The key filter is chained on the joined zone, so it selects the sequences belonging to zn
    ''' rather than a sequence with that key.
    ''' </summary>
    Public Overridable Function GetZoneSquences(ByVal zn As OBJ.Zone) As List(Of OBJ.ZoneSequence)
        Dim zs As New OBJ.ZoneSequence()
        With zs.SqlData
            .OuterJoin(prop.Zone_Parent).Where(prop.PrimaryKey, zn.PrimaryKey)
        End With
        Return Me.GetListFromQuery(zs.SqlData)
    End Function

    ''' <summary>
    ''' Same joins as GetZoneandvenueParents, ordered by start number.
    ''' </summary>
    Public Overridable Function GetZoneSquencesandParents() As List(Of OBJ.ZoneSequence)
        Dim zs As New OBJ.ZoneSequence()
        With zs.SqlData
            .OrderAscending(prop.StartNumber)
            .InnerJoin(prop.Zone_Parent).InnerJoin(OBJ.Zone.Prop.Venue_Parent)
        End With
        Return Me.GetListFromQuery(zs.SqlData)
    End Function

End Class
End Namespace
