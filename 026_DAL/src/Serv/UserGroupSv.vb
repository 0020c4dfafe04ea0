' Queries and guards user groups. The get-all hook orders groups by name, lookups go by key lists
' or through the NMUserUGroup membership link, and deletion is refused for the attendant group or
' for groups still linked to users. GetAttendantGroup creates and saves an attendant group the
' first time it is asked for and none exists.
Namespace Serv
Public Class UserGroupSv
    Inherits NMService(Of OBJ.UserGroup)
    ''' <summary>
    ''' Lazily created single instance, reached only through Inst because the constructor is
    ''' private.
    ''' </summary>
    Private Shared _inst As UserGroupSv

    Public Shared ReadOnly Property Inst As UserGroupSv
        Get
            If _inst Is Nothing Then _inst = New UserGroupSv
            Return _inst
        End Get
    End Property

    Private Sub New()
        prop = OBJ.UserGroup.Prop
    End Sub

    Private prop As OBJ.UserGroup.XProp

    ''' <summary>
    ''' Orders the inherited get-all result by GroupName.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        With sqldata
            .OrderAscending(prop.GroupName)
        End With
    End Sub

    Public Function GetFrompklist(lstpk As List(Of Integer)) As List(Of OBJ.UserGroup)
        Dim jn As SQLLib.SqlObject.JoinInfo = GetNewJoin()
        With jn
            .WhereIn(prop.PrimaryKey, lstpk)
        End With
        Dim res As List(Of OBJ.UserGroup) = GetListFromQuery(jn.GetMe)
        Return res
    End Function

    ''' <summary>
    ''' Walks from group to membership rows to user, with the key filter on the user join, so only
    ''' groups the user belongs to come back; the inner joins drop groups without members.
    ''' </summary>
    Public Function GetUgroupsFromNMUPk(pk As Integer) As List(Of OBJ.UserGroup)
        Dim jn As SQLLib.SqlObject.JoinInfo = GetNewJoin()
        With jn
            With .InnerJoin(prop.NMUserUGroup_List)
                .InnerJoin(OBJ.NMUserUGroup.Prop.NMUser_Parent).Where(prop.PrimaryKey, pk)
            End With
        End With
        Dim res As List(Of OBJ.UserGroup) = GetListFromQuery(jn.GetMe)
        Return res
    End Function

    ''' <summary>
    ''' Outer joins keep groups that have no members, each returned with its membership rows and
    ''' users.
    ''' </summary>
    Public Function GetUserGroupsNMUserUGroupChildren()
        Dim ug As New OBJ.UserGroup
        Dim usergp As List(Of OBJ.UserGroup)
        With ug.SqlData
            With .OuterJoin(prop.NMUserUGroup_List)
                .OuterJoin(OBJ.NMUserUGroup.Prop.NMUser_Parent)
            End With

        End With
        usergp = GetListFromQuery(ug.SqlData)
        Return usergp
    End Function

    ''' <summary>
    ''' Checks run in order: the attendant group is refused first, then any group with user links; a
    ''' result built without a message is returned when neither applies.
    ''' </summary>
    Public Overrides Function AllowDelete(obj As DAL.OBJ.UserGroup) As DORMERIX.Utilities.AllowDBDelete
        If obj.IsAttendantGroup Then
            Return New DORMERIX.Utilities.AllowDBDelete("Cannot delete attendant group")
        End If
        If DAL.OBJ.NMUserUGroup.DB.CheckNMUserUGroups(obj) Then
            Return New DORMERIX.Utilities.AllowDBDelete("Cannot delete group as it is connected to users")
        End If
        Return New DORMERIX.Utilities.AllowDBDelete
    End Function

    Public Function GetAttendantGroups() As List(Of OBJ.UserGroup)
        Dim ug As New OBJ.UserGroup
        Dim usergp As List(Of OBJ.UserGroup)
        With ug.SqlData
            .Where(prop.IsAttendantGroup, True)
        End With
        usergp = GetListFromQuery(ug.SqlData)
        Return usergp
    End Function


    ''' <summary>
    ''' Returns the first attendant group, creating one when none exists, so the result is never
    ''' Nothing; when several exist, the first one returned by the query wins.
    ''' </summary>
    Public Function GetAttendantGroup() As OBJ.UserGroup
        Dim ug As New OBJ.UserGroup
        Dim usergp As List(Of OBJ.UserGroup)
        With ug.SqlData
            .Where(prop.IsAttendantGroup, True)
        End With
        usergp = GetListFromQuery(ug.SqlData)
        If usergp.Count = 0 Then usergp.Add(CreateAttendandGroup())
        Return usergp(0)
    End Function

    ''' <summary>
    ''' Saves a new group flagged as attendant with a fixed display name; GetAttendantGroup adds it
    ''' to the list it returns.
    ''' </summary>
    Private Function CreateAttendandGroup() As OBJ.UserGroup
        Dim ug As New OBJ.UserGroup
        ug.DisplayName = "Attendandants"
        ug.IsAttendantGroup = True
        SaveObject(ug)
        Return ug
    End Function


End Class
End Namespace
