Imports SQLLib
Imports DORMERIX
Imports DAL.OBJ

Namespace Serv

Public Class NMUserServices
    Inherits NMService(Of NMUser)

#Region "Singleton implementation"

    Private Shared _inst As NMUserServices
    ''' <summary>
    ''' Created on first access and shared afterwards.
    ''' </summary>
    Shared ReadOnly Property Inst() As NMUserServices
        Get
            If _inst Is Nothing Then
                _inst = New NMUserServices
            End If
            Return _inst
        End Get
    End Property
    Private Sub New()
        MyBase.new
    End Sub

#End Region

    Dim prop As NMUser.lProp = NMUser.Prop

    ''' <summary>
    ''' Fetches users whose primary key is in the given list, with no joins.
    ''' </summary>
    Public Function GetByPks(lst As List(Of Integer)) As List(Of NMUser)
        Dim SQL As JoinInfo = GetNewJoin()
        SQL.WhereIn(prop.PrimaryKey, lst)
        Return GetListFromQuery(SQL.GetMe)
    End Function

    ''' <summary>
    ''' Matches the user name case-insensitively by uppercasing both sides. Single quotes in userid
    ''' are doubled so the value stays one SQL string literal; for example, ab'c becomes 'AB''C'.
    ''' </summary>
    Public Function GetUsers(userid As String) As List(Of OBJ.NMUser)
        Dim self As New NMUser
        self.SqlData.Where("UPPER(" & prop.NMUserName & ") = '" & userid.ToUpper.Replace("'", "''") & "'")
        Return GetListFromQuery(self.SqlData)

    End Function

    ''' <summary>
    ''' Both password and user name must match exactly; returns the first match, or Nothing when
    ''' none does.
    ''' </summary>
    Public Function GetOneUser(ByVal password As String, userid As String)
        Dim self As New NMUser
        Dim sql = self.SqlData
        sql.Where(prop.Password, password)
        sql.Where(prop.NMUserName, userid)
        Dim Lst = GetListFromQuery(self.SqlData)
        If (Lst.Count > 0) Then
            Return Lst(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Loads the user by key with its group links outer-joined, each link carrying its user and
    ''' group, so a user with no groups is still returned. Returns Nothing if no row matches.
    ''' </summary>
    Public Function NMUserGetParents(nmu As NMUser) As NMUser
        Dim ugr = OBJ.NMUserUGroup.Prop
        Dim self As New NMUser
        Dim sql = self.SqlData
        sql.Where(prop.PrimaryKey, nmu.PrimaryKey)
        Dim join = sql.OuterJoin(prop.NMUserUGroup_List)
        join.OuterJoin(ugr.NMUser_Parent)
        join.OuterJoin(ugr.UserGroup_Parent)
        Dim Lst = GetListFromQuery(self.SqlData)
        If (Lst.Count > 0) Then
            Return Lst(0)
        Else
            Return Nothing
        End If
    End Function

    Public Overrides Function Getall() As System.Collections.Generic.List(Of OBJ.NMUser)
        Return MyBase.Getall()
    End Function

    ''' <summary>
    ''' GetAll orders by last name, then first name, and outer-joins the group links with their
    ''' users and groups, so users without groups remain in the list.
    ''' </summary>
    Protected Overrides Sub AddToGetAll(sqldata As JoinInfo)
        Dim ugr = OBJ.NMUserUGroup.Prop
        With sqldata
            .OrderAscending(prop.LastName)
            .OrderAscending(prop.FirstName)

            Dim join = .OuterJoin(prop.NMUserUGroup_List)
            join.OuterJoin(ugr.NMUser_Parent)
            join.OuterJoin(ugr.UserGroup_Parent)
        End With
    End Sub


    ''' <summary>
    ''' Builds the same query as NMUserGetParents, but takes the row through the base GetOne instead
    ''' of the first list element.
    ''' </summary>
    Public Function GetNMUserandGroups(nmu As NMUser) As NMUser
        Dim ugr = OBJ.NMUserUGroup.Prop
        Dim self As New NMUser
        Dim sql = self.SqlData
        sql.Where(prop.PrimaryKey, nmu.PrimaryKey)
        Dim join = sql.OuterJoin(prop.NMUserUGroup_List)
        join.OuterJoin(ugr.NMUser_Parent)
        join.OuterJoin(ugr.UserGroup_Parent)
        Return Me.GetOne(self.SqlData)
    End Function

    ''' <summary>
    ''' Returns notification-handling users with their groups and availability record, where the
    ''' record's login status is neither LoggedIn nor LeaveNotified. The device and break are
    ''' outer-joined onto that record.
    ''' </summary>
    Public Function GetLoggedoutAttendants() As List(Of NMUser)
        Dim UGR_Prop = OBJ.NMUserUGroup.Prop
        Dim UAU_Prop = UserAvailUpdate.Prop
        Dim self As New NMUser
        With self.SqlData
            .Where(prop.HandlesNotifications, True)
            .OuterJoin(prop.NMUserUGroup_List).OuterJoin(UGR_Prop.UserGroup_Parent)
            With .OuterJoin(prop.UserAvailUpdate_Child)
                .WhereNotEqual(UAU_Prop.LoginStatus, NMApp.Users.LoginStatus.LoggedIn)
                .WhereNotEqual(UAU_Prop.LoginStatus, NMApp.Users.LoginStatus.LeaveNotified)
                .OuterJoin(UAU_Prop.ServiceDevice_Parent)
                .OuterJoin(UAU_Prop.Break_Parent)
            End With
        End With
        Dim Lst = GetListFromQuery(self.SqlData)
        Return Lst
    End Function

    ''' <summary>
    ''' Returns all notification-handling users with their availability record, device and break,
    ''' without a login status filter.
    ''' </summary>
    Public Function GetAttendants() As List(Of NMUser)
        Dim UAU_Prop = OBJ.UserAvailUpdate.Prop
        Dim self As New NMUser
        With self.SqlData
            .Where(prop.HandlesNotifications, True)
            With .OuterJoin(prop.UserAvailUpdate_Child)
                .OuterJoin(UAU_Prop.ServiceDevice_Parent)
                .OuterJoin(UAU_Prop.Break_Parent)
            End With
        End With
        Return GetListFromQuery(self.SqlData)
    End Function

    Public Function GetIMUsers()
        Dim self As New NMUser
        Dim sqldata = self.SqlData
        sqldata.WhereNotEqual(prop.IMUserName, "")
        Return GetListFromQuery(self.SqlData)
    End Function

    ''' <summary>
    ''' Refuses deletion while the user's availability record has a device attached or the user is
    ''' busy. When no record exists, both checks are skipped and the base rule decides.
    ''' </summary>
    Public Overrides Function AllowDelete(obj As NMUser) As Utilities.AllowDBDelete
        Dim uau = UserAvailUpdateServices.Inst.GetUserAvailUpdate(obj)
        If (uau IsNot Nothing) Then
            If (uau.ServiceDevice_Parent IsNot Nothing) Then
                Return New Utilities.AllowDBDelete("Cannot delete User currently using a device")
            End If
            If (UserAvailableServices.Inst.UserAvailableIsBusy(obj)) Then
                Return New Utilities.AllowDBDelete("User is currently on a call and cannot be deleted")
            End If
        End If
        Return MyBase.AllowDelete(obj)
    End Function

    ''' <summary>
    ''' Excludes Email equal to Nothing in SQL, then drops rows with an empty EmailAddress in
    ''' memory. In VB a Nothing string compares equal to "", so those rows are dropped as well.
    ''' </summary>
    Public Function GetEmailUsers() As List(Of NMUser)
        Dim self As New NMUser
        Dim sqlData = self.SqlData
        sqlData.WhereNotEqual(prop.Email, Nothing)
        Dim retLst As New List(Of NMUser)
        For Each nmu In GetListFromQuery(self.SqlData)
            If (nmu.EmailAddress <> "") Then
                retLst.Add(nmu)
            End If
        Next
        Return retLst
    End Function
    Public Overrides Function SaveObject(obj As NMUser) As Boolean
        Return MyBase.SaveObject(obj)
    End Function

    ''' <summary>
    ''' Deletes the user's availability record first, then any report infos left without other
    ''' users, and finally the user.
    ''' </summary>
    Public Overrides Function Delete(obj As NMUser) As Boolean

        Dim lstRiUser = ReportInfoUserSv.Inst.GetReportInfosFromUser(obj)
        Dim hshRi As New Generic.Dictionary(Of Integer, DAL.OBJ.ReportInfo)

        Dim UAU = UserAvailUpdateServices.Inst.GetUserAvailUpdateSimple(obj)
        If UAU IsNot Nothing Then
            UserAvailUpdateServices.Inst.Delete(UAU)
        End If
        Dim ri As ReportInfo
        ' A dictionary keyed by primary key collapses repeats, so a report reached through several
        ' links is handled once.
        For Each riu In lstRiUser
            ri = riu.ReportInfo_Parent
            If (Not hshRi.ContainsKey(ri.PrimaryKey)) Then
                hshRi.Add(ri.PrimaryKey, ri)
            End If
        Next
        For Each ri In hshRi.Values
            ' Reloaded with its user links. It is deleted only when exactly one link remains,
            ' which is this user's, since the report was found through it. For example, a report
            ' shared by two users has two links and survives.
            ri = ReportInfoSv.Inst.GetRIandChildrenbyPK(ri.PrimaryKey)
            If ri IsNot Nothing Then
                If ri.ReportInfoUser_list.Count = 1 Then
                    ReportInfoSv.Inst.Delete(ri)
                End If
            End If

        Next

        Return MyBase.Delete(obj)

    End Function

End Class
End Namespace
