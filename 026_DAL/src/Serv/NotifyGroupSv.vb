Namespace Serv
Public Class NotifyGroupSv
    Inherits NMService(Of OBJ.NotifyGroup)

    Private Shared _inst As NotifyGroupSv
    Private prop As OBJ.NotifyGroup.XProp = OBJ.NotifyGroup.Prop

    Public Shared ReadOnly Property Inst As NotifyGroupSv
        Get
            If _inst Is Nothing Then _inst = New NotifyGroupSv
            Return _inst
        End Get
    End Property

    Private Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
    End Sub
    Public Function GetALLandNotifyEvents() As List(Of OBJ.NotifyGroup)
        Dim obj As New OBJ.NotifyGroup
        Dim sqldata As SQLLib.SqlObject.JoinInfo = obj.SqlData()
        sqldata.InnerJoin(prop.NotifyEvent_List)
        Return GetListFromQuery(obj.SqlData())
    End Function
    Public Overrides Function SaveObject(obj As OBJ.NotifyGroup) As Boolean
        Return MyBase.SaveObject(obj)
    End Function

    Public Function GetAllByPk() As List(Of OBJ.NotifyGroup)
        Dim obj As New OBJ.NotifyGroup
        Dim sqldata As SQLLib.SqlObject.JoinInfo = obj.SqlData()
        sqldata.OrderAscending(prop.PrimaryKey)
        Return GetListFromQuery(obj.SqlData())
    End Function

    ''' <summary>
    ''' Returns the NotifyGroups that the given operator (NMUser primary key) may log into.
    ''' A group qualifies when one of the operator's UserGroups (NMUserUGroups) is listed in
    ''' the UserGroupPKs of an Escalation whose EscalationGroup belongs to one of the group's
    ''' NotifyEvents. An escalation with an empty UserGroupPKs column does not make a group qualify.
    ''' When no group qualifies or an error occurs, all groups are returned and openReason
    ''' holds the reason.
    ''' </summary>
    Public Function GetLoginGroups(nmuPk As Integer, Optional ByRef openReason As String = Nothing) As List(Of OBJ.NotifyGroup)
        Dim allOut As List(Of OBJ.NotifyGroup) = Me.GetAllByPk()
        openReason = Nothing
        Try
            If nmuPk <= 0 Then
                openReason = "invalid user id (" & CStr(nmuPk) & ")"
                Return allOut
            End If

            ' SQL: distinct NotifyGroup_ID rows that satisfy the analysis.
            Dim sql As String =
                " SELECT DISTINCT ng.NotifyGroup_ID" &
                " FROM Escalations esc" &
                " INNER JOIN EscalationGroups eg ON esc.EscalationGroup_ID = eg.EscalationGroup_ID" &
                " INNER JOIN NotifyEvents      ne ON eg.EscalationGroup_ID  = ne.EscalationGroup_ID" &
                " INNER JOIN NotifyGroups      ng ON ne.NotifyGroup_ID      = ng.NotifyGroup_ID" &
                " CROSS APPLY (SELECT value FROM STRING_SPLIT(ISNULL(esc.UserGroupPKs,''), ',')) sp" &
                " WHERE TRY_CAST(LTRIM(RTRIM(sp.value) ) AS int) IN" &
                "       (SELECT UserGroup_ID FROM NMUserUGroups WHERE NMUser_ID = " & nmuPk & ")"

            Dim dt As DataTable = Me.GetDataTableFromsql(sql)
            If dt Is Nothing Then
                openReason = "group query returned Nothing - suspect a suppressed SQL error, NOT a config state"
                Return allOut
            End If
            If dt.Rows.Count = 0 Then
                openReason = "operator is in no user-group that any escalation references (normal config)"
                Return allOut
            End If

            Dim ids As New List(Of Integer)
            For Each r As DataRow In dt.Rows
                If Not IsDBNull(r("NotifyGroup_ID")) Then
                    ids.Add(CInt(r("NotifyGroup_ID")))
                End If
            Next
            If ids.Count = 0 Then
                openReason = "query returned " & CStr(dt.Rows.Count) & " row(s) but every NotifyGroup_ID was NULL"
                Return allOut
            End If

            Dim out As New List(Of OBJ.NotifyGroup)
            For Each g As OBJ.NotifyGroup In allOut
                If ids.Contains(CInt(g.PrimaryKey)) Then out.Add(g)
            Next
            If out.Count = 0 Then
                openReason = "filter matched " & CStr(ids.Count) & " group id(s) but none of them exist in NotifyGroups"
                Return allOut
            End If
            Return out

        Catch ex As Exception
            openReason = "exception: " & ex.Message
            Return allOut
        End Try
    End Function

End Class
End Namespace
