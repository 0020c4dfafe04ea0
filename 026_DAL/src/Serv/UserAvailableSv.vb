Imports SQLLib

Namespace Serv
    ''' <summary>
    ''' Service for UserAvailable rows. The queries load each row's user, device, break and message
    ''' links in different combinations.
    ''' </summary>
    Public Class UserAvailableSv
        Inherits NMService(Of OBJ.UserAvailable)

#Region "Class Initializtion"

        ''' <summary>
        ''' Shared instance, built by Inst on first access.
        ''' </summary>
        Private Shared _inst As UserAvailableSv

        Private prop As OBJ.UserAvailable.XProp

        ''' <summary>
        ''' Get instance of the Service.
        ''' </summary>
        Public Shared ReadOnly Property Inst As UserAvailableSv
            Get
                If _inst Is Nothing Then
                    _inst = New UserAvailableSv
                End If
                Return _inst
            End Get
        End Property

        Private Sub New()
            prop = OBJ.UserAvailable.Prop
        End Sub

#End Region

#Region "Fill Functions"

        ''' <summary>
        ''' NMUser is inner-joined, so rows without a user drop out of Getall. Device, message links
        ''' and break are outer-joined and may be empty.
        ''' </summary>
        Protected Overrides Sub AddToGetAll(ByVal sqldata As SQLLib.SqlObject.JoinInfo)
            With sqldata
                .InnerJoin(prop.NMUser_Parent)
                .OuterJoin(prop.ServiceDevice_Parent)
                .OuterJoin(prop.UserAvailCM_List)
                .OuterJoin(prop.Break_Parent)
            End With
        End Sub
        ''' <summary>
        ''' The New constraint lets the query be built on an instance of the requested subtype t.
        ''' The inner join keeps only rows that have an NMUser.
        ''' </summary>
        Public Function GetUsers(Of t As {OBJ.UserAvailable, New})() As List(Of t)
            Dim o As New t
            With o.SqlData
                .InnerJoin(prop.NMUser_Parent)
                Dim list As List(Of t) = GetListFromQuery(.GetMe)
                Return list
            End With
        End Function
        Public Function GetUsersExcluding(ByVal userpk As Integer) As List(Of OBJ.UserAvailable)
            Dim o As New OBJ.UserAvailable
            With o.SqlData
                .OuterJoin(prop.NMUser_Parent)
                .OuterJoin(prop.UserAvailCM_List)
                ' Excludes the single UserAvailable whose own primary key equals userpk. Every
                ' other row is returned with its user and message links.
                .WhereNotEqual(prop.PrimaryKey, userpk)
                Dim list As List(Of OBJ.UserAvailable) = GetListFromQuery(.GetMe)
                Return list
            End With
        End Function

#End Region

        Public Function GetUservAialablesforUserSend() As List(Of OBJ.UserAvailable)
            Dim o As New OBJ.UserAvailable
            With o.SqlData
                ' Same selection as GetUsers, but typed as plain UserAvailable.
                .InnerJoin(prop.NMUser_Parent)
                Dim list As List(Of OBJ.UserAvailable) = GetListFromQuery(o.SqlData)
                Return list
            End With
        End Function
        ''' <summary>
        ''' The function has no declared return type. dict supplies NMUser objects whose group lists
        ''' are copied onto the users this query loads.
        ''' </summary>
        Public Function GetUseravailablesforClient(ByVal dict As Dictionary(Of Integer, OBJ.NMUser))

            Dim o As New OBJ.UserAvailable
            With o.SqlData
                .OuterJoin(prop.NMUser_Parent)
                .OuterJoin(prop.ServiceDevice_Parent)

                ' Each message link is loaded with its CurrentMessage, and each message with its
                ' NotifyEvent and Escalation.
                With .OuterJoin(prop.UserAvailCM_List)
                    With .OuterJoin(OBJ.UserAvailCM.Prop.CurrentMessage_Parent)
                        .OuterJoin(OBJ.CurrentMessage.Prop.NotifyEvent_Parent)
                        .OuterJoin(OBJ.CurrentMessage.Prop.Escalation_Parent)
                    End With

                End With
                .OuterJoin(prop.Break_Parent)

            End With
            Dim list As List(Of OBJ.UserAvailable) = GetListFromQuery(o.SqlData)
            For Each uv As OBJ.UserAvailable In list
                ' This query does not load groups, so a user found in dict by primary key takes
                ' over that entry's NMUserUGroup_List. Users missing from dict keep what they had.
                If uv.NMUser_Parent IsNot Nothing AndAlso dict.ContainsKey(uv.NMUser_Parent.PrimaryKey) Then
                    uv.NMUser_Parent.NMUserUGroup_List = dict(uv.NMUser_Parent.PrimaryKey).NMUserUGroup_List
                End If
                For Each uacm As OBJ.UserAvailCM In uv.UserAvailCM_List
                    If uacm.CurrentMessage_Parent IsNot Nothing Then
                        ' Points each loaded message back to the UserAvailable it came from, so a
                        ' message can reach its holder without another query.
                        uacm.CurrentMessage_Parent.UserAvailable_Parent = uv
                    Else

                    End If
                Next
            Next
            Return list

        End Function


        ''' <summary>
        ''' A user counts as busy when its UserAvailable has at least one message link. The inner
        ''' join drops rows without links.
        ''' </summary>
        Public Function UserAvailableIsBusy(ByVal nmu As OBJ.NMUser) As Boolean
            Dim o As New OBJ.UserAvailable
            Dim list As List(Of OBJ.UserAvailable)
            With o.SqlData
                .InnerJoin(prop.UserAvailCM_List)
                .Where(prop.NMUser_Parent, nmu)
            End With
            list = GetListFromQuery(o.SqlData)
            If list.Count > 0 Then
                Return True
            End If
            Return False
        End Function

        Public Function GetUAFromNM(ByVal nmu As OBJ.NMUser) As OBJ.UserAvailable
            Dim o As New OBJ.UserAvailable
            Dim list As List(Of OBJ.UserAvailable)
            With o.SqlData
                ' The condition is on the NMUser join, matching nmu by primary key. The first row
                ' is returned, or Nothing when none exists.
                Dim jd As SQLLib.SqlObject.JoinInfo = .InnerJoin(prop.NMUser_Parent)
                jd.Where(prop.PrimaryKey, nmu.PrimaryKey)
            End With
            list = GetListFromQuery(o.SqlData)
            If list.Count > 0 Then
                Return list(0)
            End If
            Return Nothing
        End Function

        Public Overrides Function SaveObject(obj As OBJ.UserAvailable) As Boolean
            ' If the base save throws, the exception is caught and the function ends without a
            ' Return, so the caller gets False.
            Try
                Return MyBase.SaveObject(obj)
            Catch ex As Exception
                Dim i As Integer = 1
            End Try
        End Function
    End Class
End Namespace
