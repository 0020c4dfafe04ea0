' Loads UserAvailable rows, which link an NMUser to an optional service device, a break and
' UserAvailCM message links, with a different join set for each caller. GetUseravailablesforClient
' builds the widest graph and then patches the loaded objects in memory. It copies group lists
' from a caller-supplied user dictionary and points each linked CurrentMessage back at its
' UserAvailable. The busy check and the lookup by user rely on inner joins to filter rows.
' SaveObject wraps the base save so an exception becomes a False result.
Imports DORMERIX.Utilities
Imports SQLLib
Imports SQLLib.SqlObject

Namespace Serv
Public Class UserAvailableServices
    Inherits NMService(Of OBJ.UserAvailable)
    Private Shared _inst As UserAvailableServices
    Public Shared ReadOnly Property Inst() As UserAvailableServices
        Get
            If _inst Is Nothing Then
                _inst = New UserAvailableServices
            End If
            Return _inst
        End Get
    End Property
    Private prop As OBJ.UserAvailable.lProp
    Private Sub New()
        prop = OBJ.UserAvailable.Prop
    End Sub

    ''' <summary>
    ''' Generic over UserAvailable subclasses with a parameterless constructor, so callers can load
    ''' a derived type with the same NMUser inner join.
    ''' </summary>
    Public Function GetUsers(Of t As {OBJ.UserAvailable, New})() As List(Of t)
        Dim sqldata = GetNewJoin(Of t)()
        sqldata.InnerJoin(prop.NMUser_Parent)
        Return GetListFromQuery(sqldata.GetMe)
    End Function

    Public Function GetUsersExcluding(ByVal userpk As Integer) As List(Of OBJ.UserAvailable)
        Dim dataobj As New OBJ.UserAvailable
        Dim sqldata = dataobj.SqlData
        ' Outer joins keep rows that lack a user or message links. Only the row whose primary key
        ' equals userpk is excluded.
        sqldata.OuterJoin(prop.NMUser_Parent)
        sqldata.OuterJoin(prop.UserAvailCM_List)
        sqldata.WhereNotEqual(prop.PrimaryKey, userpk)
        Return GetListFromQuery(dataobj.SqlData)
    End Function

    Protected Overrides Sub AddToGetAll(sqldata As JoinInfo)
        With sqldata
            ' NMUser is the only inner join, so the base GetAll omits rows without a user. Device,
            ' message links and break stay optional.
            .InnerJoin(prop.NMUser_Parent)
            .OuterJoin(prop.ServiceDevice_Parent)
            .OuterJoin(prop.UserAvailCM_List)
            .OuterJoin(prop.Break_Parent)
        End With
    End Sub

    Public Function GetUservAialablesforUserSend() As List(Of OBJ.UserAvailable)
        Dim dataobj As New OBJ.UserAvailable
        dataobj.SqlData.InnerJoin(prop.NMUser_Parent)
        Return GetListFromQuery(dataobj.SqlData)
    End Function

    Public Function GetUseravailablesforClient(ByVal dict As Dictionary(Of Integer, OBJ.NMUser))
        Dim dobj = New OBJ.UserAvailable
        Dim q = dobj.SqlData()
        q.OuterJoin(prop.NMUser_Parent)
        q.OuterJoin(prop.ServiceDevice_Parent)
        Dim uaqd = q.OuterJoin(prop.UserAvailCM_List)
        ' The joins nest: uaqd is the UserAvailCM join, and x is the CurrentMessage join beneath
        ' it, so NotifyEvent and Escalation load for each message.
        Dim x = uaqd.OuterJoin(OBJ.UserAvailCM.Prop.CurrentMessage_Parent)
        x.OuterJoin(OBJ.CurrentMessage.Prop.NotifyEvent_Parent)
        x.OuterJoin(OBJ.CurrentMessage.Prop.Escalation_Parent)

        q.OuterJoin(prop.Break_Parent)

        Dim lst = GetListFromQuery(dobj.SqlData)
        For Each ua In lst

            ' This query does not join groups, so dict supplies NMUserUGroup_List by user key.
            ' Users missing from dict keep whatever list they loaded with.
            If ua.NMUser_Parent IsNot Nothing AndAlso dict.ContainsKey(ua.NMUser_Parent.PrimaryKey) Then
                ua.NMUser_Parent.NMUserUGroup_List = dict(ua.NMUser_Parent.PrimaryKey).NMUserUGroup_List
            End If

            For Each cm In ua.UserAvailCM_List
                If cm.CurrentMessage_Parent IsNot Nothing Then
                    ' Sets the back-reference so code holding a CurrentMessage can reach its
                    ' UserAvailable without another query.
                    cm.CurrentMessage_Parent.UserAvailable_Parent = ua
                End If
            Next
        Next
        Return lst
    End Function

    Public Function UserAvailableIsBusy(nmu As OBJ.NMUser) As Boolean
        Dim dobj = New OBJ.UserAvailable
        Dim q = dobj.SqlData()
        ' The inner join on UserAvailCM_List means the user's row matches only when it has at
        ' least one message link, so True means a linked message exists.
        q.InnerJoin(prop.UserAvailCM_List)
        q.Where(prop.NMUser_Parent, nmu)
        Dim lst = GetListFromQuery(dobj.SqlData)
        If lst.Count > 0 Then
            Return True
        End If
        Return False
    End Function

    Public Function GetUAFromNM(nmu As OBJ.NMUser) As OBJ.UserAvailable
        Dim uadobj As New OBJ.UserAvailable
        ' Only the first match is returned, or Nothing when no row matches the user's key.
        uadobj.SqlData.InnerJoin(prop.NMUser_Parent).Where(prop.PrimaryKey, nmu.PrimaryKey)
        Dim lua As List(Of OBJ.UserAvailable) = GetListFromQuery(uadobj.SqlData)
        If lua.Count > 0 Then Return lua(0)
        Return Nothing
    End Function

    Public Overrides Function SaveObject(obj As OBJ.UserAvailable) As Boolean

        Try
            ' An exception leaves SaveObject at its default False, so callers see a failed save
            ' instead of the exception.
            SaveObject = MyBase.SaveObject(obj)
        Catch ex As Exception

        End Try


    End Function

End Class
End Namespace
