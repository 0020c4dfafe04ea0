' Reads CMeZone records together with their Zone parent, sorted by zone name, through one shared
' service that Inst creates on first use. GetFromZonePKs narrows the result by a list of keys, and
' GetFromZone returns one record for a given zone.
Imports DAL.OBJ
Namespace Serv
Public Class CMeZoneSv
    Inherits NMService(Of CMeZone)
    Private Shared _inst As CMeZoneSv
    Private prop As CMeZone.XProp
    Public Shared ReadOnly Property Inst() As CMeZoneSv
        Get
            If _inst Is Nothing Then _inst = New CMeZoneSv
            Return _inst
        End Get
    End Property
    Private Sub New()
        prop = CMeZone.Prop
    End Sub
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            ' Because this is an inner join, a CMeZone without a Zone is missing from get-all.
            With .InnerJoin(prop.Zone_Parent)
                .OrderAscending(Zone.Prop.ZoneName)
            End With
        End With
    End Sub
    Public Function SampleFunction() As List(Of CMeZone)
        Dim od As New DAL.OBJ.CMeZone
        With od.SqlData

            Return GetListFromQuery(od.SqlData)
        End With


    End Function

    Public Function GetFromZonePKs(lst As List(Of Integer)) As List(Of CMeZone)
        Dim cmzn As New CMeZone
        With cmzn.SqlData
            With .InnerJoin(prop.Zone_Parent)
                .OrderAscending(Zone.Prop.ZoneName)

                ' Nothing or an empty list means no filter. In that case every CMeZone with a zone
                ' is returned, while {3, 7} returns only keys 3 and 7.
                If Not lst Is Nothing Then
                    If lst.Count <> 0 Then
                        .WhereIn(prop.PrimaryKey, lst)
                    End If
                End If

            End With
            Return GetListFromQuery(cmzn.SqlData)

        End With
    End Function
    Public Function GetFromZone(zn As Zone) As CMeZone
        Dim cmzn As New CMeZone

        With cmzn.SqlData
            With .InnerJoin(prop.Zone_Parent)
                ' The Zone object itself is passed as the filter value, and GetOne yields a single
                ' record.
                .Where(prop.PrimaryKey, zn)

            End With
            Return GetOne(cmzn.SqlData)

        End With
    End Function
End Class

End Namespace
