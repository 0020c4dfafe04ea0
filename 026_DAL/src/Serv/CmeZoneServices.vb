' Lazily created single service for CMeZone records. Each read inner-joins the Zone parent, so a
' record without a matching zone is not returned, and list reads are sorted by zone name.
Namespace Serv
''' <summary>
''' Singleton class to access data for the CmeZone class (OBJ.CmeZone)
''' </summary>
Public Class CmeZoneServices
    Inherits NMService(Of OBJ.CMeZone)

    Private Shared _inst As CmeZoneServices
    Private prop As OBJ.CMeZone.lProp

    Public Shared ReadOnly Property Inst As CmeZoneServices
        Get
            If _inst Is Nothing Then _inst = New CmeZoneServices
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.CMeZone.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
        sqldata.InnerJoin(prop.Zone_Parent).OrderAscending(OBJ.Zone.Prop.ZoneName)
    End Sub

    ''' <summary>
    ''' No filter or join is added, so this returns every row without zone data.
    ''' </summary>
    Public Function SampleFunction() As List(Of OBJ.CMeZone)
        Dim ug As New OBJ.CMeZone
        ug.SqlData()
        Return GetListFromQuery(ug.SqlData)

    End Function
    ''' <summary>
    ''' A null or empty list adds no filter, so all records come back sorted by zone name. Otherwise
    ''' the filter is on this record's own primary key; for example, {3, 7} returns at most two
    ''' rows.
    ''' </summary>
    Public Function GetFromZonePKs(ByVal lst As List(Of Integer)) As List(Of OBJ.CMeZone)
        Dim mu As New OBJ.CMeZone
        Dim qu = mu.SqlData.InnerJoin(prop.Zone_Parent)
        qu.OrderAscending(OBJ.Zone.Prop.ZoneName)
        If Not lst Is Nothing AndAlso lst.Count <> 0 Then qu.WhereIn(prop.PrimaryKey, lst)
        Return GetListFromQuery(mu.SqlData)
    End Function

    ''' <summary>
    ''' Matches this record's primary key against zn and returns a single record through GetOne.
    ''' </summary>
    Public Function GetFromZone(ByVal zn As OBJ.Zone) As OBJ.CMeZone
        Dim mu As New OBJ.CMeZone
        Dim qu = mu.SqlData.InnerJoin(prop.Zone_Parent).Where(prop.PrimaryKey, zn)
        Return GetOne(mu.SqlData)
    End Function

End Class
End Namespace
