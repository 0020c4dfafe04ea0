' Stores TierCall records keyed by memberid. The base GetAll is limited by an inner join to calls
' that have a MemberGroup parent. The memberid lookups use Top(1) because they only need to know
' whether a first match exists. Clearall runs a delete with no filter added.
Imports DORMERIX.Utilities

Namespace Serv
Public Class TierCallService
    Inherits NMService(Of OBJ.TierCall)
    Private Shared _inst As TierCallService

    Public Shared ReadOnly Property Inst() As TierCallService
        Get
            If _inst Is Nothing Then
                _inst = New TierCallService
            End If
            Return _inst
        End Get
    End Property
    Private prop As OBJ.TierCall.lProp
    Private Sub New()
        prop = OBJ.TierCall.Prop
    End Sub

    Protected Overrides Sub AddToGetAll(sqldata As SQLLib.SqlObject.JoinInfo)
        ' Inner join, so calls without a MemberGroup parent are left out of the base GetAll.
        sqldata.InnerJoin(prop.MemberGroup_Parent)

    End Sub

    Public Function IsFirstMemberCall(memberid As String) As Boolean
        Dim dobj As New OBJ.TierCall
        Dim qi = dobj.SqlData
        qi.Top(1)
        qi.Where(prop.Memberid, memberid)
        Dim lst = GetListFromQuery(dobj.SqlData)
        ' Any existing call for the member, complete or not, makes this return False. Only a
        ' member with no rows at all returns True.
        If lst.Count > 0 Then Return False Else Return True
    End Function

    Public Function FindIncompleteFirstMemberCall(memberid As String) As OBJ.TierCall
        Dim dobj As New OBJ.TierCall
        Dim qi = dobj.SqlData
        qi.Top(1)
        qi.Where(prop.Memberid, memberid)
        ' Both Where calls apply, so only an unfinished call for this member matches. Nothing
        ' means none exists.
        qi.Where(prop.IsComplete, False)
        Dim lst = GetListFromQuery(dobj.SqlData)
        If lst.Count > 0 Then Return lst(0) Else Return Nothing
    End Function

    Public Sub Clearall()
        Dim dobj As New OBJ.TierCall
        Dim qi = dobj.SqlData
        ' The query type is set on the JoinInfo and passed again to PerformActionQuery. No Where
        ' clause is added before the delete.
        qi.QueryType = SQLLib.SqlObject.JoinInfo.queryTypes.DeleteData
        PerformActionQuery(dobj.SqlData, SQLLib.SqlObject.JoinInfo.queryTypes.DeleteData)
    End Sub

End Class
End Namespace
