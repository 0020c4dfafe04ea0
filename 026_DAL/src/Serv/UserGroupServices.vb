' Manages UserGroup rows, which the base GetAll returns ordered by GroupName, and controls their
' deletion. AllowDelete refuses the attendant group and any group still linked to users, which it
' checks through NMUserUGroupServices. GetAttendantGroup makes sure an attendant group exists,
' creating and saving one when the query finds none.
Namespace Serv
Public Class UserGroupServices
    Inherits NMService(Of OBJ.UserGroup)
    Private Shared _inst As UserGroupServices

    Public Shared ReadOnly Property Inst() As UserGroupServices
        Get
            If _inst Is Nothing Then
                _inst = New UserGroupServices
            End If
            Return _inst
        End Get
    End Property
    Private prop As OBJ.UserGroup.lProp
    Private Sub New()
        prop = OBJ.UserGroup.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        sqldata.OrderAscending(prop.GroupName)
    End Sub


    Public Function GetUserGroupsNMUserUGroupChildren()
        Dim uadobj As New OBJ.UserGroup
        Dim uaqd = uadobj.SqlData
        ' Outer joins load each group's NMUserUGroup links and the user behind each link, while
        ' keeping groups that have no members.
        uaqd.OuterJoin(prop.NMUserUGroup_List).OuterJoin(OBJ.NMUserUGroup.Prop.NMUser_Parent)
        Return GetListFromQuery(uadobj.SqlData)
    End Function

    Public Overrides Function AllowDelete(ByVal obj As OBJ.UserGroup) As DORMERIX.Utilities.AllowDBDelete
        ' Checked in order: the attendant flag first, then user links. Only when both pass is the
        ' parameterless AllowDBDelete returned.
        If obj.IsAttendantGroup Then
            Return New DORMERIX.Utilities.AllowDBDelete("Cannot delete attendant group")
        End If
        If Serv.NMUserUGroupServices.Inst.CheckNMUserUGroups(obj) Then
            Return New DORMERIX.Utilities.AllowDBDelete("Cannot delete group as it is connected to users")
        End If
        Return New DORMERIX.Utilities.AllowDBDelete
    End Function

    Public Function GetAttendantGroups() As List(Of OBJ.UserGroup)
        Dim uadobj As New OBJ.UserGroup
        uadobj.SqlData.Where(prop.IsAttendantGroup, True)
        Return GetListFromQuery(uadobj.SqlData)
    End Function

    Public Function GetAttendantGroup() As OBJ.UserGroup
        Dim uadobj As New OBJ.UserGroup
        uadobj.SqlData.Where(prop.IsAttendantGroup, True)
        Dim lst = GetListFromQuery(uadobj.SqlData)
        ' When no attendant group exists, one is created and saved, so lst(0) is always valid. If
        ' several exist, the first one returned is used.
        If lst.Count = 0 Then lst.Add(CreateAttendandGroup())
        Return lst(0)
    End Function

    Private Function CreateAttendandGroup() As OBJ.UserGroup
        Dim ug As New OBJ.UserGroup
        ug.DisplayName = "Attendandants"
        ug.IsAttendantGroup = True
        ' SaveObject's Boolean result is ignored, so the in-memory group is returned whether or
        ' not the save succeeded.
        SaveObject(ug)
        Return ug
    End Function


End Class
End Namespace
