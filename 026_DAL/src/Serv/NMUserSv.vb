Namespace Serv

    ''' <summary>
    ''' Inherits the generic service for NMUser and adds lookups that join the user to its group
    ''' links, availability updates, devices and breaks.
    ''' </summary>
    Public Class NMUserSv
        Inherits NMService(Of OBJ.NMUser)

        ''' <summary>
        ''' Single shared instance. Inst creates it on first access and hands back the same object
        ''' afterwards.
        ''' </summary>
        Private Shared _inst As NMUserSv

        ''' <summary>
        ''' Cached column and relation descriptors for NMUser. Every query in this class uses them
        ''' to name fields and joins.
        ''' </summary>
        Private prop As DAL.OBJ.NMUser.XProp

        ''' <summary>
        ''' The constructor is private, so Inst is the only way to get a service object.
        ''' </summary>
        Private Sub New()
            prop = OBJ.NMUser.Prop
        End Sub
        ''' <summary>
        ''' Get instance of the Service.
        ''' </summary>
        Public Shared ReadOnly Property Inst As NMUserSv
            Get
                If _inst Is Nothing Then
                    _inst = New NMUserSv
                End If
                Return _inst
            End Get
        End Property

        ''' <summary>
        ''' Returns the Parent UserGroup
        ''' </summary>
        ''' <param name="pk">Primary Key of the NMUser</param>
        ''' <returns>OBJ.UserGroup</returns>
        Public Function GetParentsUgroup(ByVal pk As Integer) As OBJ.NMUser
            Dim grpobj As OBJ.NMUser
            ' The query starts from a fresh join on NMUser. Both joins are inner joins, so a user
            ' with no group link, or whose link has no UserGroup, yields no row.
            With GetNewJoin()
                .Where(prop.PrimaryKey, pk)
                Dim nmge As SQLLib.SqlObject.JoinInfo = .InnerJoin(prop.NMUserUGroup_List)
                nmge.InnerJoin(OBJ.NMUserUGroup.Prop.UserGroup_Parent)
                ' The query is taken from the join info of the NMUserUGroup level. GetMe is
                ' expected to hand back the whole query it belongs to.
                grpobj = Me.GetOne(nmge.GetMe)
            End With
            Return grpobj
        End Function

        Public Function GetByPks(ByVal lst As List(Of Integer)) As List(Of OBJ.NMUser)
            Dim list As List(Of OBJ.NMUser)
            With GetNewJoin()
                ' Matches every NMUser whose primary key appears in lst. The result list follows
                ' the query's order, not the order of lst.
                .WhereIn(prop.PrimaryKey, lst)
                list = GetListFromQuery(.GetMe)
            End With
            Return list
        End Function


        Public Function GetUsers(ByVal userid As String) As List(Of OBJ.NMUser)
            Dim o As New OBJ.NMUser
            With o.SqlData
                ' Compares both sides in upper case, so the match ignores case. Single quotes in
                ' userid are doubled before the value is put into the literal, so ab'c becomes
                ' 'AB''C'. The literal is pasted directly into the SQL text instead of being
                ' passed as a parameter.
                .Where("UPPER(" + prop.NMUserName + ") = '" + userid.ToUpper.Replace("'", "''") + "'")
            End With
            Dim list As List(Of OBJ.NMUser) = GetListFromQuery(o.SqlData)
            Return list
        End Function

        ''' <summary>
        ''' The function has no declared return type, so it returns Object. It needs both password
        ''' and userid to match, and it takes the first matching row.
        ''' </summary>
        Public Function GetOneUser(ByVal password As String, ByVal userid As String)

            Dim o As New OBJ.NMUser
            With o.SqlData
                .Where(prop.Password, password)
                .Where(prop.NMUserName, userid)
            End With
            Dim list As List(Of OBJ.NMUser) = GetListFromQuery(o.SqlData)
            ' With no match, execution reaches End Function without a Return, and the caller gets
            ' Nothing.
            If list.Count > 0 Then
                Return list(0)
            End If
        End Function

        Public Function NMUserGetParents(ByVal nmu As OBJ.NMUser) As OBJ.NMUser
            Dim nuug As OBJ.NMUserUGroup.XProp
            nuug = OBJ.NMUserUGroup.Prop
            Dim ug As New OBJ.NMUser
            With ug.SqlData
                .Where(prop.PrimaryKey, nmu.PrimaryKey)
                ' Outer joins keep the user even when it has no group links. Each link is loaded
                ' with both its NMUser and its UserGroup parents.
                With .OuterJoin(prop.NMUserUGroup_List)
                    With .OuterJoin(nuug.NMUser_Parent) : End With
                    With .OuterJoin(nuug.UserGroup_Parent) : End With
                End With
            End With
            Dim UGlist As List(Of OBJ.NMUser) = GetListFromQuery(ug.SqlData)
            ' The result is the first row, or Nothing when the primary key matches no user.
            If UGlist.Count > 0 Then
                Return UGlist(0)
            End If
        End Function

        Public Overrides Function Getall() As System.Collections.Generic.List(Of OBJ.NMUser)
            Return MyBase.Getall()

        End Function

        ''' <summary>
        ''' The base query is sorted by last name and then by first name. Group links are
        ''' outer-joined with both parents, so a user with no group is still listed.
        ''' </summary>
        Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
            Dim nuug As OBJ.NMUserUGroup.XProp
            nuug = OBJ.NMUserUGroup.Prop
            With sqldata
                .OrderAscending(prop.LastName)
                .OrderAscending(prop.FirstName)
                With .OuterJoin(prop.NMUserUGroup_List)
                    With .OuterJoin(nuug.NMUser_Parent) : End With
                    With .OuterJoin(nuug.UserGroup_Parent) : End With
                End With
            End With
        End Sub

        ''' <summary>
        ''' Builds the same query as NMUserGetParents, but returns the result through GetOne instead
        ''' of taking the first element of a list.
        ''' </summary>
        Public Function GetNMUserandGroups(nmu As OBJ.NMUser) As OBJ.NMUser
            Dim nuug As OBJ.NMUserUGroup.XProp
            nuug = OBJ.NMUserUGroup.Prop
            Dim ug As New OBJ.NMUser
            With ug.SqlData
                .Where(prop.PrimaryKey, nmu.PrimaryKey)
                With .OuterJoin(prop.NMUserUGroup_List)
                    With .OuterJoin(nuug.NMUser_Parent) : End With
                    With .OuterJoin(nuug.UserGroup_Parent) : End With
                End With
            End With
            Return GetOne(ug.SqlData)

        End Function

        Public Function GetLoggedoutAttendants() As List(Of OBJ.NMUser)
            Dim uau As OBJ.UserAvailUpdate.XProp = OBJ.UserAvailUpdate.Prop
            Dim o As New OBJ.NMUser
            With o.SqlData
                ' Only users flagged HandlesNotifications are considered.
                .Where(prop.HandlesNotifications, True)

                With .OuterJoin(prop.NMUserUGroup_List)
                    With .OuterJoin(OBJ.NMUserUGroup.Prop.UserGroup_Parent) : End With
                End With

                With .OuterJoin(prop.UserAvailUpdate_Child)
                    ' Drops rows whose UserAvailUpdate status is LoggedOut or Disabled. The update
                    ' row is outer-joined, along with its device and break.
                    .WhereNotEqual(uau.LoginStatus, NMApp.Users.LoginStatus.LoggedOut)
                    .WhereNotEqual(uau.LoginStatus, NMApp.Users.LoginStatus.Disabled)
                    With .OuterJoin(uau.ServiceDevice_Parent) : End With

                    With .OuterJoin(uau.Break_Parent) : End With
                End With
            End With
            Dim list As List(Of OBJ.NMUser) = GetListFromQuery(o.SqlData)
            For Each nmu As OBJ.NMUser In list
            Next
            Return list
        End Function

        ''' <summary>
        ''' Same attendant filter as above, but with no login-status condition and no group join.
        ''' Every notification-handling user is returned with its availability, device and break.
        ''' </summary>
        Public Function GetAttendants() As List(Of OBJ.NMUser)
            Dim o As New OBJ.NMUser
            With o.SqlData
                .Where(prop.HandlesNotifications, True)

                With .OuterJoin(prop.UserAvailUpdate_Child)
                    With .OuterJoin(OBJ.UserAvailUpdate.Prop.ServiceDevice_Parent) : End With

                    With .OuterJoin(OBJ.UserAvailUpdate.Prop.Break_Parent) : End With
                End With
            End With
            Dim list As List(Of OBJ.NMUser) = GetListFromQuery(o.SqlData)
            Return list
        End Function

        ''' <summary>
        ''' The function has no declared return type. It selects users whose IM user name is not the
        ''' empty string.
        ''' </summary>
        Public Function GetIMUsers()
            Dim o As New OBJ.NMUser
            With o.SqlData
                .WhereNotEqual(prop.IMUserName, "")
            End With
            Dim list As List(Of OBJ.NMUser) = GetListFromQuery(o.SqlData)
            Return list
        End Function
        ''' <summary>
        ''' Deletion is refused when the user's UserAvailUpdate shows a device in use. When an
        ''' update exists with no device, deletion is refused if the user is busy. Only when neither
        ''' case blocks does the base class decide.
        ''' </summary>
        Public Overrides Function AllowDelete(ByVal obj As OBJ.NMUser) As DORMERIX.Utilities.AllowDBDelete
            Dim uau As DAL.OBJ.UserAvailUpdate = DAL.OBJ.UserAvailUpdate.DB.GetUserAvailUpdate(obj)
            If uau IsNot Nothing Then
                If uau.ServiceDevice_Parent IsNot Nothing Then
                    Return New DORMERIX.Utilities.AllowDBDelete("Cannot delete User currently using a device")
                Else
                    ' This busy check runs only when a UserAvailUpdate exists and has no device. A
                    ' user with no update row goes straight to the base check.
                    If DAL.OBJ.UserAvailable.DB.UserAvailableIsBusy(obj) Then
                        Return New DORMERIX.Utilities.AllowDBDelete("User is currently on a call and cannot be deleted")
                    End If

                End If
            End If
            Return MyBase.AllowDelete(obj)
        End Function

        Public Function GetEmailUsers() As List(Of OBJ.NMUser)
            Dim o As New OBJ.NMUser
            With o.SqlData
                ' The query drops null Email values. The loop below also drops empty strings,
                ' because in VB `<> ""` is False for both Nothing and "".
                .WhereNotEqual(prop.Email, Nothing)
            End With
            Dim newlist As New List(Of OBJ.NMUser)
            Dim list As List(Of OBJ.NMUser) = GetListFromQuery(o.SqlData)
            For Each nm As OBJ.NMUser In list
                If nm.EmailAddress <> "" Then
                    newlist.Add(nm)
                End If
            Next
            Return newlist
        End Function
        Public Overrides Function SaveObject(obj As OBJ.NMUser) As Boolean
            Dim i As Integer = 1
            Return MyBase.SaveObject(obj)
        End Function

        Public Overrides Function Delete(obj As OBJ.NMUser) As Boolean
            ' Collects this user's report links before anything is deleted, so the reports the
            ' user belongs to are still known.
            Dim rifs As List(Of DAL.OBJ.ReportInfoUser) = DAL.OBJ.ReportInfoUser.DB.GetReportInfosFromUser(obj)
            Dim ris As New Dictionary(Of Integer, OBJ.ReportInfo)
            'delete UserAvailupdate
            Dim uau As DAL.OBJ.UserAvailUpdate = DAL.OBJ.UserAvailUpdate.DB.GetUserAvailUpdateSimple(obj)
            ' The user's UserAvailUpdate row, if there is one, is removed before the user itself.
            If uau IsNot Nothing Then
                DAL.OBJ.UserAvailUpdate.DB.Delete(uau)
            End If
            Dim ri As OBJ.ReportInfo
            For Each rifu As OBJ.ReportInfoUser In rifs
                ri = rifu.ReportInfo_Parent
                ' Several links can point to the same ReportInfo. The dictionary keyed by primary
                ' key makes sure each report is processed once.
                If Not ris.ContainsKey(ri.PrimaryKey) Then
                    ris.Add(ri.PrimaryKey, ri)
                End If
            Next
            For Each ri In ris.Values
                ' Reloads the report with its children to get its current count of user links.
                ri = DAL.OBJ.ReportInfo.DB.GetRIandChildrenbyPK(ri.PrimaryKey)
                If ri IsNot Nothing Then
                    ' The links came from this user, so a report left with exactly one link
                    ' belongs to no other user, and that report is deleted. Reports shared with
                    ' other users are kept.
                    If ri.ReportInfoUser_list.Count = 1 Then
                        DAL.OBJ.ReportInfo.DB.Delete(ri)
                    End If
                End If
            Next
            ' The NMUser row is deleted last, after its availability update and its unshared
            ' reports are gone.
            Return MyBase.Delete(obj)
        End Function
    End Class

End Namespace
