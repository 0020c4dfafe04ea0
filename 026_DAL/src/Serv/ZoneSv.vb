' Lazily created single service for Zone records. Its methods build queries on either GetNewJoin
' or a fresh Zone's SqlData. They join the parent Venue, the parent NMConnection or the child
' ZoneSequence list, filter by zone keys, venue or pager target, and return lists through
' GetListFromQuery. GetVenueNames reduces such a list to a comma-separated string of distinct
' venue names.
Imports SQLLib
Imports SQLLib.Serv
Imports DAL.OBJ
Imports System.Data.SqlClient


Namespace Serv
Public Class ZoneSv
    Inherits NMService(Of DAL.OBJ.Zone)

    Private Shared _inst As ZoneSv

    Public Shared ReadOnly Property Inst() As ZoneSv
        Get
            If _inst Is Nothing Then
                _inst = New ZoneSv()
            End If
            Return _inst
        End Get
    End Property

    Private prop As Zone.XProp
    Private Sub New()
        prop = Zone.Prop
    End Sub

    Public Overrides Function GetAllHT() As Hashtable
        Dim sqldata = GetNewJoin()
        sqldata.InnerJoin(prop.Venue_Parent)
        Return GetHashTableFromQuery(sqldata.GetMe)
    End Function

    Public Function GetConParents() As List(Of Zone)
        Dim sqldata = GetNewJoin()
        sqldata.InnerJoin(prop.NMConnection_Parent)
        Return GetListFromQuery(sqldata.GetMe)
    End Function
    Public Overrides Function Getall() As System.Collections.Generic.List(Of OBJ.Zone)
        Return MyBase.Getall()
    End Function

    Public Function GetZonesFromPKs(lst As List(Of Integer)) As List(Of Zone)
        Dim zne As New Zone
        Dim sqd = zne.SqlData
        sqd.WhereIn(prop.PrimaryKey, lst)
        Return GetListFromQuery(zne.SqlData)
    End Function

    Public Function GetPagerConnections(Optional lst As List(Of Integer) = Nothing) As List(Of Zone)
        Dim zne As New Zone
        Dim sqd = zne.SqlData
        ' Without a key list, every zone joined to a pager connection is returned; with one, the
        ' set is narrowed further.
        If lst IsNot Nothing Then sqd.WhereIn(prop.PrimaryKey, lst)
        With sqd.InnerJoin(prop.NMConnection_Parent)
            ' Applied within the NMConnection join, so Target is read from the connection rather
            ' than from the zone.
            .Where(NMConnection.Prop.Target, NMApp.ConnectionTargets.ccPager)
        End With
        Return GetListFromQuery(zne.SqlData)
    End Function


    Public Function GetLookupList() As List(Of Zone)
        Dim sqldata = GetNewJoin()
        sqldata.OuterJoin(prop.Venue_Parent)
        sqldata.OuterJoin(prop.NMConnection_Parent)
        Return GetListFromQuery(sqldata.GetMe)
    End Function

    ''' <summary>
    ''' Outer joins keep zones that lack a venue or a connection in GetAll results.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SqlObject.JoinInfo)
        With sqldata
            .OuterJoin(prop.Venue_Parent)
            .OuterJoin(prop.NMConnection_Parent)
        End With
    End Sub


    ''' <summary>
    ''' Get list of all zones and sequences
    ''' </summary>
    Public Function GetZonesandSequences(ven As OBJ.Venue) As List(Of Zone)
        Dim zn As New Zone
        Dim sqldata = zn.SqlData
        sqldata.OrderAscending(prop.ZoneName)
        sqldata.OuterJoin(prop.NMConnection_Parent)
        With sqldata.InnerJoin(prop.Venue_Parent)
            .Where(prop.PrimaryKey, ven.PrimaryKey)
        End With
        ' The outer join to the sequence list keeps zones that have no sequences.
        sqldata.OuterJoin(prop.ZoneSequence_List)
        Return GetListFromQuery(zn.SqlData)
    End Function

    Public Function GetZonesandSequencesforService() As List(Of Zone)
        Dim zn As New Zone
        Dim sqldata = zn.SqlData
        sqldata.OrderAscending(prop.ZoneName)
        With sqldata.InnerJoin(prop.Venue_Parent)
        End With
        sqldata.OuterJoin(prop.ZoneSequence_List)
        Return GetListFromQuery(zn.SqlData)
    End Function

    Public Function GetZones(zones As String) As List(Of Zone)
        ' Input is a comma-separated key list such as "3,7"; an empty string returns an empty list
        ' without querying.
        If zones = "" Then Return New List(Of Zone)

        Dim pka As String() = zones.Split(",")
        If pka.Count = 0 Then Return New List(Of Zone)

        Dim zn As New Zone
        Dim sqldata = zn.SqlData
        With sqldata
            .OrderAscending(prop.ZoneName)
            ' The keys are passed as the split strings without parsing, so for "3,7" WhereIn
            ' receives "3" and "7".
            .WhereIn(prop.PrimaryKey, pka)
        End With

        Return GetListFromQuery(zn.SqlData)
    End Function

    Public Function GetVenueParentOrderby() As List(Of Zone)
        Dim zn As New Zone
        Dim sqldata = zn.SqlData
        With sqldata.InnerJoin(prop.Venue_Parent)
            ' The venue sort is added inside the Venue join before the zone-name sort.
            .OrderAscending(Venue.Prop.VenueName)
        End With

        sqldata.OrderAscending(prop.ZoneName)
        Return GetListFromQuery(zn.SqlData)
    End Function


    Public Function GetVenueNames(zones As String) As String
        Dim pka As String() = zones.Split(New Char() {","c})
        If pka.Count = 0 Then Return ""

        Dim zn As New Zone
        Dim sqldata = zn.SqlData
        With sqldata
            .WhereIn(prop.PrimaryKey, pka)
            .InnerJoin(prop.Venue_Parent)
        End With
        Dim lst = GetListFromQuery(zn.SqlData)
        Dim ven As String = ""

        ' need to remove dupes
        For Each zne In lst
            ' Wrapping in commas makes the test match whole names only. With ven = "North," the
            ' check looks for ",North," in ",North,", so a second North is skipped, while "Nor"
            ' would still be added.
            If Not ("," & ven).Contains("," & zne.Venue_Parent.DisplayName & ",") Then
                ven &= zne.Venue_Parent.DisplayName & ","
            End If
        Next
        If ven.Length > 0 Then
            ' Drops the trailing comma, so "North,South," becomes "North,South".
            Return ven.Remove(ven.Length - 1)
        Else
            Return ""
        End If

    End Function

    Public Function GetByname() As List(Of Zone)
        Dim lst As List(Of Zone)
        Dim con As New Zone
        Dim sqd = con.SqlData
        sqd.OrderAscending(Zone.Prop.ZoneName)
        lst = GetListFromQuery(con.SqlData)
        Return lst
    End Function

End Class
End Namespace
