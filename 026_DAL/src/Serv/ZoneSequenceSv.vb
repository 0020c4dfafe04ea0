' Lazily created single service for ZoneSequence records. Unlike the services that call
' GetNewJoin, most methods here take the SqlData query of a fresh ZoneSequence. They add joins to
' the parent Zone, and sometimes to that zone's Venue, then pass obj.SqlData to GetListFromQuery.
Imports SQLLib
Imports SQLLib.Serv
Imports DAL.OBJ
Imports System.Data.SqlClient


Namespace Serv
Public Class ZoneSequenceSv
    Inherits NMService(Of DAL.OBJ.ZoneSequence)

    Private Shared _inst As ZoneSequenceSv

    Public Shared ReadOnly Property Inst() As ZoneSequenceSv
        Get
            If _inst Is Nothing Then
                _inst = New ZoneSequenceSv()
            End If
            Return _inst
        End Get
    End Property

    Private prop As ZoneSequence.XProp
    Private Sub New()
        prop = ZoneSequence.Prop
    End Sub

    Public Overridable Function GetZoneandvenueParents() As List(Of ZoneSequence)
        Dim lst As List(Of ZoneSequence)
        Dim obj As New ZoneSequence
        Dim sqd = obj.SqlData
        With sqd.InnerJoin(prop.Zone_Parent)
            ' The Venue join is nested inside the Zone join, so it links the zone to its venue
            ' rather than the sequence to a venue.
            .InnerJoin(DAL.OBJ.Zone.Prop.Venue_Parent)
        End With
        lst = GetListFromQuery(obj.SqlData)
        Return lst
    End Function

    Public Overridable Function GetZoneParents() As List(Of ZoneSequence)
        Dim lst As List(Of ZoneSequence)
        Dim obj As New ZoneSequence
        Dim sqd = obj.SqlData
        With sqd.InnerJoin(prop.Zone_Parent)
        End With
        sqd.OrderAscending(prop.SequenceName)
        lst = GetListFromQuery(obj.SqlData)
        Return lst
    End Function

    ''' <summary>
    ''' Queries built for GetAll are sorted by StartNumber.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
        With sqldata
            .OrderAscending(prop.StartNumber)
        End With
    End Sub

    Public Overridable Function GetZoneSquences(zn As Zone) As List(Of ZoneSequence)
        Dim lst As List(Of ZoneSequence)
        Dim obj As New ZoneSequence
        Dim sqd = obj.SqlData
        With sqd.OuterJoin(prop.Zone_Parent)
            ' Applied within the Zone join, so the key compared is the parent zone's, which
            ' restricts the list to the sequences of zn.
            .Where(prop.PrimaryKey, zn.PrimaryKey)
        End With
        lst = GetListFromQuery(obj.SqlData)
        Return lst
    End Function
    Public Overridable Function GetZoneSquencesandParents() As List(Of ZoneSequence)
        Dim lst As List(Of ZoneSequence)
        Dim obj As New ZoneSequence
        Dim sqd = obj.SqlData
        sqd.OrderAscending(prop.StartNumber)
        With sqd.InnerJoin(prop.Zone_Parent)
            .InnerJoin(DAL.OBJ.Zone.Prop.Venue_Parent)
        End With
        lst = GetListFromQuery(obj.SqlData)
        Return lst
    End Function

End Class
End Namespace
